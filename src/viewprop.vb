''' <summary>
''' Edits the main view's name and on-load script while the main form is disabled: loading disables
''' it, closing re-enables it, and OK writes the two text boxes back before closing and repainting.
''' </summary>
Friend Class viewprop
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	Private Sub viewprop_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		mainview.getMain.Enabled = False
	End Sub
	
	Private Sub viewprop_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		mainview.getMain.Enabled = True
	End Sub
	
	Private Sub okaybut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles okaybut.Click
		mainview.getMain.viewname = namebox.Text
		mainview.getMain.onloadscript = scriptbox.Text
		Me.Close()
		' Closing first runs the Closed handler, so the main form is enabled again before its
		' screen is repainted.
		mainview.getMain.screen.Refresh()
	End Sub
End Class
