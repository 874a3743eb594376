Partial Public Class overlaytoscript
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents butOK As System.Windows.Forms.Button
    Public WithEvents txtScript As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(overlaytoscript))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtScript = New System.Windows.Forms.TextBox
        Me.butOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(184, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(256, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Form:  addoverlayimage HANDLE {filename} X Y Z"
        '
        'txtScript
        '
        Me.txtScript.AcceptsReturn = True
        Me.txtScript.AutoSize = False
        Me.txtScript.BackColor = System.Drawing.SystemColors.Window
        Me.txtScript.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScript.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScript.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScript.Location = New System.Drawing.Point(8, 48)
        Me.txtScript.MaxLength = 0
        Me.txtScript.Name = "txtScript"
        Me.txtScript.ReadOnly = True
        Me.txtScript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScript.Size = New System.Drawing.Size(608, 19)
        Me.txtScript.TabIndex = 5
        Me.txtScript.Text = ""
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.SystemColors.Control
        Me.butOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.butOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butOK.Location = New System.Drawing.Point(272, 96)
        Me.butOK.Name = "butOK"
        Me.butOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.butOK.Size = New System.Drawing.Size(81, 25)
        Me.butOK.TabIndex = 4
        Me.butOK.Text = "OK"
        '
        'overlaytoscript
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 133)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtScript, Me.butOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "overlaytoscript"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "overlaytoscript"
        Me.ResumeLayout(False)

    End Sub

End Class
