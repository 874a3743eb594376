Partial Class viewprop
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(viewprop))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.okaybut = New System.Windows.Forms.Button
		Me.namebox = New System.Windows.Forms.TextBox
		Me.scriptbox = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.okaybut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.okaybut.BackColor = System.Drawing.SystemColors.Control
		Me.okaybut.Cursor = System.Windows.Forms.Cursors.Default
		Me.okaybut.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.okaybut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.okaybut.Location = New System.Drawing.Point(176, 320)
		Me.okaybut.Name = "okaybut"
		Me.okaybut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.okaybut.Size = New System.Drawing.Size(81, 25)
		Me.okaybut.TabIndex = 3
		Me.okaybut.Text = "Okay"
		Me.namebox.AcceptsReturn = True
		Me.namebox.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.namebox.AutoSize = False
		Me.namebox.BackColor = System.Drawing.SystemColors.Window
		Me.namebox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.namebox.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.namebox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.namebox.Location = New System.Drawing.Point(112, 32)
		Me.namebox.MaxLength = 0
		Me.namebox.Name = "namebox"
		Me.namebox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.namebox.Size = New System.Drawing.Size(225, 19)
		Me.namebox.TabIndex = 0
		Me.namebox.Text = ""
		Me.scriptbox.AcceptsReturn = True
		Me.scriptbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                 Or System.Windows.Forms.AnchorStyles.Left) _
                 Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.scriptbox.AutoSize = False
		Me.scriptbox.BackColor = System.Drawing.SystemColors.Window
		Me.scriptbox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.scriptbox.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.scriptbox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.scriptbox.Location = New System.Drawing.Point(16, 98)
		Me.scriptbox.MaxLength = 0
		Me.scriptbox.Multiline = True
		Me.scriptbox.Name = "scriptbox"
		Me.scriptbox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.scriptbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.scriptbox.Size = New System.Drawing.Size(401, 209)
		Me.scriptbox.TabIndex = 2
		Me.scriptbox.Text = ""
		Me.scriptbox.WordWrap = False
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(72, 34)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(41, 17)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Name:"
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 82)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(81, 17)
		Me.Label5.TabIndex = 1
		Me.Label5.Text = "OnLoad Script:"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(439, 352)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.okaybut, Me.namebox, Me.scriptbox, Me.Label1, Me.Label5})
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(222, 258)
		Me.Name = "viewprop"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "View Properties"
		Me.ResumeLayout(False)
	End Sub
	Public WithEvents okaybut As System.Windows.Forms.Button
	Public WithEvents scriptbox As System.Windows.Forms.TextBox
	Public WithEvents namebox As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
