' Turns arc and polyline geometry held in minMax records into CNC text built from post-processor
' templates (clsPost), filling [newX], [newY] and [newZ] with coordinates rounded to the post's
' RoundTo decimals. PolyLine2 scales, offsets, optionally negates Z and mirrors Y for a chain of
' segments, then writes the entry, plunge, cutting and exit blocks and hands the text to AddToCNC.
' inlineCircle finds an arc's center and emits a native circle command, or calls SegmentARC to
' break the arc into straight cutting moves when the post defines none. SegmentARCRaster and
' SegmentARCRaster2 split arcs the same way but return the chords as minMax lists. The routines
' share OffSetX, OffsetY, Scale2 and _CirSegments, and add each emitted move to _CutSegmentCount.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports AxEWDRAWLib
Imports MessagingToolkit.Barcode
Imports XtremeDockingPane
Imports ex = PartNester3.modExcel
Imports File = System.IO.File
Imports cPath = PartNester3.modMyini

Partial Public Class frmToolPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' xyz must hold a List(Of minMax) with at least one entry, because the first entry is indexed
    ''' directly below. In each entry, min is the segment's start point and max is its end point, so
    ''' a chain A→B, B→C is read start by start, with one final end point.
    ''' </summary>
    Private Sub PolyLine2(ByRef xyz As Object, layerName As Object, Material_Key As Object, SheetNo As Object)
        Dim xy As Integer
        Dim lstXYZ As New List(Of minMax)
        Dim post As New clsPost
        Dim txt As String = ""
        Dim auto_Shift_Z As Double = 0.0
        Dim vStep As Integer

        Dim positivePlunge As Boolean = XMLReadSetting("ToolPath", "PositivePlunge", 0)
        Dim mirrorY As Boolean = XMLReadSetting("ToolPath", "MirrorY", 0)
        ' vStep is the number of decimals that every Math.Round and FormatNumber below uses. It
        ' comes from the post processor assigned to this layer.
        post.LoadPostData(LayerTemps(layerName).PostProcessor)
        vStep = post.RoundTo
        sxyz.tXYZ = xyz
        ' The layer's CuttingCommands script runs before any text is built for the chain.
        runScript(post.Script, "CuttingCommands", {layerName, SheetNo, Material_Key})

        ' With Zero_Z on, every Z gets the scaled material thickness added, which moves Z zero to
        ' the sheet top. Example: thickness 18, Scale2 1 and a segment minz of -5 give an output Z
        ' of 13.
        If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True")) = True Then
            auto_Shift_Z = Math.Round(frmMain.Material(Material_Key)._Thicknes * Scale2, vStep)
        End If
        If layerName = "0Waste" Then Console.WriteLine(layerName)
        lstXYZ = xyz

        For xy = 0 To lstXYZ.Count - 1


            ' The offset is added before scaling, so OffSetX and OffsetY are in drawing units.
            ' Example: minx 10, OffSetX 5, Scale2 2 and vStep 3 give 30.000.
            lstXYZ(xy).maxx = Math.Round((lstXYZ(xy).maxx + OffSetX) * Scale2, vStep)
            lstXYZ(xy).maxy = Math.Round((lstXYZ(xy).maxy + OffsetY) * Scale2, vStep)


            lstXYZ(xy).minx = Math.Round((lstXYZ(xy).minx + OffSetX) * Scale2, vStep)
            lstXYZ(xy).miny = Math.Round((lstXYZ(xy).miny + OffsetY) * Scale2, vStep)


            ' Z is scaled but never offset. With positivePlunge, the depths and the thickness
            ' shift are both negated, so the earlier example gives 5 + (-18) = -13 instead of 13.
            ' The shift is reset on every pass but gets the same value each time.
            If positivePlunge = False Then
                lstXYZ(xy).maxz = Math.Round(lstXYZ(xy).maxz * Scale2, vStep)
                lstXYZ(xy).minz = Math.Round(lstXYZ(xy).minz * Scale2, vStep)
            Else
                lstXYZ(xy).maxz = Math.Round(-1 * lstXYZ(xy).maxz * Scale2, vStep)
                lstXYZ(xy).minz = Math.Round(-1 * lstXYZ(xy).minz * Scale2, vStep)
                auto_Shift_Z = 0
                If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True")) = True Then
                    auto_Shift_Z = -1 * Math.Round(frmMain.Material(Material_Key)._Thicknes * Scale2, vStep)
                End If
            End If
            ' Reflects Y about the scaled sheet height. Example: _SizeY 1200, Scale2 1 and miny
            ' 200 give 1000. These values are not rounded again here; FormatNumber rounds them
            ' when they are written.
            If mirrorY = True Then
                Dim _SizeY As Double = frmMain.Material(Material_Key).Sheets(SheetNo)._SizeY
                lstXYZ(xy).miny = _SizeY * Scale2 - lstXYZ(xy).miny
                lstXYZ(xy).maxy = _SizeY * Scale2 - lstXYZ(xy).maxy
            End If

        Next
        If layerName = "3Cut" Then Console.WriteLine(layerName)
        ' Each template is appended first, and its placeholders are then replaced across the whole
        ' accumulated text. This works only because every earlier block has already had its own
        ' placeholders consumed. Stripping commas removes digit grouping, so 1,234.500 becomes
        ' 1234.500.
        txt = txt & post.BeginMoveBlock.Replace("[newX]", FormatNumber(lstXYZ(0).minx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        txt = txt.Replace("[newY]", FormatNumber(lstXYZ(0).miny, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        txt = txt.Replace("[newZ]", FormatNumber(auto_Shift_Z + lstXYZ(0).minz, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf

        ' The rapid fills only X and Y. A [newZ] left in RapidCommand would be filled by the Z
        ' replacement of whichever block is appended next.
        txt = txt & post.RapidCommand.Replace("[newX]", FormatNumber(lstXYZ(0).minx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
        txt = txt.Replace("[newY]", FormatNumber(lstXYZ(0).miny, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf

        ' For strings, "> """ holds for any non-empty template. If a plunge template exists, it
        ' moves to the first start point. Otherwise the plunge is a cutting move to that point.
        ' Either way, the move counts once in _CutSegmentCount.
        If post.MoveBeforePlunge > "" Then
            txt = txt & post.MoveBeforePlunge.Replace("[newX]", FormatNumber(lstXYZ(0).minx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newY]", FormatNumber(lstXYZ(0).miny, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newZ]", FormatNumber(auto_Shift_Z + lstXYZ(0).minz, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf

            _CutSegmentCount += 1
        Else


            If post.CuttingCommad > "" Then
                txt = txt & post.CuttingCommad.Replace("[newX]", FormatNumber(lstXYZ(0).minx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                txt = txt.Replace("[newY]", FormatNumber(lstXYZ(0).miny, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                ' Z is rounded to vStep before formatting, so a value such as 12.99999 prints as
                ' 13.000 rather than carrying float noise.
                txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + lstXYZ(0).minz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
                _CutSegmentCount += 1
            End If

        End If


        ' Emits the start point of every later segment. Only the second point uses MoveAfterCut,
        ' and only when that template is defined. Example: with four segments, index 1 uses
        ' MoveAfterCut and indexes 2 and 3 use CuttingCommad.
        For xy = 1 To lstXYZ.Count - 1
            If (xy = 1 And post.MoveAfterCut > "") Then
                txt = txt & post.MoveAfterCut.Replace("[newX]", FormatNumber(lstXYZ(xy).minx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                txt = txt.Replace("[newY]", FormatNumber(lstXYZ(xy).miny, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + lstXYZ(xy).minz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
                _CutSegmentCount += 1

            Else
                If lstXYZ(xy).isArc Then
                    MessageBox.Show("Circle Command here")
                End If

                If post.CuttingCommad > "" Then
                    txt = txt & post.CuttingCommad.Replace("[newX]", FormatNumber(lstXYZ(xy).minx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                    txt = txt.Replace("[newY]", FormatNumber(lstXYZ(xy).miny, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
                    txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + lstXYZ(xy).minz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
                    _CutSegmentCount += 1
                End If

            End If

        Next


        ' The loop above only visited start points, so the chain's final end point is cut here.
        ' Example: for segments A→B, B→C and C→D, the moves are A (plunge), B, C, then D.
        If post.CuttingCommad > "" Then
            txt = txt & post.CuttingCommad.Replace("[newX]", FormatNumber(lstXYZ(lstXYZ.Count - 1).maxx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newY]", FormatNumber(lstXYZ(lstXYZ.Count - 1).maxy, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + lstXYZ(lstXYZ.Count - 1).maxz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
            _CutSegmentCount += 1
        End If
        ' The rapid and the after block both sit at the last end point and its Z. Each is followed
        ' by a blank line that separates this chain from the next one in the output.
        If post.RapidCommand > "" Then
            txt = txt & post.RapidCommand.Replace("[newX]", FormatNumber(lstXYZ(lstXYZ.Count - 1).maxx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newY]", FormatNumber(lstXYZ(lstXYZ.Count - 1).maxy, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + lstXYZ(lstXYZ.Count - 1).maxz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf & vbCrLf
        End If

        If post.AfterMoveBlock > "" Then
            txt = txt & post.AfterMoveBlock.Replace("[newX]", FormatNumber(lstXYZ(lstXYZ.Count - 1).maxx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newY]", FormatNumber(lstXYZ(lstXYZ.Count - 1).maxy, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + lstXYZ(lstXYZ.Count - 1).maxz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf & vbCrLf
        End If
        ' The finished text for this chain goes to AddToCNC under its layer and material.
        AddToCNC(txt, layerName, Material_Key)
    End Sub
    Private Function inlineLine(xyz As minMax, post As clsPost)
    End Function
    ''' <summary>
    ''' xyz describes an arc: min is the start, max is the end and (Vx, Vy) is a point on the arc.
    ''' Only that middle point is shifted by the offsets here, and no scaling is applied. The result
    ''' is a String, or Nothing when the arc is shorter than 0.01.
    ''' </summary>
    Private Function inlineCircle(xyz As minMax, post As clsPost, Direction As Integer, lstXYZ As List(Of minMax), Material_Key As String, LayerName As String)
        ErrorSub = "inlineCircle"
        Dim txt As String = ""
        Dim i, j As Double
        Dim x As Integer
        Dim vStep As Integer = post.RoundTo

        xyz.Vx = xyz.Vx + OffSetX
        xyz.Vy = xyz.Vy + OffsetY

        ' xyz is replaced by the Circumcenter result. Its CenterX, CenterY and Radius are the
        ' values read from here on.
        xyz = Circumcenter(xyz)
        Dim angle1 As Double = GetAngle4(xyz.CenterX, xyz.CenterY, xyz.minx, xyz.miny)
        Dim angle2 As Double = GetAngle4(xyz.CenterX, xyz.CenterY, xyz.maxx, xyz.maxy)

        Dim angleStart As Double = angle1 - angle2
        If xyz.Length < 0.01 Then Exit Function
        Direction = Direction - 1
        If isLeft(xyz) = True Then
            If Math.Abs(xyz.GetArcHeight - xyz.Radius) <= 0.001 Then
                Direction = 1


            Else
                Direction = 0
            End If

        Else
            If Math.Abs(xyz.GetArcHeight - xyz.Radius) <= 0.001 Then
                Direction = 0
            Else
                Direction = 1
                If angle1 < 0 Then
                    Direction = 0
                End If
                If angle1 > 0 Then
                    Direction = 1
                End If
            End If
        End If

        Dim c = 0
        For c = 0 To lstXYZ.Count - 1
            If lstXYZ(c).isArc Then
                x = c

                Exit For
            End If

        Next
        ' This result decides the command. 0 selects CircleCommand and any other value selects
        ' CircleCommandCW.
        Direction = IsClockwise(xyz.CenterX, xyz.CenterY, xyz.minx, xyz.miny, xyz.Vx, xyz.Vy, xyz.maxx, xyz.maxy)


        i = xyz.CenterX - xyz.minx
        j = xyz.CenterY - xyz.miny


        ' When the post has no circle template, the arc is written as straight cutting moves by
        ' SegmentARC instead.
        If post.CircleCommand > "" Then
            If Direction = 0 Then

                ' BasicScript processes the template before the placeholders are filled. The
                ' X/Y/I/J/R replacement that follows is the same for both directions.
                txt = txt & BasicScript(post.CircleCommand, "CircleCommand")
                txt = txt.Replace("[newX]", FormatNumber(xyz.maxx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))

            Else
                txt = txt & BasicScript(post.CircleCommandCW, "CircleCommandCW")
                txt = txt.Replace("[newX]", FormatNumber(xyz.maxx, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))

            End If
            txt = txt.Replace("[newY]", FormatNumber(xyz.maxy, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            ' A fifth FormatNumber argument of False turns off digit grouping. That is why I, J
            ' and R need no comma stripping.
            txt = txt.Replace("[newI]", FormatNumber(i, vStep, TriState.UseDefault, TriState.UseDefault, TriState.False))
            txt = txt.Replace("[newJ]", FormatNumber(j, vStep, TriState.UseDefault, TriState.UseDefault, TriState.False))
            txt = txt.Replace("[NewR]", FormatNumber(xyz.Radius, vStep, TriState.UseDefault, TriState.UseDefault, TriState.False))
            ' [AnewI] and [AnewJ] receive the start point through the default string conversion,
            ' so they are not rounded to vStep.
            txt = txt.Replace("[AnewI]", xyz.minx)
            txt = txt.Replace("[AnewJ]", xyz.miny) & vbCrLf
            Return txt
        Else
            Console.WriteLine("Segment the arc here")
            txt = SegmentARC(xyz, post, Direction, lstXYZ, Material_Key, LayerName)
            Return txt
        End If


    End Function

    ''' <summary>
    ''' Writes one cutting command for each point of a polyline that approximates the arc. The arc
    ''' is subdivided into _CirSegments equal angle steps, and all points are cut at the arc's minz
    ''' plus the Zero_Z shift.
    ''' </summary>
    Private Function SegmentARC(xyz As minMax, post As clsPost, Direction As Integer, lstXYZ As List(Of minMax), Material_Key As String, LayerName As String)
        ErrorSub = "SegmentARC"
        Dim txt As String = ""
        Dim vStep As Integer = post.RoundTo
        Dim minX As Double = xyz.minx
        Dim minY As Double = xyz.miny
        Dim maxX As Double = xyz.maxx
        Dim maxY As Double = xyz.maxy
        Dim centerX As Double = xyz.CenterX
        Dim centerY As Double = xyz.CenterY
        Dim radius As Double = xyz.Radius
        Dim auto_Shift_Z As Double = 0

        ' Compute angles
        Dim startAngle As Double = Math.Atan2(minY - centerY, minX - centerX)
        ' Math.Atan2 returns angles in (-π, π], so the raw difference between the two angles can
        ' point the wrong way around the circle.
        Dim endAngle As Double = Math.Atan2(maxY - centerY, maxX - centerX)
        Console.WriteLine(LayerTemps(LayerName).ToolOffset)

        ' Ensure proper angle order for clockwise and counterclockwise motion
        If isLeft(xyz) = True Then
            If xyz.GetArcHeight < xyz.Radius Then
                Direction = 1
                If startAngle > endAngle Then
                    endAngle = endAngle + 2 * Math.PI
                End If
            Else
                Direction = 0
            End If
        Else
            If xyz.GetArcHeight < xyz.Radius Then
                Direction = 0

                If startAngle < endAngle Then startAngle = startAngle + 2 * Math.PI
            Else
                Direction = 1
            End If
        End If

        ' Total angular sweep
        Dim angularSweep As Double = endAngle - startAngle

        Dim arcHeight As Double = xyz.GetArcHeight
        If (Math.Abs(arcHeight - xyz.Radius) <= 0.001) Then
            Console.WriteLine("Half")
        ElseIf (15 <= (Math.Round(arcHeight, vStep) - Math.Round(xyz.Radius, vStep)) / (2 * xyz.Radius)) Then
            Console.WriteLine("Outside Half")

        ElseIf (Math.Abs(arcHeight - xyz.Radius) Mod 2 * xyz.Radius) = 1 Then
            Console.WriteLine("bypass")

        End If
        If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True")) = True Then
            auto_Shift_Z = Math.Round(frmMain.Material.Item(Material_Key)._Thicknes * Scale2, vStep)
        End If
        Dim arcLength = radius * angularSweep
        Dim tolerance As Double = 0.01
        ' The angle step is the signed sweep divided by _CirSegments. Example: a 20° sweep with 10
        ' segments gives steps of 2°.
        Dim total_segments As Integer = _CirSegments
        Dim angleIncrement As Double = angularSweep / total_segments
        Dim path As New GraphicsPath()
        ' The path begins with a line from the stored start point to the circle point at
        ' startAngle. When the radius matches, the two points coincide. Coordinates are converted
        ' to Single, which keeps about seven significant digits.
        path.AddLine(CSng(minX), CSng(minY), CSng(centerX + radius * Math.Cos(startAngle)), CSng(centerY + radius * Math.Sin(startAngle)))
        For i As Integer = 1 To total_segments
            Dim currentAngle As Double = startAngle + i * angleIncrement
            Dim x As Double = centerX + radius * Math.Cos(currentAngle)
            Dim y As Double = centerY + radius * Math.Sin(currentAngle)
            path.AddLine(path.GetLastPoint.X, path.GetLastPoint.Y, CSng(x), CSng(y))
        Next

        ' Each entry in PathPoints becomes one cutting command at the same Z.
        For Each pt As PointF In path.PathPoints
            Console.WriteLine($"X: {pt.X}, Y: {pt.Y}")
            txt = txt & post.CuttingCommad.Replace("[newX]", FormatNumber(pt.X, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newY]", FormatNumber(pt.Y, vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", ""))
            txt = txt.Replace("[newZ]", FormatNumber(Math.Round(auto_Shift_Z + xyz.minz, vStep), vStep, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")) & vbCrLf
            _CutSegmentCount += 1
        Next

        Return txt

    End Function
    ''' <summary>
    ''' Returns the arc as a list of _CirSegments chords. In each chord, min is the previous path
    ''' point and max is the next point on the circle. Both angles are first moved into [0, 2π), and
    ''' the sweep is measured counterclockwise from start to end.
    ''' </summary>
    Private Function SegmentARCRaster(xyz As minMax)
        ErrorSub = "SegmentARCRaster"
        Dim txt As String = ""
        Dim minX As Double = xyz.minx
        Dim minY As Double = xyz.miny
        Dim maxX As Double = xyz.maxx
        Dim maxY As Double = xyz.maxy
        Dim centerX As Double = xyz.CenterX
        Dim centerY As Double = xyz.CenterY
        Dim radius As Double = xyz.Radius
        Dim auto_Shift_Z As Double = 0

        ' Compute angles
        Dim startAngle As Double = Math.Atan2(minY - centerY, minX - centerX)
        Dim endAngle As Double = Math.Atan2(maxY - centerY, maxX - centerX)

        ' Ensure proper angle order for clockwise and counterclockwise motion
        If startAngle < 0 Then startAngle += 2 * Math.PI
        If endAngle < 0 Then endAngle += 2 * Math.PI
        Dim totalAngularSweep As Double
        If endAngle >= startAngle Then
            totalAngularSweep = endAngle - startAngle
        Else
            totalAngularSweep = endAngle + 2 * Math.PI - startAngle
        End If

        ' When the arc height is at least the radius, the arc is more than half a circle. If the
        ' counterclockwise sweep is then under π, the complement is taken and start and end are
        ' swapped. A minor arc with a sweep over π gets the same treatment. Example: start 0° and
        ' end 270° on a minor arc give a sweep of 90° that runs from 270° to 360°.
        If (xyz.GetArcHeight >= xyz.Radius) Then
            If totalAngularSweep < Math.PI Then
                totalAngularSweep = 2 * Math.PI - totalAngularSweep

                Dim temp = startAngle
                startAngle = endAngle
                endAngle = temp

            End If
        Else

            If totalAngularSweep > Math.PI Then
                totalAngularSweep = 2 * Math.PI - totalAngularSweep

                Dim temp = startAngle
                startAngle = endAngle
                endAngle = temp

            End If
        End If
        Dim arcLength = radius * totalAngularSweep
        Dim tolerance As Double = 0.01
        Dim total_segments As Integer = _CirSegments
        Dim angleIncrement As Double = totalAngularSweep / total_segments
        Dim path As New GraphicsPath()
        Dim minmax As New minMax
        Dim GCODE_PointList_Arc As New List(Of minMax)
        ' The opening line from the stored start point only seeds the path. The first chord starts
        ' at the circle point for startAngle, so after a swap the returned list runs from the
        ' original end back toward the start.
        path.AddLine(CSng(minX), CSng(minY), CSng(centerX + radius * Math.Cos(startAngle)), CSng(centerY + radius * Math.Sin(startAngle)))
        For i As Integer = 1 To total_segments
            Dim currentAngle As Double = startAngle + i * angleIncrement
            Dim x As Double = centerX + radius * Math.Cos(currentAngle)
            Dim y As Double = centerY + radius * Math.Sin(currentAngle)
            minmax = New minMax()
            minmax.minx = path.GetLastPoint.X
            minmax.miny = path.GetLastPoint.Y
            minmax.maxx = x
            minmax.maxy = y
            GCODE_PointList_Arc.Add(minmax)
            path.AddLine(path.GetLastPoint.X, path.GetLastPoint.Y, CSng(x), CSng(y))
        Next
        Console.WriteLine("Polyline")
        For j As Integer = 0 To GCODE_PointList_Arc.Count - 1
            Console.WriteLine(GCODE_PointList_Arc(j).minx & "," & GCODE_PointList_Arc(j).miny)
        Next
        Console.WriteLine("c")
        Return GCODE_PointList_Arc

    End Function
    ''' <summary>
    ''' Produces chords the same way as SegmentARCRaster, but without the swap. xyz1 collects
    ''' center, start, middle, end and center again as the input to PolygonWinding.
    ''' </summary>
    Private Function SegmentARCRaster2(xyz As minMax)
        ErrorSub = "SegmentARCRaster"
        Dim txt As String = ""
        Dim minX As Double = xyz.minx
        Dim minY As Double = xyz.miny
        Dim maxX As Double = xyz.maxx
        Dim maxY As Double = xyz.maxy
        Dim centerX As Double = xyz.CenterX
        Dim centerY As Double = xyz.CenterY
        Dim radius As Double = xyz.Radius
        Dim auto_Shift_Z As Double = 0

        ' Compute angles
        Dim startAngle As Double = Math.Atan2(minY - centerY, minX - centerX)
        Dim endAngle As Double = Math.Atan2(maxY - centerY, maxX - centerX)

        Dim xyz1 As New List(Of minMax)
        Dim minmax As New minMax
        minmax = New minMax()
        minmax.minx = xyz.CenterX
        minmax.miny = xyz.CenterY
        minmax.minz = xyz.minz
        xyz1.Add(minmax)

        minmax.minx = xyz.minx
        minmax.miny = xyz.miny
        minmax.minz = xyz.minz
        xyz1.Add(minmax)

        minmax = New minMax()
        minmax.minx = xyz.Vx
        minmax.miny = xyz.Vy
        minmax.minz = xyz.minz
        xyz1.Add(minmax)


        minmax = New minMax()
        minmax.minx = xyz.maxx
        minmax.miny = xyz.maxy
        minmax.minz = xyz.minz
        xyz1.Add(minmax)

        minmax = New minMax()
        minmax.minx = xyz.CenterX
        minmax.miny = xyz.CenterY
        minmax.minz = xyz.minz
        xyz1.Add(minmax)
        Dim arcHeight2 As Double = xyz.GetArcHeight
        Dim el = endAngle + 0
        Dim st = startAngle
        Dim dir As Integer = PolygonWinding(xyz1)
        Console.WriteLine(xyz.GetArcHeight)
        ' Both branches raise the end angle by 2π when it lies below the start, so the sweep is
        ' always the counterclockwise one, in [0, 2π), whatever the arc height. Example: start 90°
        ' and end 0° give a 270° sweep.
        If xyz.GetArcHeight < xyz.Radius Then
            If startAngle > endAngle Then
                endAngle = endAngle + 2 * Math.PI
            End If
        Else
            Console.WriteLine("What To do?")
            If startAngle > endAngle Then
                endAngle = endAngle + 2 * Math.PI
            End If
        End If

        ' Total angular sweep
        Dim angularSweep As Double = endAngle - startAngle

        Dim arcLength = radius * angularSweep
        Dim tolerance As Double = 0.01
        Dim total_segments As Integer = _CirSegments
        Dim angleIncrement As Double = angularSweep / total_segments
        Dim path As New GraphicsPath()
        Dim minmax2 As New minMax
        Dim GCODE_PointList_Arc As New List(Of minMax)
        ' Because nothing is swapped, the returned chords run from the start angle toward the end
        ' angle, with _CirSegments entries in total.
        path.AddLine(CSng(minX), CSng(minY), CSng(centerX + radius * Math.Cos(startAngle)), CSng(centerY + radius * Math.Sin(startAngle)))
        For i As Integer = 1 To total_segments
            Dim currentAngle As Double = startAngle + i * angleIncrement
            Dim x As Double = centerX + radius * Math.Cos(currentAngle)
            Dim y As Double = centerY + radius * Math.Sin(currentAngle)
            minmax2 = New minMax()
            minmax2.minx = path.GetLastPoint.X
            minmax2.miny = path.GetLastPoint.Y
            minmax2.maxx = x
            minmax2.maxy = y
            GCODE_PointList_Arc.Add(minmax2)
            path.AddLine(path.GetLastPoint.X, path.GetLastPoint.Y, CSng(x), CSng(y))
        Next
        Console.WriteLine("Polyline")
        For j As Integer = 0 To GCODE_PointList_Arc.Count - 1
            Console.WriteLine(GCODE_PointList_Arc(j).minx & "," & GCODE_PointList_Arc(j).miny)
        Next
        Console.WriteLine("c")
        Return GCODE_PointList_Arc

    End Function

End Class
