''' <summary>
''' Plane geometry for segments (minMax: start in min, end in max, an arc's third point in V).
''' Angles given to and taken from these routines are in degrees, positive anticlockwise. A
''' winding is 0 for anticlockwise and 1 for clockwise, so 1 + the winding matches
''' clsLayerTemp.Direction (1 Conventional, 2 Climb).
''' </summary>
Module trig

    ''' <summary>
    ''' The four banded-edge flags of a part as "0"/"1" characters: 0 right, 1 front, 2 left,
    ''' 3 back (the label draws them there). bandedEdge holds them as bits, 8 for the right edge
    ''' down to 1 for the back. A part the nest turned a quarter turn anticlockwise has its
    ''' flags turned with it: the front edge becomes the right one and so on.
    ''' </summary>
    Public Function GetMyBits(bandedEdge As Integer, isRotated As Integer) As Char()
        Dim bits As Char() = Convert.ToString(bandedEdge And 15, 2).PadLeft(4, "0"c).ToCharArray
        If isRotated = 1 Then
            bits = {bits(1), bits(2), bits(3), bits(0)}
        End If
        Return bits
    End Function

    ''' <summary>
    ''' Centre of the circle through three points. False (and the centre left at 0) when the
    ''' points lie in a line.
    ''' </summary>
    Friend Function CircleThrough(ax As Double, ay As Double, bx As Double, by As Double, cx As Double, cy As Double, ByRef ux As Double, ByRef uy As Double) As Boolean
        Dim d As Double = 2 * (ax * (by - cy) + bx * (cy - ay) + cx * (ay - by))
        If d = 0 Then Return False
        ux = ((ax ^ 2 + ay ^ 2) * (by - cy) + (bx ^ 2 + by ^ 2) * (cy - ay) + (cx ^ 2 + cy ^ 2) * (ay - by)) / d
        uy = ((ax ^ 2 + ay ^ 2) * (cx - bx) + (bx ^ 2 + by ^ 2) * (ax - cx) + (cx ^ 2 + cy ^ 2) * (bx - ax)) / d
        Return True
    End Function

    ''' <summary>
    ''' Sets CenterX, CenterY and Radius of mm to the circle through its start, V and end, and
    ''' returns mm itself. Three points in a line have no circle: all three become NaN.
    ''' </summary>
    Public Function Circumcenter2(mm As minMax) As minMax
        Dim cx, cy As Double
        If CircleThrough(mm.minx, mm.miny, mm.Vx, mm.Vy, mm.maxx, mm.maxy, cx, cy) Then
            mm.CenterX = cx
            mm.CenterY = cy
            mm.Radius = Math.Sqrt((mm.minx - cx) ^ 2 + (mm.miny - cy) ^ 2)
        Else
            mm.CenterX = Double.NaN
            mm.CenterY = Double.NaN
            mm.Radius = Double.NaN
        End If
        Return mm
    End Function

    ''' <summary>
    ''' As Circumcenter2, and a segment whose three points have no circle is no longer an arc.
    ''' </summary>
    Public Function Circumcenter(mm As minMax) As minMax
        Circumcenter2(mm)
        If Double.IsNaN(mm.Radius) Then mm.isArc = False
        Return mm
    End Function

    ''' <summary>
    ''' The parts nested on sheet sheetNo (the running sheet number over all materials), in the
    ''' order of the parts list. Parts the last nest did not place are left out.
    ''' </summary>
    Public Function getPartsOnSheet(parts As List(Of clsParts), sheetNo As Integer) As List(Of clsParts)
        Dim onSheet As New List(Of clsParts)
        For Each p As clsParts In parts
            If p.DidFit And p.SheetNumber = sheetNo Then onSheet.Add(p)
        Next
        Return onSheet
    End Function

    ''' <summary>
    ''' Winding of a chain of segments: 0 anticlockwise, 1 clockwise (the outline is closed from
    ''' the last end back to the first start). An arc counts with its V point, so a single arc
    ''' has the winding of its own turn.
    ''' </summary>
    Public Function ChainWinding(segments As List(Of minMax)) As Integer
        Dim pts As New List(Of minMax)
        For Each s As minMax In segments
            pts.Add(New minMax With {.minx = s.minx, .miny = s.miny})
            If s.isArc Then pts.Add(New minMax With {.minx = s.Vx, .miny = s.Vy})
        Next
        If segments.Count > 0 Then
            pts.Add(New minMax With {.minx = segments(segments.Count - 1).maxx, .miny = segments(segments.Count - 1).maxy})
        End If
        Return PolygonWinding(pts)
    End Function

    ''' <summary>
    ''' Winding of the polygon whose corners are the (minx, miny) of each entry: 0 anticlockwise
    ''' (or no area), 1 clockwise.
    ''' </summary>
    Public Function PolygonWinding(pts As List(Of minMax)) As Integer
        Dim area As Double = 0
        For i As Integer = 0 To pts.Count - 1
            Dim nxt As minMax = pts((i + 1) Mod pts.Count)
            area = area + pts(i).minx * nxt.miny - nxt.minx * pts(i).miny
        Next
        If area < 0 Then Return 1
        Return 0
    End Function

    ''' <summary>
    ''' Angle in degrees (-180 to 180) of point px, py seen from cx, cy.
    ''' </summary>
    Public Function GetAngle4(cx As Double, cy As Double, px As Double, py As Double) As Double
        Return Math.Atan2(py - cy, px - cx) * 180 / Math.PI
    End Function

    ''' <summary>
    ''' True when the way from the start through V to the end turns left (an anticlockwise arc).
    ''' </summary>
    Public Function isLeft(mm As minMax) As Boolean
        Return (mm.Vx - mm.minx) * (mm.maxy - mm.miny) - (mm.Vy - mm.miny) * (mm.maxx - mm.minx) > 0
    End Function

    ''' <summary>
    ''' 0 when the arc about cx, cy from s through v to e runs anticlockwise (CircleCommand), 1
    ''' when it runs clockwise (CircleCommandCW).
    ''' </summary>
    Public Function IsClockwise(cx As Double, cy As Double, sx As Double, sy As Double, vx As Double, vy As Double, ex As Double, ey As Double) As Integer
        Dim atStart As Double = Math.Atan2(sy - cy, sx - cx)
        ' Anticlockwise turn from the start to v and to the end, each 0 to 2 pi.
        Dim toV As Double = Math.Atan2(vy - cy, vx - cx) - atStart
        Dim toE As Double = Math.Atan2(ey - cy, ex - cx) - atStart
        If toV < 0 Then toV += 2 * Math.PI
        If toE < 0 Then toE += 2 * Math.PI
        If toV < toE Then Return 0
        Return 1
    End Function

    Public Function GetDistance(mm As minMax) As Double
        Return mm.Length
    End Function

    Public Function getToloracne(a As Double, b As Double) As Double
        Return Math.Abs(a - b)
    End Function

    ''' <summary>
    ''' pt turned about centre by angle degrees (anticlockwise for a positive angle). Z is kept.
    ''' </summary>
    Public Function Rotate_Point2(pt As XYZ, centre As XYZ, angle As Double) As XYZ
        Dim a As Double = angle * Math.PI / 180
        Dim turned As New XYZ
        turned.X = centre.X + (pt.X - centre.X) * Math.Cos(a) - (pt.Y - centre.Y) * Math.Sin(a)
        turned.Y = centre.Y + (pt.X - centre.X) * Math.Sin(a) + (pt.Y - centre.Y) * Math.Cos(a)
        turned.Z = pt.Z
        Return turned
    End Function

    ''' <summary>
    ''' The offset (dx, dy) of length dist square to the segment that moves it away from the part.
    ''' side tells where the part lies: "InSide" (an outside cut: the part is inside the outline,
    ''' so the move is outward) or "OUT" (an inside cut: the move is inward). dir is the way round
    ''' the outline runs, as 1 + ChainWinding gives it: Conventional anticlockwise, Climb
    ''' clockwise. So outward is to the right of the segment for Conventional and to its left for
    ''' Climb. A segment of no length gives no offset.
    ''' </summary>
    Public Sub Perpendicular1(seg As minMax, dist As Double, side As String, dir As clsLayerTemp.Direction, ByRef dx As Double, ByRef dy As Double)
        Dim len As Double = seg.Length
        dx = 0
        dy = 0
        If len = 0 Then Exit Sub
        Dim toRight As Double = 1
        If UCase(side) = "OUT" Then toRight = -toRight
        If dir = clsLayerTemp.Direction.Climb Then toRight = -toRight
        dx = (seg.maxy - seg.miny) / len * dist * toRight
        dy = -(seg.maxx - seg.minx) / len * dist * toRight
    End Sub

    ''' <summary>
    ''' The segments chained end to start, beginning with the first one as it is. A segment that
    ''' only meets the chain with its end is turned round (min and max swapped) to fit; one that
    ''' meets nothing follows in list order.
    ''' </summary>
    Public Function OrderSegments(segs As List(Of minMax)) As List(Of minMax)
        Dim rest As New List(Of minMax)(segs)
        Dim ordered As New List(Of minMax)
        Do While rest.Count > 0
            Dim pick As Integer = 0
            If ordered.Count > 0 Then
                Dim last As minMax = ordered(ordered.Count - 1)
                pick = rest.FindIndex(Function(s) getToloracne(s.minx, last.maxx) < 0.01 And getToloracne(s.miny, last.maxy) < 0.01)
                If pick = -1 Then
                    pick = rest.FindIndex(Function(s) getToloracne(s.maxx, last.maxx) < 0.01 And getToloracne(s.maxy, last.maxy) < 0.01)
                    If pick = -1 Then
                        pick = 0
                    Else
                        Dim seg As minMax = rest(pick)
                        Dim t As Double
                        t = seg.minx : seg.minx = seg.maxx : seg.maxx = t
                        t = seg.miny : seg.miny = seg.maxy : seg.maxy = t
                        t = seg.minz : seg.minz = seg.maxz : seg.maxz = t
                    End If
                End If
            End If
            ordered.Add(rest(pick))
            rest.RemoveAt(pick)
        Loop
        Return ordered
    End Function

    ''' <summary>
    ''' The point dist along the segment's straight line from its start (Z of the start).
    ''' </summary>
    Public Function getPointalong(seg As minMax, dist As Double) As XYZ
        Dim pt As New XYZ
        Dim len As Double = seg.Length
        pt.X = seg.minx
        pt.Y = seg.miny
        pt.Z = seg.minz
        If len > 0 Then
            pt.X = seg.minx + (seg.maxx - seg.minx) / len * dist
            pt.Y = seg.miny + (seg.maxy - seg.miny) / len * dist
        End If
        Return pt
    End Function

    ''' <summary>
    ''' True when x, y lies inside the outline the segments make, each taken as the straight line
    ''' from its start to its end (even-odd rule, so the segments' order and direction do not
    ''' matter).
    ''' </summary>
    Public Function PointInPolygon2(segs As List(Of minMax), x As Double, y As Double) As Boolean
        Dim inside As Boolean = False
        For Each s As minMax In segs
            If (s.miny > y) <> (s.maxy > y) Then
                If x < s.minx + (y - s.miny) * (s.maxx - s.minx) / (s.maxy - s.miny) Then inside = Not inside
            End If
        Next
        Return inside
    End Function

End Module
