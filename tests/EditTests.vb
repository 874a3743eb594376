''' <summary>
''' Drives the view editor through its toolbar buttons, mouse events and dialogs, and then checks
''' the editor's private state. Each test starts from the mainview in mv, usually with shapes
''' already added. A tool is chosen first, and then clicks or drags act on that tool. Dialogs are
''' answered by callbacks passed to Respond, which also returns the forms that were shown, in order.
''' Shapes are counted from 1, and a selectedshape of 0 means nothing is selected. Points are
''' compared as "(x,y)" strings, and the mode is read from the private action field.
''' </summary>
Public Class EditTests
    Inherits WithView

    ''' <summary>
    ''' Reads the private mode field through reflection, because it has no public accessor.
    ''' </summary>
    Private Function Action() As mainview.actionEnum
        Return CType(GetField(mv, "action"), mainview.actionEnum)
    End Function

    ''' <summary>
    ''' Two squares that overlap from (200,200) to (300,300); the first is selected.
    ''' </summary>
    Private Sub TwoSquares()
        ' The two squares share the region from (200,200) to (300,300), so a click at (250,250)
        ' hits both of them.
        AddShape(mv, "A", 100, 100, 300, 100, 300, 300, 100, 300)
        AddShape(mv, "B", 200, 200, 400, 200, 400, 400, 200, 400)
        SetField(mv, "selectedshape", CShort(1))
    End Sub

    <Fact>
    Sub DrawClosesTriangleAndRectangle()
        Tool(mv, mv.tbbShapeDraw)
        ' The Move between the first and second click adds no vertex, so the triangle keeps
        ' exactly the three clicked points.
        Down(mv, 100, 100)
        Move(mv, 180, 90, MouseButtons.None)
        Down(mv, 200, 100)
        Down(mv, 150, 200)
        ' A click at (105,103) falls close enough to the start point (100,100) to close the shape,
        ' and the "Yes" answer in the Draw Shape prompt keeps it. Shapes are named Shape1, Shape2
        ' and so on by their position in the list.
        Dim shown As List(Of Form) = Respond(Sub() Down(mv, 105, 103), Press("Yes"))
        Assert.Equal("Draw Shape", shown(0).Text)
        Assert.Equal(1, mv.getShapeList.Count)
        Assert.Equal("Shape1", Shp(mv, 1).getName)
        Assert.Equal("(100,100)(200,100)(150,200)", Pts(Shp(mv, 1)))
        Assert.Equal(1, Selected(mv))
        Assert.Equal("No. Vert:  3", mv.StatusBar1.Panels(1).Text)
        ' With only two clicks, closing gives a rectangle with these points as opposite corners:
        ' (300,300) and (400,350) produce the four corners in clockwise order.
        Down(mv, 300, 300)
        Down(mv, 400, 350)
        Respond(Sub() Down(mv, 310, 300), Press("Yes"))
        Assert.Equal("Shape2", Shp(mv, 2).getName)
        Assert.Equal("(300,300)(400,300)(400,350)(300,350)", Pts(Shp(mv, 2)))
        Assert.Equal(2, Selected(mv))
    End Sub

    <Fact>
    Sub DrawRightClickDropsVertexThenCancels()
        Tool(mv, mv.tbbShapeDraw)
        Down(mv, 10, 10)
        Down(mv, 100, 10)
        ' Answering "No" to the close prompt keeps the closing click as a third vertex, so the
        ' polygon stays open.
        Respond(Sub() Down(mv, 15, 12), Press("No"))
        Assert.Equal(3, CType(GetField(mv, "lastshp"), shape).numPoint)
        ' Each right-click drops the last vertex (3 to 2 to 1). When only one vertex is left, a
        ' further right-click discards the unfinished shape and leaves draw mode.
        Down(mv, 0, 0, MouseButtons.Right)
        Down(mv, 0, 0, MouseButtons.Right)
        Assert.Equal("(10,10)", Pts(CType(GetField(mv, "lastshp"), shape)))
        Down(mv, 0, 0, MouseButtons.Right)
        Assert.Null(GetField(mv, "lastshp"))
        Assert.Equal(mainview.actionEnum.ActionNone, Action())
        Assert.Equal(0, mv.getShapeList.Count)
    End Sub

    <Fact>
    Sub SelectByClickCyclesAndClears()
        TwoSquares()
        SetField(mv, "selectedshape", CShort(0))
        Tool(mv, mv.tbbShapeSelect)
        ' Repeated clicks on the overlap step through every shape under the cursor (1, 2, then
        ' back to 1). A point inside only B selects B, and a point outside all shapes clears the
        ' selection to 0.
        Down(mv, 250, 250)
        Assert.Equal(1, Selected(mv))
        Down(mv, 250, 250)
        Assert.Equal(2, Selected(mv))
        Assert.Equal("B", mv.shapename.Text)
        Down(mv, 250, 250)
        Assert.Equal(1, Selected(mv))
        Down(mv, 350, 350)
        Assert.Equal(2, Selected(mv))
        Down(mv, 500, 50)
        Assert.Equal(0, Selected(mv))
    End Sub

    <Fact>
    Sub SelectByNamePicksRowAndCancelKeeps()
        TwoSquares()
        Respond(Sub() Tool(mv, mv.tbbSelectShapeByName), Sub(f)
                                                              Dim d As selectbyname = CType(f, selectbyname)
                                                              Assert.Equal(2, d.selectlistbox.Items.Count)
                                                              ' The name list opens with its first row
                                                              ' preselected, one row for each shape in list order.
                                                              Assert.Equal(0, d.selectlistbox.SelectedIndex)
                                                              d.selectlistbox.SelectedIndex = 1
                                                              d.butSelect.PerformClick()
                                                          End Sub)
        Assert.Equal(2, Selected(mv))
        Respond(Sub() Tool(mv, mv.tbbSelectShapeByName), Sub(f)
                                                              CType(f, selectbyname).selectlistbox.SelectedIndex = 0
                                                              ' Cancel leaves the selection as it was, even after
                                                              ' another row has been chosen.
                                                              CType(f, selectbyname).butCancel.PerformClick()
                                                          End Sub)
        Assert.Equal(2, Selected(mv))
        Respond(Sub() Tool(mv, mv.tbbSelectShapeByName), Sub(f)
                                                              CType(f, selectbyname).selectlistbox.SelectedIndex = 0
                                                              ' A double-click on a row acts like the Select
                                                              ' button.
                                                              Raise(CType(f, selectbyname).selectlistbox, "OnDoubleClick", EventArgs.Empty)
                                                          End Sub)
        Assert.Equal(1, Selected(mv))
    End Sub

    <Fact>
    Sub MoveDragsShapeAndStopsAtEdge()
        AddShape(mv, "A", 100, 100, 200, 100, 200, 200)
        SetField(mv, "selectedshape", CShort(1))
        Tool(mv, mv.tbbShapeMove)
        ' The grab point is near the first vertex (100,100), and the drag puts that vertex at the
        ' mouse position: moving to (150,120) shifts every point by (50,20). The cursor is parked
        ' at (5,5) so the test can see whether the program moves it.
        Down(mv, 102, 101)
        Cursor.Position = New Point(5, 5)
        Move(mv, 150, 120)
        Assert.Equal("(150,120)(250,120)(250,220)", Pts(Shp(mv, 1)))
        Assert.Equal(New Point(5, 5), Cursor.Position)
        ' The shape is clamped to the 640 by 480 area. This triangle is 100 wide and 100 high, so
        ' its first vertex can go no further than (539,379), and the clamp also moves the system
        ' cursor.
        Move(mv, 700, 500)
        Assert.Equal("(539,379)(639,379)(639,479)", Pts(Shp(mv, 1)))
        Assert.NotEqual(New Point(5, 5), Cursor.Position)
        ' A right-click ends the move and returns the editor to no action.
        Down(mv, 0, 0, MouseButtons.Right)
        Assert.Equal(mainview.actionEnum.ActionNone, Action())
    End Sub

    <Fact>
    Sub CloneCopiesSelectedShape()
        Dim a As shape = AddShape(mv, "A", 100, 100, 200, 100, 200, 200)
        ' Cursor, condition and script are set so the test can check that the clone copies each of
        ' them, not just the name and points.
        a.setCursor(4)
        a.setCond("lit=1")
        a.setScript("go")
        SetField(mv, "selectedshape", CShort(1))
        ' Cloning appends a separate copy, selects the copy and puts the editor straight into move
        ' mode so the copy can be dragged off the original.
        Tool(mv, mv.tbbShapeClone)
        Assert.Equal(2, mv.getShapeList.Count)
        Dim c As shape = Shp(mv, 2)
        Assert.NotSame(a, c)
        Assert.Equal("A", c.getName)
        Assert.Equal(4, c.getCursor)
        Assert.Equal("lit=1", c.getCond)
        Assert.Equal("go", c.getScript)
        Assert.Equal(Pts(a), Pts(c))
        Assert.Equal(2, Selected(mv))
        Assert.Equal(mainview.actionEnum.ActionMoveShape, Action())
    End Sub

    <Fact>
    Sub DeleteRemovesSelectedShape()
        TwoSquares()
        ' Deleting removes the selected shape A, so B moves up to index 1 and the selection is
        ' cleared.
        Tool(mv, mv.tbbShapeDelete)
        Assert.Equal(1, mv.getShapeList.Count)
        Assert.Equal("B", Shp(mv, 1).getName)
        Assert.Equal(0, Selected(mv))
    End Sub

    <Fact>
    Sub ShapePropertiesStoreOnOkay()
        TwoSquares()
        Respond(Sub() Tool(mv, mv.tbbShapeProperty), Sub(f)
                                                           Dim d As hotprop = CType(f, hotprop)
                                                           ' The cursor combo offers seven entries, and the
                                                           ' stored cursor is the selected index.
                                                           Assert.Equal(7, d.cursorcombo.Items.Count)
                                                           Assert.Equal("A", d.namebox.Text)
                                                           d.namebox.Text = "Gate"
                                                           d.cursorcombo.SelectedIndex = 5
                                                           ' On Okay the condition's CR becomes two spaces and
                                                           ' its LF is kept, so "a" CRLF "b" is stored as "a  "
                                                           ' LF "b". The script is trimmed.
                                                           d.condbox.Text = "a" & vbCrLf & "b"
                                                           d.scriptbox.Text = "  open  "
                                                           ' Changing the spin boxes rewrites the selected
                                                           ' vertex (the second point) and its list entry, with
                                                           ' each coordinate padded to three digits, as in "123
                                                           ' - 045".
                                                           d.coordlist.SelectedIndex = 1
                                                           d.nudX.Value = 123
                                                           d.nudY.Value = 45
                                                           Assert.Equal("123 - 045", d.coordlist.Items(1))
                                                           d.okaybut.PerformClick()
                                                       End Sub)
        Dim s As shape = Shp(mv, 1)
        Assert.Equal("Gate", s.getName)
        Assert.Equal(5, s.getCursor)
        Assert.Equal("a  " & vbLf & "b", s.getCond)
        Assert.Equal("open", s.getScript)
        Assert.Equal("(100,100)(123,45)(300,300)(100,300)", Pts(s))
    End Sub

    <Fact>
    Sub VertexMoveInsertAndDelete()
        AddShape(mv, "A", 100, 100, 200, 100, 200, 200, 100, 200)
        SetField(mv, "selectedshape", CShort(1))
        Tool(mv, mv.tbbVertexMove)
        ' A click at (198,102) grabs the nearby vertex (200,100), and the drag puts it at
        ' (250,90).
        Down(mv, 198, 102)
        Move(mv, 250, 90)
        Assert.Equal("(100,100)(250,90)(200,200)(100,200)", Pts(Shp(mv, 1)))
        Down(mv, 0, 0, MouseButtons.Right)
        Tool(mv, mv.tbbVertexInsert)
        ' The click near (200,200) inserts a new vertex just before that point, and the following
        ' drag places the new vertex at (230,230).
        Down(mv, 200, 195)
        Assert.Equal(5, Shp(mv, 1).numPoint)
        Move(mv, 230, 230)
        Assert.Equal("(100,100)(250,90)(230,230)(200,200)(100,200)", Pts(Shp(mv, 1)))
        Down(mv, 0, 0, MouseButtons.Right)
        Tool(mv, mv.tbbVertexDelete)
        ' Clicks near (100,100) and (250,90) delete those vertices. The next click on (100,200) is
        ' refused because the shape already has only three vertices.
        Down(mv, 101, 101)
        Down(mv, 250, 90)
        Assert.Equal("(230,230)(200,200)(100,200)", Pts(Shp(mv, 1)))
        Down(mv, 100, 200)
        Assert.Equal(3, Shp(mv, 1).numPoint)
        Assert.Equal("No. Vert:  3", mv.StatusBar1.Panels(1).Text)
    End Sub

    <Fact>
    Sub ViewPropertiesStoreOnOkay()
        Respond(Sub() Tool(mv, mv.tbbViewProperty), Sub(f)
                                                          Dim d As viewprop = CType(f, viewprop)
                                                          Assert.Equal("View", d.namebox.Text)
                                                          ' The main view stays disabled while the properties
                                                          ' dialog is open, and becomes enabled again once the
                                                          ' dialog is closed.
                                                          Assert.False(mv.Enabled)
                                                          d.namebox.Text = "Hall"
                                                          d.scriptbox.Text = "music on"
                                                          d.okaybut.PerformClick()
                                                      End Sub)
        Assert.Equal("Hall", mv.viewname)
        Assert.Equal("music on", mv.onloadscript)
        Assert.True(mv.Enabled)
    End Sub

    <Fact>
    Sub RefreshDrawsTheShapes()
        AddShape(mv, "A", 100, 100, 200, 100, 200, 200)
        Tool(mv, mv.tbbRefresh)
        Assert.Equal("No. Shp:  1", mv.StatusBar1.Panels(0).Text)
        Dim back As Bitmap = CType(GetField(mv, "_backBuffer"), Bitmap)
        ' (150,100) lies on the top edge of the triangle, which is drawn in white on the back
        ' buffer. (150,300) lies outside every shape, so it is not white.
        Assert.Equal(Color.White.ToArgb, back.GetPixel(150, 100).ToArgb)
        Assert.NotEqual(Color.White.ToArgb, back.GetPixel(150, 300).ToArgb)
    End Sub
End Class
