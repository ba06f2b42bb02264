''' <summary>
''' One segment (start in min, end in max, the arc's third point in V) or one bounding box (min
''' and max corners). A class, so a segment read from a list is changed in place. The fields are
''' plain fields because the CAD and nesting calls fill them ByRef.
''' </summary>
Public Class minMax
    Public minx As Double
    Public miny As Double
    Public minz As Double
    Public maxx As Double
    Public maxy As Double
    Public maxz As Double
    Public Vx As Double
    Public Vy As Double
    Public Vz As Double
    Public isArc As Boolean
    Public Radius As Double
    Public CenterX As Double
    Public CenterY As Double
    Public UserData As String

    ''' <summary>
    ''' Always the middle of minx and maxx, so it follows min and max when they are moved or
    ''' scaled. PolyLine moves min and max first and then assigns MidX from them a second time;
    ''' keeping that value would offset and scale the middle twice, so a set is not kept.
    ''' </summary>
    Public Property MidX As Double
        Get
            Return (minx + maxx) / 2
        End Get
        Set(value As Double)
        End Set
    End Property
    Public Property MidY As Double
        Get
            Return (miny + maxy) / 2
        End Get
        Set(value As Double)
        End Set
    End Property

    ''' <summary>
    ''' The arc's height over its chord (the sagitta of the arc from min through V to max): below
    ''' Radius for an arc under half a circle, equal to it for a half circle and above it for a
    ''' longer arc. For V in the middle of the arc it is the distance from the chord's middle to
    ''' V. Three points in a line give 0.
    ''' </summary>
    Public ReadOnly Property GetArcHeight As Double
        Get
            Dim cx, cy As Double
            If Not CircleThrough(minx, miny, Vx, Vy, maxx, maxy, cx, cy) Then Return 0
            Dim r As Double = Math.Sqrt((minx - cx) ^ 2 + (miny - cy) ^ 2)
            Dim toCentre As Double = Math.Sqrt((MidX - cx) ^ 2 + (MidY - cy) ^ 2)
            ' V and the centre on the same side of the chord means the arc is the longer one.
            Dim sideV As Double = (maxx - minx) * (Vy - miny) - (maxy - miny) * (Vx - minx)
            Dim sideC As Double = (maxx - minx) * (cy - miny) - (maxy - miny) * (cx - minx)
            If sideV * sideC > 0 Then
                Return r + toCentre
            Else
                Return r - toCentre
            End If
        End Get
    End Property

    Public ReadOnly Property GetArea As Double
        Get
            Return (maxx - minx) * (maxy - miny)
        End Get
    End Property

    ''' <summary>
    ''' Straight distance from min to max in X and Y (an arc's chord).
    ''' </summary>
    Public ReadOnly Property Length As Double
        Get
            Return Math.Sqrt((maxx - minx) ^ 2 + (maxy - miny) ^ 2)
        End Get
    End Property

    Public ReadOnly Property lenX As Double
        Get
            Return maxx - minx
        End Get
    End Property
End Class
