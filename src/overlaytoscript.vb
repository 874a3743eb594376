Imports vb = Microsoft.VisualBasic
Public Class overlaytoscript

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub overlaytoscript_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim handle As String = mainview.overlayObj.getHandle
        Dim file As String = mainview.overlayObj.getFile

        Dim x As Integer = mainview.overlayObj.getX
        Dim y As Integer = mainview.overlayObj.getY
        Dim z As Integer = mainview.overlayObj.getZ
        ' Empty handle or file become placeholder words, so the command always keeps its five
        ' space-separated arguments.
        If handle = "" Then handle = "HANDLE"
        If file = "" Then file = "BLANK"
        Me.txtScript.Text = "addoverlayimage " + handle + " " + file + " " + vb.Trim(CStr(x)) + " " + vb.Trim(CStr(y)) + " " + vb.Trim(CStr(z))
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.Close()
    End Sub

End Class
