' Holds one overlay picture together with a handle, a source filename and x, y, z coordinates. The
' bitmap comes from one of three builders: parsing a space-separated script line, filling a blank
' bitmap with a colour, or cropping a rectangle out of an image file. fromScript and fromImage
' make the colour of the top-left pixel transparent, while fromManual leaves the fill opaque.
' setFile only changes the stored name and never reloads the bitmap.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing

Friend Class overlay

    Private handle As String = ""
    Private filename As String = "BLANK"
    Private x As Integer = 0
    Private y As Integer = 0
    Private z As Integer = 0
    ''' <summary>
    ''' Only fromManual and fromImage set width and height; fromScript leaves them as they were.
    ''' </summary>
    Private width As Integer = 0
    Private height As Integer = 0
    Private bm As Bitmap
    Private bgcol As Color

    Public Sub fromScript(ByRef script As String)
        Dim i As Short
        Dim a As String
        Dim r_str As String
        Dim templine As String

        ' The trailing space ensures the last token also ends in a space, so every loop below
        ' stops the same way.
        r_str = Trim(script) & " "

        Try

            ' Skip OVERLAY command Keyword
            templine = ""
            ' Each loop moves characters off the front of r_str up to the next space and drops
            ' that space. Two spaces in a row therefore yield an empty token.
            For i = 1 To Len(r_str)
                a = Mid(r_str, 1, 1)
                r_str = Mid(r_str, 2)
                If a = " " Then Exit For
                templine = templine & a
            Next i

            ' Get Page Handle String
            templine = ""
            For i = 1 To Len(r_str)
                a = Mid(r_str, 1, 1)
                r_str = Mid(r_str, 2)
                If a = " " Then Exit For
                templine = templine & a
            Next i
            handle = templine

            ' Get Image Filename String
            templine = ""
            For i = 1 To Len(r_str)
                a = Mid(r_str, 1, 1)
                r_str = Mid(r_str, 2)
                If a = " " Then Exit For
                templine = templine & a
            Next i
            filename = templine

            bm = New Bitmap(filename)
            bm.MakeTransparent(bm.GetPixel(0, 0))

            ' X coord of Hotspot String
            templine = ""
            For i = 1 To Len(r_str)
                a = Mid(r_str, 1, 1)
                r_str = Mid(r_str, 2)
                If a = " " Then Exit For
                templine = templine & a
            Next i
            ' CShort throws on an empty, non-numeric or out-of-range token, which jumps to the
            ' Catch. For example, "OVERLAY p1 a.bmp 10 20 3" gives handle p1, x 10, y 20 and z 3.
            x = CShort(templine)

            ' Y coord of Hotspot String
            templine = ""
            For i = 1 To Len(r_str)
                a = Mid(r_str, 1, 1)
                r_str = Mid(r_str, 2)
                If a = " " Then Exit For
                templine = templine & a
            Next i
            y = CShort(templine)

            ' Z coord of Hotspot String
            templine = ""
            For i = 1 To Len(r_str)
                a = Mid(r_str, 1, 1)
                r_str = Mid(r_str, 2)
                If a = " " Then Exit For
                templine = templine & a
            Next i
            z = CShort(templine)
        Catch
            MsgBox("Error parsing input", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
            handle = ""
            filename = ""
            x = 0
            y = 0
            z = 0
        End Try

    End Sub

    Public Sub fromManual(ByVal w As Integer, ByVal h As Integer, ByVal col As Color)
        Dim g As Graphics
        bm = New Bitmap(w, h)

        g = Graphics.FromImage(bm)
        g.Clear(col)
        g.Dispose()
        width = w
        height = h
        bgcol = col
    End Sub

    Public Sub fromImage(ByVal filename As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        bm = New Bitmap(w, h)
        width = w
        height = h
        Me.filename = filename

        Dim bmSrc As Bitmap
        bmSrc = New Bitmap(filename)

        ' The x and y parameters shadow the fields, so the fields keep their values. r2 picks the
        ' w by h region at (x, y) in the file, and r1 places it at the origin at the same size, so
        ' nothing is scaled.
        Dim r1, r2 As Rectangle
        r1 = New Rectangle(0, 0, w, h)
        r2 = New Rectangle(x, y, w, h)

        Using g As Graphics = Graphics.FromImage(bm)
            g.DrawImage(bmSrc, r1, r2, GraphicsUnit.Pixel)
        End Using
        bmSrc.Dispose()
        bm.MakeTransparent(bm.GetPixel(0, 0))

    End Sub

    Public Sub setHandle(ByRef hand As String)
        handle = hand
    End Sub
    Public Sub setFile(ByRef f As String)
        filename = f
    End Sub
    Public Sub setX(ByRef xc As Short)
        x = xc
    End Sub
    Public Sub setY(ByRef yc As Short)
        y = yc
    End Sub
    Public Sub setZ(ByRef zc As Short)
        z = zc
    End Sub
    Public Function getHandle() As String
        getHandle = handle
    End Function
    Public Function getFile() As String
        getFile = filename
    End Function
    Public Function getX() As Short
        getX = x
    End Function
    Public Function getY() As Short
        getY = y
    End Function
    Public Function getZ() As Short
        getZ = z
    End Function
    Public Function getBitmap() As Bitmap
        getBitmap = bm
    End Function
End Class
