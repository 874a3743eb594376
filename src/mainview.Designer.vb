Partial Class mainview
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
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents tbbSep5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents backing As System.Windows.Forms.Label
    Friend WithEvents tbbSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbVertexDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbVertexInsert As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbVertexMove As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbShapeProperty As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbShapeDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbShapeClone As System.Windows.Forms.ToolBarButton
    Public WithEvents help As System.Windows.Forms.MenuItem
    Friend WithEvents tbbShapeMove As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbShapeDraw As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSelectShapeByName As System.Windows.Forms.ToolBarButton
    Public WithEvents screen As System.Windows.Forms.PictureBox
    Friend WithEvents tbbShapeSelect As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbViewProperty As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageListToolbar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents overlayclear As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents getscript As System.Windows.Forms.MenuItem
    Public WithEvents FileMenu As System.Windows.Forms.MenuItem
    Public WithEvents saveview As System.Windows.Forms.MenuItem
    Friend WithEvents saveviewnew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize50 As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize45 As System.Windows.Forms.MenuItem
    Public WithEvents shapename As System.Windows.Forms.TextBox
    Public WithEvents openview As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize40 As System.Windows.Forms.MenuItem
    Public WithEvents loadnewbaseimage As System.Windows.Forms.MenuItem
    Public WithEvents editoverlay As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize35 As System.Windows.Forms.MenuItem
    Public WithEvents positionoverlay As System.Windows.Forms.MenuItem
    Public WithEvents overlay As System.Windows.Forms.MenuItem
    Public WithEvents picklinecolour As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize30 As System.Windows.Forms.MenuItem
    Public WithEvents showpolygon As System.Windows.Forms.MenuItem
    Public WithEvents shownames As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize25 As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize20 As System.Windows.Forms.MenuItem
    Public WithEvents about As System.Windows.Forms.MenuItem
    Friend WithEvents menuVertexSize15 As System.Windows.Forms.MenuItem
    Public WithEvents quit As System.Windows.Forms.MenuItem
    Public WithEvents newview As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents menuVertexSize10 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents menuVertexSize5 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents noshape As System.Windows.Forms.StatusBarPanel
    Friend WithEvents novert As System.Windows.Forms.StatusBarPanel
    Friend WithEvents menuVertexSizeList As System.Windows.Forms.MenuItem
    Friend WithEvents dummy As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mousecoord As System.Windows.Forms.StatusBarPanel
    Public WithEvents displayoption As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(mainview))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.shapename = New System.Windows.Forms.TextBox
        Me.screen = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.FileMenu = New System.Windows.Forms.MenuItem
        Me.newview = New System.Windows.Forms.MenuItem
        Me.openview = New System.Windows.Forms.MenuItem
        Me.saveviewnew = New System.Windows.Forms.MenuItem
        Me.saveview = New System.Windows.Forms.MenuItem
        Me.quit = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.loadnewbaseimage = New System.Windows.Forms.MenuItem
        Me.overlay = New System.Windows.Forms.MenuItem
        Me.editoverlay = New System.Windows.Forms.MenuItem
        Me.positionoverlay = New System.Windows.Forms.MenuItem
        Me.getscript = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.overlayclear = New System.Windows.Forms.MenuItem
        Me.displayoption = New System.Windows.Forms.MenuItem
        Me.picklinecolour = New System.Windows.Forms.MenuItem
        Me.showpolygon = New System.Windows.Forms.MenuItem
        Me.shownames = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.menuVertexSizeList = New System.Windows.Forms.MenuItem
        Me.menuVertexSize5 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize10 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize15 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize20 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize25 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize30 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize35 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize40 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize45 = New System.Windows.Forms.MenuItem
        Me.menuVertexSize50 = New System.Windows.Forms.MenuItem
        Me.help = New System.Windows.Forms.MenuItem
        Me.about = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.noshape = New System.Windows.Forms.StatusBarPanel
        Me.novert = New System.Windows.Forms.StatusBarPanel
        Me.dummy = New System.Windows.Forms.StatusBarPanel
        Me.mousecoord = New System.Windows.Forms.StatusBarPanel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbbRefresh = New System.Windows.Forms.ToolBarButton
        Me.tbbViewProperty = New System.Windows.Forms.ToolBarButton
        Me.tbbSep1 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep2 = New System.Windows.Forms.ToolBarButton
        Me.tbbShapeSelect = New System.Windows.Forms.ToolBarButton
        Me.tbbSelectShapeByName = New System.Windows.Forms.ToolBarButton
        Me.tbbSep3 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep4 = New System.Windows.Forms.ToolBarButton
        Me.tbbShapeDraw = New System.Windows.Forms.ToolBarButton
        Me.tbbShapeMove = New System.Windows.Forms.ToolBarButton
        Me.tbbShapeClone = New System.Windows.Forms.ToolBarButton
        Me.tbbShapeDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbShapeProperty = New System.Windows.Forms.ToolBarButton
        Me.tbbSep5 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep6 = New System.Windows.Forms.ToolBarButton
        Me.tbbVertexMove = New System.Windows.Forms.ToolBarButton
        Me.tbbVertexInsert = New System.Windows.Forms.ToolBarButton
        Me.tbbVertexDelete = New System.Windows.Forms.ToolBarButton
        Me.ImageListToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.backing = New System.Windows.Forms.Label
        CType(Me.noshape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.novert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dummy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mousecoord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'shapename
        '
        Me.shapename.AcceptsReturn = True
        Me.shapename.AutoSize = False
        Me.shapename.BackColor = System.Drawing.SystemColors.Menu
        Me.shapename.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shapename.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.shapename.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.shapename.ForeColor = System.Drawing.SystemColors.WindowText
        Me.shapename.Location = New System.Drawing.Point(88, 48)
        Me.shapename.MaxLength = 0
        Me.shapename.Name = "shapename"
        Me.shapename.ReadOnly = True
        Me.shapename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.shapename.Size = New System.Drawing.Size(280, 16)
        Me.shapename.TabIndex = 0
        Me.shapename.TabStop = False
        Me.shapename.Text = ""
        '
        'screen
        '
        Me.screen.BackColor = System.Drawing.Color.White
        Me.screen.Cursor = System.Windows.Forms.Cursors.Cross
        Me.screen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.screen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.screen.Location = New System.Drawing.Point(16, 72)
        Me.screen.Name = "screen"
        Me.screen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.screen.Size = New System.Drawing.Size(640, 480)
        Me.screen.TabIndex = 2
        Me.screen.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Shape Name:"
        '
        'FileMenu
        '
        Me.FileMenu.Index = 0
        Me.FileMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.newview, Me.openview, Me.saveviewnew, Me.saveview, Me.quit})
        Me.FileMenu.Text = "&File"
        '
        'newview
        '
        Me.newview.Index = 0
        Me.newview.Text = "&New View"
        '
        'openview
        '
        Me.openview.Index = 1
        Me.openview.Text = "&Open View"
        '
        'saveviewnew
        '
        Me.saveviewnew.Index = 2
        Me.saveviewnew.Text = "&Save View"
        '
        'saveview
        '
        Me.saveview.Index = 3
        Me.saveview.Text = "S&ave View As"
        '
        'quit
        '
        Me.quit.Index = 4
        Me.quit.Text = "&Quit"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenu, Me.loadnewbaseimage, Me.overlay, Me.displayoption, Me.help})
        '
        'loadnewbaseimage
        '
        Me.loadnewbaseimage.Index = 1
        Me.loadnewbaseimage.Text = "&Load Base Image"
        '
        'overlay
        '
        Me.overlay.Index = 2
        Me.overlay.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.editoverlay, Me.positionoverlay, Me.getscript, Me.MenuItem2, Me.overlayclear})
        Me.overlay.Text = "&Overlay"
        '
        'editoverlay
        '
        Me.editoverlay.Index = 0
        Me.editoverlay.Text = "&Create Test Overlay"
        '
        'positionoverlay
        '
        Me.positionoverlay.Index = 1
        Me.positionoverlay.Text = "&Position Test Overlay"
        '
        'getscript
        '
        Me.getscript.Index = 2
        Me.getscript.Text = "&Get Script"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'overlayclear
        '
        Me.overlayclear.Index = 4
        Me.overlayclear.Text = "Clear Overlay"
        '
        'displayoption
        '
        Me.displayoption.Index = 3
        Me.displayoption.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.picklinecolour, Me.showpolygon, Me.shownames, Me.MenuItem1, Me.menuVertexSizeList})
        Me.displayoption.Text = "&Display Options"
        '
        'picklinecolour
        '
        Me.picklinecolour.Index = 0
        Me.picklinecolour.Text = "Pick Line &Colour"
        '
        'showpolygon
        '
        Me.showpolygon.Index = 1
        Me.showpolygon.Text = "Show &Polygons"
        '
        'shownames
        '
        Me.shownames.Index = 2
        Me.shownames.Text = "Show &Shape Names"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'menuVertexSizeList
        '
        Me.menuVertexSizeList.Index = 4
        Me.menuVertexSizeList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuVertexSize5, Me.menuVertexSize10, Me.menuVertexSize15, Me.menuVertexSize20, Me.menuVertexSize25, Me.menuVertexSize30, Me.menuVertexSize35, Me.menuVertexSize40, Me.menuVertexSize45, Me.menuVertexSize50})
        Me.menuVertexSizeList.Text = "Vertex Indicator Size"
        '
        'menuVertexSize5
        '
        Me.menuVertexSize5.Index = 0
        Me.menuVertexSize5.Text = "5"
        '
        'menuVertexSize10
        '
        Me.menuVertexSize10.Index = 1
        Me.menuVertexSize10.Text = "10"
        '
        'menuVertexSize15
        '
        Me.menuVertexSize15.Index = 2
        Me.menuVertexSize15.Text = "15"
        '
        'menuVertexSize20
        '
        Me.menuVertexSize20.Index = 3
        Me.menuVertexSize20.Text = "20"
        '
        'menuVertexSize25
        '
        Me.menuVertexSize25.Index = 4
        Me.menuVertexSize25.Text = "25"
        '
        'menuVertexSize30
        '
        Me.menuVertexSize30.Index = 5
        Me.menuVertexSize30.Text = "30"
        '
        'menuVertexSize35
        '
        Me.menuVertexSize35.Index = 6
        Me.menuVertexSize35.Text = "35"
        '
        'menuVertexSize40
        '
        Me.menuVertexSize40.Index = 7
        Me.menuVertexSize40.Text = "40"
        '
        'menuVertexSize45
        '
        Me.menuVertexSize45.Index = 8
        Me.menuVertexSize45.Text = "45"
        '
        'menuVertexSize50
        '
        Me.menuVertexSize50.Index = 9
        Me.menuVertexSize50.Text = "50"
        '
        'help
        '
        Me.help.Index = 4
        Me.help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.about})
        Me.help.Text = "&Help"
        '
        'about
        '
        Me.about.Index = 0
        Me.about.Text = "About"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 563)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.noshape, Me.novert, Me.dummy, Me.mousecoord})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(666, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 3
        '
        'noshape
        '
        Me.noshape.MinWidth = 70
        Me.noshape.Text = "No. Shp: "
        Me.noshape.Width = 70
        '
        'novert
        '
        Me.novert.MinWidth = 70
        Me.novert.Text = "No. Vert: "
        Me.novert.Width = 70
        '
        'dummy
        '
        Me.dummy.Width = 420
        '
        'mousecoord
        '
        Me.mousecoord.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.mousecoord.MinWidth = 110
        Me.mousecoord.Width = 110
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbRefresh, Me.tbbViewProperty, Me.tbbSep1, Me.tbbSep2, Me.tbbShapeSelect, Me.tbbSelectShapeByName, Me.tbbSep3, Me.tbbSep4, Me.tbbShapeDraw, Me.tbbShapeMove, Me.tbbShapeClone, Me.tbbShapeDelete, Me.tbbShapeProperty, Me.tbbSep5, Me.tbbSep6, Me.tbbVertexMove, Me.tbbVertexInsert, Me.tbbVertexDelete})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageListToolbar
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(666, 39)
        Me.ToolBar1.TabIndex = 2
        '
        'tbbRefresh
        '
        Me.tbbRefresh.ImageIndex = 0
        Me.tbbRefresh.Tag = "tbbRefresh"
        Me.tbbRefresh.ToolTipText = "Refresh the display screen"
        '
        'tbbViewProperty
        '
        Me.tbbViewProperty.ImageIndex = 1
        Me.tbbViewProperty.Tag = "tbbViewProperty"
        Me.tbbViewProperty.ToolTipText = "View and Edit the View Properties"
        '
        'tbbSep1
        '
        Me.tbbSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep2
        '
        Me.tbbSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbShapeSelect
        '
        Me.tbbShapeSelect.ImageIndex = 2
        Me.tbbShapeSelect.Tag = "tbbShapeSelect"
        Me.tbbShapeSelect.ToolTipText = "Select a shape by click"
        '
        'tbbSelectShapeByName
        '
        Me.tbbSelectShapeByName.ImageIndex = 3
        Me.tbbSelectShapeByName.Tag = "tbbSelectShapeByName"
        Me.tbbSelectShapeByName.ToolTipText = "Select a shape by name"
        '
        'tbbSep3
        '
        Me.tbbSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep4
        '
        Me.tbbSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbShapeDraw
        '
        Me.tbbShapeDraw.ImageIndex = 4
        Me.tbbShapeDraw.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbShapeDraw.Tag = "tbbShapeDraw"
        Me.tbbShapeDraw.ToolTipText = "Start Drawing a shape"
        '
        'tbbShapeMove
        '
        Me.tbbShapeMove.ImageIndex = 5
        Me.tbbShapeMove.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbShapeMove.Tag = "tbbShapeMove"
        Me.tbbShapeMove.ToolTipText = "Move the selected shape"
        '
        'tbbShapeClone
        '
        Me.tbbShapeClone.ImageIndex = 6
        Me.tbbShapeClone.Tag = "tbbShapeClone"
        Me.tbbShapeClone.ToolTipText = "Clone the selected shape"
        '
        'tbbShapeDelete
        '
        Me.tbbShapeDelete.ImageIndex = 7
        Me.tbbShapeDelete.Tag = "tbbShapeDelete"
        Me.tbbShapeDelete.ToolTipText = "Delete the selected shape"
        '
        'tbbShapeProperty
        '
        Me.tbbShapeProperty.ImageIndex = 8
        Me.tbbShapeProperty.Tag = "tbbShapeProperty"
        Me.tbbShapeProperty.ToolTipText = "View and Edit shape property"
        '
        'tbbSep5
        '
        Me.tbbSep5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep6
        '
        Me.tbbSep6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbVertexMove
        '
        Me.tbbVertexMove.ImageIndex = 9
        Me.tbbVertexMove.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbVertexMove.Tag = "tbbVertexMove"
        Me.tbbVertexMove.ToolTipText = "Move a verex in selected shape"
        '
        'tbbVertexInsert
        '
        Me.tbbVertexInsert.ImageIndex = 10
        Me.tbbVertexInsert.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbVertexInsert.Tag = "tbbVertexInsert"
        Me.tbbVertexInsert.ToolTipText = "Insert a verex in selected shape"
        '
        'tbbVertexDelete
        '
        Me.tbbVertexDelete.ImageIndex = 11
        Me.tbbVertexDelete.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbVertexDelete.Tag = "tbbVertexDelete"
        Me.tbbVertexDelete.ToolTipText = "Delete a verex from selected shape"
        '
        'ImageListToolbar
        '
        Me.ImageListToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListToolbar.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListToolbar.ImageStream = CType(resources.GetObject("ImageListToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolbar.TransparentColor = System.Drawing.Color.Magenta
        '
        'backing
        '
        Me.backing.BackColor = System.Drawing.Color.Black
        Me.backing.Location = New System.Drawing.Point(14, 70)
        Me.backing.Name = "backing"
        Me.backing.Size = New System.Drawing.Size(644, 484)
        Me.backing.TabIndex = 5
        '
        'mainview
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(666, 579)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolBar1, Me.shapename, Me.Label1, Me.screen, Me.StatusBar1, Me.backing})
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 49)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "mainview"
        Me.Text = "ViewEdit"
        CType(Me.noshape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.novert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dummy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mousecoord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
