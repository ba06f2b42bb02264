''' <summary>
''' Wraps a list of minMax segments for index-based reads. Every getter returns a String through
''' implicit conversion. The default property returns a segment's arc radius, so obj(i) gives that
''' radius directly. Indexes outside tXYZ throw.
''' </summary>
Public Class clsscriptminMax
    Public tXYZ As New List(Of minMax)

    ''' <summary>
    ''' Computes the circumcenter of the segment on every read. A radius is returned only for an arc
    ''' with a real-valued radius; non-arcs and NaN results give 0.
    ''' </summary>
    Default Public ReadOnly Property Getradius(index) As String
        Get
            Dim t As New minMax
            t = Circumcenter(tXYZ(index))
            If Double.IsNaN(t.Radius) = False And t.isArc = True Then
                Return t.Radius
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property GetXYZCount() As String

        Get
            Return tXYZ.Count
        End Get
    End Property
    Public ReadOnly Property Getminx(index) As String
        Get
            Return tXYZ(index).minx
        End Get
    End Property

    Public ReadOnly Property Getminy(index) As String
        Get
            Return tXYZ(index).miny
        End Get
    End Property

    Public ReadOnly Property Getminz(index) As String
        Get
            Return tXYZ(index).minz
        End Get
    End Property
    Public ReadOnly Property Getmaxx(index) As String
        Get
            Return tXYZ(index).maxx
        End Get
    End Property

    Public ReadOnly Property Getmaxy(index) As String
        Get
            Return tXYZ(index).maxy
        End Get
    End Property

    Public ReadOnly Property Getmaxz(index) As String
        Get
            Return tXYZ(index).maxz
        End Get
    End Property
    Public ReadOnly Property GetArcHeight(index) As String
        Get
            Return tXYZ(index).GetArcHeight

        End Get
    End Property
    Public ReadOnly Property GetMidX(index) As String
        Get
            Return tXYZ(index).MidX

        End Get
    End Property
    Public ReadOnly Property GetMidY(index) As String
        Get
            Return tXYZ(index).MidY

        End Get
    End Property
    ''' <summary>
    ''' Returns the segment's Vx value.
    ''' </summary>
    Public ReadOnly Property GetMidAX(index) As String
        Get
            Return tXYZ(index).Vx

        End Get
    End Property
    ''' <summary>
    ''' Returns the segment's Vy value.
    ''' </summary>
    Public ReadOnly Property GetMidAY(index) As String
        Get
            Return tXYZ(index).Vy

        End Get
    End Property
End Class
