''' <summary>
''' Starts the program and opens its simpler dialogs without WithView, so each test makes its own
''' main view with StartMain and closes it in Finally, even when an assertion fails.
''' </summary>
Public Class StartTests
    <Fact>
    Sub StartShowsEmptyViewAndToolbar()
        Dim mv As mainview = StartMain()
        Try
            Assert.Same(mv, mainview.getMain)
            Assert.Equal("ViewEdit", mv.Text)
            Assert.Equal("No. Shp:  0", mv.StatusBar1.Panels(0).Text)
            Assert.Equal("No. Vert:  0", mv.StatusBar1.Panels(1).Text)
            Dim n As Integer = 0
            For Each b As ToolBarButton In mv.ToolBar1.Buttons
                If b.Style <> ToolBarButtonStyle.Separator Then n += 1
            Next
            ' Separators are skipped, so twelve clickable buttons are expected to match twelve
            ' toolbar images.
            Assert.Equal(12, n)
            Assert.Equal(12, mv.ImageListToolbar.Images.Count)
            Assert.Equal(New Size(640, 480), mv.screen.Size)
        Finally
            mv.Close()
        End Try
    End Sub

    <Fact>
    Sub AboutOpensAndCloses()
        Dim mv As mainview = StartMain()
        Try
            Dim shown As List(Of Form) = Respond(Sub() mv.about.PerformClick(), Press("OK"))
            Assert.Equal("Version 1.0.0", CType(shown(0), frmAbout).versionlabel.Text)
            ' Pressing OK is expected to dispose the about form, not merely hide it.
            Assert.True(shown(0).IsDisposed)
        Finally
            mv.Close()
        End Try
    End Sub

    <Fact>
    Sub ExceptionDialogShowsMessage()
        ' The form is shown with ShowDialog, so Respond's timer presses OK inside its modal loop.
        Dim f As New frmException("Couldn't load", New IO.FileNotFoundException("gone"))
        Respond(Sub() f.ShowDialog(), Press("OK"))
        Assert.Equal("Couldn't load", f.msglabel.Text)
        Assert.Contains("gone", f.detailbox.Text)
        Assert.False(f.Visible)
    End Sub
End Class
