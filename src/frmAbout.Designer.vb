Partial Class frmAbout
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.namelabel = New System.Windows.Forms.Label
        Me.versionlabel = New System.Windows.Forms.Label
        Me.okaybut = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'namelabel
        '
        Me.namelabel.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.namelabel.Location = New System.Drawing.Point(16, 16)
        Me.namelabel.Name = "namelabel"
        Me.namelabel.Size = New System.Drawing.Size(248, 24)
        Me.namelabel.TabIndex = 0
        '
        'versionlabel
        '
        Me.versionlabel.Location = New System.Drawing.Point(16, 48)
        Me.versionlabel.Name = "versionlabel"
        Me.versionlabel.Size = New System.Drawing.Size(248, 16)
        Me.versionlabel.TabIndex = 1
        '
        'okaybut
        '
        Me.okaybut.Location = New System.Drawing.Point(100, 80)
        Me.okaybut.Name = "okaybut"
        Me.okaybut.Size = New System.Drawing.Size(81, 25)
        Me.okaybut.TabIndex = 2
        Me.okaybut.Text = "OK"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.okaybut
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 116)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.namelabel, Me.versionlabel, Me.okaybut})
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About ViewEdit"
        Me.ResumeLayout(False)
    End Sub
    Public WithEvents namelabel As System.Windows.Forms.Label
    Public WithEvents versionlabel As System.Windows.Forms.Label
    Public WithEvents okaybut As System.Windows.Forms.Button
#End Region
End Class
