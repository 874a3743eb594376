Option Strict Off
Option Explicit On
Partial Class overlaycreate
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(overlaycreate))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtScript = New System.Windows.Forms.TextBox
		Me.butCancel = New System.Windows.Forms.Button
		Me.butOKScript = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.TabControl1 = New System.Windows.Forms.TabControl
		Me.FromImage = New System.Windows.Forms.TabPage
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.txtYImage = New System.Windows.Forms.TextBox
		Me.txtXImage = New System.Windows.Forms.TextBox
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtHeightImage = New System.Windows.Forms.TextBox
		Me.txtWidthImage = New System.Windows.Forms.TextBox
		Me.butLoadImage = New System.Windows.Forms.Button
		Me.butOKImage = New System.Windows.Forms.Button
		Me.butCancel3 = New System.Windows.Forms.Button
		Me.FromManual = New System.Windows.Forms.TabPage
		Me.butOKManual = New System.Windows.Forms.Button
		Me.butCancel2 = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtHeightManual = New System.Windows.Forms.TextBox
		Me.txtWidthManual = New System.Windows.Forms.TextBox
		Me.PnlColour = New System.Windows.Forms.Panel
		Me.FromScript = New System.Windows.Forms.TabPage
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.TabControl1.SuspendLayout()
		Me.FromImage.SuspendLayout()
		Me.FromManual.SuspendLayout()
		Me.FromScript.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtScript
		'
		Me.txtScript.AcceptsReturn = True
		Me.txtScript.AutoSize = False
		Me.txtScript.BackColor = System.Drawing.SystemColors.Window
		Me.txtScript.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtScript.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtScript.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtScript.Location = New System.Drawing.Point(16, 64)
		Me.txtScript.MaxLength = 0
		Me.txtScript.Name = "txtScript"
		Me.txtScript.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtScript.Size = New System.Drawing.Size(608, 19)
		Me.txtScript.TabIndex = 2
		Me.txtScript.Text = ""
		'
		'butCancel
		'
		Me.butCancel.BackColor = System.Drawing.SystemColors.Control
		Me.butCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.butCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.butCancel.Location = New System.Drawing.Point(336, 112)
		Me.butCancel.Name = "butCancel"
		Me.butCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.butCancel.Size = New System.Drawing.Size(81, 25)
		Me.butCancel.TabIndex = 1
		Me.butCancel.Text = "Cancel"
		'
		'butOKScript
		'
		Me.butOKScript.BackColor = System.Drawing.SystemColors.Control
		Me.butOKScript.Cursor = System.Windows.Forms.Cursors.Default
		Me.butOKScript.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butOKScript.ForeColor = System.Drawing.SystemColors.ControlText
		Me.butOKScript.Location = New System.Drawing.Point(224, 112)
		Me.butOKScript.Name = "butOKScript"
		Me.butOKScript.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.butOKScript.Size = New System.Drawing.Size(81, 25)
		Me.butOKScript.TabIndex = 0
		Me.butOKScript.Text = "OK"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(200, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(256, 17)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Form:  addoverlayimage HANDLE {filename} X Y Z"
		'
		'TabControl1
		'
		Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.FromImage, Me.FromManual, Me.FromScript})
		Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(648, 173)
		Me.TabControl1.TabIndex = 4
		'
		'FromImage
		'
		Me.FromImage.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.Label7, Me.txtYImage, Me.txtXImage, Me.PictureBox1, Me.Label4, Me.Label5, Me.txtHeightImage, Me.txtWidthImage, Me.butLoadImage, Me.butOKImage, Me.butCancel3})
		Me.FromImage.Location = New System.Drawing.Point(4, 23)
		Me.FromImage.Name = "FromImage"
		Me.FromImage.Size = New System.Drawing.Size(640, 146)
		Me.FromImage.TabIndex = 0
		Me.FromImage.Text = "From Image"
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(256, 64)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(16, 24)
		Me.Label6.TabIndex = 19
		Me.Label6.Text = "Y:"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(256, 32)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(16, 24)
		Me.Label7.TabIndex = 18
		Me.Label7.Text = "X:"
		'
		'txtYImage
		'
		Me.txtYImage.Location = New System.Drawing.Point(272, 64)
		Me.txtYImage.Name = "txtYImage"
		Me.txtYImage.Size = New System.Drawing.Size(64, 20)
		Me.txtYImage.TabIndex = 17
		Me.txtYImage.Text = "0"
		'
		'txtXImage
		'
		Me.txtXImage.Location = New System.Drawing.Point(272, 32)
		Me.txtXImage.Name = "txtXImage"
		Me.txtXImage.Size = New System.Drawing.Size(64, 20)
		Me.txtXImage.TabIndex = 16
		Me.txtXImage.Text = "0"
		'
		'PictureBox1
		'
		Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBox1.Location = New System.Drawing.Point(504, 8)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(128, 128)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 15
		Me.PictureBox1.TabStop = False
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(352, 64)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(40, 24)
		Me.Label4.TabIndex = 14
		Me.Label4.Text = "Height:"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(352, 32)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(40, 24)
		Me.Label5.TabIndex = 13
		Me.Label5.Text = "Width:"
		'
		'txtHeightImage
		'
		Me.txtHeightImage.Location = New System.Drawing.Point(392, 64)
		Me.txtHeightImage.Name = "txtHeightImage"
		Me.txtHeightImage.Size = New System.Drawing.Size(64, 20)
		Me.txtHeightImage.TabIndex = 12
		Me.txtHeightImage.Text = "0"
		'
		'txtWidthImage
		'
		Me.txtWidthImage.Location = New System.Drawing.Point(392, 32)
		Me.txtWidthImage.Name = "txtWidthImage"
		Me.txtWidthImage.Size = New System.Drawing.Size(64, 20)
		Me.txtWidthImage.TabIndex = 11
		Me.txtWidthImage.Text = "0"
		'
		'butLoadImage
		'
		Me.butLoadImage.Location = New System.Drawing.Point(136, 40)
		Me.butLoadImage.Name = "butLoadImage"
		Me.butLoadImage.Size = New System.Drawing.Size(88, 32)
		Me.butLoadImage.TabIndex = 10
		Me.butLoadImage.Text = "Load Image"
		'
		'butOKImage
		'
		Me.butOKImage.BackColor = System.Drawing.SystemColors.Control
		Me.butOKImage.Cursor = System.Windows.Forms.Cursors.Default
		Me.butOKImage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butOKImage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.butOKImage.Location = New System.Drawing.Point(224, 112)
		Me.butOKImage.Name = "butOKImage"
		Me.butOKImage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.butOKImage.Size = New System.Drawing.Size(81, 25)
		Me.butOKImage.TabIndex = 8
		Me.butOKImage.Text = "OK"
		'
		'butCancel3
		'
		Me.butCancel3.BackColor = System.Drawing.SystemColors.Control
		Me.butCancel3.Cursor = System.Windows.Forms.Cursors.Default
		Me.butCancel3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butCancel3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.butCancel3.Location = New System.Drawing.Point(336, 112)
		Me.butCancel3.Name = "butCancel3"
		Me.butCancel3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.butCancel3.Size = New System.Drawing.Size(81, 25)
		Me.butCancel3.TabIndex = 9
		Me.butCancel3.Text = "Cancel"
		'
		'FromManual
		'
		Me.FromManual.Controls.AddRange(New System.Windows.Forms.Control() {Me.butOKManual, Me.butCancel2, Me.Label3, Me.Label2, Me.txtHeightManual, Me.txtWidthManual, Me.PnlColour})
		Me.FromManual.Location = New System.Drawing.Point(4, 23)
		Me.FromManual.Name = "FromManual"
		Me.FromManual.Size = New System.Drawing.Size(640, 146)
		Me.FromManual.TabIndex = 1
		Me.FromManual.Text = "From Manual"
		'
		'butOKManual
		'
		Me.butOKManual.BackColor = System.Drawing.SystemColors.Control
		Me.butOKManual.Cursor = System.Windows.Forms.Cursors.Default
		Me.butOKManual.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butOKManual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.butOKManual.Location = New System.Drawing.Point(224, 112)
		Me.butOKManual.Name = "butOKManual"
		Me.butOKManual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.butOKManual.Size = New System.Drawing.Size(81, 25)
		Me.butOKManual.TabIndex = 6
		Me.butOKManual.Text = "OK"
		'
		'butCancel2
		'
		Me.butCancel2.BackColor = System.Drawing.SystemColors.Control
		Me.butCancel2.Cursor = System.Windows.Forms.Cursors.Default
		Me.butCancel2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butCancel2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.butCancel2.Location = New System.Drawing.Point(336, 112)
		Me.butCancel2.Name = "butCancel2"
		Me.butCancel2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.butCancel2.Size = New System.Drawing.Size(81, 25)
		Me.butCancel2.TabIndex = 7
		Me.butCancel2.Text = "Cancel"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(232, 48)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(40, 24)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Height:"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(232, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(40, 24)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Width:"
		'
		'txtHeightManual
		'
		Me.txtHeightManual.Location = New System.Drawing.Point(272, 48)
		Me.txtHeightManual.Name = "txtHeightManual"
		Me.txtHeightManual.Size = New System.Drawing.Size(64, 20)
		Me.txtHeightManual.TabIndex = 3
		Me.txtHeightManual.Text = "10"
		'
		'txtWidthManual
		'
		Me.txtWidthManual.Location = New System.Drawing.Point(272, 16)
		Me.txtWidthManual.Name = "txtWidthManual"
		Me.txtWidthManual.Size = New System.Drawing.Size(64, 20)
		Me.txtWidthManual.TabIndex = 2
		Me.txtWidthManual.Text = "10"
		'
		'PnlColour
		'
		Me.PnlColour.BackColor = System.Drawing.Color.Black
		Me.PnlColour.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PnlColour.Location = New System.Drawing.Point(360, 32)
		Me.PnlColour.Name = "PnlColour"
		Me.PnlColour.Size = New System.Drawing.Size(24, 24)
		Me.PnlColour.TabIndex = 1
		'
		'FromScript
		'
		Me.FromScript.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtScript, Me.butOKScript, Me.butCancel})
		Me.FromScript.Location = New System.Drawing.Point(4, 23)
		Me.FromScript.Name = "FromScript"
		Me.FromScript.Size = New System.Drawing.Size(640, 146)
		Me.FromScript.TabIndex = 2
		Me.FromScript.Text = "From Script"
		'
		'overlaycreate
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(648, 173)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(185, 251)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "overlaycreate"
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Create Overlay"
		Me.TabControl1.ResumeLayout(False)
		Me.FromImage.ResumeLayout(False)
		Me.FromManual.ResumeLayout(False)
		Me.FromScript.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents butOKManual As System.Windows.Forms.Button
	Public WithEvents butCancel2 As System.Windows.Forms.Button
	Public WithEvents butOKImage As System.Windows.Forms.Button
	Friend WithEvents txtWidthManual As System.Windows.Forms.TextBox
	Public WithEvents butCancel3 As System.Windows.Forms.Button
    Friend WithEvents txtHeightImage As System.Windows.Forms.TextBox
    Friend WithEvents txtHeightManual As System.Windows.Forms.TextBox
    Friend WithEvents txtWidthImage As System.Windows.Forms.TextBox
    Friend WithEvents butLoadImage As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents butOKScript As System.Windows.Forms.Button
    Friend WithEvents txtYImage As System.Windows.Forms.TextBox
    Friend WithEvents txtXImage As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents PnlColour As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Public WithEvents txtScript As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FromImage As System.Windows.Forms.TabPage
    Friend WithEvents FromScript As System.Windows.Forms.TabPage
    Friend WithEvents FromManual As System.Windows.Forms.TabPage
#End Region
End Class
