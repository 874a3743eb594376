' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not
' to be had here. It holds only the one member that the program calls.
Namespace Global.Microsoft.VisualBasic.Compatibility
    Public NotInheritable Class VB6
        ''' <summary>
        ''' The folder of the program, without a trailing separator.
        ''' </summary>
        Public Shared Function GetPath() As String
            Return IO.Path.GetDirectoryName(GetType(VB6).Assembly.Location)
        End Function
    End Class
End Namespace
