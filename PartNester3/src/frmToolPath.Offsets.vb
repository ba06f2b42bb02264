' Generates toolpath geometry for every nested sheet and writes the per-sheet files that go with
' it. The current sheet is saved first. Each sheet's saved drawing is then reopened in the single
' drawing control frmMain.Cad2(0). For each layer, an offset, copy or drill point is built for
' every source entity according to that layer's LayerTemps template, and the drawing is saved
' back. Holes collected per sheet in Bank_Holes are passed to drillbank, and the parts list is
' serialized to _PartsInfo.XML. When CalulateSave is set, toolpaths are saved for each sheet, and
' per-sheet CNC files are wrapped with the post's beginning and ending commands. Every layer in
' cboLayers must have a template before any sheet is touched.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text.RegularExpressions
Imports MessagingToolkit.Barcode
Imports EWDRAWLib

Partial Public Class frmToolPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True after all sheets are processed. Returns Nothing when a layer in cboLayers has
    ''' no template, and in that case no sheet is saved or cleared.
    ''' </summary>
    Private Function OffsetToolPahts() As Object
        ErrorSub = "OffsetToolPahts"
        Dim EntBox As New minMax
        Dim itamp As Double
        Dim IsPolygonClosed As Boolean
        Dim Layer As String
        Dim okay1 As Double
        Dim okay2 As Double
        Dim okayIn1 As Double
        Dim okayIn2 As Double
        ' Onion_Area defaults to "400" and, with Option Strict Off, is converted to Double. It is
        ' the bounding-box area limit below which an outside offset also gets an onion-skin pass.
        Dim Onion_Area As Double = XMLReadSetting("ToolPath", "Onion_Area", "400", "")


        Dim HoleInfo As New Holes_XYZ

        ' Bank_Holes is reset to a single slot here and grown with ReDim Preserve once per sheet,
        ' so index SheetNo always holds that sheet's hole list.
        ReDim Bank_Holes(0)
        ' With MachineComp on, outside and inside offsets use a distance of 0.0001 instead of the
        ' tool radius.
        Dim MachineComp As Boolean = XMLReadSetting("ToolPath", "MachineComp", 0, "")

        Dim GoodOffset As Boolean = True

        Dim LayerAr As New List(Of Integer)

        Dim OffSetInside As Boolean = False

        Bank_Holes(0) = New List(Of Holes_XYZ)
        Bank_Holes(0).Clear()

        If frmMain.isSilent Then
            frmSplash.Show()
            frmSplash.lblInfo.Text = "Starting Offsets"
        Else
            If Not frmSplash.Visible Then
                frmSplash.Show(frmMain)
                frmSplash.lblInfo.Text = "Starting Offsets"
            End If
        End If

        ' Runs before the current sheet is saved, so whatever it removes is absent from the file
        ' written at the SaveEwd below.
        RemoveToolPathLayers()

        Dim jj As Integer
        ' One sheet per CadKey entry, so jj is the last sheet index.
        jj = frmMain.CadKey.Count - 1


        Dim j As Integer

        Dim nlayers As String() = New String(cboLayers.Items.Count - 1) {}

        Dim i As Integer
        Dim isMetric As Boolean
        ' Every layer name is checked against LayerTemps before the drawing is saved, cleared or
        ' the temp folder emptied, so a missing template leaves the sheets as they were.
        For i = 0 To UBound(nlayers)
            nlayers(i) = cboLayers.Items(i)
            If Not LayerTemps.ContainsKey(nlayers(i)) Then
                MessageBox.Show("One or more layeres does not have a template setup")
                Exit Function
            End If
        Next

        ' Saves the sheet currently shown under its trkSheet number, so the per-sheet loop below
        ' reopens it with any unsaved edits.
        frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & CStr(frmMain.trkSheet.Value))


        frmMain.Cad2(0).DeleteAll()

        frmMain.Cad2(0).Refresh()
        ToolPathCleared = False


        Dim TempFolder As String = SettingsFolder & "\temp"
        ' Only top-level files in the temp folder are removed, each through WaitForFileAndDelete.
        ' Subfolders are left alone.
        Dim fileEntries As String() = Directory.GetFiles(TempFolder, "*.*", SearchOption.TopDirectoryOnly)
        Dim fileName As String
        For Each fileName In fileEntries
            WaitForFileAndDelete(fileName)

        Next fileName


        Dim objParts As New clsPartsXML
        Dim SheetNo As Integer

        ' Each pass reopens the saved drawing for sheet SheetNo, builds its toolpaths in Cad2(0)
        ' and saves it back under the same number before clearing the control.
        For SheetNo = 0 To jj
            frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & SheetNo)
            ' trkSheet is moved to the sheet being processed before the bitmap and parts XML are
            ' produced for it.
            frmMain.trkSheet.Value = SheetNo
            ' Every sheet writes to the same Sheet.bmp path.
            frmMain.saveBMPNew(SheetNo, SettingsFolder & "\temp\Sheet.bmp")

            ' Appends this sheet's parts to objParts, which accumulates across all sheets and is
            ' serialized at the end of each pass.
            frmMain.saveXMLNew(frmMain.CadKey(SheetNo)._Key, objParts, SheetNo)


            RemoveToolPathLayers()


            Dim Sizex As Integer
            Dim SizeY As Integer
            If frmMain.Material.ContainsKey(frmMain.CadKey(SheetNo)._Key) Then
                Sizex = frmMain.Material(frmMain.CadKey(SheetNo)._Key).Sheets(0)._SizeX * 20
                SizeY = frmMain.Material(frmMain.CadKey(SheetNo)._Key).Sheets(0)._SizeY * 20
            Else
                Sizex = 96
                SizeY = 48
            End If

            isMetric = XMLReadSetting("ToolPath", "Metric", "0", "")
            If isMetric Then
                Sizex = Sizex / 25.4
                SizeY = SizeY / 25.4
            End If


            Try

            Catch ex As System.Exception
                MessageBox.Show("We can not offset.  May be a metric file andd the unit button is not checked")
            End Try

            ' Grows the array to SheetNo + 1 slots while keeping earlier sheets' lists. The new
            ' empty list then replaces whatever was in this sheet's slot, including the one
            ' created for sheet 0 above.
            ReDim Preserve Bank_Holes(SheetNo)

            Bank_Holes(SheetNo) = New List(Of Holes_XYZ)

            frmSplash.lblInfo.Text = "Offsetting sheet " & SheetNo + 1
            Application.DoEvents()


            Dim test As New AxEWDRAWLib.AxEWdraw
            test = frmMain.Cad2(0)
            offsetMaterialKey = frmMain.CadKey(SheetNo)._Key

            ' Read once per sheet, before any toolpath entity is created, so the entity loops
            ' below use a bound that does not grow as offsets are added.
            Dim sizeEnt As Integer = test.GetEntSize()


            Dim i_cc As Integer
            For i_cc = 0 To sizeEnt
                Dim EntID As Integer = frmMain.Cad2(0).GetEntID(i_cc)
                Console.WriteLine(EntID)
            Next


            For j = 0 To UBound(nlayers)
                ' Each source layer gets a ToolPath_<layer> layer for its offsets, plus a
                ' ToolPath_<layer>_Onion layer when the template's OinonSkin is -1.
                frmMain.Cad2(0).AddLayer("ToolPath_" & nlayers(j), 50, 1, 1, True)
                If LayerTemps(nlayers(j)).OinonSkin = -1 Then
                    frmMain.Cad2(0).AddLayer("ToolPath_" & nlayers(j) & "_Onion", 50, 1, 1, True)
                End If

                For i = 1 To sizeEnt
                    Dim EntID As Integer = frmMain.Cad2(0).GetEntID(i)
                    ' FromID starts as the same source entity. In the closed outside case it is
                    ' replaced by a second offset that includes the Allowance.
                    Dim FromID As Integer = frmMain.Cad2(0).GetEntID(i)
                    Layer = frmMain.Cad2(0).GetEntLayer(EntID)
                    ' Only entities on the current layer are handled, and only when the layer
                    ' template's CutLayer is -1.
                    If Layer = nlayers(j) And LayerTemps(nlayers(j)).CutLayer = -1 Then


                        ' EntBox is the source entity's bounding box. Its corner or midpoint is
                        ' the side point handed to Offset, and its centre places drill points.
                        IsPolygonClosed = frmMain.Cad2(0).GetEntBoundingBox(EntID, EntBox.minx, EntBox.miny, EntBox.minz, EntBox.maxx, EntBox.maxy, EntBox.maxz)
                        Dim userdatainfo As String
                        userdatainfo = frmMain.Cad2(0).GetEntityUserData(EntID)
                        ' New entities go to the current layer, so this is set before any offset
                        ' is created.
                        frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer)
                        Select Case LayerTemps(Layer).ToolOffset
                            Case clsLayerTemp.ToolOffsets.outside
                                If MachineComp Then
                                    ' A point one unit beyond the box's top-right corner is always
                                    ' outside the shape, so the 0.0001 offset grows outward.
                                    EntID = frmMain.Cad2(0).Offset(0.0001, EntID, New Object() {EntBox.maxx + 1, EntBox.maxy + 1, EntBox.minz})
                                Else
                                    Dim minmaxF As New minMax
                                    Dim minmaxS As New minMax

                                    Dim SegmentSize As Integer = frmMain.Cad2(0).GetPolyLineSegmentSize(EntID)
                                    frmMain.Cad2(0).GetPolyLineSegment(EntID, 0, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.maxx, minmaxF.maxy, minmaxF.maxz, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz, minmaxF.isArc)
                                    frmMain.Cad2(0).GetPolyLineSegment(EntID, SegmentSize - 1, minmaxS.minx, minmaxS.miny, minmaxS.minz, minmaxS.maxx, minmaxS.maxy, minmaxS.maxz, minmaxS.Vx, minmaxS.Vy, minmaxS.Vz, minmaxS.isArc)
                                    ' The polyline is treated as closed when the first segment's
                                    ' start lies within 0.01 (by getToloracne) of the last
                                    ' segment's end. It is also closed when the first and last
                                    ' segments share a start point and there is more than one
                                    ' segment.
                                    If (getToloracne(minmaxF.minx, minmaxS.maxx) < 0.01 And getToloracne(minmaxF.miny, minmaxS.maxy) < 0.01) Or (getToloracne(minmaxF.minx, minmaxS.minx) < 0.01 And getToloracne(minmaxF.miny, minmaxS.miny) < 0.01 And SegmentSize > 1) Then
                                        GoodOffset = True
                                    Else

                                        GoodOffset = False


                                    End If

                                    If GoodOffset = True Then
                                        frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer)
                                        ' Two outward offsets are made. For example, ToolDiameter
                                        ' 0.25 and Allowance 0.02 give 0.125 for EntID and 0.145
                                        ' for FromID.
                                        EntID = frmMain.Cad2(0).Offset(LayerTemps(Layer).ToolDiameter / 2, EntID, New Object() {EntBox.maxx + 1, EntBox.maxy + 1, EntBox.minz})
                                        FromID = frmMain.Cad2(0).Offset(LayerTemps(Layer).ToolDiameter / 2 + LayerTemps(Layer).Allowance, FromID, New Object() {EntBox.maxx + 1, EntBox.maxy + 1, EntBox.minz})

                                        frmMain.Cad2(0).SetEntityUserData(FromID, userdatainfo)
                                        ' The allowance offset is queued for deletion after the
                                        ' layer loop. Before that, it can feed the onion pass
                                        ' below.
                                        LayerAr.Add(FromID)
                                    Else
                                        Dim StartP As New XYZ
                                        Dim EndP As New XYZ
                                        StartP.X = minmaxF.minx
                                        StartP.Y = minmaxF.miny
                                        EndP.X = minmaxF.maxx
                                        EndP.Y = minmaxF.maxy
                                        ' For an open path, each segment is shifted by the
                                        ' perpendicular offset (okay1, okay2) that Perpendicular1
                                        ' returns for half the tool diameter. Both shifted end
                                        ' points go into the 3D point buffer.
                                        Dim newEndP As XYZ = Rotate_Point2(EndP, StartP, -90)

                                        For GetSegCountOut As Integer = 0 To SegmentSize - 1
                                            frmMain.Cad2(0).GetPolyLineSegment(EntID, GetSegCountOut, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.maxx, minmaxF.maxy, minmaxF.maxz, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz, minmaxF.isArc)
                                            Perpendicular1(minmaxF, LayerTemps(Layer).ToolDiameter / 2, "InSide", LayerTemps(Layer).CutDirection, okay1, okay2)
                                            frmMain.Cad2(0).AddOne3DVertex(minmaxF.minx + okay1, minmaxF.miny + okay2, minmaxF.maxz)
                                            frmMain.Cad2(0).AddOne3DVertex(minmaxF.maxx + okay1, minmaxF.maxy + okay2, minmaxF.maxz)

                                        Next GetSegCountOut

                                        ' PolyLine3D builds one polyline from the buffered
                                        ' vertices. The buffer is cleared right away so the next
                                        ' open path starts empty.
                                        EntID = frmMain.Cad2(0).PolyLine3D(0)
                                        frmMain.Cad2(0).Clear3DPtBuf()


                                    End If

                                End If

                                ' The source entity's user data is copied onto the offset before
                                ' setTooLpath is called on it.
                                frmMain.Cad2(0).SetEntityUserData(EntID, userdatainfo)
                                setTooLpath(EntID, Layer, frmMain.Cad2(0))
                                If LayerTemps(Layer).OinonSkin = -1 Then
                                    ' An outside entity with an Allowance takes the 3,000,000 limit;
                                    ' every other entity keeps the setting's.
                                    Dim entityOnionArea As Double = Onion_Area
                                    If LayerTemps(Layer).Allowance > 0 Then
                                        entityOnionArea = 3000000
                                    End If
                                    itamp = 0
                                    Dim MinMaxOnion As New minMax
                                    ' The area is measured on the bounding box of EntID, the
                                    ' tool-radius offset, while the onion pass is generated from
                                    ' FromID.
                                    frmMain.Cad2(0).GetEntBoundingBox(EntID, MinMaxOnion.minx, MinMaxOnion.miny, MinMaxOnion.minz, MinMaxOnion.maxx, MinMaxOnion.maxy, MinMaxOnion.maxz)
                                    itamp = MinMaxOnion.GetArea
                                    ' The onion pass is made only when GetArea of the offset
                                    ' outline's bounding box is under the limit, Onion_Area (400
                                    ' unless the setting says otherwise) or the one above.
                                    If itamp < entityOnionArea Then
                                        ' The onion toolpath goes on the _Onion layer. The current
                                        ' layer is switched back to ToolPath_<layer> right after.
                                        frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer & "_Onion")
                                        setTooLpath(FromID, Layer, frmMain.Cad2(0))

                                    End If
                                End If

                                frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer)


                                ' The outside offset itself is queued so it is deleted once every
                                ' layer of this sheet has been processed.
                                LayerAr.Add(EntID)
                            Case clsLayerTemp.ToolOffsets.inside

                                ' A VBit of 0 means a regular inside offset. Any other value uses
                                ' the V-bit depth calculation further down.
                                If LayerTemps(Layer).VBit = 0 Then
                                    If MachineComp Then
                                        ' The box midpoint serves as the side point, pulling the
                                        ' 0.0001 offset inward.
                                        EntID = frmMain.Cad2(0).Offset(0.0001, EntID, New Object() {EntBox.MidX, EntBox.MidY, EntBox.minz})
                                    Else
                                        Dim minmaxF As New minMax
                                        Dim minmaxS As New minMax
                                        Dim minmaxTop As New minMax

                                        Dim EntIDT As Integer = frmMain.Cad2(0).GetEntType(EntID)
                                        Dim SegmentSize As Integer = frmMain.Cad2(0).GetPolyLineSegmentSize(EntID)
                                        frmMain.Cad2(0).GetPolyLineSegment(EntID, 0, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.maxx, minmaxF.maxy, minmaxF.maxz, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz, minmaxF.isArc)
                                        frmMain.Cad2(0).GetPolyLineSegment(EntID, SegmentSize - 1, minmaxS.minx, minmaxS.miny, minmaxS.minz, minmaxS.maxx, minmaxS.maxy, minmaxS.maxz, minmaxS.Vx, minmaxS.Vy, minmaxS.Vz, minmaxS.isArc)
                                        If (getToloracne(minmaxF.minx, minmaxS.maxx) < 0.01 And getToloracne(minmaxF.miny, minmaxS.maxy) < 0.01) Or (getToloracne(minmaxF.minx, minmaxS.minx) < 0.01 And getToloracne(minmaxF.miny, minmaxS.miny) < 0.01 And SegmentSize > 1) Then
                                            GoodOffset = True
                                        Else

                                            GoodOffset = False


                                        End If

                                        If GoodOffset = True Then
                                            EntIDT = frmMain.Cad2(0).GetEntType(EntID)


                                            ' Entities whose type is not 6 go through the
                                            ' side-detection below. Type 6 entities are read with
                                            ' GetCircle and offset toward the box middle.
                                            If EntIDT <> 6 Then

                                                Dim P2 As New XYZ
                                                Dim P3 As New XYZ
                                                Dim segList As List(Of minMax)
                                                Dim i2 As Integer
                                                segList = New List(Of minMax)
                                                For i2 = 0 To SegmentSize - 1
                                                    minmaxF = New minMax
                                                    frmMain.Cad2(0).GetPolyLineSegment(EntID, i2, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.maxx, minmaxF.maxy, minmaxF.maxz, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz, minmaxF.isArc)
                                                    If i2 > 0 Then
                                                        If (Math.Abs(segList(i2 - 1).maxx - minmaxF.minx) > 0.001 And Math.Abs(segList(i2 - 1).maxy - minmaxF.miny) > 0.001) Then
                                                            Console.WriteLine("Not Right")
                                                            minmaxTop = New minMax
                                                        End If
                                                    End If

                                                    segList.Add(minmaxF)
                                                Next
                                                ' The segments are reordered by OrderSegments. A
                                                ' probe is taken 0.06 along the first ordered
                                                ' segment and rotated by -0.05 about its start, and
                                                ' PointInPolygon2 then reports whether that turned
                                                ' probe lands inside the outline.
                                                segList = OrderSegments(segList)
                                                P2 = getPointalong(segList(0), 0.06)
                                                P3.X = segList(0).minx
                                                P3.Y = segList(0).miny
                                                Dim test2 As XYZ = Rotate_Point2(P2, P3, -0.05)
                                                Dim okay3 As Boolean = PointInPolygon2(segList, test2.X, test2.Y)

                                                frmMain.Cad2(0).GetPolyLineSegment(EntID, 0, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.maxx, minmaxF.maxy, minmaxF.maxz, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz, minmaxF.isArc)

                                                P2 = getPointalong(minmaxF, 0.06)
                                                P3.X = minmaxF.minx
                                                P3.Y = minmaxF.miny
                                                test2 = New XYZ
                                                ' The turn is 0.05, or 25 when the first segment is
                                                ' an arc, so the side point clears the curve.
                                                Dim arc As Double = 0.05
                                                If minmaxF.isArc Then
                                                    arc = 25
                                                End If
                                                ' The same direction that put the probe inside is
                                                ' reused on the unordered first segment. If the
                                                ' probe landed outside, the opposite direction is
                                                ' used, so test2 ends up on the inner side.
                                                If okay3 Then

                                                    test2 = Rotate_Point2(P2, P3, -arc)
                                                Else

                                                    test2 = Rotate_Point2(P2, P3, arc)
                                                End If

                                                SegmentSize = frmMain.Cad2(0).GetPolyLineSegmentSize(EntID)
                                                Console.WriteLine("segmentSize " & SegmentSize & " Sent " & EntID & " LayerName " & frmMain.Cad2(0).GetEntLayer(EntID))
                                                frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer)
                                                Dim EntType As Integer = frmMain.Cad2(0).GetEntID(i)
                                                Dim xSize As Integer = frmMain.Cad2(0).GetEntSize()

                                                OffSetInside = False
                                                Console.WriteLine(test2.X & "," & test2.Y)
                                                ' Offsets by the tool radius toward test2, the side
                                                ' point found above.
                                                EntID = frmMain.Cad2(0).Offset(LayerTemps(Layer).ToolDiameter / 2, EntID, New Object() {test2.X, test2.Y, EntBox.minz})
                                                frmMain.Cad2(0).Refresh()
                                                Dim xSize2 As Integer = frmMain.Cad2(0).GetEntSize()
                                                ' If the entity count did not change, Offset created
                                                ' nothing. OffSetInside then skips user data,
                                                ' pocketing, toolpath creation and deletion for this
                                                ' entity.
                                                If xSize2 = xSize Then
                                                    OffSetInside = True
                                                    Console.WriteLine("Here")
                                                End If
                                                EntType = frmMain.Cad2(0).GetEntID(xSize)

                                                SegmentSize = frmMain.Cad2(0).GetPolyLineSegmentSize(EntID)
                                                Console.WriteLine("segmentSize " & SegmentSize & " Sent " & EntID & " LayerName " & frmMain.Cad2(0).GetEntLayer(EntID))
                                                Console.WriteLine("Here")
                                            Else
                                                minmaxF = New minMax
                                                ' The circle is read, then offset toward the
                                                ' bounding-box centre by the tool radius.
                                                frmMain.Cad2(0).GetCircle(EntID, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.Radius, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz)
                                                EntID = frmMain.Cad2(0).Offset(LayerTemps(Layer).ToolDiameter / 2, EntID, New Object() {EntBox.MidX, EntBox.MidY, EntBox.minz})
                                            End If
                                        Else
                                            Dim StartP As New XYZ
                                            Dim EndP As New XYZ
                                            StartP.X = minmaxF.minx
                                            StartP.Y = minmaxF.miny
                                            EndP.X = minmaxF.maxx
                                            EndP.Y = minmaxF.maxy
                                            Dim newEndP As XYZ = Rotate_Point2(EndP, StartP, 90)
                                            Dim EntIDT2 As Integer = frmMain.Cad2(0).GetEntType(EntID)
                                            For GetSegCountIn As Integer = 0 To SegmentSize - 1
                                                frmMain.Cad2(0).GetPolyLineSegment(EntID, GetSegCountIn, minmaxF.minx, minmaxF.miny, minmaxF.minz, minmaxF.maxx, minmaxF.maxy, minmaxF.maxz, minmaxF.Vx, minmaxF.Vy, minmaxF.Vz, minmaxF.isArc)
                                                ' Mirrors the open-path branch of the outside case:
                                                ' each segment is shifted by Perpendicular1's offset
                                                ' at half the tool diameter, and the shifted points
                                                ' are rebuilt into one polyline.
                                                Perpendicular1(minmaxF, LayerTemps(Layer).ToolDiameter / 2, "OUT", LayerTemps(Layer).CutDirection, okayIn1, okayIn2)
                                                frmMain.Cad2(0).AddOne3DVertex(minmaxF.minx + okayIn1, minmaxF.miny + okayIn2, minmaxF.maxz)
                                                frmMain.Cad2(0).AddOne3DVertex(minmaxF.maxx + okayIn1, minmaxF.maxy + okayIn2, minmaxF.maxz)

                                            Next
                                            EntID = frmMain.Cad2(0).PolyLine3D(0)
                                            frmMain.Cad2(0).Clear3DPtBuf()

                                        End If
                                    End If

                                Else
                                    Dim mm As New minMax

                                    frmMain.Cad2(0).GetEntBoundingBox(EntID, mm.minx, mm.miny, mm.minz, mm.maxx, mm.maxy, mm.maxz)
                                    ' V-bit offset: nn is the cut depth, taken from the entity
                                    ' box's minz. The half angle xx is VBit / 2 stored as an
                                    ' Integer, and the offset is tan(xx) × depth. For example,
                                    ' VBit 90 and minz -0.25 give xx = 45 and an offset of 0.25.
                                    ' VBit 60 and a depth of 0.5 give about 0.289.
                                    Dim nn As Double = Math.Abs(mm.minz)
                                    Dim xx As Integer = LayerTemps(Layer).VBit / 2
                                    Dim yy As Double = 0.5
                                    yy = Math.Tan(xx * Math.PI / 180) * nn


                                    EntID = frmMain.Cad2(0).Offset(yy, EntID, New Object() {EntBox.MidX, EntBox.MidY, EntBox.minz})
                                End If
                                ' Runs only when an offset entity was created. The pocket is
                                ' generated before the toolpath, and the onion copy here has no
                                ' area limit, unlike the outside case.
                                If Not OffSetInside Then
                                    frmMain.Cad2(0).SetEntityUserData(EntID, userdatainfo)
                                    If LayerTemps(Layer).Pocket = 1 Then
                                        Pocket(frmMain.Cad2(0), EntID, Layer)
                                    End If
                                    setTooLpath(EntID, Layer, frmMain.Cad2(0))
                                    If LayerTemps(Layer).OinonSkin = -1 Then
                                        frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer & "_Onion")
                                        setTooLpath(EntID, Layer, frmMain.Cad2(0))
                                    End If
                                    frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer)
                                    Console.WriteLine(EntID)
                                    LayerAr.Add(EntID)
                                End If

                                ' Reset so the next entity starts with the flag clear.
                                OffSetInside = False

                            Case clsLayerTemp.ToolOffsets.online

                                ' The copy is made with a zero displacement and gets the source's
                                ' user data. It only feeds setTooLpath and is deleted straight
                                ' after.
                                EntID = frmMain.Cad2(0).Copy(EntID, New Integer(2) {}, New Integer(2) {})
                                frmMain.Cad2(0).SetEntityUserData(EntID, userdatainfo)
                                setTooLpath(EntID, Layer, frmMain.Cad2(0))
                                If LayerTemps(Layer).OinonSkin = -1 Then
                                    frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer & "_Onion")
                                    setTooLpath(EntID, Layer, frmMain.Cad2(0))
                                End If
                                frmMain.Cad2(0).SetCurLayer("ToolPath_" & Layer)
                                frmMain.Cad2(0).Delete(EntID)

                            Case clsLayerTemp.ToolOffsets.drill
                                ' A type 6 entity gets a drill point only when its normal has zero
                                ' X and Y components. Any other entity always gets a point at its
                                ' bounding-box centre, without user data.
                                Dim EntIDT As Integer = frmMain.Cad2(0).GetEntType(EntID)

                                If EntIDT = 6 Then
                                    Dim mm As New minMax
                                    frmMain.Cad2(0).GetCircle(EntID, mm.minx, mm.miny, mm.minz, mm.Radius, mm.Vx, mm.Vy, mm.Vz)
                                    If mm.Vx = 0 And mm.Vy = 0 Then


                                        If Math.Abs(LayerTemps(Layer).CutLayer) = 1 Then
                                            frmMain.Cad2(0).SetPointStyle(6, 50, 1)
                                            ' Point style 6 marks plain drill points. The point is
                                            ' placed at the box centre at the box's lowest Z.
                                            EntID = frmMain.Cad2(0).Point(New Object() {EntBox.MidX, EntBox.MidY, EntBox.minz})
                                            frmMain.Cad2(0).SetEntityUserData(EntID, userdatainfo)
                                        End If
                                    End If
                                Else
                                    frmMain.Cad2(0).SetPointStyle(6, 50, 1)
                                    frmMain.Cad2(0).GetEntBoundingBox(EntID, EntBox.minx, EntBox.miny, EntBox.minz, EntBox.maxx, EntBox.maxy, EntBox.maxz)

                                    EntID = frmMain.Cad2(0).Point(New Object() {EntBox.MidX, EntBox.MidY, EntBox.minz})


                                End If
                            Case clsLayerTemp.ToolOffsets.drillbank
                                ' Type 6 entities are recorded in this sheet's Bank_Holes list
                                ' with their centre, layer and diameter (twice the radius). Every
                                ' entity here, circle or not, also gets a style 7 point at its box
                                ' centre carrying the source user data.
                                If Math.Abs(LayerTemps(Layer).CutLayer) = 1 Then
                                    Dim EntIDT As Integer = frmMain.Cad2(0).GetEntType(EntID)

                                    If EntIDT = 6 Then
                                        Dim mm As New minMax
                                        HoleInfo = New Holes_XYZ
                                        frmMain.Cad2(0).GetCircle(EntID, mm.minx, mm.miny, mm.minz, mm.Radius, mm.Vx, mm.Vy, mm.Vz)
                                        HoleInfo.X = mm.minx
                                        HoleInfo.Y = mm.miny
                                        HoleInfo.Z = mm.minz
                                        HoleInfo.HoleDia = (mm.Radius * 2)
                                        HoleInfo.LayerName = Layer
                                        Bank_Holes(SheetNo).Add(HoleInfo)
                                    End If
                                    frmMain.Cad2(0).SetPointStyle(7, 50, 1)

                                    EntID = frmMain.Cad2(0).Point(New Object() {EntBox.MidX, EntBox.MidY, EntBox.minz})
                                    frmMain.Cad2(0).SetEntityUserData(EntID, userdatainfo)

                                    Console.WriteLine(EntBox.lenX)


                                End If

                        End Select

                    End If

                Next

            Next

            ' Deletes the queued intermediate offsets and allowance offsets after all layers of
            ' the sheet are done, so none of them are saved into the sheet file.
            For array_i As Integer = 0 To LayerAr.Count - 1
                frmMain.Cad2(0).Delete(LayerAr(array_i))

            Next
            LayerAr.Clear()

            If Bank_Holes.Count > 0 Then
                If Bank_Holes(SheetNo).Count > 0 Then
                    ' drillbank runs once per sheet, and only when that sheet recorded at least
                    ' one hole.
                    drillbank(Bank_Holes(SheetNo))
                End If
            End If

            ' Bank_Holes2 is given the array itself, so later growth of Bank_Holes in this loop is
            ' visible through it.
            Bank_Holes2.Bank_Holes = Bank_Holes
            objParts.lstMaterial = frmMain.CadKey


            Dim buf As String = ""
            Dim bufFormat As String = ""
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(clsPartsXML))
            Dim out As New IO.StringWriter()
            ' StringWriter reports UTF-16, so the serializer writes that into the XML declaration.
            ' The declaration is rewritten to utf-8 to match WriteAllText, which writes UTF-8 when
            ' no encoding is given.
            serializer.Serialize(out, objParts)
            buf = out.ToString

            bufFormat = SettingsFolder & "\temp\_PartsInfo.XML"
            buf = buf.Replace("utf-16", "utf-8")
            ' Overwritten on each sheet pass, so after the last pass the file holds the parts of
            ' every sheet.
            My.Computer.FileSystem.WriteAllText(bufFormat, buf, False)
            out.Close()


            frmMain.Cad2(0).Refresh()
            If CalulateSave Then
                ' Toolpaths are saved while the sheet's toolpath entities are still in the
                ' drawing, before it is saved and cleared.
                SaveToolPaths1(SheetNo)
            End If


            frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & SheetNo)
            frmMain.Cad2(0).DeleteAll()
        Next SheetNo

        ' Called once after all sheets, with the last sheet index.
        frmMain.SaveHtml(SettingsFolder & "\temp\Sheet_", jj)

        ' Restores the sheet that was being viewed. Layer still holds the last layer name read in
        ' the entity loops.
        frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & frmMain.preSheet)
        frmMain.trkSheet.Value = frmMain.preSheet
        frmMain.Cad2(0).SetCurLayer(Layer)
        frmMain.Cad2(0).SetLayerColor(Layer, 0)

        If CalulateSave Then
            Dim IsSingleFile As Boolean

            ' Single_File defaults to "True". Only when it is off are the per-sheet CNC files
            ' post-processed below.
            IsSingleFile = XMLReadSetting("ToolPath", "Single_File", "True", "")

            Dim PathDir As String
            ' The CNC files are looked for in the folder of CNCFileNameMaster.
            PathDir = System.IO.Path.GetDirectoryName(CNCFileNameMaster)

            Dim cnc_drill As New clsPost

            Dim rx As Regex
            Dim matches As Object

            ' The post data comes from the first layer's template only, and it is used for every
            ' file below.
            cnc_drill.LoadPostData(LayerTemps(cboLayers.Items.Item(0)).PostProcessor)
            frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & CStr(SheetNo))

            frmMain.Cad2(0).DeleteAll()

            frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & CStr(frmMain.trkSheet.Value))


            If IsSingleFile = False Then
                Dim folderEntries As String() = Directory.GetFiles(PathDir)

                For Index As Integer = 0 To folderEntries.Count - 1


                    Console.WriteLine(Path.GetExtension(folderEntries(Index)))


                    ' Only the files written in this run with the post's extension are
                    ' considered. The extension comparison is case-sensitive.
                    If WrittenThisRun(folderEntries(Index), cnc_drill.FileExtinsion) Then


                        ' Pulls the sheet number out of the file path. For example,
                        ' "...\Job[Sheet]2[Tool]5.nc" matches "[Sheet]2[Tool]", which is reduced
                        ' to "2" and then selects CadKey(1). A path with no match gives an empty
                        ' value and the file is skipped.
                        rx = New Regex("\[Sheet\].*?\[Tool\]", RegexOptions.Singleline)


                        matches = rx.Match(folderEntries(Index)).Value

                        matches = Replace(matches, "[Sheet]", "")
                        matches = Replace(matches, "[Tool]", "")


                        Console.WriteLine(matches)

                        If matches > "" Then
                            CNCFile = File.ReadAllText(folderEntries(Index))
                            ' The file body is wrapped in the post's scripted beginning and ending
                            ' commands. Post data for the first layer and the sheet's material key
                            ' is then substituted, and the file is rewritten in ASCII.
                            CNCFile = BasicScript(cnc_drill.BeginningCommands, "BeginningCommands") & CNCFile & BasicScript(cnc_drill.EndingCommands, "EndingCommands")
                            CNCFile = ReplacePostData(CNCFile, cboLayers.Items.Item(0), frmMain.CadKey(matches - 1)._Key)

                            My.Computer.FileSystem.WriteAllText(folderEntries(Index), CNCFile, False, System.Text.Encoding.ASCII)

                        End If
                    End If
                Next


            End If

        End If
        ' Reached only after every sheet has been processed and saved.
        OffsetToolPahts = True
    End Function

End Class
