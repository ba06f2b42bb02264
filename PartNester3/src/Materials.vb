' Data classes for nesting parts onto sheet material and carrying them through XML and CSV.
' clsMaterialuse groups clsscrapmaterial entries under a material type key. clsParts is the
' per-part record of size, rotation, sheet placement, cut and label data. clsPartXML pairs one
' such record with its polylines and circles, and clsPartsXML holds a list of them beside a sheet
' list, with accessors that reach into that nesting by part index, then polyline or circle index,
' then point index. clsListofParts loads a CSV lookup of part name to ID, reference edge and label
' justification, values that share names with fields on clsParts.
Imports System.Xml.Serialization
Imports System.IO


''' <summary>
''' Maps a material type key to its settings. Dictionary.Add throws ArgumentException on a repeated
''' key, while the indexer silently replaces the earlier entry.
''' </summary>
<Serializable()>
Public Class clsMaterialuse
    Public MaterialTypes As New Dictionary(Of String, clsMaterialTypes)
End Class
<Serializable()>
Public Class clsMaterialTypes
    ' Will hold an object of clsscrapmaterial
    Public MaterialType As New List(Of clsscrapmaterial)
    Public _AllowRotation As Boolean       ' Allow rotaion of Part
End Class


''' <summary>
''' One entry in a material type's list. Plain public fields are read and written directly by
''' callers and by serialization, and nothing here checks quantity or priority ranges.
''' </summary>
<Serializable()>
Public Class clsscrapmaterial
    Public _x As Double
    Public _Y As Double
    Public _qty As Integer
    Public _priority As Integer
    Public _name As String
    Public _PartSpacing As Double       ' users desired spacing between parts
