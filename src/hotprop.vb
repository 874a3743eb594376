' A dialog that edits one shape held in holdshp, and setvars must be called first to bind the
' shape and fill the name, cursor, condition, script and point list. Picking a point loads its X
' and Y into the two spinners and redraws the main view with that point index. A spinner change
' writes the clamped coordinate to the shape at once, not on OK, and rewrites its list row. OK
' saves the name, cursor, condition and script, then closes, and every close redraws with index
' -1.
Option Strict Off
Option Explicit On
Partial Friend Class hotprop
    Inherits System.Windows.Forms.Form
    Public holdshp As shape

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Item order matters, because these indexes are what setvars reads from getCursor and what
        ' okaybut_Click stores with setCursor.
        cursorcombo.Items.Add("Idle")
        cursorcombo.Items.Add("Move Forward")
        cursorcombo.Items.Add("Move Backward")
        cursorcombo.Items.Add("Move Left")
        cursorcombo.Items.Add("Move Right")
        cursorcombo.Items.Add("Interactive")
        cursorcombo.Items.Add("Take/Put")
    End Sub

    Private Sub hotprop_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Index 0 must already exist, so setvars has to fill the list before the form loads.
        coordlist.SelectedIndex = 0


        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
    End Sub

    Public Sub setvars(ByRef shp As shape)
        holdshp = shp
        namebox.Text = holdshp.getName
        cursorcombo.SelectedIndex = holdshp.getCursor
        condbox.Text = holdshp.getCond
        scriptbox.Text = holdshp.getScript
        updateCoords()
    End Sub

    ''' <summary>
    ''' Pads to three digits so rows line up, e.g. 7 gives "007", 42 gives "042" and 350 stays
    ''' "350".
    ''' </summary>
    Private Function formatnumber(ByVal n As Integer) As String
        Dim s As String = ""

        If n < 10 Then
            s += "00"
        End If

        If n < 100 And n >= 10 Then
            s += "0"
        End If

        ' Str adds a leading space for non-negative numbers, and Trim removes it.
        s += Trim(Str(n))

        Return s
    End Function

    Private Sub updateCoords()
        coordlist.Items.Clear()
        Dim count As Short

        ' Each row reads "XXX - YYY", e.g. point (5, 120) gives "005 - 120".
        For count = 0 To holdshp.numPoint - 1
            Dim s As String

            s = formatnumber(holdshp.getPoint(count).X)
            s += " - "
            s += formatnumber(holdshp.getPoint(count).Y)

            coordlist.Items.Add(s)
        Next
    End Sub


    Private Sub hotprop_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        mainview.getMain.redraw(Nothing, 0, 0, -1)
    End Sub

    Private Sub okaybut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles okaybut.Click

        holdshp.setName(namebox.Text)
        holdshp.setCursor(cursorcombo.SelectedIndex)

        Dim CondText As String = ""

        'Handle the parsing
        Dim s As String = condbox.Text
        Dim a As Short

        ' Each carriage return becomes two spaces while line feeds are kept, so "a", CR, LF, "b"
        ' becomes "a  ", LF, "b".
        For a = 1 To Len(s)
            If Mid(s, a, 1) = vbCr Then
                CondText = CondText + "  "
            Else
                CondText = CondText + Mid(s, a, 1)
            End If
        Next

        holdshp.setCond(CondText)


        holdshp.setScript(Trim(scriptbox.Text))
        Me.Close()
    End Sub


    Private Sub coordlist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coordlist.SelectedIndexChanged
        ' With no selection (-1) the redraw below is skipped too.
        If coordlist.SelectedIndex >= 0 Then
            nudX.Value = holdshp.getPoint(coordlist.SelectedIndex).X
            nudY.Value = holdshp.getPoint(coordlist.SelectedIndex).Y
        Else
            Exit Sub
        End If

        mainview.getMain.redraw(Nothing, 0, 0, coordlist.SelectedIndex)
    End Sub


    Private Sub nudX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.Leave, nudX.ValueChanged
        If coordlist.SelectedIndex >= 0 Then
            Dim ind As Integer
            Dim x As Integer

            Try
                x = Convert.ToInt32(CType(sender, NumericUpDown).Value)
            Catch
                x = 0
            End Try

            ' Only the upper bound is clamped, e.g. 900 on a 640-wide screen becomes 640.
            If x > mainview.getMain.screen.Size.Width Then
                x = mainview.getMain.screen.Size.Width
            End If

            ' This raises ValueChanged again only if clamping changed the value, and that second
            ' pass finds nothing to clamp.
            CType(sender, NumericUpDown).Value = x

            ind = coordlist.SelectedIndex

            ' Y is read back from the shape, so only X changes.
            holdshp.setPoint(New Point(x, holdshp.getPoint(ind).Y), ind)

            ' Only this row is rewritten, because updateCoords would clear the list and lose the
            ' selection.
            coordlist.Items(coordlist.SelectedIndex) = formatnumber(holdshp.getPoint(ind).X) + " - " + formatnumber(holdshp.getPoint(ind).Y)
        End If

        mainview.getMain.redraw(Nothing, 0, 0, coordlist.SelectedIndex)
    End Sub

    Private Sub nudY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudY.Leave, nudY.ValueChanged
        If coordlist.SelectedIndex >= 0 Then
            Dim ind As Integer
            Dim y As Integer

            Try
                y = Convert.ToInt32(CType(sender, NumericUpDown).Value)
            Catch
                y = 0
            End Try

            ' Same clamping as nudX, against the screen height.
            If y > mainview.getMain.screen.Size.Height Then
                y = mainview.getMain.screen.Size.Height
            End If

            CType(sender, NumericUpDown).Value = y

            ind = coordlist.SelectedIndex

            holdshp.setPoint(New Point(holdshp.getPoint(ind).X, y), ind)

            coordlist.Items(coordlist.SelectedIndex) = formatnumber(holdshp.getPoint(ind).X) & " - " & formatnumber(holdshp.getPoint(ind).Y)
        End If

        mainview.getMain.redraw(Nothing, 0, 0, coordlist.SelectedIndex)
    End Sub
End Class
