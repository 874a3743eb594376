''' <summary>
''' Holds one polygon region: its vertex list plus a name, cursor number, condition and script
''' string. Points live in a growable array with npoint giving how many are in use. Each point edit
''' (addPoint, addPointAt, delpoint, setPoint) refreshes the cached simple flag via calcSimple and
''' the cached center via calcWeightCenter by calling calcInfo; delpoint skips this once no points
''' remain. insidepoly, calcArea and getPoints read only the first npoint entries. moveShapeBy
''' shifts the points and cached center together while holding every point inside given bounds.
''' </summary>
Friend Class shape
    ''' <summary>
    ''' Starts with one empty slot, so the first addPoint writes index 0 without resizing. The array
    ''' is longer than npoint only in that empty state.
    ''' </summary>
    Dim points() As System.Drawing.Point = New Drawing.Point(0) {}
    Dim name As String
    Dim cursor As System.Int16
    Dim condition As String
    Dim script As String

    ''' <summary>
    ''' Cached result of the last calcInfo, calcCentroidCenter or moveShapeBy.
    ''' </summary>
    Dim center As Drawing.Point
    ''' <summary>
    ''' True when calcSimple found no two non-adjacent edges crossing.
    ''' </summary>
    Dim simple As Boolean
    Dim npoint As Int32

    Public Sub setName(ByRef s As String)
        name = s
    End Sub

    Public Sub setCursor(ByRef s As Short)
        cursor = s
    End Sub

    Public Sub setCond(ByRef s As String)
        condition = s
    End Sub

    Public Sub setScript(ByRef s As String)
        script = s
    End Sub

    Public Function getName() As String
        getName = name
    End Function

    Public Function getCursor() As Short
        getCursor = cursor
    End Function

    Public Function getCond() As String
        getCond = condition
    End Function

    Public Function getScript() As String
        getScript = script
    End Function


    Public Sub makeshape()
    End Sub

    Public Sub addPoint(ByVal xc As Short, ByVal yc As Short)
        ' With no points the preallocated slot is filled; otherwise the array grows by one so
        ' index npoint exists.
        If npoint = 0 Then
            points(npoint) = New Drawing.Point(xc, yc)
        Else
            ReDim Preserve points(npoint)
            points(npoint) = New Drawing.Point(xc, yc)
        End If
        npoint = npoint + 1

        calcInfo()
    End Sub
    ''' <summary>
    ''' Inserts at 0-based index at, shifting later points up one; at equal to the old count
    ''' appends. With 3 points and at=1, npoint becomes 4, slots 3 and 2 take the old 2 and 1, then
    ''' slot 1 gets the new point.
    ''' </summary>
    Public Sub addPointAt(ByVal x As Short, ByVal y As Short, ByVal at As Short)
        ' Count and array grow first so the shift loops can copy from i-1 into the new last slot.
        npoint = npoint + 1
        ReDim Preserve points(npoint - 1)
        If at = npoint - 1 Then
            ' Do nothing
        ElseIf at = 0 Then
            Dim i As Integer
            For i = npoint - 1 To 1 Step -1
                points(i) = points(i - 1)
            Next
        Else
            Dim i As Integer
            For i = npoint - 1 To at Step -1
                points(i) = points(i - 1)
            Next
        End If
        points(at) = New Drawing.Point(x, y)

        calcInfo()
    End Sub
    Public Function numPoint() As Short
        numPoint = npoint
    End Function
    Public Function getPoint(ByVal pos As Int16) As Drawing.Point
        getPoint = points(pos)
    End Function

    ' note this takes the pos in 1 to n form instead of 0 to n-1 form
    Public Function sgetPoint(ByVal pos As Int16) As Drawing.Point
        sgetPoint = points(pos - 1)
    End Function

    ''' <summary>
    ''' Removes the 0-based point pos by sliding each later point down one; with 4 points and pos 1,
    ''' slots 1 and 2 take the old 2 and 3.
    ''' </summary>
    Public Sub delpoint(ByVal pos As Int16)
        Dim i As Int16
        For i = pos To npoint - 2
            points(i) = points(i + 1)
        Next
        npoint = npoint - 1
        ' Deleting the last point leaves the one empty slot of a new shape, for addPoint to fill;
        ' calcInfo needs at least one point.
        ReDim Preserve points(Math.Max(npoint - 1, 0))
        If npoint > 0 Then calcInfo()
    End Sub

    Public Sub setPoint(ByVal p As Drawing.Point, ByVal pos As Int16)
        points(pos) = p
        calcInfo()
    End Sub
    Public Function getPoints() As Drawing.Point()
        ' Returns a fresh array of exactly npoint points, so callers such as calcArea can resize
        ' it without touching the shape's own array.
        Dim op(npoint - 1) As Drawing.Point
        Dim i As Integer

        For i = 0 To npoint - 1
            op(i) = points(i)
        Next

        getPoints = op
    End Function

    ''' <summary>
    ''' calcs area of a polygon
    ''' </summary>
    ''' <returns> signed area of polygon formed wih given polyline</returns>
    Public Function calcArea() As Double
        ' Trapezoid form of the shoelace sum over closed edges. The unit square
        ' (0,0),(1,0),(1,1),(0,1) gets 0, 0, -1 and 0 from its four edges, giving -1; the sign
        ' follows the vertex order.
        Dim sum As Double
        Dim p(numPoint()) As Drawing.Point
        p = getPoints()
        ' Enlarging the copy lets p(numPoint()) hold the first vertex again, closing the polygon
        ' for the loop.
        ReDim Preserve p(numPoint() + 1)
        p(numPoint()) = p(0)
        Dim a As Integer


        For a = 0 To numPoint() - 1
            sum = sum + ((p(a + 1).X - p(a).X) * (p(a + 1).Y + p(a).Y)) / 2
        Next

        calcArea = sum
    End Function

    ''' <summary>
    ''' Plain average of the vertices, rounded when converted to a Point: (0,0),(4,0),(4,2) averages
    ''' to about (2.67, 0.67) and stores (3,1).
    ''' </summary>
    Public Sub calcWeightCenter()
        Dim i As Short
        Dim n As Short
        n = numPoint()

        Dim cx As Double
        Dim cy As Double

        cx = 0
        cy = 0
        For i = 0 To n - 1
            cx = cx + points(i).X
            cy = cy + points(i).Y
        Next
        Dim fpweight As Double
        fpweight = 1.0 / n
        center = New Drawing.Point(fpweight * cx, fpweight * cy)
    End Sub

    ''' <summary>
    ''' Area-weighted centroid: each closed edge's cross term x0*y1 - x1*y0 weights its summed
    ''' coordinates, and the totals are divided by 6 times the absolute area. For the square
    ''' (0,0),(2,0),(2,2),(0,2), cx = cy = 24 and the area is 4, so the center is (1,1). Absolute
    ''' values make the result independent of vertex order.
    ''' </summary>
    Public Sub calcCentroidCenter()
        Dim i As Short
        Dim n As Short
        n = numPoint()

        Dim cx As Double
        Dim cy As Double
        Dim a As Double

        Dim p(numPoint()) As Drawing.Point
        p = getPoints()
        ReDim Preserve p(numPoint() + 1)
        p(numPoint()) = p(0)

        cx = 0
        cy = 0
        For i = 0 To n - 1
            Dim x0, x1, y0, y1 As Double
            x0 = p(i).X
            y0 = p(i).Y
            x1 = p(i + 1).X
            y1 = p(i + 1).Y
            cx = cx + ((x0 + x1) * ((x0 * y1) - (x1 * y0)))
            cy = cy + ((y0 + y1) * ((x0 * y1) - (x1 * y0)))
        Next
        ' A zero area leaves center unchanged; if anything here throws, the vertex average is used
        ' instead.
        Try
            a = Math.Abs(calcArea())
            If a > 0.0 Then
                center = New Drawing.Point(Math.Abs(cx / (6 * a)), Math.Abs(cy / (6 * a)))
            End If
        Catch
            calcWeightCenter()
        End Try
    End Sub

    ''' <summary>
    ''' The cached center set here is the vertex average, not the area centroid.
    ''' </summary>
    Public Sub calcInfo()
        simple = calcSimple()
        calcWeightCenter()

    End Sub

    Public Function getCenter() As Drawing.Point
        getCenter = center
    End Function

    Public Function isSimple() As Boolean
        isSimple = simple
    End Function

    ''' <summary>
    ''' Even-odd ray test: walks the closed edges with (x2,y2) as the previous vertex and (x1,y1) as
    ''' the next one, counting edges crossed by a ray from (X,Y) toward larger x. An odd count means
    ''' inside.
    ''' </summary>
    Public Function insidepoly(ByRef X As Int16, ByRef Y As Int16) As Boolean
        Dim count As Integer
        count = 0
        Dim n As Integer
        Dim i As Integer
        n = numPoint()

        Dim x1, x2, y1, y2, xin As Double
        x2 = sgetPoint(1).X
        y2 = sgetPoint(1).Y

        ' Starting at i=1, i Mod n + 1 visits vertices 2..n and then 1, closing the last edge back
        ' to the first vertex.
        For i = 1 To n
            x1 = sgetPoint(i Mod n + 1).X
            y1 = sgetPoint(i Mod n + 1).Y
            ' Edges with y2 = y1 are skipped, which also keeps the division below from dividing by
            ' zero.
            If (Y > min(y2, y1) AndAlso Y <= max(y2, y1) AndAlso X <= max(x2, x1)) AndAlso (y2 <> y1) Then
                xin = (Y - y2) * (x1 - x2) / (y1 - y2) + x2
                ' xin is where the edge meets the horizontal line through Y; the edge counts when
                ' the point lies at or left of it, or when the edge's ends round to the same x.
                If (CInt(x2) = CInt(x1)) Or (X <= xin) Then count = count + 1
            End If
            x2 = x1
            y2 = y1
        Next

        If (count Mod 2) = 0 Then insidepoly = False Else insidepoly = True
    End Function
    ''' <summary>
    ''' Compares each edge i to i+1 with every edge starting 2 to mx-2 steps later, skipping the
    ''' edge itself and its two neighbours, which share an endpoint with it. Any crossing means not
    ''' simple. For four points only j=2 runs, pairing opposite edges, so a bow-tie is reported as
    ''' not simple. With three or fewer points the inner loop is empty and the result is True.
    ''' </summary>
    Public Function calcSimple() As Boolean
        Dim i As Short
        Dim p1 As Drawing.Point
        Dim p2 As Drawing.Point
        Dim p3 As Drawing.Point
        Dim p4 As Drawing.Point

        Dim mx, j As Int16
        mx = numPoint()

        For i = 0 To mx - 1
            p1 = getPoint(i Mod mx)
            p2 = getPoint((i + 1) Mod mx)
            For j = 2 To mx - 2
                p3 = getPoint((i + j) Mod mx)
                p4 = getPoint((i + j + 1) Mod mx)
                If LineIntersect(p1, p2, p3, p4) Then
                    calcSimple = False
                    Exit Function
                End If
            Next
        Next
        calcSimple = True
    End Function


    ''' <summary>
    ''' Segment test: rejects early when the x or y ranges do not overlap, then checks that d and e,
    ''' the crossing parameters scaled by the denominator f, both lie between 0 and f. Parallel or
    ''' collinear segments (f = 0) give False. Touching at an endpoint makes d or e equal 0 or f,
    ''' which counts as intersecting.
    ''' </summary>
    Function LineIntersect(ByRef Line1P1 As System.Drawing.Point, ByRef Line1P2 As System.Drawing.Point, ByRef Line2P1 As System.Drawing.Point, ByRef Line2P2 As System.Drawing.Point) As Boolean
        Dim Ax1, Bx1, Cx1 As Double
        Dim Ay1, By1, Cy1 As Double
        Dim d, e, f As Double
        Dim x1lo, x1hi As Double
        Dim y1lo, y1hi As Double

        ' Tests the Intersection of two lines, and returns true or false. 
        Ax1 = Line1P2.X - Line1P1.X
        Cx1 = Line2P1.X - Line2P2.X
        If (Ax1 < 0) Then
            x1hi = Line1P1.X
            x1lo = Line1P2.X
        Else
            x1hi = Line1P2.X
            x1lo = Line1P1.X
        End If
        ' Cx1 runs from the second segment's end back to its start, so its sign tells which
        ' endpoint has the larger x for the range comparison.
        If (Cx1 > 0) Then
            ' Check the Bounding Rectangles for an intersection: 
            If ((x1hi < Line2P2.X) Or (Line2P1.X < x1lo)) Then
                LineIntersect = False
                Exit Function
            End If
        Else
            If ((x1hi < Line2P1.X) Or (Line2P2.X < x1lo)) Then
                LineIntersect = False
                Exit Function
            End If
        End If

        Ay1 = Line1P2.Y - Line1P1.Y
        Cy1 = Line2P1.Y - Line2P2.Y
        If (Ay1 < 0) Then
            y1hi = Line1P1.Y
            y1lo = Line1P2.Y
        Else
            y1hi = Line1P2.Y
            y1lo = Line1P1.Y
        End If
        If (Cy1 > 0) Then
            If ((y1hi < Line2P2.Y) Or (Line2P1.Y < y1lo)) Then
                LineIntersect = False
                Exit Function
            End If
        Else
            If ((y1hi < Line2P1.Y) Or (Line2P2.Y < y1lo)) Then
                LineIntersect = False
                Exit Function
            End If
        End If
        Bx1 = Line1P1.X - Line2P1.X
        By1 = Line1P1.Y - Line2P1.Y

        ' Calculate the coefficients. 
        d = Cy1 * Bx1 - Cx1 * By1
        f = Ay1 * Cx1 - Ax1 * Cy1
        If (f = 0) Then
            LineIntersect = False
        Else
            If (f > 0) Then
                If ((d < 0) Or (d > f)) Then
                    LineIntersect = False
                    Exit Function
                End If
            Else
                If ((d > 0) Or (d < f)) Then
                    LineIntersect = False
                    Exit Function
                End If
            End If

            e = Ax1 * By1 - Ay1 * Bx1
            If (f > 0) Then
                If ((e < 0) Or (e > f)) Then
                    LineIntersect = False
                    Exit Function
                End If
            Else
                If ((e > 0) Or (e < f)) Then
                    LineIntersect = False
                    Exit Function
                End If
            End If

            ' If we got here, the lines intersect. 
            LineIntersect = True
        End If
    End Function

    ''' <summary>
    ''' Clamps the requested move so that no point leaves minx..maxx or miny..maxy, then shifts
    ''' every point and the cached center by the clamped amounts. With points at x 5 and 90, maxx
    ''' 100 and dx 20, the second point cuts dx to 10, so the whole shape moves 10. A translation
    ''' keeps the simple flag valid, so calcInfo is not needed.
    ''' </summary>
    Public Sub moveShapeBy(ByVal dx As Int32, ByVal dy As Int32, ByVal minx As Int32, ByVal miny As Int32, ByVal maxx As Int32, ByVal maxy As Int32)
        Dim i As Integer
        For i = 0 To numPoint() - 1
            If getPoint(i).X + dx > maxx Then
                dx = maxx - getPoint(i).X
            End If
            If getPoint(i).X + dx < minx Then
                dx = minx - getPoint(i).X
            End If
            If getPoint(i).Y + dy > maxy Then
                dy = maxy - getPoint(i).Y
            End If
            If getPoint(i).Y + dy < miny Then
                dy = miny - getPoint(i).Y
            End If
        Next

        For i = 0 To numPoint() - 1
            points(i) = New Drawing.Point(points(i).X + dx, points(i).Y + dy)
        Next
        center = New Drawing.Point(center.X + dx, center.Y + dy)
    End Sub

End Class