End Class
<Serializable()>
Public Class clsParts
    Private _File_Name As String '            ' Name of the file used intiated the part
    Private _Part_Name As String '        ' Name of the part
    Private _Width As Double '                ' Width of the part
    Private _Length As Double '               ' Length of the part
    Private _Depth As Double ' 
    Private _Material_Type As String '    ' Material type nest is looking for
    Private _Unit_Number As Integer '        ' Unit of measure(0=in, 1=mm, 2=cm, 3=ft)
    Private _Quantity As Integer '
    Private _CanRotate As Integer '       ' Indicates if part can be roated to accomidate entering a opening (0=can rotate, 1=must rotate)
    Private _Mirrored As Integer
    Private _Front_Back As String
    Private _Is_rotated As Integer '      ' Indicates if the part has been rotated. Thus we don't export a PART file
    Private _Start_X As Double
    Private _Start_Y As Double
    Private _Nest_Group As Integer '
    Private _sheetNumber As Integer
    Private _MsheetNumber As Integer
    ''' <summary>
    ''' _PlungePoint selects a corner in getPlungePoint and is meaningful only from 0 to 3;
    ''' _CutOrder is only stored and exposed.
    ''' </summary>
    Private _PlungePoint, _CutOrder As Integer
    Private _CadNumber As Integer
    Private _CadNumber2 As Integer
    ''' <summary>
    ''' Starts False on every new part and changes only through the DidFit setter.
    ''' </summary>
    Private _DidFit As Boolean = False
    Private _PartID As String = ""
    Private _PartRefEdge As String = "00"
    ''' <summary>
    ''' A new part starts with reference edge "00", while a lookup row in clsPartsList defaults to
    ''' "01".
    ''' </summary>
    Private _Labeljustify As Integer = 0
    Private _LabelName As String = ""
    Private _BandedEdge As Integer
    Private _LabelID As Integer
    Private _DirectDXF As Boolean = False
    Private _JobNumber As String
    Private _HasMachining As Integer = 0
    ''' <summary>
    ''' Single backing store for both lblImage and lblImageBase64, so setting either one changes
    ''' what the other returns.
    ''' </summary>
    Private _lblImage As Image
    ''' <summary>
    ''' XmlSerializer cannot write an Image object, so this property is skipped and the pixels
    ''' travel as text through lblImageBase64 instead.
    ''' </summary>
    <XmlIgnore>
    Public Property lblImage As Image
        Get
            Return _lblImage
        End Get
        Set(Value As Image)
            _lblImage = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter re-encodes the image on every read, so each call costs a full PNG encode of the
    ''' bitmap.
    ''' </summary>
    <XmlElement("lblImageBase64")>
    Public Property lblImageBase64 As String
        Get
            ' With no image the getter returns Nothing, and no image data is written.
            If _lblImage IsNot Nothing Then
                Using ms As New MemoryStream()
                    ' PNG is lossless, so a save followed by a load gives back the same pixels.
                    _lblImage.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                    Return Convert.ToBase64String(ms.ToArray())
                End Using
            End If
            Return Nothing
        End Get
        Set(Value As String)
            ' Null or empty text leaves the current image unchanged rather than clearing it. Text
            ' that is not valid base64 makes FromBase64String throw, and nothing here catches it.
            If Not String.IsNullOrEmpty(Value) Then
                Dim bytes As Byte() = Convert.FromBase64String(Value) ' Convert the string to a byte array
                Using ms As New MemoryStream(bytes)
                    ' Image.FromStream needs its stream open for as long as the image lives.
                    ' Copying into a new Bitmap lets both the stream and the temporary image be
                    ' disposed here.
                    Using img As Image = Image.FromStream(ms) ' Reconstruct the image from the memory stream
                        _lblImage = New Bitmap(img)
                    End Using
                End Using
            End If
        End Set
    End Property
    Public Property HasMachining As Integer
        Get
            Return _HasMachining
        End Get
        Set(value As Integer)
            _HasMachining = value
        End Set
    End Property
    Public Property JobNumber As String
        Get
            Return _JobNumber
        End Get
        Set(value As String)
            _JobNumber = value
        End Set
    End Property

    Public Property DirectDXF As String
        Get
            Return _DirectDXF
        End Get
        Set(value As String)
            _DirectDXF = value
        End Set
    End Property
    Public Property LabelName As String
        Get
            Return _LabelName
        End Get
        Set(value As String)
            _LabelName = value
        End Set
    End Property

    Public Property Labeljustify As Integer
        Get
            Return _Labeljustify
        End Get
        Set(value As Integer)
            _Labeljustify = value
        End Set
    End Property

    Public Property PartRefEdge As String
        Get
            Return _PartRefEdge
        End Get
        Set(value As String)
            _PartRefEdge = value
        End Set
    End Property
    Public Property PartID As String
        Get
            Return _PartID
        End Get
        Set(value As String)
            _PartID = value
        End Set
    End Property
    Public Property DidFit As Boolean
        Get
            Return _DidFit
        End Get
        Set(value As Boolean)
            _DidFit = value
        End Set
    End Property
    'this function returns a minMax Class object just like other rectangles do
    Public Function getPlungePoint() As minMax

        ' Only minx and miny are filled in, holding one corner of the part's placed rectangle. The
        ' other minMax fields stay as the constructor leaves them.
        Dim tmpRect As New minMax

        ' The corner is offset from Start_X/Start_Y by _Width along X and _Length along Y. For
        ' example, start (10, 20), width 30, length 40 and plunge point 2 give (40, 60). A value
        ' outside 0 to 3 matches no case and returns tmpRect untouched.
        Select Case _PlungePoint

            Case 0 'Left front corner
                tmpRect.minx = Start_X
                tmpRect.miny = Start_Y
            Case 1 'right front corner
                tmpRect.minx = Start_X + _Width
                tmpRect.miny = Start_Y
            Case 2 'right back corner
                tmpRect.minx = Start_X + _Width
                tmpRect.miny = Start_Y + _Length
            Case 3 'back left corner
                tmpRect.minx = Start_X
                tmpRect.miny = Start_Y + _Length
        End Select

        getPlungePoint = tmpRect
    End Function
    Public Property CutOrder As Integer
        Get
            Return _CutOrder
        End Get
        Set(value As Integer)
            _CutOrder = value
        End Set
    End Property


    ''' <summary>
    ''' The setter does no range check; see getPlungePoint for how 0 to 3 are used.
    ''' </summary>
    Public Property PlungePoint As Integer
        Get
            Return _PlungePoint
        End Get
        Set(value As Integer)
            _PlungePoint = value
        End Set
    End Property

    Public Property CadNumber2 As Integer
        Get
            Return _CadNumber2
        End Get
        Set(value As Integer)
            _CadNumber2 = value
        End Set
    End Property
    Public Property CadNumber As Integer
        Get
            Return _CadNumber
        End Get
        Set(value As Integer)
            _CadNumber = value
        End Set
    End Property
    Public Property MSheetNumber As Integer
        Get
            Return _MsheetNumber
        End Get
        Set(value As Integer)
            _MsheetNumber = value
        End Set
    End Property

    Public Property SheetNumber As Integer
        Get
            Return _sheetNumber
        End Get
        Set(value As Integer)
            _sheetNumber = value
        End Set
    End Property
    Public Property Nest_Group As Integer
        Get
            Return _Nest_Group
        End Get
        Set(value As Integer)
            _Nest_Group = value
        End Set
    End Property
    Public Property Start_Y As Double
        Get
            Return _Start_Y
        End Get
        Set(value As Double)
            _Start_Y = value
        End Set
    End Property
    Public Property Start_X As Double
        Get
            Return _Start_X
        End Get
        Set(value As Double)
            _Start_X = value
        End Set
    End Property
    Public Property Is_rotated As Integer
        Get
            Return _Is_rotated
        End Get
        Set(value As Integer)
            _Is_rotated = value
        End Set
    End Property
    Public Property Front_Back As String
        Get
            Return _Front_Back
        End Get
        Set(value As String)
            _Front_Back = value
        End Set
    End Property

    Public Property Mirrored As Integer
        Get
            Return _Mirrored
        End Get
        Set(value As Integer)
            _Mirrored = value
        End Set
    End Property
    Public Property CanRotate As Integer
        Get
            Return _CanRotate
        End Get
        Set(value As Integer)
            _CanRotate = value
        End Set
    End Property
    Public Property Quantity As Integer
        Get
            Return _Quantity
        End Get
        Set(value As Integer)
            _Quantity = value
        End Set
    End Property
    Public Property Unit_Number As Integer
        Get
            Return _Unit_Number
        End Get
        Set(value As Integer)
            _Unit_Number = value
        End Set
    End Property
    Public Property Material_Type As String
        Get
            Return _Material_Type
        End Get
        Set(value As String)
            _Material_Type = value
        End Set
    End Property

    Public Property Depth As Double
        Get
            Return _Depth
        End Get
        Set(value As Double)
            _Depth = value
        End Set
    End Property
    Public Property Length As Double
        Get
            Return _Length
        End Get
        Set(value As Double)
            _Length = value
        End Set
    End Property

    Public Property Width As Double
        Get
            Return _Width
        End Get
        Set(value As Double)
            _Width = value
        End Set
    End Property
    Public Property BandedEdge As Integer
        Get
            Return _BandedEdge
        End Get
        Set(value As Integer)
            _BandedEdge = value
        End Set
    End Property
    Public Property LabelID As Integer
        Get
            Return _LabelID
        End Get
        Set(value As Integer)
            _LabelID = value
        End Set
    End Property
    ''' <summary>
    ''' Area is Width times Length in the part's own units, with no conversion by Unit_Number and no
    ''' use of Depth. A 12 by 24 part gives 288.
    ''' </summary>
    Public ReadOnly Property Sqin As Double
        Get
            Return _Width * _Length
        End Get
    End Property
    Public Property Part_Name As String
        Get
            Return _Part_Name
        End Get
        Set(value As String)
            _Part_Name = value
        End Set
    End Property
    Public Property File_Name As String
        Get
            Return _File_Name
        End Get
        Set(value As String)
            _File_Name = value
        End Set
    End Property
    ''' <summary>
    ''' A public field rather than a property; nothing in this class assigns it.
    ''' </summary>
    Public DXFGoe As clsDXF_Read


End Class
''' <summary>
''' Lookup table loaded from PartList.csv. Each lookup trims the given name, scans lstParts in load
''' order and returns the first row whose PartName equals it.
''' </summary>
Public Class clsListofParts
    Public lstParts As New List(Of clsPartsList)
    ''' <summary>
    ''' Appends to lstParts without clearing it, so loading twice duplicates rows, and the
    ''' first-loaded row wins every lookup. A missing file leaves the list as it was.
    ''' </summary>
    Sub LoadList()
        Dim allLines() As String
        Dim LineArray() As String
        Dim fname As String
        Dim partListLine As New clsPartsList
        fname = SettingsFolder & "\PartList.csv"
        If File.Exists(fname) Then
            allLines = File.ReadAllLines(fname)
            ' Starting at 1 skips the header row, so a file with zero or one line adds nothing.
            For i = 1 To allLines.Count - 1
                partListLine = New clsPartsList
                ' Columns 0 to 3 are ID, name, edge and justification; any further columns are
                ' ignored.
                LineArray = allLines(i).Split(",")
                ' A short row or a non-numeric fourth column stops assignment at that field.
                ' Fields already set keep their values, the rest keep clsPartsList's defaults, and
                ' the row is still added. For example, "12,Door" gives PartID "12", PartName
                ' "Door", PartEdge "01" and LabelJustify 0.
                Try
                    partListLine.PartID = LineArray(0)
                    partListLine.PartName = LineArray(1)
                    partListLine.PartEdge = LineArray(2)
                    partListLine.LabelJustify = LineArray(3)
                Catch ex As Exception

                End Try
                lstParts.Add(partListLine)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Only the argument is trimmed, not the stored names, so a name read from the CSV with
    ''' surrounding spaces never matches. A missing name returns 0, the same value as a row with
    ''' justification 0.
    ''' </summary>
    Public Function GetLabelJust(partName As String) As Integer
        partName = partName.Trim
        For i = 0 To lstParts.Count - 1
            If partName = lstParts(i).PartName Then
                Return lstParts(i).LabelJustify
            End If
        Next
        Return 0
    End Function
    Public Function GetID(partName As String) As String
        partName = partName.Trim
        For i = 0 To lstParts.Count - 1
            If partName = lstParts(i).PartName Then
                Return lstParts(i).PartID
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same first-match scan as GetLabelJust, returning the row's PartEdge.
    ''' </summary>
    Public Function GetRefEdge(partName As String) As String
        partName = partName.Trim
        For i = 0 To lstParts.Count - 1
            If partName = lstParts(i).PartName Then
                Return lstParts(i).PartEdge
            End If
        Next
        Return False
    End Function
End Class
''' <summary>
''' One row of the part lookup CSV. The initial values are what a row keeps when its column is
''' missing or fails to convert.
''' </summary>
Public Class clsPartsList
    Private _PartName As String
    Private _PartID As String = "000"
    Private _PartEdge As String = "01"
    Private _LabelJustify As Integer = 0
    Public Property PartID As String
        Get
            Return _PartID
        End Get
        Set(value As String)
            _PartID = value
        End Set
    End Property
    Public Property PartName As String
        Get
            Return _PartName
        End Get
        Set(value As String)
            _PartName = value
        End Set
    End Property
    Public Property PartEdge As String
        Get
            Return _PartEdge
        End Get
        Set(value As String)
            _PartEdge = value
        End Set
    End Property
    Public Property LabelJustify As Integer
        Get
            Return _LabelJustify
        End Get
        Set(value As Integer)
            _LabelJustify = value
        End Set
    End Property
End Class
''' <summary>
''' Container of parts with their geometry plus a sheet list. The methods give flat, index-based
''' reads so a caller never walks the nested lists itself. Any index out of range throws
''' ArgumentOutOfRangeException from List.
''' </summary>
<Serializable()>
Public Class clsPartsXML
    Public lstMaterial As New List(Of clsSheets)
    Public lstParts As New List(Of clsPartXML)
    ''' <summary>
    ''' Default property, so parts(3) reads or writes lstParts(3).PartInfo.HasMachining directly.
    ''' </summary>
    Default Property HasMachining(index As Integer) As Integer
        Get
            Return lstParts(index).PartInfo.HasMachining
        End Get
        Set(value As Integer)
            lstParts(index).PartInfo.HasMachining = value
        End Set
    End Property
    ''' <summary>
    ''' These functions declare no return type, so they return Object. Callers get the underlying
    ''' property value boxed, and the compiler does no type checking on the result.
    ''' </summary>
    Public Function GetPartCount()
        Return lstParts.Count
    End Function
    Public Function Part_Name(index As Integer)
        Return lstParts(index).PartInfo.Part_Name
    End Function
    Public Function Part_File_Name(index As Integer)
        Return lstParts(index).PartInfo.File_Name
    End Function
    Public Function Part_BandedEdge(index As Integer)
        Return lstParts(index).PartInfo.BandedEdge
    End Function
    Public Function Part_Sqin(index As Integer)
        Return lstParts(index).PartInfo.Sqin
    End Function
    Public Function Part_CanRotate(index As Integer)
        Return lstParts(index).PartInfo.CanRotate
    End Function
    Public Function Part_Width(index As Integer)
        Return lstParts(index).PartInfo.Width
    End Function
    Public Function Part_Length(index As Integer)
        Return lstParts(index).PartInfo.Length
    End Function
    Public Function Part_Depth(index As Integer)
        Return lstParts(index).PartInfo.Depth
    End Function
    Public Function Part_Is_rotated(index As Integer)
        Return lstParts(index).PartInfo.Is_rotated
    End Function
    Public Function Part_LabelID(index As Integer)
        Return lstParts(index).PartInfo.LabelID
    End Function


    Public Function Part_LabelName(index As Integer)
        Return lstParts(index).PartInfo.LabelName
    End Function

    Public Function Part_Material_Type(index As Integer)

        Return lstParts(index).PartInfo.Material_Type
    End Function
    Public Function Part_MSheetNumber(index As Integer)
        Return lstParts(index).PartInfo.MSheetNumber
    End Function
    Public Function Part_PartID(index As Integer)
        Return lstParts(index).PartInfo.PartID
    End Function
    Public Function Part_SheetNumber(index As Integer)
        Return lstParts(index).PartInfo.SheetNumber
    End Function
    Public Function Part_Start_X(index As Integer)
        Return lstParts(index).PartInfo.Start_X
    End Function
    Public Function Part_Start_Y(index As Integer)
        Return lstParts(index).PartInfo.Start_Y
    End Function
    Public Function Part_Unit_Number(index As Integer)
        Return lstParts(index).PartInfo.Unit_Number
    End Function
    ''' <summary>
    ''' The index picks the part and Pindex/Polyindex the polyline within it; pntindex then picks a
    ''' point of that polyline.
    ''' </summary>
    Public Function GetPolyLine_Count(index As Integer)
        Return lstParts(index).lstPolyLines.Count
    End Function
    Public Function GetPolyLine_Point_Count(index As Integer, Pindex As Integer)
        Return lstParts(index).lstPolyLines(Pindex).lineXYZ.Count

    End Function
    Public Function GetPolyLine_X(index As Integer, Polyindex As Integer, pntindex As Integer)
        Return lstParts(index).lstPolyLines(Polyindex).lineXYZ(pntindex).X
    End Function
    Public Function GetPolyLine_Y(index As Integer, Polyindex As Integer, pntindex As Integer)
        Return lstParts(index).lstPolyLines(Polyindex).lineXYZ(pntindex).Y
    End Function
    Public Function GetPolyLine_Z(index As Integer, Polyindex As Integer, pntindex As Integer)
        Return lstParts(index).lstPolyLines(Polyindex).lineXYZ(pntindex).Z
    End Function
    Public Function GetPolyLine_R(index As Integer, Polyindex As Integer, pntindex As Integer)
        Return lstParts(index).lstPolyLines(Polyindex).lineXYZ(pntindex).Radius
    End Function
    ''' <summary>
    ''' The layer belongs to the whole polyline, so pntindex is never read.
    ''' </summary>
    Public Function GetPolyLine_LayerName(index As Integer, Polyindex As Integer, pntindex As Integer)
        Return lstParts(index).lstPolyLines(Polyindex)._LayerName
    End Function
    Public Function GetCircle_Count(index As Integer)
        Return lstParts(index).lstCircles.Count
    End Function
    Public Function GetCircle_Cx(index As Integer, Cindex As Integer)
        Return lstParts(index).lstCircles(Cindex).CircleXYZ.X
    End Function
    Public Function GetCircle_Cy(index As Integer, Cindex As Integer)
        Return lstParts(index).lstCircles(Cindex).CircleXYZ.Y
    End Function
    Public Function GetCircle_Cz(index As Integer, Cindex As Integer)
        Return lstParts(index).lstCircles(Cindex).CircleXYZ.Z
    End Function
    Public Function GetCircle_Cr(index As Integer, Cindex As Integer)
        Return lstParts(index).lstCircles(Cindex).CircleXYZ.Radius
    End Function
    ''' <summary>
    ''' Maps the circle's vX, vY, vZ to a face number. Vx -1 gives 4, Vx 1 gives 3, and exactly (0,
    ''' 0, 1) gives 5. Anything else, such as (0, 1, 0) or (0, 0, -1), returns 0 because Face starts
    ''' at 0. The comparisons are exact, so (0.9999, 0, 0) also returns 0.
    ''' </summary>
    Public Function GetCircle_Face(index As Integer, Cindex As Integer)
        Dim Face As Integer
        Dim Vx As Double = lstParts(index).lstCircles(Cindex).CircleXYZ.vX
        Dim Vy As Double = lstParts(index).lstCircles(Cindex).CircleXYZ.vY
        Dim Vz As Double = lstParts(index).lstCircles(Cindex).CircleXYZ.vZ
        ' Vx is tested first, so (1, 0, 1) gives 3 and never reaches the face 5 test.
        If Vx = -1 Then
            Face = 4
        ElseIf Vx = 1 Then
            Face = 3
        ElseIf Vx = 0 And Vy = 0 And Vz = 1 Then
            Face = 5
        End If
        Return Face
    End Function
    Public Function GetCircle_Layer(index As Integer, Cindex As Integer)

        Return lstParts(index).lstCircles(Cindex)._LayerName
    End Function

End Class
''' <summary>
''' One part: its clsParts record plus its polyline and circle lists, which start empty.
''' </summary>
<Serializable()>
Public Class clsPartXML
    Public lstPolyLines As New List(Of clsPolyLines)
    Public lstCircles As New List(Of clsCircles)
    Public PartInfo As New clsParts
End Class
<Serializable()>
Public Class clsPolyLines
    Public _LayerName As String
    Public Code70 As String
    Public Vx As Double = 0
    Public Vy As Double = 0
    Public Vz As Double = 1
    Public lineXYZ As New List(Of XYZ)
End Class
<Serializable()>
Public Class clsCircles
    ''' <summary>
    ''' Declared without a type, so it is Object, and GetCircle_Layer returns whatever was stored
    ''' here.
    ''' </summary>
    Public _LayerName
    Public CircleXYZ As New XYZ
End Class
