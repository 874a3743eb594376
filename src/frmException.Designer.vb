Partial Class frmException
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.msglabel = New System.Windows.Forms.Label
        Me.detailbox = New System.Windows.Forms.TextBox
        Me.okaybut = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'msglabel
        '
        Me.msglabel.Location = New System.Drawing.Point(16, 16)
        Me.msglabel.Name = "msglabel"
        Me.msglabel.Size = New System.Drawing.Size(408, 48)
        Me.msglabel.TabIndex = 0
        '
        'detailbox
        '
        Me.detailbox.Location = New System.Drawing.Point(16, 72)
        Me.detailbox.Multiline = True
        Me.detailbox.Name = "detailbox"
        Me.detailbox.ReadOnly = True
        Me.detailbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.detailbox.Size = New System.Drawing.Size(408, 160)
        Me.detailbox.TabIndex = 1
        Me.detailbox.WordWrap = False
        '
        'okaybut
        '
        Me.okaybut.Location = New System.Drawing.Point(180, 244)
        Me.okaybut.Name = "okaybut"
        Me.okaybut.Size = New System.Drawing.Size(81, 25)
        Me.okaybut.TabIndex = 2
        Me.okaybut.Text = "OK"
        '
        'frmException
        '
        Me.AcceptButton = Me.okaybut
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 280)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.msglabel, Me.detailbox, Me.okaybut})
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmException"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Error"
        Me.ResumeLayout(False)
    End Sub
    Public WithEvents msglabel As System.Windows.Forms.Label
    Public WithEvents detailbox As System.Windows.Forms.TextBox
    Public WithEvents okaybut As System.Windows.Forms.Button
#End Region
End Class
