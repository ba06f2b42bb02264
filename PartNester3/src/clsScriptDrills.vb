''' <summary>
''' Gives read-only, index-based access to drill hole data held per sheet in Bank_Holes. Each sheet
''' has a list of hole sets, and each set carries a Holes list. The position getters add offsets and
''' origin corrections read from the ToolPath settings on every call, then scale by the pane's
''' Scale2. All values come back as Strings through implicit conversion, so callers get text even
''' for numbers. Bank_Holes must be filled before any property is read, and the sheet and set
''' indexes must be in range or the list access throws.
''' </summary>
Public Class clsScriptDrills


    ''' <summary>
    ''' One list of hole sets per sheet, indexed by sheet number.
    ''' </summary>
    Public Bank_Holes() As List(Of Holes_XYZ)
    Default Public ReadOnly Property XorY(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).XorY
        End Get
    End Property
    ReadOnly Property GetHoleSetsCount(sheetno As Integer) As String
        Get
            Return Bank_Holes(sheetno).Count
        End Get
    End Property
    ReadOnly Property Offset_lX(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).Offset_lX
        End Get
    End Property
    ReadOnly Property Offset_lY(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).Offset_lY
        End Get
    End Property
    ReadOnly Property Offset_X(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).Offset_X
        End Get
    End Property
    ReadOnly Property Offset_Y(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).Offset_Y
        End Get
    End Property
    ReadOnly Property hole_bytes(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).Drill_Bits
        End Get
    End Property
    ReadOnly Property hole_X(sheetno As Integer, index As Integer) As String
        Get
            ' Starting from Offset_X means an unknown Machine_Origin value still uses the plain X
            ' offset.
            Dim responseX As Double = XMLReadSetting("ToolPath", "Offset_X", "0", "")
            Dim Offset_X As Double = XMLReadSetting("ToolPath", "Offset_X", "0", "")
            Dim Offset_Y As Double = XMLReadSetting("ToolPath", "Offset_Y", "0", "")
            ' Origins 1 and 4 keep Offset_X. Origins 2 and 3 subtract the sheet's _SizeX, which
            ' measures X from the opposite edge. For example, Offset_X 5, origin 2 and _SizeX 100
            ' give -95, so a hole at X 30 returns -65 times Scale2.
            If XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 1 Then
                responseX = Offset_X
            ElseIf XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 2 Then
                responseX = Offset_X - frmMain.CadKey(sheetno)._SizeX
            ElseIf XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 3 Then
                responseX = Offset_X - frmMain.CadKey(sheetno)._SizeX
            ElseIf XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 4 Then
                responseX = Offset_X
            End If
            Return (Bank_Holes(sheetno).Item(index).X + responseX) * frmMain.frmToolPathPane.Scale2
        End Get
    End Property
    ReadOnly Property hole_Y(sheetno As Integer, index As Integer) As String
        Get
            Dim responseY As Double = XMLReadSetting("ToolPath", "Offset_Y", "0", "")
            Dim Mirror = CBool(XMLReadSetting("ToolPath", "MirrorY", 0, ""))
            Dim Offset_X As Double = XMLReadSetting("ToolPath", "Offset_X", "0", "")
            Dim Offset_Y As Double = XMLReadSetting("ToolPath", "Offset_Y", "0", "")

            ' Origins 1 and 2 keep Offset_Y. Origins 3 and 4 subtract the sheet's _SizeY. This
            ' pairs with hole_X, so each origin value picks one corner.
            If XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 1 Then
                responseY = Offset_Y
            ElseIf XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 2 Then
                responseY = Offset_Y
            ElseIf XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 3 Then
                responseY = Offset_Y - frmMain.CadKey(sheetno)._SizeY
            ElseIf XMLReadSetting("ToolPath", "Machine_Origin", "1", "") = 4 Then
                responseY = Offset_Y - frmMain.CadKey(sheetno)._SizeY
            End If
            ' Without mirroring, the result is the hole Y plus the origin-corrected offset, then
            ' scaled.
            If Mirror = False Then
                Return (Bank_Holes(sheetno).Item(index).Y + responseY) * frmMain.frmToolPathPane.Scale2
            Else
                ' With mirroring, Y is flipped against the height of the material sheet at
                ' MaterialSheetCnt, and the offset is not added. For example, sheet height 600 and
                ' hole Y 20 give 580 times Scale2.
                Dim xx As String = frmMain.CadKey(sheetno)._Key
                Dim YS = frmMain.Material(xx).Sheets(frmMain.frmToolPathPane.MaterialSheetCnt)._SizeY
                Return ((YS * frmMain.frmToolPathPane.Scale2) - (Bank_Holes(sheetno).Item(index).Y * frmMain.frmToolPathPane.Scale2))
            End If

        End Get
    End Property
    ReadOnly Property hole_Z(sheetno As Integer, index As Integer) As String
        Get
            Dim responseZ As Double = 0
            Dim PositivePlunge = CBool(XMLReadSetting("ToolPath", "PositivePlunge", 0, ""))
            ' With a negative plunge and Zero_Z on, the material thickness is added. For example,
            ' thickness 18 and Z -5 give 13 times Scale2. With Zero_Z off, only Z is scaled.
            If PositivePlunge = False Then
                If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) Then
                    responseZ = frmMain.Material(frmMain.CadKey(sheetno)._Key)._Thicknes
                End If
                Return (responseZ + Bank_Holes(sheetno).Item(index).Z) * frmMain.frmToolPathPane.Scale2
            Else
                ' With a positive plunge, the sign is inverted. With Zero_Z off, the result is -Z
                ' scaled. With Zero_Z on, thickness 18 and Z 5 give -23 times Scale2.
                If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) = False Then
                    Return -1 * ((Bank_Holes(sheetno).Item(index).Z) * frmMain.frmToolPathPane.Scale2)
                Else
                    responseZ = -1 * frmMain.Material(frmMain.CadKey(sheetno)._Key)._Thicknes
                    Return (responseZ - Bank_Holes(sheetno).Item(index).Z) * frmMain.frmToolPathPane.Scale2
                End If
            End If

        End Get
    End Property
    ''' <summary>
    ''' Returns the number of holes in one set, not a position.
    ''' </summary>
    ReadOnly Property holes(sheetno As Integer, index As Integer) As String
        Get
            Return Bank_Holes(sheetno).Item(index).Holes.Count
        End Get
    End Property
    ReadOnly Property holes_X(sheetno As Integer, index As Integer, IndexHole As Integer) As String
        Get
            Dim Offset_X As Double = XMLReadSetting("ToolPath", "Offset_X", "0", "")
            ' Unlike hole_X, individual holes get only the raw Offset_X, with no origin
            ' correction.
            Return (Bank_Holes(sheetno).Item(index).Holes.Item(IndexHole).X + Offset_X) * frmMain.frmToolPathPane.Scale2
        End Get
    End Property
    ReadOnly Property holes_Y(sheetno As Integer, index As Integer, IndexHole As Integer) As String
        Get
            Dim Offset_Y As Double = XMLReadSetting("ToolPath", "Offset_Y", "0", "")
            Return (Bank_Holes(sheetno).Item(index).Holes.Item(IndexHole).Y + Offset_Y) * frmMain.frmToolPathPane.Scale2
        End Get
    End Property
    ReadOnly Property holes_Dia(sheetno As Integer, index As Integer, IndexHole As Integer) As String
        Get
            ' The diameter comes from the set, so every IndexHole in one set returns the same
            ' value.
            Return Bank_Holes(sheetno).Item(index).HoleDia * frmMain.frmToolPathPane.Scale2
        End Get
    End Property
    ReadOnly Property Drill_Name(sheetno As Integer, index As Integer, IndexHole As Integer) As String
        Get
            ' Any negative IndexHole selects the set's own drill name instead of one hole's.
            If IndexHole > -1 Then
                Return Bank_Holes(sheetno).Item(index).Holes.Item(IndexHole).DrillName
            Else
                Return Bank_Holes(sheetno).Item(index).DrillName
            End If
        End Get
    End Property
    ReadOnly Property holes_Layer(sheetno As Integer, index As Integer) As String
        Get
            ' Any failure, such as a bad index, returns False, which the String return type turns
            ' into text.
            Try
                Return Bank_Holes(sheetno).Item(index).LayerName
            Catch
                Return False
            End Try

        End Get
    End Property



End Class
