''' <summary>
''' Help > About: the program's name and version. OK closes it.
''' </summary>
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        namelabel.Text = "ViewEdit"
        versionlabel.Text = "Version " + Application.ProductVersion
    End Sub

    Private Sub okaybut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okaybut.Click
        Me.Close()
    End Sub
End Class
