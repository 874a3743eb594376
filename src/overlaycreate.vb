''' <summary>
''' Dialog that builds an overlay in one of three ways: from script text, from an image file with a
''' position and size, or from a manual width, height and colour. Each OK button makes a new
''' overlay, puts it in publicoverlay, sets DialogResult to OK and closes, so the caller reads
''' publicoverlay after the dialog returns. imagename carries the file chosen by the image loader
''' through to the image OK button.
''' </summary>
Friend Class overlaycreate
	Inherits System.Windows.Forms.Form
	Private imagename As String
	Public publicoverlay As overlay
	Private Sub butCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butCancel.Click, butCancel2.Click, butCancel3.Click
		Me.Close()
		' The cancel buttons also repaint the main view's screen after the form closes.
		mainview.getMain.screen.Refresh()
	End Sub
	Private Sub overlaycreate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub

    Private Sub butOKScript_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butOKScript.Click
        Dim over As New overlay
        over.fromScript(Me.txtScript.Text)
        ' An empty handle leaves the dialog open with publicoverlay unchanged, so the script can
        ' be edited and tried again.
        If over.getHandle = "" Then
            Exit Sub
        Else
            publicoverlay = over
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub PnlColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PnlColour.Click
        Dim cd As New ColorDialog
        ' The sender is the clicked panel, and the dialog starts on that panel's current colour.
        Dim p As Panel = CType(sender, Panel)
        cd.Color = p.BackColor
        If cd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            p.BackColor = cd.Color
        End If
    End Sub

    Private Sub butLoadImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLoadImage.Click
        OpenFileDialog1.Filter = "Graphic Files|*.jpg;*.png;*.bmp|Jpeg|*.jpg|PNG|*.png|BMP|*.bmp|All|*.*"
        Dim tmp As String = ""
        Dim myimage As Bitmap

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            tmp = OpenFileDialog1.FileName
            ' Only the text after the last backslash is kept, so "C:\img\a.png" becomes "a.png"
            ' for both the Bitmap and imagename.
            If tmp.LastIndexOf("\") > 0 Then tmp = tmp.Substring(tmp.LastIndexOf("\") + 1)
            Try
                If Not tmp = "" Then
                    myimage = New Bitmap(tmp)
                    ' The previous image is disposed before it is replaced.
                    If Me.PictureBox1.Image IsNot Nothing Then Me.PictureBox1.Image.Dispose()
                    Me.PictureBox1.Image = myimage
                    Me.txtWidthImage.Text = myimage.Width
                    Me.txtHeightImage.Text = myimage.Height
                    imagename = tmp
                End If

            Catch ex As Exception
                Dim f As New frmException("Couldn't load Base Image - maybe the file is of the wrong type, or corrupt", ex)
                f.ShowDialog(Me)
                f.Dispose()
                ' On failure imagename keeps whatever name was loaded before.
                tmp = ""
            End Try
        End If

    End Sub

    Private Sub butOKImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOKImage.Click
        Dim over As New overlay
        ' CInt converts each text box, and non-numeric text throws here, before publicoverlay is
        ' set.
        over.fromImage(imagename, CInt(txtXImage.Text), CInt(txtYImage.Text), CInt(txtWidthImage.Text), CInt(txtHeightImage.Text))
        publicoverlay = over
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub butOKManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOKManual.Click
        Dim over As New overlay

        over.fromManual(CInt(Me.txtWidthManual.Text), CInt(Me.txtHeightManual.Text), Me.PnlColour.BackColor)
        publicoverlay = over
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
