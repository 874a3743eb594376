Imports System.Xml

''' <summary>
''' Covers loading and saving views in both the XML format and the older line-based text format,
''' plus base images and drag-and-drop. Files are written under folder, and dialogs are answered
''' through Respond.
''' </summary>
Public Class FileTests
    Inherits WithView

    ''' <summary>
    ''' Writes a 640 by 480 PNG filled with one colour, so a single pixel of the loaded base image
    ''' identifies which file was used.
    ''' </summary>
    Private Function MakeImage(ByVal path As String, ByVal col As Color) As String
        Using b As New Bitmap(640, 480)
            Graphics.FromImage(b).Clear(col)
            b.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' Reads the loaded base image buffer directly, bypassing the drawn view.
    ''' </summary>
    Private Function Base(ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(GetField(mv, "_imgBuffer"), Bitmap).GetPixel(x, y)
    End Function

    ''' <summary>
    ''' Builds a view with one triangle and one rectangle. The second shape has an empty condition,
    ''' so saving with an empty text is covered too.
    ''' </summary>
    Private Sub MakeView()
        mv.viewname = "Lobby"
        mv.onloadscript = "play <music>"
        SetField(mv, "imgfile", "bg.png")
        Dim a As shape = AddShape(mv, "Door", 10, 20, 110, 20, 110, 80)
        a.setCursor(2)
        a.setCond("flag=1")
        a.setScript("goto hall")
        Dim b As shape = AddShape(mv, "Window", 200, 200, 300, 200, 300, 300, 200, 300)
        b.setCond("")
        b.setScript("look")
    End Sub

    ''' <summary>
    ''' The view of MakeView, written by the program's own savefile to lobby.veu.
    ''' </summary>
    Private Function SavedView() As String
        MakeView()
        Dim path As String = IO.Path.Combine(folder, "lobby.veu")
        CallPrivate(mv, "savefile", path)
        Return path
    End Function

    ''' <summary>
    ''' Opening a view answers a "Yes" prompt first and then the file dialog. Any further steps
    ''' answer the dialogs that follow, so the returned list holds at least these two forms.
    ''' </summary>
    Private Function Open(ByVal path As String, ParamArray more() As Action(Of Form)) As List(Of Form)
        Dim steps As New List(Of Action(Of Form)) From {Press("Yes"), Pick(path)}
        steps.AddRange(more)
        Return Respond(Sub() mv.openview.PerformClick(), steps.ToArray)
    End Function

    <Fact>
    Sub NewViewEmptiesTheView()
        MakeView()
        Dim img As String = IO.Path.Combine(folder, "palette.bmp")
        Using b As New Bitmap(640, 480, Imaging.PixelFormat.Format8bppIndexed)
            b.Save(img, Imaging.ImageFormat.Bmp)
        End Using
        ' An 8-bit indexed image is loaded first to show that a New view also replaces an image in
        ' an unusual pixel format.
        Respond(Sub() mv.loadnewbaseimage.PerformClick(), Pick(img))
        Assert.Equal(Imaging.PixelFormat.Format8bppIndexed, CType(GetField(mv, "_imgBuffer"), Bitmap).PixelFormat)
        Respond(Sub() mv.newview.PerformClick(), Press("Yes"))
        Assert.Equal(0, mv.getShapeList.Count)
        Assert.Equal("View", mv.viewname)
        Assert.Equal("", mv.onloadscript)
        Assert.Equal("", GetField(mv, "imgfile"))
        ' A New view resets the base image to a solid grey, &HFF999999, and clears the name,
        ' script, image file and title.
        Assert.Equal(&HFF999999, Base(320, 240).ToArgb)
        Assert.Equal("ViewEdit", mv.Text)
    End Sub

    <Fact>
    Sub SaveViewAsWritesXmlWithVeuAppended()
        MakeView()
        ' Only "lobby" is picked in the dialog, yet the file is written as lobby.veu.
        Respond(Sub() mv.saveview.PerformClick(), Pick(IO.Path.Combine(folder, "lobby")))
        Dim doc As New XmlDocument
        doc.Load(IO.Path.Combine(folder, "lobby.veu"))
        Dim v As XmlElement = doc.DocumentElement
        Assert.Equal("Lobby", v.GetAttribute("name"))
        Assert.Equal("bg.png", v.GetAttribute("baseloadimage"))
        Assert.Equal("play <music>", v("onload").InnerText)
        Dim spots As XmlNodeList = v("hotspots").ChildNodes
        Assert.Equal(2, spots.Count)
        Dim door As XmlElement = CType(spots(0), XmlElement)
        Assert.Equal("Door", door.GetAttribute("name"))
        ' The cursor is written as the stored value plus one, so cursor 2 is saved as "3" and the
        ' loader takes the one away again.
        Assert.Equal("3", door.GetAttribute("cursor"))
        Dim coords As String = ""
        For Each c As XmlElement In door.GetElementsByTagName("coord")
            coords &= "(" & c.GetAttribute("X") & "," & c.GetAttribute("Y") & ")"
        Next
        Assert.Equal("(10,20)(110,20)(110,80)", coords)
        Assert.Equal("flag=1", door("oncondition").InnerText)
        Assert.Equal("goto hall", door("onclick").InnerText)
        Assert.Equal("Window", CType(spots(1), XmlElement).GetAttribute("name"))
        Assert.Equal("ViewEdit - lobby.veu", mv.Text)
    End Sub

    <Fact>
    Sub SaveWriteErrorShowsErrorDialog()
        Dim path As String = IO.Path.Combine(folder, "missing", "x.veu")
        ' The folder "missing" is never created, so the write fails and the error dialog names the
        ' full path.
        Dim shown As List(Of Form) = Respond(Sub() CallPrivate(mv, "savefile", path), Press("OK"))
        Assert.IsType(Of frmException)(shown(0))
        Assert.Contains(path, CType(shown(0), frmException).msglabel.Text)
    End Sub

    <Fact>
    Sub OpenViewReadsItBackWithImageFromItsFolder()
        ' bg.png is placed next to the view file, so the image is found in the view's own folder.
        MakeImage(IO.Path.Combine(folder, "bg.png"), Color.Red)
        Dim path As String = SavedView()
        Open(path)
        Assert.Equal("Lobby", mv.viewname)
        Assert.Equal("play <music>", mv.onloadscript)
        Assert.Equal("bg.png", GetField(mv, "imgfile"))
        Assert.Equal(Color.Red.ToArgb, Base(5, 5).ToArgb)
        Assert.Equal(2, mv.getShapeList.Count)
        Dim door As shape = Shp(mv, 1)
        Assert.Equal("Door", door.getName)
        Assert.Equal(2, door.getCursor)
        Assert.Equal("(10,20)(110,20)(110,80)", Pts(door))
        Assert.Equal("flag=1", door.getCond)
        Assert.Equal("goto hall", door.getScript)
        Assert.Equal("(200,200)(300,200)(300,300)(200,300)", Pts(Shp(mv, 2)))
        Assert.Equal("ViewEdit - lobby.veu", mv.Text)
    End Sub

    <Fact>
    Sub OpenViewWithMissingImageWarnsAndKeepsShapes()
        Dim path As String = SavedView()
        Dim shown As List(Of Form) = Open(path, Press("OK"))
        ' Three forms appear: the prompt, the file dialog and the warning about the image. The
        ' shapes are loaded anyway.
        Assert.Equal(3, shown.Count)
        Assert.Equal(2, mv.getShapeList.Count)
    End Sub

    <Fact>
    Sub MalformedViewShowsErrorAndLeavesEmptyView()
        Dim path As String = IO.Path.Combine(folder, "bad.veu")
        ' The root element is never closed, so parsing fails. The third form shown is the error
        ' dialog, and the view is left as a fresh empty one.
        IO.File.WriteAllText(path, "<view name=""x""><hotspots><hotspot name=""a"" cursor=""1""><coord X=""1"" Y=""2""/></hotspot><junk/></hotspots>")
        Dim shown As List(Of Form) = Open(path, Press("OK"))
        Assert.IsType(Of frmException)(shown(2))
        Assert.Equal(0, mv.getShapeList.Count)
        Assert.Equal("View", mv.viewname)
    End Sub

    <Fact>
    Sub LockedViewShowsErrorDialogAndLeavesEmptyView()
        Dim path As String = SavedView()
        ' FileShare.None holds an exclusive lock until the Using block ends, so reading the view
        ' fails while it is held.
        Using lock As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            Dim shown As List(Of Form) = Open(path, Press("OK"))
            Assert.IsType(Of frmException)(shown(2))
        End Using
        Assert.Equal(0, mv.getShapeList.Count)
    End Sub

    <Fact>
    Sub OldTextViewOpensWithImageFromProgramFolder()
        ' A text-format view looks up its base image in the program folder, so the image is
        ' written there under a unique name and deleted in the Finally block.
        Dim img As String = IO.Path.Combine(Microsoft.VisualBasic.Compatibility.VB6.GetPath, "old" & Guid.NewGuid.ToString("N") & ".png")
        MakeImage(img, Color.Blue)
        Try
            Dim path As String = IO.Path.Combine(folder, "old.veu")
            IO.File.WriteAllText(path, "VIEW Cellar" & vbCrLf & "BASEIMAGE " & IO.Path.GetFileName(img) & vbCrLf &
                "ONLOADSTART" & vbCrLf & "music on" & vbCrLf & "ONLOADEND" & vbCrLf &
                "HOTSPOTSTART Stairs" & vbCrLf & "CURSOR 2" & vbCrLf & "COORD (10,20),(30,20),(30,40)" & vbCrLf &
                "ONCONDITION (lit=1)" & vbCrLf & "ONCLICKSTART" & vbCrLf & "goto hall" & vbCrLf & "ONCLICKEND" & vbCrLf & "HOTSPOTEND" & vbCrLf &
                vbCrLf & "HOTSPOTSTART Barrel" & vbCrLf & "CURSOR 6" & vbCrLf & "COORD (100,100),(150,100),(150,150),(100,150)" & vbCrLf &
                "ONCONDITION ()" & vbCrLf & "ONCLICKSTART" & vbCrLf & "ONCLICKEND" & vbCrLf & "HOTSPOTEND" & vbCrLf)
            Open(path)
            Assert.Equal("Cellar", mv.viewname)
            ' In the text format, each script line is kept with a CRLF after it. CURSOR values are
            ' read as one less, so 2 becomes 1. The parentheses around ONCONDITION are stripped.
            Assert.Equal("music on" & vbCrLf, mv.onloadscript)
            Assert.Equal(Color.Blue.ToArgb, Base(5, 5).ToArgb)
            Assert.Equal(2, mv.getShapeList.Count)
            Dim s As shape = Shp(mv, 1)
            Assert.Equal("Stairs", s.getName)
            Assert.Equal(1, s.getCursor)
            Assert.Equal("(10,20)(30,20)(30,40)", Pts(s))
            Assert.Equal("lit=1", s.getCond)
            Assert.Equal("goto hall" & vbCrLf, s.getScript)
            Assert.Equal("Barrel", Shp(mv, 2).getName)
            Assert.Equal(4, Shp(mv, 2).numPoint)
            Assert.Equal("ViewEdit - old.veu", mv.Text)
        Finally
            IO.File.Delete(img)
        End Try
    End Sub

    <Fact>
    Sub MalformedOldViewLeavesEmptyView()
        Dim path As String = IO.Path.Combine(folder, "old.veu")
        ' The file ends after a COORD line with one point and no HOTSPOTEND. The two OK answers
        ' close two dialogs, and the view is reset, with the title back to plain ViewEdit.
        IO.File.WriteAllText(path, "VIEW Cellar" & vbCrLf & "BASEIMAGE" & vbCrLf & "ONLOADSTART" & vbCrLf & "ONLOADEND" & vbCrLf &
            "HOTSPOTSTART Stairs" & vbCrLf & "COORD (10,20)" & vbCrLf)
        Dim shown As List(Of Form) = Open(path, Press("OK"), Press("OK"))
        Assert.Equal(4, shown.Count)
        Assert.Equal(0, mv.getShapeList.Count)
        Assert.Equal("View", mv.viewname)
        Assert.Equal("ViewEdit", mv.Text)
        ' This file stops inside the ONCLICK block. The shown form count is still four, and no
        ' shapes are kept.
        IO.File.WriteAllText(path, "VIEW Cellar" & vbCrLf & "BASEIMAGE" & vbCrLf & "ONLOADSTART" & vbCrLf & "ONLOADEND" & vbCrLf &
            "HOTSPOTSTART Stairs" & vbCrLf & "CURSOR 2" & vbCrLf & "COORD (10,20),(30,20),(30,40)" & vbCrLf &
            "ONCONDITION ()" & vbCrLf & "ONCLICKSTART" & vbCrLf & "goto hall" & vbCrLf)
        Assert.Equal(4, Open(path, Press("OK"), Press("OK"), Press("OK")).Count)
        Assert.Equal(0, mv.getShapeList.Count)
    End Sub

    <Fact>
    Sub DroppedViewOpensAndTwoAreRefused()
        Dim path As String = SavedView()
        Respond(Sub() mv.newview.PerformClick(), Press("Yes"))
        ' DragEventArgs holds a file list with a single view path. After a New view the editor is
        ' empty, so the drop itself must bring back the two shapes.
        Dim one As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {path}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(mv, "OnDragEnter", one)
        Assert.Equal(DragDropEffects.All, one.Effect)
        ' The OK answers the dialog about the missing bg.png, since SavedView writes no image
        ' file.
        Respond(Sub() Raise(mv, "OnDragDrop", one), Press("OK"))
        Assert.Equal(2, mv.getShapeList.Count)
        Dim two As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {path, path}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        ' A drop of two files is refused with "Error opening files" and leaves the current shapes
        ' alone.
        Dim shown As List(Of Form) = Respond(Sub() Raise(mv, "OnDragDrop", two), Press("OK"))
        Assert.Equal("Error opening files", shown(0).Text)
        Assert.Equal(2, mv.getShapeList.Count)
    End Sub

    <Fact>
    Sub LoadBaseImageShowsItAndKeepsBareName()
        Dim img As String = MakeImage(IO.Path.Combine(folder, "green.png"), Color.Lime)
        Respond(Sub() mv.loadnewbaseimage.PerformClick(), Pick(img))
        ' Only the file name is kept, not the folder.
        Assert.Equal("green.png", GetField(mv, "imgfile"))
        Assert.Equal(Color.Lime.ToArgb, Base(320, 240).ToArgb)
    End Sub

    <Fact>
    Sub LoadBaseImageOfBadFileShowsError()
        Dim bad As String = IO.Path.Combine(folder, "bad.png")
        IO.File.WriteAllText(bad, "not an image")
        ' The text file is not a valid image, so the second form shown is the error dialog and the
        ' image file name stays empty.
        Dim shown As List(Of Form) = Respond(Sub() mv.loadnewbaseimage.PerformClick(), Pick(bad), Press("OK"))
        Assert.IsType(Of frmException)(shown(1))
        Assert.Equal("", GetField(mv, "imgfile"))
    End Sub
End Class
