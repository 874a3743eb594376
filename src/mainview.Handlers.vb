' Provides the main form's editing behaviour: the user draws polygonal hotspots over a 640x480
' base image, then selects, moves, clones, reshapes or deletes them, and saves or loads them as
' view files. The mouse handlers on the screen control branch on the `action` mode field and
' change the shape at `selectedshape` in `holder`; that index is 1-based in the Collection, and 0
' means no shape is selected. After each change, redraw builds the base image, the overlay and the
' polygons in a back buffer and copies it to the screen. Most edit modes start with constrict,
' which confines the cursor to the canvas, and a right click ends them through release and
' paintbutton. savefile writes XML, and loadfile reads the first four characters to send older
' plain-text files to loadfileold; cleanview must empty the view first, because both loaders
' append to the existing state.
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Reflection

Partial Friend Class mainview

#Region "Button Functions"
    ''' <summary>
    ''' Lets the user pick a shape by name in the selectbyname dialog, which is seeded with the
    ''' current selection. Polygons are switched on first so that the chosen shape shows its
    ''' highlight.
    ''' </summary>
    Private Sub butSelectClick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        showpoly = True
        showpolygon.Checked = True
        Dim tempselectbyname As New selectbyname(selectedshape)
        If tempselectbyname.ShowDialog(Me) = DialogResult.OK Then
            ' The dialog's index is used directly as the 1-based Collection index into holder; 0
            ' comes back when no shape was chosen.
            selectedshape = CShort(tempselectbyname.selectedShape)
            If selectedshape = 0 Then
                updatenumvertex(Nothing)
            Else
                updatenumvertex(CType(holder.Item(selectedshape), shape))
            End If
            redraw(Nothing)
        End If
        ' The dialog is disposed whether the user pressed OK or cancelled.
        tempselectbyname.Dispose()
    End Sub
#End Region

#Region "Menu Functions"
    ''' <summary>
    ''' Shows the about box modally and disposes it once it closes.
    ''' </summary>
    Public Sub about_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles about.Click
        Dim X As frmAbout = New frmAbout
        X.ShowDialog(Me)
        X.Dispose()
        X = Nothing
    End Sub

    ''' <summary>
    ''' Removing an item shifts every later shape down one index in the Collection, so the selection
    ''' is cleared instead of being kept as a number that would now point at a different shape.
    ''' </summary>
    Private Sub delbut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If selectedshape <> 0 Then
            holder.Remove(selectedshape)
            selectedshape = 0
            updatenumvertex(Nothing)
            redraw(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the selected shape and appends the copy, then switches to move-shape mode with
    ''' the cursor clipped, so the copy can be dragged off the original. The copy keeps the same
    ''' name, so two shapes with that name exist afterwards.
    ''' </summary>
    Private Sub shapeclone_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I As Integer

        If selectedshape <> 0 Then
            Dim lastshp As shape = New shape
            Dim cursh As shape
            lastshp.makeshape()
            cursh = CType(holder.Item(selectedshape), shape)
            'carry over the variables to the new shape
            lastshp.setName(cursh.getName)
            lastshp.setCond(cursh.getCond)
            lastshp.setCursor(cursh.getCursor)
            lastshp.setScript(cursh.getScript)
            'copy the shape
            For I = 0 To cursh.numPoint - 1
                ' Each vertex is added to the copy in the same order, so the copy first lies
                ' exactly on top of the original.
                lastshp.addPoint(CShort(cursh.getPoint(I).X), CShort(cursh.getPoint(I).Y))
            Next I
            holder.Add(lastshp)
            ' The copy was appended last, so its 1-based index equals the new Count; this makes
            ' the copy, not the original, the shape that the move mode drags.
            selectedshape = CShort(holder.Count)
            action = actionEnum.ActionMoveShape
            constrict()

            redraw(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Enters draw mode with nothing selected. The shape itself is created on the first left click
    ''' in screen_MouseDown, and constrict keeps the pointer inside the canvas until a right click
    ''' ends the mode.
    ''' </summary>
    Private Sub drawbut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        showpoly = True
        showpolygon.Checked = True
        selectedshape = 0
        action = actionEnum.ActionDrawShape
        constrict()
        paintbutton()
        redraw(Nothing)
    End Sub

    ''' <summary>
    ''' On OK the dialog's overlay is stored in the shared overlayObj, which redraw paints over the
    ''' base image and under the polygons.
    ''' </summary>
    Public Sub editoverlay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles editoverlay.Click
        Dim X As overlaycreate = New overlaycreate
        If X.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            overlayObj = X.publicoverlay
            redraw(Nothing)
        End If
        X.Dispose()
        X = Nothing

    End Sub

    ''' <summary>
    ''' End stops the program at once. This prompt is the only confirmation, and nothing is saved
    ''' first.
    ''' </summary>
    Public Sub quit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles quit.Click
        If MsgBox("Do you really want to quit?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.Yes Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Needs a selection, because screen_MouseDown reads holder.Item(selectedshape) in this mode,
    ''' and index 0 is not a valid Collection item.
    ''' </summary>
    Private Sub inspoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If selectedshape <> 0 Then
            action = actionEnum.ActionInsertPoint
            constrict()
            redraw(Nothing)
            paintbutton()
        End If

    End Sub

    ''' <summary>
    ''' Move mode also needs a selection; the grabbed vertex is chosen on the next left click and
    ''' the whole shape follows it in screen_MouseMove.
    ''' </summary>
    Private Sub shapemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If selectedshape <> 0 Then
            action = actionEnum.ActionMoveShape
            constrict()
            paintbutton()
            redraw(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the background bitmap. Only the bare file name is kept in imgfile, because savefile
    ''' writes that name and loadfile looks for it in the folder of the view file.
    ''' </summary>
    Public Sub loadnewbaseimage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles loadnewbaseimage.Click
        Dim filename As String
        OpenFileDialog1.Filter = "Graphic Files|*.jpg;*.png;*.bmp|Jpeg|*.jpg|PNG|*.png|BMP|*.bmp|All|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = OpenFileDialog1.FileName
            ' A path with no separator is used as it is.
            If filename.LastIndexOf(IO.Path.DirectorySeparatorChar) > 0 Then
                filename = filename.Substring(filename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            End If
            Try
                If filename <> "" Then
                    ' The image is read from the full path the dialog returned, while imgfile only
                    ' keeps the trailing name.
                    _imgBuffer = Bitmap.FromFile(OpenFileDialog1.FileName)
                    imgfile = filename
                End If
            Catch ex As Exception
                ' When the image fails to load, imgfile is cleared, so a later save writes an
                ' empty baseloadimage and reopening the view gives the no-image warning.
                Dim X As frmException = New frmException("Couldn't load Base Image - maybe the file is of the wrong type, or corrupt", ex)
                X.ShowDialog(Me)
                X.Dispose()
                X = Nothing
                imgfile = ""
            End Try
            redraw(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Vertex-move mode: a left click in screen_MouseDown picks the nearest vertex within
    ''' selectRadius, and dragging in screen_MouseMove repositions it.
    ''' </summary>
    Private Sub movepoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If selectedshape <> 0 Then
            action = actionEnum.ActionMovePoint
            paintbutton()
            constrict()
            redraw(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Vertex-delete mode: each left click removes one vertex within range, as long as the shape
    ''' still has more than three vertices.
    ''' </summary>
    Private Sub delpoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If selectedshape <> 0 Then
            action = actionEnum.ActionDeletePoint
            paintbutton()
            constrict()
            redraw(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' After confirmation everything is reset through cleanview, and the title goes back to the
    ''' bare program name because no file is attached any more.
    ''' </summary>
    Public Sub newview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newview.Click
        If MsgBox("Abandon current view?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.Yes Then
            cleanview()
            Me.Text = "ViewEdit"
            redraw(Nothing)
        End If
    End Sub
    ''' <summary>
    ''' cleanview has to run before loadfile, because the loaders add shapes to holder and the
    ''' old-format loader appends to onloadscript; without the reset, the loaded view would merge
    ''' with the current one.
    ''' </summary>
    Public Sub openview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles openview.Click
        If MsgBox("Abandon current view?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.Yes Then
            OpenFileDialog1.Filter = "View|*.veu|All|*.*"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim tstr As String = OpenFileDialog1.FileName
                If tstr <> "" Then
                    cleanview()
                    loadfile(tstr)
                    ' The selection is cleared after loading so that no stale index points into
                    ' the newly loaded collection.
                    selectedshape = 0
                    redraw(Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One colour serves for every outline, the translucent fill of the selected shape, vertex
    ''' circles and shape names, so changing it restyles the whole canvas.
    ''' </summary>
    Public Sub picklinecolour_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picklinecolour.Click
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            linecolor = ColorDialog1.Color
            redraw(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The overlay must exist, because the mouse handlers call methods on overlayObj in this mode.
    ''' </summary>
    Public Sub positionoverlay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles positionoverlay.Click
        If overlayObj Is Nothing Then
            MsgBox("No overlay created", MsgBoxStyle.Critical, "ERROR")
        Else
            action = actionEnum.ActionMoveOverlay
            constrict()
        End If
    End Sub

    ''' <summary>
    ''' The selected shape object itself is handed to hotprop through setvars, and no other change
    ''' is made here after the dialog closes.
    ''' </summary>
    Private Sub propertybut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        showpoly = True
        showpolygon.Checked = True
        If selectedshape <> 0 Then
            Dim X As shape = CType(holder.Item(selectedshape), shape)
            Dim tempform As hotprop = New hotprop
            tempform.setvars(X)
            tempform.ShowDialog()
            tempform.Dispose()
            tempform = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Plain Save: a view with no file yet goes through the file picker, and otherwise it is
    ''' written over viewfilename without asking.
    ''' </summary>
    Private Sub saveviewnew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles saveviewnew.Click
        'ask for a file name if the view has not been saved yet
        If viewfilename = String.Empty Then
            saveviewselect()
        Else
            savefile(viewfilename)
        End If
    End Sub

    ''' <summary>
    ''' Save As: always asks for a file name, even when the view already has one.
    ''' </summary>
    Public Sub saveview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles saveview.Click
        saveviewselect()
    End Sub

    ''' <summary>
    ''' Asks for a target file and makes sure it ends in .veu, case-insensitively. "plan" becomes
    ''' "plan.veu", "a.VEU" is kept as is, and "x.bak" becomes "x.bak.veu".
    ''' </summary>
    Private Sub saveviewselect()
        Dim fname As String
        SaveFileDialog1.Filter = "View|*.veu|All|*.*"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            fname = SaveFileDialog1.FileName
            If fname <> "" Then
                Dim file As String = fname
                Dim postfix As String = ""
                ' Names of four characters or fewer leave postfix empty, so they always get the
                ' suffix; ".veu" alone becomes ".veu.veu".
                If Len(file) > 4 Then
                    postfix = Strings.Right(file, 4)
                End If
                If UCase(postfix) <> ".VEU" Then
                    file = file + ".veu"
                End If
                ' viewfilename is set before savefile because savefile builds the window title
                ' from viewfilename, not from its argument.
                viewfilename = file
                savefile(file)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Select mode: each left click on the canvas picks, or cycles through, the shapes under the
    ''' pointer.
    ''' </summary>
    Private Sub selectbut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        showpoly = True
        showpolygon.Checked = True
        action = actionEnum.ActionSelectShape
        paintbutton()
        redraw(Nothing)
    End Sub

    Private Sub refreshscreen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        redraw(Nothing)
    End Sub

    ''' <summary>
    ''' Flips whether redraw writes each shape's name at its centre, and keeps the menu check mark
    ''' in step.
    ''' </summary>
    Public Sub shownames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles shownames.Click

        If showname Then
            showname = False
        Else
            showname = True
        End If
        shownames.Checked = showname
        redraw(Nothing)
    End Sub
    ''' <summary>
    ''' Hiding polygons also drops the selection, since redraw shows neither outlines nor highlight
    ''' while showpoly is False.
    ''' </summary>
    Public Sub showpolygon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles showpolygon.Click

        If showpoly Then
            showpoly = False
            selectedshape = 0
        Else
            showpoly = True
        End If
        showpolygon.Checked = showpoly
        redraw(Nothing)
    End Sub

    ''' <summary>
    ''' Fills the view-properties dialog from viewname and onloadscript; nothing is read back from
    ''' it here after it closes.
    ''' </summary>
    Private Sub viewproperty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim X As viewprop = New viewprop
        X.namebox.Text = viewname
        X.scriptbox.Text = onloadscript
        X.ShowDialog()
        X.Dispose()
        X = Nothing
    End Sub

    ''' <summary>
    ''' Acts as a radio group over the ten size items: all are unchecked, then the clicked one is
    ''' checked.
    ''' </summary>
    Private Sub menuVertexSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuVertexSize5.Click, menuVertexSize10.Click, menuVertexSize15.Click, menuVertexSize20.Click, menuVertexSize25.Click, menuVertexSize30.Click, menuVertexSize35.Click, menuVertexSize40.Click, menuVertexSize45.Click, menuVertexSize50.Click
        menuVertexSize5.Checked = False
        menuVertexSize10.Checked = False
        menuVertexSize15.Checked = False
        menuVertexSize20.Checked = False
        menuVertexSize25.Checked = False
        menuVertexSize30.Checked = False
        menuVertexSize35.Checked = False
        menuVertexSize40.Checked = False
        menuVertexSize45.Checked = False
        menuVertexSize50.Checked = False

        CType(sender, MenuItem).Checked = True
        ' The radius is parsed from the item's caption, so each caption must be a plain integer
        ' such as "20". It serves both as the hit distance for vertices and as the diameter of the
        ' circles redraw draws.
        selectRadius = CInt(CType(sender, MenuItem).Text)
    End Sub
#End Region

#Region "Overlay Menu Functions"

    ''' <summary>
    ''' The script dialog opens only when an overlay exists; otherwise the click does nothing.
    ''' </summary>
    Private Sub getscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles getscript.Click
        If Not overlayObj Is Nothing Then
            Dim getscr As overlaytoscript = New overlaytoscript
            getscr.ShowDialog()
            getscr.Dispose()
            getscr = Nothing
        End If
    End Sub


#End Region

#Region "Mouse Draw Events"

    ''' <summary>
    ''' Sets up the initial state. holder must exist before paintbutton, updatenumvertex and redraw
    ''' run, and both 640x480 buffers and their Graphics must exist before the first redraw.
    ''' </summary>
    Private Sub mainview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tstr As String
        'save reference to form in a shared field
        'so that it can be accessed by other classes in this namespace

        mainform = Me
        viewfilename = String.Empty
        showpoly = True
        showpolygon.Checked = True
        showname = True
        shownames.Checked = True
        imgfile = ""
        holder = New Collection
        ' Clears any cursor clip and the hint in status panel 2, so the form starts outside every
        ' constrained mode.
        release()
        viewname = "View"
        action = actionEnum.ActionNone
        paintbutton()
        selectedshape = 0
        updatenumvertex(Nothing)
        linecolor = Color.White
        startdraw = False
        ' The counter used by draw mode for default names starts at 1, so the first closed shape
        ' is named "Shape1".
        lastshapenumber = 1
        ' Matches the menu item checked on the next line; menuVertexSize_Click keeps the two in
        ' step later.
        selectRadius = 20
        menuVertexSize20.Checked = True
        ' The canvas size is fixed here; clearBitmap, cleanview and the move-shape bounds 639/479
        ' in screen_MouseMove all use the same 640x480.
        _backBuffer = New Bitmap(640, 480)
        _imgBuffer = New Bitmap(640, 480)
        _backbuffergraph = Graphics.FromImage(_backBuffer)
        _imgbuffergraph = Graphics.FromImage(_imgBuffer)
        ' Holds a Graphics for the screen control for the form's lifetime; redraw draws the
        ' finished frame through it straight away, without waiting for a Paint.
        screengraph = screen.CreateGraphics()
        clearBitmap(_backbuffergraph)
        clearBitmap(_imgbuffergraph)
        'get path of the application set in the open file dialog
        tstr = Assembly.GetExecutingAssembly().Location
        ' LastIndexOf is 0-based and Mid is 1-based with a length, so this gives the folder
        ' without a trailing separator. "C:\app\ve.exe" has index 6 and yields "C:\app".
        tstr = Mid(tstr, 1, tstr.LastIndexOf(IO.Path.DirectorySeparatorChar))
        OpenFileDialog1.InitialDirectory = tstr
        SaveFileDialog1.InitialDirectory = tstr
        redraw(Nothing)

    End Sub

    ''' <summary>
    ''' Each Graphics is disposed before the bitmap it draws on, and release frees the cursor clip
    ''' so the pointer is not left confined after the window closes.
    ''' </summary>
    Private Sub mainview_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        _backbuffergraph.Dispose()
        _imgbuffergraph.Dispose()
        _backBuffer.Dispose()
        _imgBuffer.Dispose()
        release()

    End Sub

    ''' <summary>
    ''' Handles every mode's click on the canvas. The mode blocks are separate If statements, not
    ''' ElseIf, so when a block changes action (insert point switches to move point), the later
    ''' block for the new mode also runs during the same click.
    ''' </summary>
    Private Sub screen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles screen.MouseDown
        Dim button As Short
        Dim lshp As shape
        Dim ptr As Integer
        Dim foundshape, X1, X2, Y1, Y2 As Short
        Dim tempcur As shape

        ' Integer division by MouseButtons.Left maps the button flags to small numbers: Left gives
        ' 1 and Right (twice Left's value) gives 2. For example, Right is 2097152 \ 1048576 = 2.
        button = CType(e.Button \ MouseButtons.Left, Short)
        tempcur = Nothing
        StatusBar1.Panels(3).Text = "(" + Trim(Str(e.X)) + ", " + Trim(Str(e.Y)) + ")"
        If action = actionEnum.ActionMoveOverlay Then
            If button = 1 Then
                ' Stores the offset from the pointer to the overlay's top-left corner, so the
                ' overlay does not jump when dragging starts. With the overlay at (100,50) and a
                ' click at (130,70), the offset is (-30,-20); moving to (140,90) then places it at
                ' (110,70).
                startx = CType(overlayObj.getX - e.X, Short)
                starty = CType(overlayObj.getY - e.Y, Short)
                redraw(Nothing)
            End If
            ' Right click leaves overlay mode and zeroes the stored offset.
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
                startx = 0
                starty = 0
            End If
        End If
        ' A left click chooses which vertex grabs the shape: the first vertex whose distance is
        ' below selectRadius. When none is in range, selectedvertex stays -1 and screen_MouseMove
        ' does not move the shape.
        If action = actionEnum.ActionMoveShape Then
            If button = 1 Then
                lshp = CType(holder.Item(selectedshape), shape)
                'check if point in range of point
                selectedvertex = -1
                For ptr = 0 To lshp.numPoint - 1
                    If euclidDist(e.X, e.Y, lshp.getPoint(ptr).X, lshp.getPoint(ptr).Y) < selectRadius Then
                        selectedvertex = ptr
                        redraw(Nothing)
                        Exit For
                    End If
                Next
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
            End If
        End If
        ' The new point is inserted next to the first vertex in range, through addPointAt, at the
        ' click position. The mode then changes to move point with selectedvertex at ptr + 1, so
        ' the user can drag it at once.
        If action = actionEnum.ActionInsertPoint Then
            If button = 1 Then
                lshp = CType(holder.Item(selectedshape), shape)
                selectedvertex = -1
                For ptr = 0 To lshp.numPoint - 1
                    If euclidDist(e.X, e.Y, lshp.getPoint(ptr).X, lshp.getPoint(ptr).Y) < selectRadius Then
                        lshp.addPointAt(CShort(e.X), CShort(e.Y), ptr)
                        action = actionEnum.ActionMovePoint
                        paintbutton()
                        selectedvertex = CShort(ptr + 1)
                        redraw(Nothing)
                        Exit For
                    End If
                Next
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
            End If
            ' Runs for either button, so the vertex count in the status bar follows the insertion.
            updatenumvertex(holder.Item(selectedshape))
        End If
        ' A vertex in range is deleted only while the shape has more than three, so this path
        ' never leaves fewer than three vertices; for a triangle every click is ignored.
        If action = actionEnum.ActionDeletePoint Then
            If button = 1 Then
                lshp = CType(holder.Item(selectedshape), shape)
                selectedvertex = -1
                For ptr = 0 To lshp.numPoint - 1
                    If euclidDist(e.X, e.Y, lshp.getPoint(ptr).X, lshp.getPoint(ptr).Y) < selectRadius Then
                        If lshp.numPoint > 3 Then
                            lshp.delpoint(ptr)
                            redraw(Nothing)
                            Exit For
                        End If
                    End If
                Next
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
            End If
            updatenumvertex(holder.Item(selectedshape))
        End If
        ' Left click records the first vertex within selectRadius; screen_MouseMove then sets that
        ' vertex to the pointer while the button is held.
        If action = actionEnum.ActionMovePoint Then
            If button = 1 Then
                lshp = CType(holder.Item(selectedshape), shape)
                selectedvertex = -1
                For ptr = 0 To lshp.numPoint - 1
                    If euclidDist(e.X, e.Y, lshp.getPoint(ptr).X, lshp.getPoint(ptr).Y) < selectRadius Then
                        selectedvertex = ptr
                        Exit For
                    End If
                Next
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
            End If
            updatenumvertex(holder.Item(selectedshape))
        End If
        ' Repeated clicks at one spot cycle through overlapping shapes, because the search starts
        ' one past the current selection. If shapes 2 and 4 of 4 contain the point and 2 is
        ' selected, the search starts at 3 and finds 4; the next click starts at 5, wraps to 1 and
        ' finds 2 again.
        If action = actionEnum.ActionSelectShape Then
            If button = 1 Then
                foundshape = 0
                selectedshape = CShort(selectedshape + 1)
                ' Moves both a start from 0 (no selection) and a start past the last shape to 1.
                ' With an empty holder the start becomes 1, neither loop runs, and the selection
                ' ends as 0.
                If selectedshape < 1 Or selectedshape > holder.Count Then
                    selectedshape = 1
                End If
                For ptr = selectedshape To holder.Count
                    tempcur = CType(holder.Item(ptr), shape)
                    If tempcur.insidepoly(CShort(e.X), CShort(e.Y)) Then
                        foundshape = CShort(ptr)
                        Exit For
                    End If
                Next
                'just in case we happen to click on a border of a polygon
                If (foundshape = 0) And (holder.Count > 0) Then
                    For ptr = 1 To selectedshape
                        tempcur = CType(holder.Item(ptr), shape)
                        If tempcur.insidepoly(CShort(e.X), CShort(e.Y)) Then
                            foundshape = CShort(ptr)
                            Exit For
                        End If
                    Next
                End If
                selectedshape = foundshape
                If foundshape = 0 Then
                    updatenumvertex(Nothing)
                Else
                    updatenumvertex(CType(holder.Item(selectedshape), shape))
                End If
                redraw(Nothing)
            End If
        End If
        ' The first left click starts a new shape with one vertex and sets startdraw. Later clicks
        ' add vertices, except a click near the first vertex, which offers to close the polygon.
        If action = actionEnum.ActionDrawShape Then
            If button = 1 Then
                If Not startdraw Then
                    lastshp = New shape
                    lastshp.makeshape()
                    lastshp.addPoint(CShort(e.X), CShort(e.Y))
                    startdraw = True
                    constrict()
                    selectedshape = 0
                    updatenumvertex(lastshp)
                    showpoly = True
                    showpolygon.Checked = True
                    redraw(Nothing)
                ElseIf startdraw Then
                    X1 = CType(lastshp.getPoint(0).X, Short)
                    Y1 = CType(lastshp.getPoint(0).Y, Short)
                    'Within 20 pixels of the starting vertex
                    If euclidDist(e.X, e.Y, X1, Y1) < 20 Then
                        If MessageBox.Show("Close Polygon?", "Draw Shape", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            ' With only the start vertex placed, closing does nothing and the
                            ' shape stays in progress.
                            If lastshp.numPoint = 1 Then
                            ElseIf lastshp.numPoint = 2 Then
                                'the last shape is a line, Convert it to a rectangle by adding a
                                'third point making the line the diagonal of the rectangle.  Note: These
                                'coords should be specific to the desired view requirement, so adjust accordingly
                                X1 = CType(lastshp.getPoint(0).X, Short)
                                Y1 = CType(lastshp.getPoint(0).Y, Short)
                                X2 = CType(lastshp.getPoint(1).X, Short)
                                Y2 = CType(lastshp.getPoint(1).Y, Short)
                                lastshp = New shape
                                lastshp.makeshape()
                                ' Builds the rectangle's corners in order around the diagonal;
                                ' points (10,20) and (50,80) give (10,20), (50,20), (50,80),
                                ' (10,80).
                                lastshp.addPoint(X1, Y1)
                                lastshp.addPoint(X2, Y1)
                                lastshp.addPoint(X2, Y2)
                                lastshp.addPoint(X1, Y2)
                                ' Str puts a leading space before positive numbers, which Trim
                                ' removes: 3 gives "Shape3". The counter only increases and is not
                                ' reset by cleanview, so names are not reused after deletions.
                                lastshp.setName("Shape" + Trim(Str(lastshapenumber)))
                                lastshapenumber = CShort(lastshapenumber + 1)
                                holder.Add(lastshp)
                                ' The closed shape was appended last, so it becomes the selection.
                                selectedshape = CShort(holder.Count)
                                updatenumvertex(CType(holder.Item(selectedshape), shape))
                                lastshp = Nothing
                                startdraw = False
                                release()
                                redraw(Nothing)
                            Else
                                ' Three or more vertices are kept as drawn. The closing click is
                                ' not added as a vertex; the outline closes back to the first
                                ' vertex when DrawPolygon draws it.
                                lastshp.setName("Shape" + Trim(Str(lastshapenumber)))
                                lastshapenumber = CShort(lastshapenumber + 1)
                                holder.Add(lastshp)
                                selectedshape = CShort(holder.Count)
                                updatenumvertex(CType(holder.Item(selectedshape), shape))
                                lastshp = Nothing
                                startdraw = False
                                release()
                                redraw(Nothing)
                            End If
                        Else
                            ' Answering No treats the click near the start as an ordinary new
                            ' vertex.
                            lastshp.addPoint(CShort(e.X), CShort(e.Y))
                        End If
                    Else
                        lastshp.addPoint(CShort(e.X), CShort(e.Y))
                    End If
                End If
                If lastshp IsNot Nothing Then
                    updatenumvertex(lastshp)
                End If
                redraw(Nothing)
            End If
            ' While drawing, right click removes the last placed vertex. When only the start
            ' vertex is left, the shape is dropped and draw mode ends.
            If (button = 2) And startdraw Then
                If lastshp.numPoint = 1 Then
                    lastshp = Nothing
                    startdraw = False
                    selectedshape = 0
                    updatenumvertex(Nothing)
                    action = actionEnum.ActionNone
                    release()
                    redraw(Nothing)
                Else
                    lastshp.delpoint(CShort(lastshp.numPoint - 1))
                    redraw(Nothing)
                End If
                ' lastshp may have just been set to Nothing, in which case updatenumvertex shows a
                ' count of 0.
                updatenumvertex(lastshp)
            ElseIf (button = 2) And Not startdraw Then
                lastshp = Nothing
                startdraw = False
                selectedshape = 0
                updatenumvertex(Nothing)
                action = actionEnum.ActionNone
                release()
                redraw(Nothing)
            End If
        End If
        ' Any branch above may have changed action, so the toolbar's pushed button is resynced
        ' after every click.
        paintbutton()
    End Sub
#End Region

#Region "Constrict Methods"
    ''' <summary>
    ''' Cursor.Clip takes screen coordinates, so the canvas position is converted from the form's
    ''' client coordinates before the pointer is confined to the canvas.
    ''' </summary>
    Private Sub constrict()
        Dim selarea As New Rectangle(Me.PointToScreen(screen.Location), screen.Size)
        Cursor.Clip = selarea
        StatusBar1.Panels(2).Text = "Right Click to Exit Constrain Mode"
    End Sub
    ''' <summary>
    ''' An empty rectangle removes the clip and lets the pointer move freely again.
    ''' </summary>
    Private Sub release()
        Cursor.Clip = New Rectangle()
        StatusBar1.Panels(2).Text = ""
    End Sub
#End Region
#Region "Redraw"

    ''' <summary>
    ''' Builds one frame in the back buffer, with later layers on top: base image, overlay, polygons
    ''' and names, the in-progress outline, then an optional rubber-band segment from the last
    ''' vertex of curshpForPartialRedraw to the given point. The finished frame is copied to the
    ''' screen.
    ''' </summary>
    Public Overloads Sub redraw(Optional ByRef curshpForPartialRedraw As shape = Nothing, Optional ByVal curxForPartialRedraw As Integer = 0, Optional ByVal curyForPartialRedraw As Integer = 0, Optional ByVal indicateSelectedVertex As Integer = -1)
        Dim X As Short
        Dim I As Short
        Dim ptr, nx As Short
        Dim tempshape As shape
        Dim pen1 As New Pen(linecolor, 1)
        Dim pen2 As New Pen(linecolor, 2)
        Dim ftempx, ftempy As Short
        Dim sf As StringFormat
        Dim f As Font
        Dim grayscale As Integer

        ' Copying the base image first overwrites the previous frame, so no old outlines are left
        ' behind.
        _backbuffergraph.DrawImageUnscaled(_imgBuffer, 0, 0)

        ' Str adds a leading space, so three shapes show as "No. Shp:  3".
        StatusBar1.Panels(0).Text = "No. Shp: " + Str(holder.Count)

        'Draw overlay
        If overlayObj IsNot Nothing Then
            _backbuffergraph.DrawImageUnscaled(overlayObj.getBitmap, overlayObj.getX, overlayObj.getY)
        End If

        If showpoly Then
            nx = CShort(holder.Count)
            shapename.Text = ""
            ' Goes through holder by its 1-based Collection indexes, the same numbering
            ' selectedshape uses.
            For X = 1 To nx
                tempshape = CType(holder.Item(X), shape)
                ptr = CShort(tempshape.numPoint)
                If X = selectedshape Then
                    shapename.Text = tempshape.getName
                    ' In the four editing modes each vertex of the selected shape gets a circle
                    ' whose diameter is selectRadius, centred by subtracting half of it. With
                    ' radius 20, a vertex at (100,100) gets a 20x20 ellipse at (90,90), while hits
                    ' are accepted up to distance 20.
                    For I = 0 To ptr - 2
                        If action = actionEnum.ActionMovePoint Or action = actionEnum.ActionDeletePoint Or action = actionEnum.ActionInsertPoint Or action = actionEnum.ActionMoveShape Then
                            _backbuffergraph.DrawEllipse(pen1, tempshape.getPoint(I).X - CInt(selectRadius / 2), tempshape.getPoint(I).Y - CInt(selectRadius / 2), selectRadius, selectRadius)
                        End If
                    Next
                    If action = actionEnum.ActionMovePoint Or action = actionEnum.ActionDeletePoint Or action = actionEnum.ActionInsertPoint Or action = actionEnum.ActionMoveShape Then
                        _backbuffergraph.DrawEllipse(pen1, tempshape.getPoint(ptr - 1).X - CInt(selectRadius / 2), tempshape.getPoint(ptr - 1).Y - CInt(selectRadius / 2), selectRadius, selectRadius)
                    End If
                    ' Callers can ask for one more circle around a chosen vertex index of the
                    ' selected shape.
                    If indicateSelectedVertex <> -1 Then
                        _backbuffergraph.DrawEllipse(pen1, tempshape.getPoint(CShort(indicateSelectedVertex)).X - CInt(selectRadius / 2), tempshape.getPoint(CShort(indicateSelectedVertex)).Y - CInt(selectRadius / 2), selectRadius, selectRadius)
                    End If
                End If
                ' The selected shape gets a 2-pixel outline and a fill of the line colour at alpha
                ' 64. When isSimple returns False it is filled with an opaque diagonal-cross hatch
                ' instead; other shapes get only a 1-pixel outline.
                If (X = selectedshape) Then
                    _backbuffergraph.DrawPolygon(pen2, tempshape.getPoints)
                    If tempshape.isSimple Then
                        _backbuffergraph.FillPolygon(New SolidBrush(Color.FromArgb(64, linecolor)), tempshape.getPoints)
                    Else
                        _backbuffergraph.FillPolygon(New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.FromArgb(255, linecolor), Color.Transparent), tempshape.getPoints)
                    End If
                Else
                    _backbuffergraph.DrawPolygon(pen1, tempshape.getPoints)
                End If

                If showname Then
                    '***** Shape name

                    'center the name on the center of the shape
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Center   'sets the formating to be center on the x
                    ' Horizontal centring comes from the StringFormat, and vertical centring from
                    ' shifting the text up by half the font height.
                    ftempx = CShort(tempshape.getCenter.X)
                    ftempy = CShort(tempshape.getCenter.Y)

                    If X = selectedshape Then
                        f = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
                        ' The shadow colour is the average of the inverted channels of the line
                        ' colour, so it contrasts with the text. White (255,255,255) gives 0, a
                        ' black shadow; pure red (255,0,0) gives (0+255+255)/3 = 170.
                        grayscale = (255 - CInt(linecolor.R) + (255 - CInt(linecolor.G)) + (255 - CInt(linecolor.B))) / 3
                        ' The shadow is drawn offset by (1,2) first, and the text in the line
                        ' colour is drawn over it.
                        _backbuffergraph.DrawString(tempshape.getName, f, New SolidBrush(Color.FromArgb(grayscale, grayscale, grayscale)), ftempx + 1, ftempy - (f.Height / 2) + 2, sf)
                        _backbuffergraph.DrawString(tempshape.getName, f, New SolidBrush(linecolor), ftempx, ftempy - (f.Height / 2), sf)
                    Else
                        f = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
                        _backbuffergraph.DrawString(tempshape.getName, f, New SolidBrush(linecolor), ftempx, ftempy - (f.Height / 2), sf)
                    End If
                    f.Dispose()
                    sf.Dispose()
                End If
            Next

            ' The placed vertices of the shape being drawn are joined as an open polyline, without
            ' a closing edge; a single vertex draws nothing.
            If startdraw Then
                'Show a tempory line while drawing
                ptr = lastshp.numPoint
                For X = 0 To ptr - 2
                    _backbuffergraph.DrawLine(pen1, lastshp.getPoint(X).X, lastshp.getPoint(X).Y, lastshp.getPoint(X + 1).X, lastshp.getPoint(X + 1).Y)
                Next X
            End If
        End If

        ' screen_MouseMove passes the pointer position here, so a segment follows the pointer from
        ' the last placed vertex.
        If curshpForPartialRedraw IsNot Nothing Then
            'Draw line of new shape
            ptr = curshpForPartialRedraw.numPoint
            _backbuffergraph.DrawLine(pen1, curshpForPartialRedraw.getPoint(ptr - 1).X, curshpForPartialRedraw.getPoint(ptr - 1).Y, curxForPartialRedraw, curyForPartialRedraw)
        End If
        ' The frame reaches the screen at once through screengraph; screen_Paint copies the same
        ' buffer again whenever the control repaints.
        screengraph.DrawImageUnscaled(_backBuffer, 0, 0)

        pen1.Dispose()
        pen2.Dispose()
    End Sub
#End Region

#Region "Mouse Move Event"
    ''' <summary>
    ''' Carries out drags and rubber-banding. Button mapping is the same as in screen_MouseDown, so
    ''' holding the left button gives 1, and moving with the right button held also ends the current
    ''' mode.
    ''' </summary>
    Private Sub screen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles screen.MouseMove
        Dim button As Short
        Dim lshp As shape
        Dim distx, disty As Short

        button = CType(e.Button \ MouseButtons.Left, Short)
        StatusBar1.Panels(3).Text = "(" + Trim(Str(e.X)) + ", " + Trim(Str(e.Y)) + ")"
        If action = actionEnum.ActionMoveOverlay Then
            If button = 1 Then
                ' Adds back the offset recorded on mouse down, so the overlay keeps the same
                ' position relative to the pointer.
                overlayObj.setX(CType(e.X + startx, Short))
                overlayObj.setY(CType(e.Y + starty, Short))
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
                startx = 0
                starty = 0
            End If
        End If
        If action = actionEnum.ActionMoveShape Then
            If button = 1 Then
                lshp = CType(holder.Item(selectedshape), shape)
                'check if point in range of point
                If Not (selectedvertex = -1) Then
                    distx = CShort(e.X - lshp.getPoint(selectedvertex).X)
                    disty = CShort(e.Y - lshp.getPoint(selectedvertex).Y)

                    lshp.moveShapeBy(distx, disty, 0, 0, 639, 479)
                    ' Puts the pointer back on the grabbed vertex when moveShapeBy held the shape
                    ' back, so pointer and vertex stay together. Moving the pointer raises another
                    ' MouseMove, so it is moved only when it is not on the vertex already.
                    If lshp.getPoint(selectedvertex) <> New Point(e.X, e.Y) Then
                        Cursor.Position = screen.PointToScreen(lshp.getPoint(selectedvertex))
                    End If
                End If
                StatusBar1.Panels(2).Text = CType(startx, String) + " " + CType(starty, String)
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
            End If
        End If
        If action = actionEnum.ActionMovePoint Then
            If button = 1 Then
                lshp = CType(holder.Item(selectedshape), shape)
                If Not (selectedvertex = -1) Then
                    ' The vertex goes exactly to the pointer without bounds checks; constrict's
                    ' cursor clip keeps the pointer inside the canvas.
                    lshp.setPoint(New Point(e.X, e.Y), selectedvertex)
                End If
                redraw(Nothing)
            End If
            If button = 2 Then
                release()
                action = actionEnum.ActionNone
                paintbutton()
                redraw(Nothing)
            End If
        End If
        ' Rubber-banding runs on every move while a shape is being drawn, whichever buttons are
        ' held.
        If startdraw Then
            redraw(lastshp, e.X, e.Y)
        End If
        ' Invalidate makes screen_Paint repaint the control from the back buffer.
        screen.Invalidate()
    End Sub
#End Region

#Region "Other Methods"
    ''' <summary>
    ''' Shows the vertex count in status panel 1; Nothing shows 0, as used when no shape is
    ''' selected. Str's leading space gives "No. Vert:  0".
    ''' </summary>
    Private Sub updatenumvertex(ByRef sel As shape)
        If sel Is Nothing Then
            StatusBar1.Panels(1).Text = "No. Vert: " + Str(0)
        Else
            StatusBar1.Panels(1).Text = "No. Vert: " + Str(sel.numPoint)
        End If
    End Sub

#End Region

#Region "Load and Save Views"

    ''' <summary>
    ''' Writes the view as indented UTF-8 XML: a view root carrying version, name and baseloadimage,
    ''' an onload script, and a hotspots list. Each hotspot has name and cursor attributes, coord
    ''' children in vertex order, and oncondition and onclick text. loadfile and buildShp read the
    ''' same layout back.
    ''' </summary>
    Private Sub savefile(ByRef fname As String)
        Dim xmlwriter As XmlTextWriter = Nothing
        Try
            Dim I, X, nx As Integer
            Dim lshp As shape

            xmlwriter = New XmlTextWriter(fname, System.Text.Encoding.UTF8)
            xmlwriter.Formatting = Formatting.Indented

            xmlwriter.WriteStartElement("view")

            ' Written as a fixed value; loadfile does not read or check it.
            xmlwriter.WriteAttributeString("version", "1.01")
            xmlwriter.WriteAttributeString("name", viewname)
            ' imgfile holds only a file name, which loadfile joins to the folder of the view file.
            xmlwriter.WriteAttributeString("baseloadimage", imgfile)

            'write the onload script block
            xmlwriter.WriteStartElement("onload")
            xmlwriter.WriteString(onloadscript)
            xmlwriter.WriteEndElement() 'end onload

            'Start Writing the hotspots
            xmlwriter.WriteStartElement("hotspots")
            nx = holder.Count
            For I = 1 To nx
                lshp = CType(holder.Item(I), shape)
                xmlwriter.WriteStartElement("hotspot")
                xmlwriter.WriteAttributeString("name", lshp.getName)
                ' Cursors are stored 1-based in the file and 0-based in memory; buildShp subtracts
                ' the 1 again, so in-memory 0 is written as "1".
                xmlwriter.WriteAttributeString("cursor", CStr(lshp.getCursor + 1))
                ' Vertex order is kept, because buildShp adds coord elements back in document
                ' order.
                For X = 0 To lshp.numPoint - 1
                    xmlwriter.WriteStartElement("coord")
                    xmlwriter.WriteAttributeString("X", CStr(lshp.getPoint(X).X))
                    xmlwriter.WriteAttributeString("Y", CStr(lshp.getPoint(X).Y))
                    xmlwriter.WriteEndElement()
                Next


                'write the oncondition script

                xmlwriter.WriteStartElement("oncondition")
                xmlwriter.WriteString(lshp.getCond)
                xmlwriter.WriteEndElement() 'end oncondition

                'write the onclick script block
                xmlwriter.WriteStartElement("onclick")
                xmlwriter.WriteString(lshp.getScript)
                xmlwriter.WriteEndElement() 'end onclick


                xmlwriter.WriteEndElement() 'end hotspot
            Next I
            xmlwriter.WriteEndElement() 'end hotspots


            xmlwriter.WriteEndElement() 'end view
            xmlwriter.Flush()
            xmlwriter.Close()

            ' The title is updated only after a successful write, because an exception jumps to
            ' Catch before this line.
            Me.Text = "ViewEdit - " + fileFromPath(viewfilename)
        Catch ex As Exception
            ' Closing releases the file; a second error on the way out adds nothing to the first.
            Try
                If xmlwriter IsNot Nothing Then xmlwriter.Close()
            Catch
            End Try
            ' The error is reported, but viewfilename keeps the name it had before the call.
            Dim X As frmException = New frmException("There was an error writing file: " + fname, ex)
            X.ShowDialog(Me)
            X.Dispose()
            X = Nothing
        End Try
    End Sub

    'turns an XmlNode to a shape
    Private Function buildShp(ByRef hotspotnode As XmlNode) As shape
        ' Builds one shape from a hotspot element: name and cursor come from attributes, and the
        ' child elements are told apart by name. Any problem is raised as an exception for
        ' loadfile to report.
        Dim I As Integer
        Dim tempX, tempY As Integer
        Dim tempval As Integer
        Dim tempshp As shape = New shape
        Dim tempstr, tmpscript, clickscript As String

        tempshp.makeshape()

        'basic error checking
        If hotspotnode.Name <> "hotspot" Then
            ' Throwing abandons the whole load, and loadfile's handler then empties the view.
            ' loadfile passes every child of hotspots here, so an XML comment there, named
            ' "#comment", also ends up here.
            Throw New Exception("Malformed file: Expected <hotspot> - found " + hotspotnode.Name)
        End If
        ' The file's 1-based cursor becomes 0-based. A missing attribute makes GetNamedItem return
        ' Nothing, and reading .Value then raises an error that aborts the load.
        tempval = CInt(hotspotnode.Attributes.GetNamedItem("cursor").Value) - 1
        tempstr = hotspotnode.Attributes.GetNamedItem("name").Value
        tempshp.setName(tempstr)
        tempshp.setCursor(tempval)

        'parse the coordinates
        For I = 0 To hotspotnode.ChildNodes.Count - 1
            ' Children with other names are skipped. Coordinates go through Integer to Short, so a
            ' value outside the Short range raises an overflow and aborts the load.
            If hotspotnode.ChildNodes.Item(I).Name = "coord" Then

                tempX = CInt(hotspotnode.ChildNodes.Item(I).Attributes.GetNamedItem("X").Value)
                tempY = CInt(hotspotnode.ChildNodes.Item(I).Attributes.GetNamedItem("Y").Value)
                tempshp.addPoint(CType(tempX, Short), CType(tempY, Short))

            ElseIf hotspotnode.ChildNodes.Item(I).Name = "oncondition" Then
                tmpscript = ""
                ' The script is the Value of the element's first child, its text node; an empty
                ' element has no children and gives an empty string.
                If hotspotnode.ChildNodes.Item(I).ChildNodes.Count > 0 Then
                    tmpscript = hotspotnode.ChildNodes.Item(I).ChildNodes.Item(0).Value
                End If
                tempshp.setCond(tmpscript)

            ElseIf hotspotnode.ChildNodes.Item(I).Name = "onclick" Then
                tmpscript = ""
                If hotspotnode.ChildNodes.Item(I).ChildNodes.Count > 0 Then
                    clickscript = hotspotnode.ChildNodes.Item(I).ChildNodes.Item(0).Value
                End If
                tempshp.setScript(clickscript)
            End If
        Next
        Return tempshp
    End Function

    ''' <summary>
    ''' Reads the first four characters to detect the format: "VIEW" sends the file to the old text
    ''' parser, and anything else is parsed as XML. Every failure ends in cleanview, and the caller
    ''' is expected to have run cleanview already, because shapes are appended to holder.
    ''' </summary>
    Private Sub loadfile(ByRef fname As String)
        Dim sr As IO.StreamReader = Nothing
        Dim buff(3) As Char
        Dim I, j As Integer
        Dim xmlfile As XmlDocument
        Dim spotsnode, xmlbase As XmlNode

        Try
            sr = New IO.StreamReader(fname)
            ' A file shorter than four characters leaves the rest of buff as null characters, so
            ' the comparison fails and the file goes to the XML branch.
            sr.ReadBlock(buff, 0, 4)
        Catch ex As Exception
            ' A file that cannot be read, such as one locked or without read rights, leaves an
            ' empty view.
            Dim X As frmException = New frmException("There was an error reading file: " + fname, ex)
            X.ShowDialog(Me)
            X.Dispose()
            X = Nothing
            cleanview()
            Exit Sub
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try
        ' The comparison is case-sensitive, so only an exact uppercase "VIEW" header picks the old
        ' parser; an XML file starting "<?xm" goes to the XML branch.
        If String.Compare(CType(buff, String), "VIEW") = 0 Then
            'this is the old file
            Try
                ' loadfileold reports its own errors and sets the name and title only when it
                ' read the view whole.
                loadfileold(fname)
            Catch ex As Exception
                Dim X As frmException = New frmException("There was an error parsing file: " + fname, ex)
                X.ShowDialog(Me)
                X.Dispose()
                X = Nothing
                cleanview()
            End Try
        Else

            'new xml style file
            Try
                xmlfile = New XmlDocument()
                ' Without a resolver, Load does not fetch external resources such as a DTD named
                ' in the file.
                xmlfile.XmlResolver = Nothing
                xmlfile.Load(fname)

                ' Takes the first view element anywhere in the document. If there is none, Item(0)
                ' is Nothing and the next line raises an error, which is handled below.
                xmlbase = xmlfile.GetElementsByTagName("view").Item(0)
                viewname = xmlbase.Attributes.GetNamedItem("name").Value
                imgfile = xmlbase.Attributes.GetNamedItem("baseloadimage").Value

                'start reading the view
                For I = 0 To xmlbase.ChildNodes.Count - 1
                    ' At this level only element children are looked at, so comments and other
                    ' node types between sections are skipped.
                    If xmlbase.ChildNodes.Item(I).NodeType = XmlNodeType.Element Then
                        If xmlbase.ChildNodes.Item(I).Name = "onload" Then
                            If xmlbase.ChildNodes.Item(I).ChildNodes.Count > 0 Then
                                onloadscript = xmlbase.ChildNodes.Item(I).ChildNodes.Item(0).Value
                            End If
                        ElseIf xmlbase.ChildNodes.Item(I).Name = "hotspots" Then
                            spotsnode = xmlbase.ChildNodes.Item(I)
                            For j = 0 To spotsnode.ChildNodes.Count - 1
                                Dim tshape As shape = buildShp(spotsnode.ChildNodes.Item(j))
                                If tshape IsNot Nothing Then
                                    holder.Add(tshape)
                                End If
                            Next
                        End If
                    End If
                Next


                ' A view with no image name still loads its shapes; only a warning is shown, and
                ' the grey background from cleanview stays.
                If imgfile = "" Then
                    MessageBox.Show("Cannot load base image or no base image associated with view", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Dim tstr As String
                    tstr = fname
                    ' The image is looked up next to the view file. For "C:\views\a.veu" the last
                    ' separator is at index 8, so Mid keeps "C:\views", and with "b.png" the path
                    ' becomes "C:\views\b.png".
                    tstr = Mid(tstr, 1, tstr.LastIndexOf(IO.Path.DirectorySeparatorChar)) + IO.Path.DirectorySeparatorChar + imgfile
                    ' Dir returns an empty string when no file matches, so a missing image gives
                    ' the warning and the load goes on.
                    If Dir(tstr) = "" Then
                        MessageBox.Show("Cannot load base image or no base image associated with view", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        _imgBuffer.Dispose()
                        _imgBuffer = Bitmap.FromFile(tstr)
                    End If
                End If

                ' The file name and title are set only once the whole document has been read.
                viewfilename = fname
                Me.Text = "ViewEdit - " + fileFromPath(viewfilename)
            Catch ex As Exception
                Dim X As frmException = New frmException("There was an error parsing file: " + fname + vbCrLf + vbCrLf + "Guess something was wrong with the file", ex)
                X.ShowDialog(Me)
                X.Dispose()
                X = Nothing
                cleanview()
            End Try
        End If
    End Sub


#End Region

#Region "Old Load and save files"
    ''' <summary>
    ''' Writes the older line-based format read by loadfileold, through file number 1: VIEW,
    ''' BASEIMAGE, an ONLOADSTART/ONLOADEND block, then a block per shape from HOTSPOTSTART to
    ''' HOTSPOTEND.
    ''' </summary>
    Private Sub savefileold(ByRef fname As String)
        Dim file As String
        Dim I, X, nx As Integer
        Dim slash As Short
        Dim lshp As shape

        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, "VIEW " + viewname)
        ' Finds the last "\" or "/" in imgfile so that only the name after it is written. For
        ' "img\b.png", slash is 4 and "b.png" is written; with no separator, slash stays 0 and the
        ' whole string is kept.
        For I = 1 To Len(imgfile)
            If Mid(imgfile, I, 1) = "\" Or Mid(imgfile, I, 1) = "/" Then
                slash = CShort(I)
            End If
        Next I
        file = Mid(imgfile, slash + 1)
        PrintLine(1, "BASEIMAGE " + file)
        PrintLine(1, "ONLOADSTART")
        If onloadscript <> "" Then
            PrintLine(1, onloadscript)
        End If
        PrintLine(1, "ONLOADEND")
        nx = holder.Count
        For I = 1 To nx
            lshp = CType(holder.Item(I), shape)
            PrintLine(1, "HOTSPOTSTART " + lshp.getName)
            ' The cursor is stored 1-based in the file, the same rule savefile follows.
            PrintLine(1, "CURSOR " + Trim(Str(lshp.getCursor + 1)))
            Print(1, "COORD ")
            For X = 0 To lshp.numPoint - 1
                ' Each vertex is written as "(x,y)" followed by a comma, so two vertices give
                ' "(10,20),(30,40),". The parser in loadfileold treats commas outside parentheses
                ' as separators.
                Print(1, "(" + Trim(Str(lshp.getPoint(X).X)) + "," + Trim(Str(lshp.getPoint(X).Y)) + ")")
                If Not X = lshp.numPoint Then
                    Print(1, ",")
                End If
            Next
            PrintLine(1, "")

            ' The condition is wrapped in parentheses, which loadfileold strips by removing the
            ' first and last character.
            PrintLine(1, "ONCONDITION (" + lshp.getCond + ")")

            PrintLine(1, "ONCLICKSTART")
            ' Print adds no line break, and loadfileold adds vbCrLf after each script line it
            ' reads, so a loaded script already ends in a line break before ONCLICKEND.
            Print(1, lshp.getScript)
            PrintLine(1, "ONCLICKEND")

            PrintLine(1, "HOTSPOTEND ")
        Next
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Reads the older text format as a fixed sequence of keyword lines, skipping blank lines
    ''' between them. Any unexpected keyword shows a message, clears the view and closes file number
    ''' 1, and runtime errors such as a bad number jump to myerror, which does the same.
    ''' </summary>
    Private Sub loadfileold(ByRef fname As String)
        Dim buf, buf2, buf3, tempval As String
        Dim X1, Y1, p As Short
        On Error GoTo myerror
        FileOpen(1, fname, OpenMode.Input)
        Input(1, buf)
        'Check it is a View file
        buf3 = UCase(Strings.Left(Trim(buf), 4))
        If buf3 <> "VIEW" Then
            MsgBox("Error in file" + vbCrLf + "Expecting VIEW header", MsgBoxStyle.OkOnly, "Open View")
            cleanview()
            FileClose(1)
            Exit Sub
        End If
        viewname = Trim(Mid(buf, 5))
        'Get the base image
        buf = ""
        ' Blank lines before the BASEIMAGE line are skipped.
        Do While UCase(Trim(buf)) = ""
            buf = LineInput(1)
        Loop
        'Now image name
        If Mid(Trim(buf), 1, 9) <> "BASEIMAGE" Then
            MsgBox("Error in file" + vbCrLf + "Expecting BASEIMAGE", MsgBoxStyle.OkOnly, "Open View")
            cleanview()
            FileClose(1)
            Exit Sub
        End If
        ' The name starts at character 10, right after the nine-letter BASEIMAGE keyword.
        imgfile = Trim(Mid(Trim(buf), 10))
        If imgfile = "" Then
            MsgBox("Cannot load base image or no base image associated with view", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Warning")
        Else
            ' In this format the image is looked up in the application's folder (VB6.GetPath), not
            ' next to the view file as loadfile does.
            If Dir(Microsoft.VisualBasic.Compatibility.VB6.GetPath + IO.Path.DirectorySeparatorChar + imgfile) = "" Then
                MsgBox("Cannot load base image or no base image associated with view", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Warning")
            Else
                _imgBuffer.Dispose()
                _imgBuffer = Bitmap.FromFile(Microsoft.VisualBasic.Compatibility.VB6.GetPath + IO.Path.DirectorySeparatorChar + imgfile)
            End If
        End If
        'Onload Script
        buf = ""
        Do While buf = ""
            buf = UCase(Trim(LineInput(1)))
        Loop
        If buf <> "ONLOADSTART" Then
            MsgBox("Error in file" + vbCrLf + "Expecting ONLOADSTART", MsgBoxStyle.OkOnly, "Open View")
            cleanview()
            FileClose(1)
            Exit Sub
        End If
        ' Each script line is appended with vbCrLf until ONLOADEND. The end marker is tested
        ' before appending, so it never becomes part of the script, and reaching end of file first
        ' is an error.
        Do
            buf = LineInput(1)
            If Trim(UCase(buf)) = "ONLOADEND" Then Exit Do
            onloadscript = onloadscript + buf + vbCrLf
            If EOF(1) Then
                MsgBox("Error in file" + vbCrLf + "Expecting ONLOADEND", MsgBoxStyle.OkOnly, "Open View")
                FileClose(1)
                cleanview()
                Exit Sub
            End If
        Loop
        'Read the hotspots
        Dim sel As shape
        ' One pass of this loop reads one hotspot. Blank lines are skipped, and reaching end of
        ' file between hotspots ends the read normally.
        Do
            buf = ""
            Do While UCase(Trim(buf)) = "" And Not EOF(1)
                buf = LineInput(1)
            Loop
            If EOF(1) Then Exit Do
            Dim inpolyline As Boolean
            sel = New shape
            If Trim(UCase(Mid(Trim(buf), 1, 12))) <> "HOTSPOTSTART" Then
                MsgBox("Error in file" + vbCrLf + "Expecting HOTSPOTSTART", MsgBoxStyle.OkOnly, "Open View")
                FileClose(1)
                cleanview()
                Exit Sub
            End If
            ' The name starts at character 13, right after the twelve-letter HOTSPOTSTART keyword.
            sel.setName(Trim(Mid(Trim(buf), 13)))
            sel.makeshape()
            inpolyline = False
            ' Reads one hotspot body. If the line after ONCLICKEND is not HOTSPOTEND, the loop
            ' runs again and the next non-blank line must be a CURSOR line.
            Do
                buf = ""
                Do While buf = ""
                    buf = LineInput(1)
                Loop
                buf2 = buf
                If UCase(Strings.Left(Trim(buf2), 6)) <> "CURSOR" Then
                    MsgBox("Error in file" + vbCrLf + "Expecting CURSOR", MsgBoxStyle.OkOnly, "Open View")
                    cleanview()
                    FileClose(1)
                    Exit Sub
                End If
                ' "CURSOR 3" yields " 3" from character 7, which converts to 3 and is stored
                ' 0-based as 2.
                sel.setCursor(CShort(CShort(Mid(Trim(buf2), 7)) - 1))
                buf = ""
                Do While buf = ""
                    buf = LineInput(1)
                Loop
                buf2 = buf
                If Trim(UCase(Strings.Left(buf2, 5))) <> "COORD" Then
                    MsgBox("Error in file" + vbCrLf + "Expecting COORD", MsgBoxStyle.OkOnly, "Open View")
                    cleanview()
                    FileClose(1)
                    Exit Sub
                End If
                ' Parses the points with a small state machine. For "(10,20),(30,40),": "(" starts
                ' a point, and digits collect in tempval. A comma inside the parentheses ends X1 =
                ' 10, and ")" ends Y1 = 20 and adds the point. A comma outside resets X1 and Y1 to
                ' 0.
                buf2 = Trim(Mid(buf, 6))
                For p = 1 To Len(buf2)
                    If Mid(buf2, p, 1) = "(" Then
                        inpolyline = True
                    ElseIf Mid(buf2, p, 1) = ")" Then
                        Y1 = CShort(Trim(tempval))
                        tempval = ""
                        sel.addPoint(X1, Y1)
                        inpolyline = False
                    ElseIf Mid(buf2, p, 1) = "," Then
                        If inpolyline Then
                            X1 = CShort(Trim(tempval))
                            tempval = ""
                        Else
                            X1 = 0
                            Y1 = 0
                        End If
                    Else
                        tempval = tempval + Mid(buf2, p, 1)
                    End If
                Next
                buf = ""
                Do While UCase(Trim(buf)) = ""
                    buf = LineInput(1)
                Loop
                If UCase(Strings.Left(Trim(buf), 11)) <> "ONCONDITION" Then
                    MsgBox("Error in file" + vbCrLf + "Expecting ONCONDITION", MsgBoxStyle.OkOnly, "Open View")
                    cleanview()
                    FileClose(1)
                    Exit Sub
                End If
                buf = Trim(Mid(Trim(buf), 12))
                ' Drops the parentheses added by savefileold, so "(x>1)" is stored as "x>1". With
                ' nothing after the keyword, Mid gets a negative length and raises an error, which
                ' is handled at myerror.
                sel.setCond(Mid(Trim(buf), 2, Len(Trim(buf)) - 2))

                buf = ""
                Do While UCase(Trim(buf)) = ""
                    buf = LineInput(1)
                Loop
                If Trim(UCase(buf)) <> "ONCLICKSTART" Then
                    MsgBox("Error in file" + vbCrLf + "Expecting ONCLICKSTART", MsgBoxStyle.OkOnly, "Open View")
                    cleanview()
                    FileClose(1)
                    Exit Sub
                End If
                Do
                    buf = LineInput(1)
                    If Trim(UCase(buf)) = "ONCLICKEND" Then Exit Do
                    ' The click script is built up through the shape itself, one line at a time,
                    ' each line ending in vbCrLf.
                    sel.setScript(sel.getScript + buf + vbCrLf)
                    If EOF(1) Then
                        MsgBox("Error in file" + vbCrLf + "Expecting ONCLICKEND", MsgBoxStyle.OkOnly, "Open View")
                        FileClose(1)
                        cleanview()
                        Exit Sub
                    End If
                Loop

                buf = ""
                Do While UCase(Trim(buf)) = ""
                    buf = LineInput(1)
                Loop
                ' A shape is added to holder only after its HOTSPOTEND, so shapes that were
                ' complete before a later error stay in holder until the error path's cleanview
                ' removes them.
                If Trim(UCase(buf)) = "HOTSPOTEND" Then
                    holder.Add(sel)
                    sel = Nothing

                    Exit Do
                End If
            Loop
        Loop
        FileClose(1)
        ' Success path: the view takes this file name, and Exit Sub keeps the code from running
        ' into the error handler.
        viewfilename = fname
        Me.Text = "ViewEdit - " + fileFromPath(viewfilename)
        Exit Sub
' Errors in the statements above land here, including a LineInput past the end of the file and a
' conversion of text that is not a number. The view is emptied and the file closed.
myerror:
        MsgBox("Error Loading file" + vbCrLf + CStr(Err.Number) + " : " + Err.Description, MsgBoxStyle.OkOnly, "Open View")
        cleanview()
        FileClose(1)
    End Sub
#End Region
#Region "View Reset, Toolbar and Screen"
    ''' <summary>
    ''' Returns the view to its empty state: default name, no file, no image name, no onload script,
    ''' no selection and no shapes. The overlay, line colour and shape name counter are left as they
    ''' are.
    ''' </summary>
    Private Sub cleanview()
        viewname = "View"
        viewfilename = ""
        imgfile = ""
        onloadscript = ""
        selectedshape = 0
        updatenumvertex(Nothing)
        ' Removing item 1 until the Collection is empty avoids the index shifting that a forward
        ' loop over indexes would run into.
        Do While holder.Count > 0
            holder.Remove(1)
        Loop
        ' Uses the same fill colour as clearBitmap. Callers redraw afterwards to show it. A new
        ' bitmap, since the loaded image may be indexed, which Graphics.FromImage refuses.
        _imgBuffer = New Bitmap(640, 480)
        Using g As Graphics = Graphics.FromImage(_imgBuffer)
            g.Clear(ColorTranslator.FromOle(&H999999))
        End Using
        screen.Invalidate()
    End Sub
    ''' <summary>
    ''' At most one toolbar button ends up pushed, matching the current action; each button is found
    ''' by its Tag string. ActionNone and ActionMoveOverlay leave every button raised.
    ''' </summary>
    Private Sub paintbutton()
        Dim X As Integer

        For X = 0 To ToolBar1.Buttons.Count - 1
            ToolBar1.Buttons(X).Pushed = False
            If (CType(ToolBar1.Buttons(X).Tag, String) = "tbbShapeDraw") And (action = actionEnum.ActionDrawShape) Then
                ToolBar1.Buttons(X).Pushed = True
            End If
            If (CType(ToolBar1.Buttons(X).Tag, String) = "tbbShapeSelect") And (action = actionEnum.ActionSelectShape) Then
                ToolBar1.Buttons(X).Pushed = True
            End If
            If (CType(ToolBar1.Buttons(X).Tag, String) = "tbbVertexMove") And (action = actionEnum.ActionMovePoint) Then
                ToolBar1.Buttons(X).Pushed = True
            End If
            If (CType(ToolBar1.Buttons(X).Tag, String) = "tbbVertexDelete") And (action = actionEnum.ActionDeletePoint) Then
                ToolBar1.Buttons(X).Pushed = True
            End If
            If (CType(ToolBar1.Buttons(X).Tag, String) = "tbbVertexInsert") And (action = actionEnum.ActionInsertPoint) Then
                ToolBar1.Buttons(X).Pushed = True
            End If
            If (CType(ToolBar1.Buttons(X).Tag, String) = "tbbShapeMove") And (action = actionEnum.ActionMoveShape) Then
                ToolBar1.Buttons(X).Pushed = True
            End If
        Next X
    End Sub

    ''' <summary>
    ''' Paints the whole 640x480 buffer with the same grey cleanview uses, giving the empty
    ''' background.
    ''' </summary>
    Private Sub clearBitmap(ByRef bufg As Graphics)
        bufg.FillRectangle(New SolidBrush(ColorTranslator.FromOle(&H999999)), 0, 0, 640, 480)
    End Sub

    ''' <summary>
    ''' Copies an image onto the target at the origin, at its own size.
    ''' </summary>
    Private Sub copyBitmap(ByRef sbuf As Image, ByRef dbufg As Graphics)
        dbufg.DrawImageUnscaled(sbuf, 0, 0)

    End Sub

    ''' <summary>
    ''' Returns the form's own collection rather than a copy, so any change made through it changes
    ''' the view. Its indexes are 1-based, like selectedshape.
    ''' </summary>
    Public Function getShapeList() As Collection
        Return holder
    End Function

    ''' <summary>
    ''' Repaints from the back buffer only, so whatever redraw last built is what appears.
    ''' </summary>
    Private Sub screen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles screen.Paint
        Dim paintg As Graphics = e.Graphics
        paintg.DrawImageUnscaled(_backBuffer, 0, 0)
    End Sub

    ''' <summary>
    ''' Clears the pointer coordinates once the mouse leaves the canvas.
    ''' </summary>
    Private Sub screen_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles screen.MouseLeave
        StatusBar1.Panels(3).Text = ""
    End Sub

    ''' <summary>
    ''' Dropping the shared overlay removes it from the next frame, because redraw paints only an
    ''' overlay that exists.
    ''' </summary>
    Private Sub overlayclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles overlayclear.Click
        If Not overlayObj Is Nothing Then
            overlayObj = Nothing
        End If
        redraw(Nothing)
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by the button's Tag string, with the same steps as the matching
    ''' menu handlers. paintbutton at the end syncs the pushed state to whatever action is now set.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim tempprop As viewprop
        Dim tempselectbyname As selectbyname
        Dim lshp As shape
        Dim tempform As hotprop
        Dim lastshp, cursh As shape
        Dim I As Integer

        Select Case e.Button.Tag
            Case "tbbRefresh"
                redraw(Nothing)
            Case "tbbViewProperty"
                tempprop = New viewprop
                tempprop.namebox.Text = viewname
                tempprop.scriptbox.Text = onloadscript
                tempprop.ShowDialog()
                tempprop.Dispose()
                tempprop = Nothing
            Case "tbbShapeSelect"
                showpoly = True
                showpolygon.Checked = True
                action = actionEnum.ActionSelectShape
                redraw(Nothing)
            Case "tbbSelectShapeByName"
                showpoly = True
                showpolygon.Checked = True
                tempselectbyname = New selectbyname(selectedshape)
                If tempselectbyname.ShowDialog(Me) = DialogResult.OK Then
                    selectedshape = CShort(tempselectbyname.selectedShape)
                    If selectedshape = 0 Then
                        updatenumvertex(Nothing)
                    Else
                        updatenumvertex(CType(holder.Item(selectedshape), shape))
                    End If
                    redraw(Nothing)
                End If
                tempselectbyname.Dispose()
            Case "tbbShapeDraw"
                showpoly = True
                showpolygon.Checked = True
                selectedshape = 0
                action = actionEnum.ActionDrawShape
                constrict()
                redraw(Nothing)
            Case "tbbShapeMove"
                If selectedshape <> 0 Then
                    action = actionEnum.ActionMoveShape
                    constrict()
                    redraw(Nothing)
                End If
            Case "tbbShapeClone"
                If selectedshape <> 0 Then
                    lastshp = New shape
                    lastshp.makeshape()
                    cursh = CType(holder.Item(selectedshape), shape)
                    'carry over the variables to the new shape
                    lastshp.setName(cursh.getName)
                    lastshp.setCond(cursh.getCond)
                    lastshp.setCursor(cursh.getCursor)
                    lastshp.setScript(cursh.getScript)
                    'copy the shape
                    For I = 0 To cursh.numPoint - 1
                        lastshp.addPoint(CShort(cursh.getPoint(I).X), CShort(cursh.getPoint(I).Y))
                    Next I
                    holder.Add(lastshp)
                    ' As with the menu clone, the copy is the last item, so it becomes the shape
                    ' that move mode drags.
                    selectedshape = CShort(holder.Count)
                    action = actionEnum.ActionMoveShape
                    constrict()
                    redraw(Nothing)
                End If
            Case "tbbShapeDelete"
                If selectedshape <> 0 Then
                    ' The selection is cleared after removal, because later shapes have shifted
                    ' down one index.
                    holder.Remove(selectedshape)
                    selectedshape = 0
                    updatenumvertex(Nothing)
                    redraw(Nothing)
                End If
            Case "tbbShapeProperty"
                showpoly = True
                showpolygon.Checked = True
                If selectedshape <> 0 Then
                    lshp = CType(holder.Item(selectedshape), shape)
                    tempform = New hotprop
                    tempform.setvars(lshp)
                    tempform.ShowDialog()
                    tempform.Dispose()
                    tempform = Nothing
                End If
            Case "tbbVertexMove"
                If selectedshape <> 0 Then
                    action = actionEnum.ActionMovePoint
                    constrict()
                    redraw(Nothing)
                End If
            Case "tbbVertexInsert"
                If selectedshape <> 0 Then
                    action = actionEnum.ActionInsertPoint
                    constrict()
                    redraw(Nothing)
                End If
            Case "tbbVertexDelete"
                If selectedshape <> 0 Then
                    action = actionEnum.ActionDeletePoint
                    constrict()
                    redraw(Nothing)
                End If
        End Select
        paintbutton()
    End Sub

#End Region

#Region "file drag drop"


    ''' <summary>
    ''' Shows the drop cursor only when the first dragged file's extension, the text after the last
    ''' ".", is exactly "veu"; "plan.veu" passes, and "PLAN.VEU" does not because the comparison is
    ''' case-sensitive. Any exception, for example from unexpected drag data, leaves the effect as
    ''' None.
    ''' </summary>
    Private Sub mainview_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        'only accept a dropped VEU file
        Try
            Dim files() As String
            e.Effect = DragDropEffects.None
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                files = CType(e.Data.GetData(DataFormats.FileDrop), String())
                If String.Compare(files(0).Substring(files(0).LastIndexOf(".") + 1), "veu") = 0 Then
                    e.Effect = DragDropEffects.All
                End If
            End If
        Catch
            e.Effect = DragDropEffects.None
        End Try

    End Sub

    ''' <summary>
    ''' UBound above 0 means more than one file was dropped, which is refused. A single file is
    ''' loaded the same way openview does it, but without asking first whether to abandon the
    ''' current view.
    ''' </summary>
    Private Sub mainview_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim files() As String

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If UBound(files) > 0 Then
                MessageBox.Show("Cannot open more than one View at a time", "Error opening files", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim tstr As String = files(0)
                If tstr <> "" Then
                    cleanview()
                    loadfile(tstr)
                    selectedshape = 0
                    redraw(Nothing)
                End If
            End If
        End If


    End Sub
#End Region

End Class
