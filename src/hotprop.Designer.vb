Partial Class hotprop
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(hotprop))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.namebox = New System.Windows.Forms.TextBox
        Me.coordlist = New System.Windows.Forms.ListBox
        Me.cursorcombo = New System.Windows.Forms.ComboBox
        Me.okaybut = New System.Windows.Forms.Button
        Me.scriptbox = New System.Windows.Forms.TextBox
        Me.condbox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.tcShapeProperty = New System.Windows.Forms.TabControl
        Me.tpInitial = New System.Windows.Forms.TabPage
        Me.tpCoordinates = New System.Windows.Forms.TabPage
        Me.tpOnCondition = New System.Windows.Forms.TabPage
        Me.tpScript = New System.Windows.Forms.TabPage
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcShapeProperty.SuspendLayout()
        Me.tpInitial.SuspendLayout()
        Me.tpCoordinates.SuspendLayout()
        Me.tpOnCondition.SuspendLayout()
        Me.tpScript.SuspendLayout()
        Me.SuspendLayout()
        '
        'namebox
        '
        Me.namebox.AcceptsReturn = True
        Me.namebox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.namebox.AutoSize = False
        Me.namebox.BackColor = System.Drawing.SystemColors.Window
        Me.namebox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.namebox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.namebox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.namebox.Location = New System.Drawing.Point(124, 87)
        Me.namebox.MaxLength = 0
        Me.namebox.Name = "namebox"
        Me.namebox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.namebox.Size = New System.Drawing.Size(225, 19)
        Me.namebox.TabIndex = 0
        Me.namebox.Text = ""
        '
        'coordlist
        '
        Me.coordlist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.coordlist.BackColor = System.Drawing.SystemColors.Window
        Me.coordlist.Cursor = System.Windows.Forms.Cursors.Default
        Me.coordlist.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coordlist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.coordlist.ItemHeight = 14
        Me.coordlist.Location = New System.Drawing.Point(176, 8)
        Me.coordlist.Name = "coordlist"
        Me.coordlist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.coordlist.Size = New System.Drawing.Size(72, 242)
        Me.coordlist.TabIndex = 1
        '
        'cursorcombo
        '
        Me.cursorcombo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cursorcombo.BackColor = System.Drawing.SystemColors.Window
        Me.cursorcombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cursorcombo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cursorcombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cursorcombo.Location = New System.Drawing.Point(164, 135)
        Me.cursorcombo.Name = "cursorcombo"
        Me.cursorcombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cursorcombo.Size = New System.Drawing.Size(137, 22)
        Me.cursorcombo.TabIndex = 2
        Me.cursorcombo.Text = "Pick Cursor"
        '
        'okaybut
        '
        Me.okaybut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.okaybut.BackColor = System.Drawing.SystemColors.Control
        Me.okaybut.Cursor = System.Windows.Forms.Cursors.Default
        Me.okaybut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okaybut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.okaybut.Location = New System.Drawing.Point(184, 288)
        Me.okaybut.Name = "okaybut"
        Me.okaybut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.okaybut.Size = New System.Drawing.Size(65, 25)
        Me.okaybut.TabIndex = 5
        Me.okaybut.Text = "Okay"
        '
        'scriptbox
        '
        Me.scriptbox.AcceptsReturn = True
        Me.scriptbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scriptbox.AutoSize = False
        Me.scriptbox.BackColor = System.Drawing.SystemColors.Window
        Me.scriptbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.scriptbox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scriptbox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.scriptbox.Location = New System.Drawing.Point(8, 32)
        Me.scriptbox.MaxLength = 0
        Me.scriptbox.Multiline = True
        Me.scriptbox.Name = "scriptbox"
        Me.scriptbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.scriptbox.Size = New System.Drawing.Size(544, 224)
        Me.scriptbox.TabIndex = 4
        Me.scriptbox.Text = ""
        Me.scriptbox.WordWrap = False
        '
        'condbox
        '
        Me.condbox.AcceptsReturn = True
        Me.condbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.condbox.AutoSize = False
        Me.condbox.BackColor = System.Drawing.SystemColors.Window
        Me.condbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.condbox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.condbox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.condbox.Location = New System.Drawing.Point(8, 32)
        Me.condbox.MaxLength = 0
        Me.condbox.Multiline = True
        Me.condbox.Name = "condbox"
        Me.condbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.condbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.condbox.Size = New System.Drawing.Size(400, 216)
        Me.condbox.TabIndex = 3
        Me.condbox.Text = ""
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(76, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(104, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 25)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Coord List:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(92, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Cursor Type:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Script:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(73, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "On Condition:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(40, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "X"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(40, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Y"
        '
        'nudX
        '
        Me.nudX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudX.Location = New System.Drawing.Point(56, 88)
        Me.nudX.Maximum = New Decimal(New Integer() {639, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(64, 20)
        Me.nudX.TabIndex = 15
        '
        'nudY
        '
        Me.nudY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudY.Location = New System.Drawing.Point(56, 120)
        Me.nudY.Maximum = New Decimal(New Integer() {479, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(64, 20)
        Me.nudY.TabIndex = 16
        '
        'tcShapeProperty
        '
        Me.tcShapeProperty.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcShapeProperty.Controls.AddRange(New System.Windows.Forms.Control() {Me.tpInitial, Me.tpCoordinates, Me.tpOnCondition, Me.tpScript})
        Me.tcShapeProperty.Name = "tcShapeProperty"
        Me.tcShapeProperty.SelectedIndex = 0
        Me.tcShapeProperty.Size = New System.Drawing.Size(432, 288)
        Me.tcShapeProperty.TabIndex = 17
        '
        'tpInitial
        '
        Me.tpInitial.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label3, Me.cursorcombo, Me.namebox})
        Me.tpInitial.Location = New System.Drawing.Point(4, 23)
        Me.tpInitial.Name = "tpInitial"
        Me.tpInitial.Size = New System.Drawing.Size(424, 261)
        Me.tpInitial.TabIndex = 0
        Me.tpInitial.Text = "Initial"
        '
        'tpCoordinates
        '
        Me.tpCoordinates.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label2, Me.coordlist, Me.Label6, Me.nudX, Me.nudY})
        Me.tpCoordinates.Location = New System.Drawing.Point(4, 23)
        Me.tpCoordinates.Name = "tpCoordinates"
        Me.tpCoordinates.Size = New System.Drawing.Size(424, 261)
        Me.tpCoordinates.TabIndex = 1
        Me.tpCoordinates.Text = "Coordinates"
        '
        'tpOnCondition
        '
        Me.tpOnCondition.Controls.AddRange(New System.Windows.Forms.Control() {Me.condbox, Me.Label4})
        Me.tpOnCondition.Location = New System.Drawing.Point(4, 23)
        Me.tpOnCondition.Name = "tpOnCondition"
        Me.tpOnCondition.Size = New System.Drawing.Size(424, 261)
        Me.tpOnCondition.TabIndex = 2
        Me.tpOnCondition.Text = "OnCondition"
        '
        'tpScript
        '
        Me.tpScript.Controls.AddRange(New System.Windows.Forms.Control() {Me.scriptbox, Me.Label5})
        Me.tpScript.Location = New System.Drawing.Point(4, 23)
        Me.tpScript.Name = "tpScript"
        Me.tpScript.Size = New System.Drawing.Size(568, 261)
        Me.tpScript.TabIndex = 3
        Me.tpScript.Text = "Script"
        '
        'hotprop
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 317)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tcShapeProperty, Me.okaybut})
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(287, 236)
        Me.MinimumSize = New System.Drawing.Size(440, 328)
        Me.Name = "hotprop"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Hotspot Properties"
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcShapeProperty.ResumeLayout(False)
        Me.tpInitial.ResumeLayout(False)
        Me.tpCoordinates.ResumeLayout(False)
        Me.tpOnCondition.ResumeLayout(False)
        Me.tpScript.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
    Public WithEvents cursorcombo As System.Windows.Forms.ComboBox
    Friend WithEvents tpScript As System.Windows.Forms.TabPage
    Public WithEvents namebox As System.Windows.Forms.TextBox
	Public WithEvents coordlist As System.Windows.Forms.ListBox
	Public WithEvents okaybut As System.Windows.Forms.Button
    Public WithEvents scriptbox As System.Windows.Forms.TextBox
    Friend WithEvents tpOnCondition As System.Windows.Forms.TabPage
    Public WithEvents condbox As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tpCoordinates As System.Windows.Forms.TabPage
    Public WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents tcShapeProperty As System.Windows.Forms.TabControl
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
	Friend WithEvents tpInitial As System.Windows.Forms.TabPage
	Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
