Imports PartNester3

''' <summary>
''' The plane geometry that decides tool-path sides, arc directions and closed-outline tests.
''' </summary>
Public Class GeometryTests

    Private Shared Function Seg(x1 As Double, y1 As Double, x2 As Double, y2 As Double) As minMax
        Return New minMax With {.minx = x1, .miny = y1, .maxx = x2, .maxy = y2}
    End Function

    Private Shared Function Arc(x1 As Double, y1 As Double, vx As Double, vy As Double, x2 As Double, y2 As Double) As minMax
        Return New minMax With {.minx = x1, .miny = y1, .Vx = vx, .Vy = vy, .maxx = x2, .maxy = y2, .isArc = True}
    End Function

    <Fact>
    Public Sub Perpendicular1_OutsideCutMovesAwayFromThePartForEitherWinding()
        Dim dx, dy As Double
        ' Bottom edge of the square (0,0)-(10,10) run anticlockwise, Conventional: outward is -Y.
        trig.Perpendicular1(Seg(0, 0, 10, 0), 0.5, "InSide", clsLayerTemp.Direction.Conventional, dx, dy)
        Assert.Equal(0, dx, 9)
        Assert.Equal(-0.5, dy, 9)
        ' The same edge run clockwise, Climb: still outward.
        trig.Perpendicular1(Seg(10, 0, 0, 0), 0.5, "InSide", clsLayerTemp.Direction.Climb, dx, dy)
        Assert.Equal(-0.5, dy, 9)
        ' An inside cut moves into the square; a slanted edge keeps the length.
        trig.Perpendicular1(Seg(0, 0, 10, 0), 0.5, "OUT", clsLayerTemp.Direction.Conventional, dx, dy)
        Assert.Equal(0.5, dy, 9)
        trig.Perpendicular1(Seg(0, 0, 3, 4), 1, "OUT", clsLayerTemp.Direction.Conventional, dx, dy)
        Assert.Equal(-0.8, dx, 9)
        Assert.Equal(0.6, dy, 9)
    End Sub

    <Fact>
    Public Sub ScriptRadius_UsesTheCircleThroughThreePoints_AndIsZeroForALine()
        Dim script As New clsscriptminMax
        script.tXYZ.Add(Arc(0, 0, 1, 3, 4, 0))
        script.tXYZ.Add(New minMax With {.minx = 0, .maxx = 4, .Vx = 2, .isArc = True})
        ' Circle through (0,0), (1,3), (4,0): centre (2, 1), radius sqrt 5.
        Assert.Equal(Math.Sqrt(5), CDbl(script(0)), 9)
        Assert.Equal(2, script.tXYZ(0).CenterX, 9)
        Assert.Equal(1, script.tXYZ(0).CenterY, 9)
        ' Three points in a line are no arc.
        Assert.Equal(0, CDbl(script(1)))
        Assert.False(script.tXYZ(1).isArc)
    End Sub

    <Fact>
    Public Sub ArcHeight_AgainstRadius_TellsShortFromLongArcs()
        ' Unit circle arcs from (1,0) to (0,1); V anywhere on the arc, not only its middle.
        Dim shortArc As minMax = trig.Circumcenter(Arc(1, 0, Math.Cos(0.3), Math.Sin(0.3), 0, 1))
        Dim longArc As minMax = trig.Circumcenter(Arc(1, 0, -1, 0, 0, 1))
        Dim halfArc As minMax = trig.Circumcenter(Arc(1, 0, 0, 1, -1, 0))
        Assert.Equal(1 - Math.Sqrt(0.5), shortArc.GetArcHeight, 9)
        Assert.Equal(1 + Math.Sqrt(0.5), longArc.GetArcHeight, 9)
        Assert.True(Math.Abs(halfArc.GetArcHeight - halfArc.Radius) <= 0.001)
    End Sub

    <Fact>
    Public Sub ArcDirection_AnticlockwiseIsZero_ClockwiseIsOne()
        ' Anticlockwise quarter from (1,0) to (0,1), then the clockwise three quarters between them.
        Assert.Equal(0, trig.IsClockwise(0, 0, 1, 0, 0.7071, 0.7071, 0, 1))
        Assert.Equal(1, trig.IsClockwise(0, 0, 1, 0, 0, -1, 0, 1))
        Assert.True(trig.isLeft(Arc(1, 0, 0.7071, 0.7071, 0, 1)))
        Assert.False(trig.isLeft(Arc(1, 0, 0, -1, 0, 1)))
        Dim square As New List(Of minMax) From {Seg(0, 0, 10, 0), Seg(10, 0, 10, 10), Seg(10, 10, 0, 10), Seg(0, 10, 0, 0)}
        Assert.Equal(0, trig.ChainWinding(square))
        Assert.Equal(1, trig.ChainWinding(New List(Of minMax) From {Seg(0, 0, 0, 10), Seg(0, 10, 10, 10), Seg(10, 10, 10, 0), Seg(10, 0, 0, 0)}))
    End Sub

    <Fact>
    Public Sub OrderedOutline_KeepsTheFirstSegment_AndFindsItsInside()
        ' The third side is stored backwards and the sides out of order.
        Dim sides As New List(Of minMax) From {Seg(0, 0, 10, 0), Seg(0, 10, 10, 10), Seg(10, 0, 10, 10), Seg(0, 10, 0, 0)}
        Dim ordered As List(Of minMax) = trig.OrderSegments(sides)
        Assert.Same(sides(0), ordered(0))
        Assert.Same(sides(2), ordered(1))
        Assert.Equal(0, ordered(2).maxx)
        Assert.Equal(10, ordered(2).minx)
        Assert.True(trig.PointInPolygon2(ordered, 5, 0.00005))
        Assert.False(trig.PointInPolygon2(ordered, 5, -0.00005))
        Assert.False(trig.PointInPolygon2(ordered, 11, 5))
    End Sub

    <Fact>
    Public Sub BandedEdgeBits_RightFrontLeftBack_TurnWithARotatedPart()
        Assert.Equal("1001", New String(trig.GetMyBits(9, 0)))
        Assert.Equal("0011", New String(trig.GetMyBits(9, 1)))
    End Sub

End Class
