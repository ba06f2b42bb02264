''' <summary>
''' Gives callers read-only access to nesting results held in frmMain.Material. A material is
''' addressed by its position among the dictionary keys, and a part or waste entry by its index in
''' that material's lists. Part sizes and positions are multiplied by
''' frmMain.frmToolPathPane.Scale2, and the part Y may be mirrored against the sheet height when
''' PositivePlunge is set. The default property finds which part on a sheet covers a point, while
''' the others return sheet sizes, counts and waste entries. Each call reads frmMain afresh and
''' changes nothing there.
''' </summary>
Public Class clsScriptMaterial

    Private _DirectoryName As String
    Private _FileName As String

    Public Sub Message()
        MessageBox.Show("This is a Test")
    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the first part on SheetNo whose rectangle contains (X, Y), and
    ''' -1 when no part does. It returns 0 when the key is "0" or absent. Containment is strict: a
    ''' part at Start_X 10 with Width 20 spans 10 to 30, so X = 10 or X = 30 misses it. SheetNo is
    ''' compared with MSheetNumber, not SheetNumber.
    ''' </summary>
    Default Public ReadOnly Property Get_IsPart _
     (ByVal X As Double, _
      ByVal Y As Double, _
      ByVal SheetNo As Integer, ByVal MaterialIndex As Integer) As Double
        Get
            Dim i As Integer
            Dim cnt As Integer
            Dim aMin As minMax = New minMax
            ' Stays -1 unless a hit is found, since the loop falls through to End Get and the
            ' property then returns this value.
            Get_IsPart = -1

            Dim material = frmMain.Material.Keys(MaterialIndex)

            If material = "0" Then
                Return 0
            End If

            If Not frmMain.Material.ContainsKey(material) Then
                Return 0
            End If
            Dim ii = frmMain.Material(material).Parts.Count - 1
            For i = 0 To frmMain.Material(material).Parts.Count - 1
                If SheetNo = frmMain.Material(material).Parts(i).MSheetNumber Then
                    aMin.minx = frmMain.Material(material).Parts(i).Start_X
                    aMin.miny = frmMain.Material(material).Parts(i).Start_Y
                    aMin.maxx = frmMain.Material(material).Parts(i).Start_X + frmMain.Material(material).Parts(i).Width
                    aMin.maxy = frmMain.Material(material).Parts(i).Start_Y + frmMain.Material(material).Parts(i).Length
                    If aMin.minx < X And aMin.maxx > X And aMin.miny < Y And aMin.maxy > Y Then
                        ' Adding 1 keeps a hit on part 0 distinct from the 0 returned above.
                        Get_IsPart = i + 1
                        Exit For
                    End If

                End If
            Next

        End Get

    End Property

    ''' <summary>
    ''' The material's _SheetCount, converted to String.
    ''' </summary>
    Public ReadOnly Property TotalSheets(index As Integer) As String
        Get
            Return frmMain.Material(frmMain.Material.Keys(index))._SheetCount
        End Get
    End Property

    Public ReadOnly Property GetMaterialcount As String
        Get
            Return frmMain.Material.Count

        End Get
    End Property

    Public ReadOnly Property GetMaterialName(index As Integer) As String
        Get
            Return frmMain.Material(frmMain.Material.Keys(index))._Name

        End Get
    End Property

    Public ReadOnly Property GetTotalParts(index As Integer) As String
        Get
            Return frmMain.Material(frmMain.Material.Keys(index)).Parts.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns 1 when the Allow_Rotaion setting converts to True, else 0. With the default "0" the
    ''' result is 0.
    ''' </summary>
    Public ReadOnly Property CanRotate(index As Integer) As String
        Get
            Dim rotation As Boolean = modMyini.XMLReadSetting("Nesting", "Allow_Rotaion", "0", "")
            If rotation = True Then
                Return 1
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Depth scaled by Scale2, as for width, length and X below, e.g. Depth 18 with Scale2 2 gives
    ''' 36.
    ''' </summary>
    Public ReadOnly Property GetPart_Depth(index As Integer, Pindex As Integer) As Double
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.Depth * frmMain.frmToolPathPane.Scale2

        End Get
    End Property
    Public ReadOnly Property GetPart_Width(index As Integer, Pindex As Integer) As Double
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.Width * frmMain.frmToolPathPane.Scale2

        End Get
    End Property
    Public ReadOnly Property GetPart_Length(index As Integer, Pindex As Integer) As Double
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.Length * frmMain.frmToolPathPane.Scale2

        End Get
    End Property
    Public ReadOnly Property GetPart_X(index As Integer, Pindex As Integer) As Double
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.Start_X * frmMain.frmToolPathPane.Scale2

        End Get
    End Property
    ''' <summary>
    ''' With PositivePlunge set, Y is measured from the far edge of the part's sheet, which is
    ''' selected by MSheetNumber. A sheet 1220 high with Start_Y 200 gives 1020 before scaling.
    ''' Otherwise Start_Y is scaled directly.
    ''' </summary>
    Public ReadOnly Property GetPart_Y(index As Integer, Pindex As Integer) As Double
        Get
            Dim sheetSize As Double
            Dim cnt = 0
            Dim aPart As New clsParts

            Dim isPositive As Boolean = modMyini.XMLReadSetting("ToolPath", "PositivePlunge", 0, "")

            Try
                aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
                If isPositive Then
                    sheetSize = frmMain.Material(frmMain.Material.Keys(index)).Sheets(aPart.MSheetNumber)._SizeY
                    Return (sheetSize - aPart.Start_Y) * frmMain.frmToolPathPane.Scale2
                Else
                    Return (aPart.Start_Y * frmMain.frmToolPathPane.Scale2)
                End If
            Catch ex As Exception
                ' Rethrows unchanged, so a bad index or missing sheet reaches the caller.
                Throw
            End Try

        End Get
    End Property

    Public ReadOnly Property GetPart_Name(index As Integer, Pindex As Integer) As String
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.Part_Name

        End Get
    End Property

    Public ReadOnly Property GetPart_Unit(index As Integer, Pindex As Integer) As String
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.Unit_Number

        End Get
    End Property

    Public ReadOnly Property GetPart_LabelName(index As Integer, Pindex As Integer) As String
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.LabelName

        End Get
    End Property

    Public ReadOnly Property GetPart_LabelID(index As Integer, Pindex As Integer) As String
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.LabelID

        End Get
    End Property

    ''' <summary>
    ''' Uses SheetNumber, whereas Get_IsPart and GetPart_Y use MSheetNumber.
    ''' </summary>
    Public ReadOnly Property GetPart_Sheet(index As Integer, Pindex As Integer) As String
        Get
            Dim aPart As New clsParts
            aPart = frmMain.Material(frmMain.Material.Keys(index)).Parts(Pindex)
            Return aPart.SheetNumber
        End Get
    End Property


    ''' <summary>
    ''' Compares only the two arguments and reads no material data.
    ''' </summary>
    Public ReadOnly Property IsOn_Sheet(psheet As Integer, sheetno As Integer) As Integer
        Get
            If psheet = sheetno Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads frmMain.CadKey by sheet number alone, without a material index.
    ''' </summary>
    Public ReadOnly Property CadKey_X(sheetno As Integer) As Double
        Get
            Return frmMain.CadKey(sheetno)._SizeX
        End Get
    End Property
    Public ReadOnly Property CadKey_Y(sheetno As Integer) As Double
        Get
            Return frmMain.CadKey(sheetno)._SizeY
        End Get
    End Property

    ''' <summary>
    ''' Sheet size along X for a material's sheet, unscaled, unlike the part properties.
    ''' </summary>
    Public ReadOnly Property Sheet_X(Material_Index As Integer, sheetno As Integer) As Double
        Get
            Return frmMain.Material(frmMain.Material.Keys(Material_Index)).Sheets(sheetno)._SizeX
        End Get
    End Property

    Public ReadOnly Property Sheet_Y(Material_Index As Integer, sheetno As Integer) As Double
        Get
            Return frmMain.Material(frmMain.Material.Keys(Material_Index)).Sheets(sheetno)._SizeY
        End Get
    End Property

    ''' <summary>
    ''' Subtracts from sheetno, for each material before Material_Index, its sheet count minus one.
    ''' For example, earlier materials with 3 and 2 sheets turn sheetno 7 into 7 - (2 + 1) = 4.
    ''' </summary>
    Private Function GetMaterialSheetNo(Material_Index As Integer, sheetno As Integer)
        Dim cnt As Integer
        Dim ii As Integer
        Dim iCnt As Integer
        Dim realSheet As Integer
        Dim material As String

        cnt = frmMain.Material.Count

        For ii = 0 To Material_Index - 1
            material = frmMain.Material.Keys(ii)
            iCnt = frmMain.Material(frmMain.Material.Keys(ii)).Sheets.Count - 1
            realSheet = realSheet + iCnt
        Next
        Return sheetno - realSheet
    End Function

    ''' <summary>
    ''' Counts waste entries across every sheet of the material; WasteCount below narrows this to
    ''' one sheet.
    ''' </summary>
    Public ReadOnly Property WasteTotalCount(Material_Index As Integer) As Integer
        Get
            Dim cnt As Integer = 0
            cnt = frmMain.Material(frmMain.Material.Keys(Material_Index)).Waste.Count
            Return cnt
        End Get
    End Property

    ''' <summary>
    ''' Scans the whole Waste list and counts entries whose sheetNumber equals sheetno. The result
    ''' is 0 when none match or the list is empty.
    ''' </summary>
    Public ReadOnly Property WasteCount(Material_Index As Integer, sheetno As Integer) As Integer
        Get
            Dim cnt As Integer = 0
            Dim icnt As Integer
            cnt = frmMain.Material(frmMain.Material.Keys(Material_Index)).Waste.Count
            Dim i As Integer
            For i = 0 To cnt - 1

                If frmMain.Material(frmMain.Material.Keys(Material_Index)).Waste(i).sheetNumber = sheetno Then
                    icnt = icnt + 1
                End If

            Next i
            Return icnt
        End Get
    End Property

    Public ReadOnly Property GetWaste_Sheet(index As Integer, Pindex As Integer) As String
        Get
            Dim number As Integer = Nothing

            ' The Try only rethrows, so index errors reach the caller as they are.
            Try
                number = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).sheetNumber
                Return number
            Catch ex As Exception
                Throw
            End Try


        End Get
    End Property

    ''' <summary>
    ''' The value passes through an Integer before being returned as String, so a fractional size is
    ''' rounded, e.g. 12.7 becomes "13".
    ''' </summary>
    Public ReadOnly Property GetWaste_LenX(index As Integer, Pindex As Integer) As String
        Get
            Dim number As Integer = Nothing

            number = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).GetWaste_X
            Return number
        End Get
    End Property

    Public ReadOnly Property GetWaste_LenY(index As Integer, Pindex As Integer) As String
        Get
            Dim number As Integer = Nothing

            number = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).GetWaste_Y
            Return number
        End Get
    End Property

    ''' <summary>
    ''' Start point X, rounded through Integer like the lengths above and not scaled by Scale2.
    ''' </summary>
    Public ReadOnly Property GetWaste_X(index As Integer, Pindex As Integer) As String
        Get
            Dim number As Integer = Nothing

            number = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).WasteStart.X
            Return number
        End Get
    End Property

    Public ReadOnly Property GetWaste_Y(index As Integer, Pindex As Integer) As String
        Get
            Dim number As Integer = Nothing

            number = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).WasteStart.Y
            Return number
        End Get
    End Property

    ''' <summary>
    ''' PartId and Name are returned as read, without the Integer step.
    ''' </summary>
    Public ReadOnly Property GetWaste_PartId(index As Integer, Pindex As Integer) As String
        Get
            Dim Var As String

            Var = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).PartId
            Return Var
        End Get
    End Property

    Public ReadOnly Property GetWaste_Name(index As Integer, Pindex As Integer) As String
        Get
            Dim Var As String

            Var = frmMain.Material(frmMain.Material.Keys(index)).Waste(Pindex).Name
            Return Var
        End Get
    End Property

End Class
