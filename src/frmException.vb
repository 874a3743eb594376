''' <summary>
''' Error dialog: shows the caller's message above the exception's details. OK closes it.
''' </summary>
Friend Class frmException
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal message As String, ByVal ex As Exception)
        MyBase.New()
        InitializeComponent()
        msglabel.Text = message
        If Not ex Is Nothing Then
            detailbox.Text = ex.ToString
        End If
    End Sub

    Private Sub okaybut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okaybut.Click
        Me.Close()
    End Sub
End Class
