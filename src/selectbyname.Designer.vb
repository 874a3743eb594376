Partial Public Class selectbyname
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
    Friend WithEvents selectlistbox As System.Windows.Forms.ListBox
    Friend WithEvents butSelect As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(selectbyname))
        Me.selectlistbox = New System.Windows.Forms.ListBox
        Me.butSelect = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'selectlistbox
        '
        Me.selectlistbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.selectlistbox.Location = New System.Drawing.Point(8, 16)
        Me.selectlistbox.Name = "selectlistbox"
        Me.selectlistbox.Size = New System.Drawing.Size(264, 394)
        Me.selectlistbox.TabIndex = 0
        '
        'butSelect
        '
        Me.butSelect.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butSelect.Location = New System.Drawing.Point(64, 416)
        Me.butSelect.Name = "butSelect"
        Me.butSelect.Size = New System.Drawing.Size(64, 24)
        Me.butSelect.TabIndex = 1
        Me.butSelect.Text = "Select"
        '
        'butCancel
        '
        Me.butCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butCancel.Location = New System.Drawing.Point(152, 416)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(64, 24)
        Me.butCancel.TabIndex = 2
        Me.butCancel.Text = "Cancel"
        '
        'selectbyname
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 445)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.butCancel, Me.butSelect, Me.selectlistbox})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "selectbyname"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select By Name"
        Me.ResumeLayout(False)

    End Sub

End Class
