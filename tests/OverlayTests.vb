''' <summary>
''' Tests the overlay features of the main view by driving its dialogs as a user would, then
''' checking the shared mainview.overlayObj and the view's private fields. Create opens the overlay
''' dialog from the editoverlay menu item and gives it to a fill step, while Respond hands any
''' dialog that step opens to the later steps in order. Because overlayObj is shared rather than
''' held by one view, StartMain and Dispose both clear it, so each test starts with no overlay.
''' </summary>
Public Class OverlayTests
    Inherits WithView

    ''' <summary>
    ''' A 100x80 white image with a red square from (20,20) to (59,59).
    ''' </summary>
    Private Function MakeImage() As String
        ' The image goes into the test's own folder, which WithView deletes when the test ends.
        Dim path As String = IO.Path.Combine(folder, "door.png")
        Using b As New Bitmap(100, 80)
            Dim g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Red, 20, 20, 40, 40)
            b.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    Private Sub Create(ByVal fill As Action(Of overlaycreate), ParamArray more() As Action(Of Form))
        ' The fill step comes first, so it receives the first modal dialog the click opens, cast
        ' to overlaycreate; the steps in more answer the dialogs that the fill step opens.
        Dim steps As New List(Of Action(Of Form)) From {Sub(f) fill(CType(f, overlaycreate))}
        steps.AddRange(more)
        Respond(Sub() mv.editoverlay.PerformClick(), steps.ToArray)
    End Sub

    Private Sub FromScript(ByVal line As String)
        ' No further steps are given, so this suits only lines the dialog accepts without showing
        ' another dialog.
        Create(Sub(d)
                   d.TabControl1.SelectedTab = d.FromScript
                   d.txtScript.Text = line
                   d.butOKScript.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Sub FromManualGivesSizeAndColour()
        Dim picked As String = Nothing
        Create(Sub(d)
                   d.TabControl1.SelectedTab = d.FromManual
                   d.txtWidthManual.Text = "30"
                   d.txtHeightManual.Text = "20"
                   d.PnlColour.BackColor = Color.Red
                   ' Raising Click runs the program's own handler, which opens a dialog captioned
                   ' "Color"; the second step presses OK, and the test expects red to remain.
                   Raise(d.PnlColour, "OnClick", EventArgs.Empty)
                   d.butOKManual.PerformClick()
               End Sub, Sub(f)
                            picked = f.Text
                            ClickButton(f, "OK")
                        End Sub)
        Assert.Equal("Color", picked)
        Dim bm As Bitmap = mainview.overlayObj.getBitmap
        Assert.Equal(New Size(30, 20), bm.Size)
        ' (29,19) is the bottom-right pixel of a 30x20 bitmap.
        Assert.Equal(Color.Red.ToArgb, bm.GetPixel(29, 19).ToArgb)
        ' The test expects the new overlay to be drawn into the view's back buffer with its corner
        ' at (0,0).
        Assert.Equal(Color.Red.ToArgb, CType(GetField(mv, "_backBuffer"), Bitmap).GetPixel(0, 0).ToArgb)
    End Sub

    <Fact>
    Sub FromImageTakesRegionWithTopLeftTransparent()
        Dim img As String = MakeImage()
        Create(Sub(d)
                   d.TabControl1.SelectedTab = d.FromImage
                   ' butLoadImage opens the file dialog in the test folder, and the Pick step
                   ' answers it with the door image.
                   d.OpenFileDialog1.InitialDirectory = folder
                   d.butLoadImage.PerformClick()
                   ' Loading fills the width box with the image's width, 100.
                   Assert.Equal("100", d.txtWidthImage.Text)
                   d.txtXImage.Text = "10"
                   d.txtYImage.Text = "10"
                   d.txtWidthImage.Text = "40"
                   d.txtHeightImage.Text = "30"
                   d.butOKImage.PerformClick()
               End Sub, Pick(img))
        Dim bm As Bitmap = mainview.overlayObj.getBitmap
        Assert.Equal(New Size(40, 30), bm.Size)
        ' The region starts at (10,10), so (5,5) maps to image pixel (15,15), which is white like
        ' the region's top-left and so becomes transparent; (15,15) maps to (25,25), inside the
        ' red square.
        Assert.Equal(0, bm.GetPixel(5, 5).A)
        Assert.Equal(Color.Red.ToArgb, bm.GetPixel(15, 15).ToArgb)
    End Sub

    <Fact>
    Sub FromScriptReadsLineAndBadLineKeepsDialog()
        Dim img As String = MakeImage()
        Dim open As Boolean
        Create(Sub(d)
                   d.TabControl1.SelectedTab = d.FromScript
                   ' "x" is not a number, so the line is rejected; Press("OK") answers the message
                   ' this shows, after which the dialog is expected to stay open until Cancel.
                   d.txtScript.Text = "addoverlayimage DOOR " & img & " 12 x 5"
                   d.butOKScript.PerformClick()
                   open = d.Visible
                   d.butCancel.PerformClick()
               End Sub, Press("OK"))
        Assert.True(open)
        Assert.Null(mainview.overlayObj)
        FromScript("addoverlayimage DOOR " & img & " 12 34 5")
        Dim o As overlay = mainview.overlayObj
        Assert.Equal("DOOR", o.getHandle)
        Assert.Equal(img, o.getFile)
        Assert.Equal(12, o.getX)
        Assert.Equal(34, o.getY)
        Assert.Equal(5, o.getZ)
        ' The image's top-left pixel is white, so it turns transparent here just as in the region
        ' case.
        Assert.Equal(0, o.getBitmap.GetPixel(0, 0).A)
    End Sub

    <Fact>
    Sub PositionFollowsTheDrag()
        ' With no overlay yet, positioning shows an ERROR dialog instead.
        Dim shown As List(Of Form) = Respond(Sub() mv.positionoverlay.PerformClick(), Press("OK"))
        Assert.Equal("ERROR", shown(0).Text)
        FromScript("addoverlayimage DOOR " & MakeImage() & " 100 50 0")
        mv.positionoverlay.PerformClick()
        ' The overlay sits at (100,50); pressing at (120,70) and moving to (200,100) shifts it by
        ' (80,30), giving (180,80).
        Down(mv, 120, 70)
        Move(mv, 200, 100)
        Assert.Equal(180, mainview.overlayObj.getX)
        Assert.Equal(80, mainview.overlayObj.getY)
        ' A right-button press followed by a move leaves X at 180.
        Down(mv, 0, 0, MouseButtons.Right)
        Move(mv, 300, 300)
        Assert.Equal(180, mainview.overlayObj.getX)
    End Sub

    <Fact>
    Sub GetScriptShowsLineThenClearRemovesOverlay()
        Dim img As String = MakeImage()
        FromScript("addoverlayimage DOOR " & img & " 12 34 5")
        Dim text As String = Nothing
        ' The overlaytoscript dialog's text box is expected to hold exactly the line that made the
        ' overlay.
        Respond(Sub() mv.getscript.PerformClick(), Sub(f)
                                                        text = CType(f, overlaytoscript).txtScript.Text
                                                        ClickButton(f, "OK")
                                                    End Sub)
        Assert.Equal("addoverlayimage DOOR " & img & " 12 34 5", text)
        mv.overlayclear.PerformClick()
        Assert.Null(mainview.overlayObj)
    End Sub

    <Fact>
    Sub DisplayOptions()
        AddShape(mv, "A", 100, 100, 200, 100, 200, 200)
        ' CShort matters because reflection's SetValue does not widen or narrow, so the value must
        ' already have the field's type.
        SetField(mv, "selectedshape", CShort(1))
        Respond(Sub() mv.picklinecolour.PerformClick(), Sub(f) ClickButton(f, "OK"))
        Assert.Equal(mv.ColorDialog1.Color, GetField(mv, "linecolor"))
        ' Hiding polygons is expected to reset the selection to 0.
        mv.showpolygon.PerformClick()
        Assert.False(mv.showpolygon.Checked)
        Assert.Equal(0, Selected(mv))
        mv.showpolygon.PerformClick()
        Assert.True(mv.showpolygon.Checked)
        mv.shownames.PerformClick()
        Assert.False(CBool(GetField(mv, "showname")))
        ' The vertex size items act as a group: choosing 35 sets selectRadius and unchecks 20.
        mv.menuVertexSize35.PerformClick()
        Assert.Equal(35, GetField(mv, "selectRadius"))
        Assert.True(mv.menuVertexSize35.Checked)
        Assert.False(mv.menuVertexSize20.Checked)
    End Sub

    <Fact>
    Sub QuitAsksAndNoKeepsRunning()
        Dim shown As List(Of Form) = Respond(Sub() mv.quit.PerformClick(), Press("No"))
        Assert.Equal("Warning", shown(0).Text)
        Assert.True(mv.Visible)
    End Sub
End Class
