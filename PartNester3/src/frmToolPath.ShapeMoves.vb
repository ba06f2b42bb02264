' Turns one circle or one chain of segments into CNC text for a layer by filling the templates of
' the layer's post processor. Each routine loads the post data and runs the layer's script on the
' shape while it is still unconverted. It then shifts each point by OffSetX/OffsetY, multiplies by
' Scale2 and rounds to the post's RoundTo digits, and may negate Z and mirror Y across the sheet
' height. Each move appends a template block and replaces its [newX], [newY], [newZ] and arc
' placeholders. The finished text plus AfterMoveBlock goes to AddToCNC under the layer and
' material. Both routines convert the caller's shape objects in place, and PolyLine adds to the
' shared _CutSegmentCount for each move it writes.
Imports EWDRAWLib
Imports System.IO.Compression

Partial Public Class frmToolPath
    Inherits Form

#Region "arc"

    ''' <summary>
    ''' Writes a full circle as two half arcs around the point (minx, miny), using Radius as the
    ''' radius, framed by rapids at the circle's left edge.
    ''' </summary>
    Private Sub Circle(ByRef xyz, ByVal layerName, ByVal Material_key, ByVal SheetNo)
        ErrorSub = "Circle"
        Dim a As minMax
        Dim post As New clsPost
        Dim cutting1 As String = ""
        Dim arcI As Double
        Dim incrementX As Double
        Dim arcJ As Double
        Dim o As Double = 0
        Dim it As Double
        Dim r As Integer
        Dim UsePositive As Boolean = CBool(XMLReadSetting("ToolPath", "PositivePlunge", 0, ""))
        Dim MirrorY As Boolean = CBool(XMLReadSetting("ToolPath", "MirrorY", 0, ""))

        post.LoadPostData(LayerTemps(layerName).PostProcessor)
        r = post.RoundTo

        ' o is the Z base added to every Z written below: the material thickness in output units
        ' when Zero_Z is on, otherwise 0.
        If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) = True Then
            o = Math.Round(My.Forms.frmMain.Material(Material_key)._Thicknes * Scale2, r)
        End If

        ' sxyz.tXYZ holds only this shape when runScript runs. The script therefore sees the
        ' coordinates before the offset, scale and rounding below are applied.
        sxyz.tXYZ.Clear()
        sxyz.tXYZ.Add(xyz)

        runScript(post.Script, "CircleCommands", layerName, Material_key)

        ' minMax is a reference type, since PolyLine assigns to list items of it. So a is the
        ' caller's own object, and the conversion below changes it; converting the same shape
        ' twice offsets and scales it twice. Example: minx 10, OffSetX 5, Scale2 25.4, r 3 gives
        ' (10 + 5) * 25.4 = 381.
        a = CType(xyz, minMax)
        a.maxx = Math.Round((a.maxx + OffSetX) * Scale2, r)
        a.maxy = Math.Round((a.maxy + OffsetY) * Scale2, r)
        a.minx = Math.Round((a.minx + OffSetX) * Scale2, r)
        a.miny = Math.Round((a.miny + OffsetY) * Scale2, r)
        ' With positive plunge, Z and o are negated. Example: thickness 0.75, Scale2 1, minz -0.25
        ' gives Z = 0.75 + -0.25 = 0.5 normally, and -0.75 + 0.25 = -0.5 with positive plunge.
        If UsePositive = False Then
            a.maxz = Math.Round((a.maxz * Scale2), r)
            a.minz = Math.Round((a.minz * Scale2), r)
        Else
            a.maxz = Math.Round(-1 * (a.maxz * Scale2), r)
            a.minz = Math.Round(-1 * (a.minz * Scale2), r)
            o = 0
            If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) = True Then
                o = -1 * Math.Round(My.Forms.frmMain.Material(Material_key)._Thicknes * Scale2, r)
            End If

        End If

        ' Mirrors Y across the sheet height in output units. Example: _SizeY 100, Scale2 1, miny
        ' 20 gives 80.
        If MirrorY = True Then

            Dim sizeY As Double = My.Forms.frmMain.CadKey(SheetNo)._SizeY
            a.miny = sizeY * Scale2 - a.miny
            a.maxy = sizeY * Scale2 - a.maxy

        End If

        ' Radius is scaled but not rounded. it, the circle's left edge, is where the circle starts
        ' and ends.
        a.Radius = a.Radius * Scale2
        incrementX = 0
        it = a.minx - a.Radius


        ' The begin block gets the center point at the base Z.
        cutting1 = cutting1 & (BasicScript(post.BeginMoveBlock, "BeginMoveBlock"))
        ' Each Replace scans all of cutting1, so every placeholder in a block must be filled
        ' before the next block is appended, or the next block's values land in it. Digit
        ' grouping is turned off, so 1234.5 is written as 1234.5, not 1,234.5.
        cutting1 = cutting1.Replace("[newX]", FormatNumber(a.minx, r, TriState.UseDefault, TriState.UseDefault, TriState.False))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(a.miny, r, TriState.UseDefault, TriState.UseDefault, TriState.False))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + a.minz, r, TriState.UseDefault, TriState.UseDefault, TriState.False)) & vbCrLf


        ' Rapid to the left edge (center X - Radius, center Y); the cutting block after it repeats
        ' the same point at cutting feed.
        cutting1 = cutting1 & (BasicScript(post.RapidCommand, "RapidCommand"))
        cutting1 = cutting1.Replace("[newX]", FormatNumber((a.minx - a.Radius), r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(a.miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + a.minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
        arcI = a.Radius
        arcJ = 0

        cutting1 = cutting1 & (BasicScript(post.CuttingCommad, "CuttingCommad"))
        cutting1 = cutting1.Replace("[newX]", FormatNumber(a.minx - a.Radius, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(a.miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + a.minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
        arcI = a.Radius
        arcJ = 0

        Console.WriteLine(CInt(LayerTemps(layerName).CutDirection))
        ' Conventional selects the CircleCommand template, and any other direction selects
        ' CircleCommandCW. Both halves test the same setting, so they always turn the same way.
        If LayerTemps(layerName).CutDirection = clsLayerTemp.Direction.Conventional Then
            cutting1 = cutting1 & (BasicScript(post.CircleCommand, "CircleCommand"))
            cutting1 = cutting1.Replace("[newX]", FormatNumber(a.minx + a.Radius, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        Else
            cutting1 = cutting1 & (BasicScript(post.CircleCommandCW, "CircleCommandCW"))
            cutting1 = cutting1.Replace("[newX]", FormatNumber(a.minx + a.Radius, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        End If

        cutting1 = cutting1.Replace("[newY]", FormatNumber(a.miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + a.minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))

        cutting1 = cutting1.Replace("[newI]", arcI)
        cutting1 = cutting1.Replace("[newJ]", arcJ)
        cutting1 = cutting1.Replace("[AnewI]", a.minx)
        cutting1 = cutting1.Replace("[cenX]", a.minx)
        cutting1 = cutting1.Replace("[cenY]", a.miny)
        cutting1 = cutting1.Replace("[AnewJ]", a.miny) & vbCrLf

        arcI = -1 * a.Radius
        arcJ = 0
        If LayerTemps(layerName).CutDirection = clsLayerTemp.Direction.Conventional Then
            cutting1 = cutting1 & (BasicScript(post.CircleCommand, "CircleCommand"))
            cutting1 = cutting1.Replace("[newX]", FormatNumber(a.minx - a.Radius, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        Else
            cutting1 = cutting1 & (BasicScript(post.CircleCommandCW, "CircleCommandCW"))
            cutting1 = cutting1.Replace("[newX]", FormatNumber(a.minx - a.Radius, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        End If

        cutting1 = cutting1.Replace("[newY]", FormatNumber(a.miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + a.minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))

        cutting1 = cutting1.Replace("[newI]", arcI)
        cutting1 = cutting1.Replace("[newJ]", arcJ)
        cutting1 = cutting1.Replace("[AnewI]", a.minx)
        cutting1 = cutting1.Replace("[cenX]", a.minx)
        cutting1 = cutting1.Replace("[cenY]", a.miny)
        ' [NewR] is replaced only here, but because Replace covers all of cutting1, it also fills
        ' any [NewR] left in the first half's block.
        cutting1 = cutting1.Replace("[NewR]", FormatNumber(a.Radius, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[AnewJ]", a.miny) & vbCrLf

        ' The closing rapid returns to it, the left edge where both arcs meet.
        cutting1 = cutting1 & (BasicScript(post.RapidCommand, "RapidCommand"))
        cutting1 = cutting1.Replace("[newX]", FormatNumber(it, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(a.miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + a.minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf & vbCrLf

        ' AfterMoveBlock is appended as is, with no placeholders replaced.
        cutting1 = cutting1 & post.AfterMoveBlock
        AddToCNC(cutting1, layerName, Material_key)
    End Sub



    ''' <summary>
    ''' Writes a chain of segments where each item's minx/miny/minz is its start and maxx/maxy/maxz
    ''' is its end; items with isArc set go through inlineCircle. The list must hold at least one
    ''' item, because allXYZ(0) is read without a check.
    ''' </summary>
    Private Sub PolyLine(ByRef xyz, ByVal layerName, ByVal Material_Key, ByVal SheetNo)
        ErrorSub = "PolyLine"
        Dim I As Integer
        Dim allXYZ As New List(Of minMax)
        Dim post As New clsPost
        Dim cutting1 As String = ""
        Dim o As Double = 0
        Dim r As Integer
        Dim UsePositive As Boolean = CBool(XMLReadSetting("ToolPath", "PositivePlunge", 0, ""))
        Dim MirrorY As Boolean = CBool(XMLReadSetting("ToolPath", "MirrorY", 0, ""))
        post.LoadPostData(LayerTemps(layerName).PostProcessor)
        r = post.RoundTo

        sxyz.tXYZ = xyz
        ' Direction is one more than the chain's winding value; it is passed both to the script
        ' and to inlineCircle for every arc.
        Dim Direction As Integer = 1 + trig.ChainWinding(xyz)
        runScript(post.Script, "CuttingCommands", layerName, SheetNo, Material_Key, Direction)

        If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) = True Then
            o = Math.Round(My.Forms.frmMain.Material(Material_Key)._Thicknes * Scale2, r)
        End If

        allXYZ = xyz

        If layerName = "Pen" Then
            Console.Write("Pen")
        End If

        Dim a1 As Double
        ' Converts every segment with the same offset, scale and rounding as Circle, including the
        ' Vx/Vy and MidX/MidY points.
        For I = 0 To allXYZ.Count - 1

            allXYZ(I).maxx = Math.Round((allXYZ(I).maxx + OffSetX) * Scale2, r)
            allXYZ(I).maxy = Math.Round((allXYZ(I).maxy + OffsetY) * Scale2, r)
            allXYZ(I).minx = Math.Round((allXYZ(I).minx + OffSetX) * Scale2, r)
            allXYZ(I).miny = Math.Round((allXYZ(I).miny + OffsetY) * Scale2, r)
            allXYZ(I).Vx = Math.Round((allXYZ(I).Vx + OffSetX) * Scale2, r)
            allXYZ(I).Vy = Math.Round((allXYZ(I).Vy + OffsetY) * Scale2, r)
            allXYZ(I).MidX = Math.Round((allXYZ(I).MidX + OffSetX) * Scale2, r)
            allXYZ(I).MidY = Math.Round((allXYZ(I).MidY + OffsetY) * Scale2, r)

            ' With positive plunge, both Z values and o are negated; o is recomputed on each pass
            ' but always comes out the same.
            If UsePositive = False Then
                allXYZ(I).maxz = Math.Round((allXYZ(I).maxz * Scale2), r)
                allXYZ(I).minz = Math.Round((allXYZ(I).minz * Scale2), r)
            Else
                allXYZ(I).maxz = Math.Round(-1 * (allXYZ(I).maxz * Scale2), r)
                allXYZ(I).minz = Math.Round(-1 * (allXYZ(I).minz * Scale2), r)
                o = 0
                If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) = True Then
                    o = -1 * Math.Round(My.Forms.frmMain.Material(Material_Key)._Thicknes * Scale2, r)
                End If

            End If

            ' Mirrors miny, maxy and Vy across the height of sheet SheetNo in output units.
            If MirrorY = True Then

                a1 = My.Forms.frmMain.CadKey(SheetNo)._SizeY
                allXYZ(I).miny = a1 * Scale2 - allXYZ(I).miny
                allXYZ(I).maxy = a1 * Scale2 - allXYZ(I).maxy
                allXYZ(I).Vy = a1 * Scale2 - allXYZ(I).Vy

            End If

        Next
        ' The move starts at the first segment's start: BeginMoveBlock with Z, then a rapid that
        ' takes only X and Y.
        cutting1 = BasicScript(post.BeginMoveBlock, "BeginMoveBlock")
        cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(0).minx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(0).miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + allXYZ(0).minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
        ' Only X and Y are replaced here. Because Replace covers the whole string, any [newZ] in
        ' this rapid template is filled by the next block's [newZ] replacement.
        cutting1 = cutting1 & BasicScript(post.RapidCommand, "RapidCommand")
        cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(0).minx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(0).miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf

        ' The plunge at the start point uses MoveBeforePlunge if the post defines it, otherwise
        ' CuttingCommad; if both are empty, no plunge is written. VB string comparison treats
        ' Nothing as "", so a missing template also counts as empty.
        If post.MoveBeforePlunge > "" Then
            cutting1 = cutting1 & BasicScript(post.MoveBeforePlunge, "MoveBeforePlunge")
            cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(0).minx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(0).miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + allXYZ(0).minz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
            _CutSegmentCount += 1
        Else

            If post.CuttingCommad > "" Then
                cutting1 = cutting1 & BasicScript(post.CuttingCommad, "CuttingCommad")
                cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(0).minx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(0).miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                cutting1 = cutting1.Replace("[newZ]", FormatNumber(Math.Round(o + allXYZ(0).minz, r), r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
                _CutSegmentCount += 1
            End If

        End If

        ' A straight segment is cut by moving to the next segment's start, which is written when
        ' the loop reaches that next segment. After an arc segment no straight move is written,
        ' and inlineCircle's output covers that stretch.
        For I = 0 To allXYZ.Count - 1
            If I > 0 Then
                If allXYZ(I - 1).isArc = False Then
                    cutting1 = cutting1 & BasicScript(post.CuttingCommad, "CuttingCommad")
                    cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(I).minx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                    cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(I).miny, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                    cutting1 = cutting1.Replace("[newZ]", FormatNumber(Math.Round(o + allXYZ(I).minz, r), r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
                    _CutSegmentCount += 1
                End If

            End If

            ' Arc segments are written by inlineCircle, which gets the whole converted list and
            ' the winding-based Direction.
            If allXYZ(I).isArc = True Then
                cutting1 &= inlineCircle(allXYZ(I), post, Direction, allXYZ, Material_Key, layerName)
                _CutSegmentCount += 1
            End If


            ' MoveAfterCut is written at most once: on the second pass, when the first segment is
            ' straight, to the first segment's end at its maxz. The inner I > 0 test always holds
            ' at that point.
            If post.MoveAfterCut > "" And I = 1 Then
                If I > 0 Then
                    If allXYZ(I - 1).isArc = False Then
                        cutting1 = cutting1 & BasicScript(post.MoveAfterCut, "MoveAfterCut")
                        cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(0).maxx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                        cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(0).maxy, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                        cutting1 = cutting1.Replace("[newZ]", FormatNumber(o + allXYZ(0).maxz, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
                        _CutSegmentCount += 1
                    End If
                End If
            End If
        Next

        ' Closing cut to the last segment's end, written even when that segment is an arc.
        ' Example: three straight segments, with CuttingCommad set and no MoveBeforePlunge or
        ' MoveAfterCut, add 1 plunge + 2 loop moves + this cut + the final rapid = 5 to
        ' _CutSegmentCount.
        cutting1 = cutting1 & BasicScript(post.CuttingCommad, "CuttingCommad")
        cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(allXYZ.Count - 1).maxx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(allXYZ.Count - 1).maxy, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newZ]", FormatNumber(Math.Round(o + allXYZ(allXYZ.Count - 1).maxz, r), r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
        _CutSegmentCount += 1


        ' The final rapid stays at the same XY as the closing cut.
        cutting1 = cutting1 & BasicScript(post.RapidCommand, "RapidCommand")
        cutting1 = cutting1.Replace("[newX]", FormatNumber(allXYZ(allXYZ.Count - 1).maxx, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        cutting1 = cutting1.Replace("[newY]", FormatNumber(allXYZ(allXYZ.Count - 1).maxy, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
        _CutSegmentCount += 1

        ' The text is passed to AddToCNC with the layer and material; SheetNo is used only for the
        ' mirror height and the script call.
        cutting1 = cutting1 & post.AfterMoveBlock
        AddToCNC(cutting1, layerName, Material_Key)

    End Sub

#End Region

End Class
