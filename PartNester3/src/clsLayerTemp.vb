''' <summary>
''' Holds one layer's machining settings: tool, speeds, depths, offset and cut direction. FromCSV
''' and CSV read and write them as a single pipe-delimited line of 21 fields in the same order, so a
''' line written by CSV reads back into the same values. ToolPath is the exception: neither method
''' touches it. The properties store values without validation.
''' </summary>
Public Class clsLayerTemp
    ''' <summary>
    ''' Stored and written as its number, so CSV puts 1 or 2 in field 5. A field never set holds 0,
    ''' which names no member.
    ''' </summary>
    Public Enum Direction As Integer
        Conventional = 1
        Climb = 2
    End Enum
    ''' <summary>
    ''' Written as its number in field 4. Since outside is 0, it is also the value of a never-set
    ''' _ToolOffset.
    ''' </summary>
    Public Enum ToolOffsets As Integer
        inside = 1
        outside = 0
        online = 2
        drill = 3
        drillbank = 4
    End Enum
    Private _ToolName As String
    Private _ToolDiameter As Double
    Private _DepthPerPass As Double
    Private _StepOver As Double
    Private _ToolNumber As Double
    Private _RPM As Double
    Private _FeedRate As Double
    Private _Plungerate As Double
    Private _AddToDepth As Double
    Private _ToolOffset As ToolOffsets
    Private _CutDirection As Direction
    Private _PostProcessor As String
    Private _LayerName As String
    Private _Pocket As Integer
    Private _ToolPath As String
    Private _OinonSkin As Integer
    Private _RampDistance As Double
    Private _CutLayer As Integer
    Private _VBit As Double
    Private _LeadIn As Double
    ''' <summary>
    ''' Initialising a String from 0 gives "0".
    ''' </summary>
    Private _CutOrder As String = 0
    Private _Allowance As Double = 0

    ''' <summary>
    ''' Fields are assigned in order. The first bad number or missing index jumps to the empty
    ''' Catch, so earlier fields hold the new values and later ones keep their old ones, with no
    ''' error reported. A 15-piece line, for example, sets fields 0 to 14 and then stops at
    ''' tmparray(15).
    ''' </summary>
    Public Sub FromCSV(csvLine As String)
        Try


            ' A "|" inside the layer name (as in a referenced drawing's layers) stays in it: the
            ' name takes every field before the last 20. One inside a post processor, tool or cut
            ' order name still shifts every later field by one.
            Dim tmparray() As String = csvLine.Split("|")
            ' With 22 pieces, nameFields is 2, so pieces 0 and 1 rejoin as the layer name and the
            ' array shrinks to 21. With 21 or fewer pieces nothing is joined.
            Dim nameFields As Integer = tmparray.Length - 20
            If nameFields > 1 Then tmparray = {String.Join("|", tmparray, 0, nameFields)}.Concat(tmparray.Skip(nameFields)).ToArray
            _LayerName = tmparray(0)
            ' CDbl parses with the current culture. CSV builds its text by string concatenation
            ' under the same culture, so a round trip holds only while the culture stays the same.
            _ToolDiameter = CDbl(tmparray(1))
            _DepthPerPass = CDbl(tmparray(2))
            _StepOver = CDbl(tmparray(3))
            ' The CInt result goes into the enum field as is, so "7" stores 7 with no range check.
            _ToolOffset = CInt(tmparray(4))
            _CutDirection = CInt(tmparray(5))
            _PostProcessor = tmparray(6)
            _Pocket = CInt(tmparray(7))
            _ToolNumber = CDbl(tmparray(8))
            _RPM = CDbl(tmparray(9))
            _FeedRate = CDbl(tmparray(10))
            _Plungerate = CDbl(tmparray(11))
            _AddToDepth = CDbl(tmparray(12))
            _ToolName = tmparray(13)
            ' CInt rounds to the nearest even number on a half, so "2.5" stores 2 and "1.6" stores
            ' 2.
            _OinonSkin = CInt(tmparray(14))
            _RampDistance = CDbl(tmparray(15))
            _VBit = CDbl(tmparray(16))
            _CutLayer = CInt(tmparray(17))
            _LeadIn = CDbl(tmparray(18))
            _CutOrder = tmparray(19)
            _Allowance = CDbl(tmparray(20))

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes fields 0 to 20 in the exact order FromCSV reads them; a change to either order must
    ''' be made in both.
    ''' </summary>
    Public Function CSV() As String
        CSV = _LayerName & "|" & _ToolDiameter & "|" & _DepthPerPass & "|" & _StepOver & "|" & CStr(_ToolOffset) & "|" & CStr(_CutDirection) & "|" & _PostProcessor & "|" & _Pocket & "|" & _ToolNumber & "|" & _RPM & "|" & _FeedRate & "|" & _Plungerate & "|" & _AddToDepth & "|" & _ToolName & "|" & _OinonSkin & "|" & _RampDistance & "|" & _VBit & "|" & _CutLayer & "|" & _LeadIn & "|" & _CutOrder & "|" & _Allowance
    End Function
    Public Property Allowance As Double
        Get
            Return _Allowance
        End Get
        Set(value As Double)
            _Allowance = value
        End Set
    End Property

    Public Property CutOrder As String
        Get
            Return _CutOrder
        End Get
        Set(value As String)
            _CutOrder = value
        End Set
    End Property

    Public Property CutLayer As Integer
        Get
            Return _CutLayer
        End Get
        Set(value As Integer)
            _CutLayer = value
        End Set
    End Property

    Public Property ToolPath As String
        Get
            Return _ToolPath
        End Get
        Set(value As String)
            _ToolPath = value
        End Set
    End Property

    Public Property Pocket As Integer
        Get
            Return _Pocket
        End Get
        Set(value As Integer)
            _Pocket = value
        End Set
    End Property

    Public Property LayerName As String
        Get
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property

    Public Property PostProcessor As String
        Get
            Return _PostProcessor
        End Get
        Set(value As String)
            _PostProcessor = value
        End Set
    End Property

    Public Property CutDirection As Direction
        Get
            Return _CutDirection
        End Get
        Set(value As Direction)
            _CutDirection = value
        End Set
    End Property

    Public Property ToolOffset As ToolOffsets
        Get
            Return _ToolOffset
        End Get
        Set(value As ToolOffsets)
            _ToolOffset = value
        End Set
    End Property

    Public Property AddToDepth As Double
        Get
            Return _AddToDepth
        End Get
        Set(value As Double)
            _AddToDepth = value
        End Set
    End Property

    Public Property Plungerate As Double
        Get
            Return _Plungerate
        End Get
        Set(value As Double)
            _Plungerate = value
        End Set
    End Property

    Public Property FeedRate As Double
        Get
            Return _FeedRate
        End Get
        Set(value As Double)
            _FeedRate = value
        End Set
    End Property

    Public Property RPM As Double
        Get
            Return _RPM
        End Get
        Set(value As Double)
            _RPM = value
        End Set
    End Property

    Public Property ToolNumber As Double
        Get
            Return _ToolNumber
        End Get
        Set(value As Double)
            _ToolNumber = value
        End Set
    End Property

    Public Property StepOver As Double
        Get
            Return _StepOver
        End Get
        Set(value As Double)
            _StepOver = value
        End Set
    End Property

    Public Property DepthPerPass As Double
        Get
            Return _DepthPerPass
        End Get
        Set(value As Double)
            _DepthPerPass = value
        End Set
    End Property

    Public Property ToolDiameter As Double
        Get
            Return _ToolDiameter
        End Get
        Set(value As Double)
            _ToolDiameter = value
        End Set
    End Property

    Public Property ToolName As String
        Get
            Return _ToolName
        End Get
        Set(value As String)
            _ToolName = value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Double but stored as Integer, so the setter rounds with CInt: setting 0.6 reads
    ''' back as 1.
    ''' </summary>
    Public Property OinonSkin As Double
        Get
            Return _OinonSkin
        End Get
        Set(value As Double)
            _OinonSkin = CInt(value)
        End Set
    End Property

    Public Property RampDistance As Double
        Get
            Return _RampDistance
        End Get
        Set(value As Double)
            _RampDistance = value
        End Set
    End Property

    Public Property VBit As Double
        Get
            Return _VBit
        End Get
        Set(value As Double)
            _VBit = value
        End Set
    End Property

    Public Property LeadIn As Double
        Get
            Return _LeadIn
        End Get
        Set(value As Double)
            _LeadIn = value
        End Set
    End Property

End Class
