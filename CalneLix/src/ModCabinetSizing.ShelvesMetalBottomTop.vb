' Writes flat cutting outlines for cabinet parts (a metal drawer bottom and backs, a filler,
' adjustable and fixed shelves, and a top) into the shared DXF writer. Each routine reads sizes
' from cb.Parts by part name and feature settings from cb.FetureList. It builds points at Z equal
' to the negative material thickness and hands rectangles, circles or closed polylines to DXF, on
' a layer named CutLayer plus the thickness. Cabinet types whose name contains "Corner" are sent
' to separate corner routines. Some routines first run a feature script and stop there unless that
' feature's useDefault is True. MetalBottomDXF is the only routine here that calls DXF.WriteDXF
' and appends rows to the shared csv string; the others add geometry without saving a file.
Imports System
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System.Math
Imports devDept.Eyeshot.Translators
Imports netDxf
Imports netDxf.Blocks
Imports netDxf.Entities
Imports netDxf.IO
Imports netDxf.Tables
Partial Module ModCabinetSizing 'Partial
    ''' <summary>
    ''' Draws the metal bottom outline and its optional holes, then saves it and adds a csv row. It
    ''' then draws, saves and lists one metal back per drawer, using Number in every file name.
    ''' </summary>
    Private Sub MetalBottomDXF(cb As clsCabinet, Number As Integer)        'Write Metal Bottom

        Dim MB As New MetalBox
        Dim OriginPoint As New XYZ
        Dim SecondPoint As New XYZ

        ' Hole layout, script choice and back settings all come from the "MetalBox" feature entry.
        MB = cb.FetureList("MetalBox")
        OriginPoint.X = 0
        OriginPoint.Y = 0
        ' Both corners sit at Z equal to minus the bottom's thickness. The rectangle therefore
        ' spans from the origin to the part's X by Y at full thickness depth.
        OriginPoint.Z = -1 * cb.Parts("Metal Bottom").MaterialThickness
        SecondPoint.X = cb.Parts("Metal Bottom").X
        SecondPoint.Y = cb.Parts("Metal Bottom").Y
        SecondPoint.Z = -1 * cb.Parts("Metal Bottom").MaterialThickness
        ' Layer suffix is the thickness with "." turned into "_", e.g. 0.75 gives CutLayer &
        ' "0_75". The metal back outlines below use the back's own thickness for their suffix.
        Dim thick As String = cb.Parts("Metal Bottom").MaterialThickness.ToString.Replace(".", "_")
        DXF.WriteRectangle(OriginPoint, SecondPoint, CutLayer & thick)

        ' When useDefault is False, the sub returns here. The holes, the file save and the csv
        ' rows for both the bottom and every back are then skipped for this cabinet.
        If MB.UseScript Then  'dcoe Script

            RunScript(MB.ScriptName, cb, "MetalBottom")
            If MB.useDefault = False Then Exit Sub

        End If

        ' Places four holes, mirrored left and right. X is InsetFormEdge from each side edge, and
        ' Y is DistanceFromBack and DistanceFromBack − DistanceBetween. For example, width 20,
        ' inset 1, DistanceFromBack 10 and DistanceBetween 6 give holes at (1,10), (1,4), (19,10)
        ' and (19,4).
        If MB.AddHoles Then

            OriginPoint.X = MB.InsetFormEdge
            OriginPoint.Y = MB.DistanceFromBack
            OriginPoint.Z = -1 * MB.Depth
            ' The radius travels to WriteCircle on the point itself. Z is set to minus MB.Depth
            ' rather than the part thickness.
            OriginPoint.radius = MB.Diameter / 2
            DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

            OriginPoint.X = MB.InsetFormEdge
            OriginPoint.Y = MB.DistanceFromBack - MB.DistanceBetween
            OriginPoint.Z = -1 * MB.Depth
            OriginPoint.radius = MB.Diameter / 2
            DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

            OriginPoint.X = cb.Parts("Metal Bottom").X - MB.InsetFormEdge
            OriginPoint.Y = MB.DistanceFromBack
            OriginPoint.Z = -1 * MB.Depth
            OriginPoint.radius = MB.Diameter / 2
            DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

            OriginPoint.X = cb.Parts("Metal Bottom").X - MB.InsetFormEdge
            OriginPoint.Y = MB.DistanceFromBack - MB.DistanceBetween
            OriginPoint.Z = -1 * MB.Depth
            OriginPoint.radius = MB.Diameter / 2
            DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

        End If

        Dim PartName As String = "Metal Bottom"

        ' The path is SettingsFolder\DXF\Metal Bottom_<Number>.dxf.
        DXF.WriteDXF(SettingsFolder & "\DXF\" & PartName & "_" & Number & ".dxf")
        ' The row holds these fields in order: file name, part name, Y then X, the thickness, the
        ' thickness joined with the material name, a literal 2, the quantity, then "0, 0, F". The
        ' quantity is part Qty × cabinet Qty, so 1 × 3 gives 3.
        csv &= PartName & "_" & Number & ".dxf," & PartName & "," & cb.Parts(PartName).Y & "," & cb.Parts(PartName).X & "," & cb.Parts(PartName).MaterialThickness & "," & cb.Parts(PartName).MaterialThickness & " " & cb.Parts(PartName).MaterialName & ",2," & cb.Parts(PartName).Qty * cb.Qty & ", 0, 0, F" & vbNewLine

        PartName = "Metal Back"

        ' Back heights come from the drawer layout at index DrawerCount − 1, with one entry i per
        ' drawer. For example, DrawerCount 3 reads lstDrawerTypes(2) entries 0, 1 and 2. With
        ' DrawerCount 0 the loop does not run, so no back file or row is written.
        For i As Integer = 0 To cb.DrawerStyle.DrawerCount - 1

            ' These lines write the sizes into the shared "Metal Back" part, so the csv row below
            ' reads them. After the loop, that part keeps the last drawer's height.
            cb.Parts(PartName).X = cb.Parts("Metal Bottom").X
            cb.Parts(PartName).Y = cb.DrawerStyle.lstDrawerTypes(cb.DrawerStyle.DrawerCount - 1).lstDrawerType(i).BoxHeight

            OriginPoint.X = 0
            OriginPoint.Y = 0
            OriginPoint.Z = -1 * cb.Parts("Metal Back").MaterialThickness
            SecondPoint.X = cb.Parts(PartName).X
            SecondPoint.Y = cb.Parts(PartName).Y
            SecondPoint.Z = -1 * cb.Parts("Metal Back").MaterialThickness
            DXF.WriteRectangle(OriginPoint, SecondPoint, CutLayer & cb.Parts("Metal Back").MaterialThickness.ToString.Replace(".", "_"))

            ' The X positions reuse the bottom's width and inset, which match because the back's X
            ' was just set to the bottom's X. Y is BackHoleUp and BackHoleUp + BackSpacing,
            ' measured up from the back's lower edge.
            If MB.AddBackHoles Then

                OriginPoint.X = MB.InsetFormEdge
                OriginPoint.Y = MB.BackHoleUp
                OriginPoint.Z = -1 * MB.Depth
                OriginPoint.radius = MB.Diameter / 2
                DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

                OriginPoint.X = MB.InsetFormEdge
                OriginPoint.Y = MB.BackHoleUp + MB.BackSpacing
                OriginPoint.Z = -1 * MB.Depth
                OriginPoint.radius = MB.Diameter / 2
                DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

                OriginPoint.X = cb.Parts("Metal Bottom").X - MB.InsetFormEdge
                OriginPoint.Y = MB.BackHoleUp
                OriginPoint.Z = -1 * MB.Depth
                OriginPoint.radius = MB.Diameter / 2
                DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

                OriginPoint.X = cb.Parts("Metal Bottom").X - MB.InsetFormEdge
                OriginPoint.Y = MB.BackHoleUp + MB.BackSpacing
                OriginPoint.Z = -1 * MB.Depth
                OriginPoint.radius = MB.Diameter / 2
                DXF.WriteCircle(OriginPoint, MB.LayerName, "T")

            End If

            ' No separator goes between the part name and the index. With i 0 and Number 5 this
            ' gives "Metal Back0_5.dxf".
            DXF.WriteDXF(SettingsFolder & "\DXF\" & PartName & i & "_" & Number & ".dxf")
            ' Like the bottom row, this quantity is part Qty times cabinet Qty.
            csv &= PartName & i & "_" & Number & ".dxf," & PartName & "," & cb.Parts(PartName).Y & "," & cb.Parts(PartName).X & "," & cb.Parts(PartName).MaterialThickness & "," & cb.Parts(PartName).MaterialThickness & " " & cb.Parts(PartName).MaterialName & ",2," & cb.Parts(PartName).Qty * cb.Qty & ", 0, 0, F" & vbNewLine

        Next

    End Sub
    ''' <summary>
    ''' Draws a filler rectangle sized from the cabinet's Height (as X) and Depth (as Y). Only the
    ''' thickness is read from the Filler part. No file is saved.
    ''' </summary>
    Private Sub FillerDXF(cb As clsCabinet)
        Dim OriginPoint As New XYZ
        Dim SecondPoint As New XYZ

        OriginPoint.X = 0
        OriginPoint.Y = 0
        OriginPoint.Z = -1 * cb.Parts("Filler").MaterialThickness
        SecondPoint.X = cb.Height
        SecondPoint.Y = cb.Depth
        SecondPoint.Z = -1 * cb.Parts("Filler").MaterialThickness
        Dim thick As String = cb.Parts("Filler").MaterialThickness.ToString.Replace(".", "_")
        DXF.WriteRectangle(OriginPoint, SecondPoint, CutLayer & thick)

    End Sub
    ''' <summary>
    ''' The corner check comes before the script check, so corner shelves go to ShelfDXFCorner
    ''' without running the shelf script.
    ''' </summary>
    Private Sub ShelfDXF(cb As clsCabinet)
        Dim S As CutShelves = cb.FetureList("CutShelves")

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then

            ShelfDXFCorner(cb)
            Exit Sub

        End If

        If S.UseScript Then  'dcoe Script

            RunScript(S.ScriptName, cb, "Shelf")
            If S.useDefault = False Then Exit Sub

        End If

        Dim pts As New XYZ
        Dim lst As New List(Of XYZ)

        ' Builds five points, with the last repeating the first. This makes the polyline a closed
        ' rectangle from (0,0) to (X,Y).
        pts = New XYZ
        pts.X = 0
        pts.Y = 0
        pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = cb.Parts("Shelf").X
        pts.Y = 0
        pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = cb.Parts("Shelf").X
        pts.Y = cb.Parts("Shelf").Y
        pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = 0
        pts.Y = cb.Parts("Shelf").Y
        pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = 0
        pts.Y = 0
        pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        lst.Add(pts)

        Dim thick As String = cb.Parts("Shelf").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(lst, CutLayer & thick)

    End Sub
    ''' <summary>
    ''' Cuts a rabbet strip along each side edge of a fixed shelf, on the feature's own layer.
    ''' Corner cabinets are sent to BlindDadoFixedShelfCorner before the script check runs.
    ''' </summary>
    Private Sub FixedShelfRabit(cb As clsCabinet)

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then

            BlindDadoFixedShelfCorner(cb)
            Exit Sub

        End If

        Dim FS As FixedShelf = cb.FetureList("FixedShelves")

        If FS.UseScript Then  'dcoe Script

            RunScript(FS.ScriptName, cb, "FixedShelf")
            If FS.useDefault = False Then Exit Sub

        End If

        ' The setting is read as text with ".125" as the default and stored as a Double. It pads
        ' the pockets past the part edges.
        Dim Bit As Double = XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")

        ' Pockets are cut only when the dado has depth and DadoWidth is less than the shelf
        ' thickness. Otherwise the pocket Z below would be zero or above the surface.
        If FS.DadoDepth > 0 And FS.DadoWidth < cb.Parts("Fixed Shelves").MaterialThickness Then

            Dim OriginPoint As New XYZ
            Dim SecondPoint As New XYZ

            ' Pocket depth is thickness − |DadoWidth|. For thickness 0.75 and DadoWidth 0.25, Z is
            ' −0.5. The strip spans DadoDepth in from the edge and runs past the front, back and
            ' outer edge by Bit.
            OriginPoint.X = -1 * Bit
            OriginPoint.Y = -1 * Bit
            OriginPoint.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Abs(FS.DadoWidth))
            SecondPoint.X = FS.DadoDepth
            SecondPoint.Y = cb.Parts("Fixed Shelves").Y + Bit
            SecondPoint.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Abs(FS.DadoWidth))
            DXF.WriteRectangle(OriginPoint, SecondPoint, FS.LayerName)
            ' This is the mirrored strip on the right edge. For X 30, DadoDepth 0.375 and Bit
            ' 0.125, it spans X from 29.625 to 30.125, matching −0.125 to 0.375 on the left.
            OriginPoint.X = cb.Parts("Fixed Shelves").X - FS.DadoDepth
            OriginPoint.Y = -1 * Bit
            OriginPoint.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Abs(FS.DadoWidth))
            SecondPoint.X = cb.Parts("Fixed Shelves").X + Bit
            SecondPoint.Y = cb.Parts("Fixed Shelves").Y + Bit
            SecondPoint.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Abs(FS.DadoWidth))
            DXF.WriteRectangle(OriginPoint, SecondPoint, FS.LayerName)

        End If

    End Sub
    ''' <summary>
    ''' Outlines a fixed shelf. When DadoDepth &gt; 0, a notch DadoDepth wide and BlindStop deep is
    ''' taken from each end of the Y = 0 edge. Otherwise the outline is a plain rectangle.
    ''' </summary>
    Private Sub FixedShelfDXF(cb As clsCabinet)

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then

            FixedShelfDXFCorner(cb)
            Exit Sub

        End If

        Dim pts As New XYZ
        Dim lst As New List(Of XYZ)

        Dim RelifeX As Double = 0
        Dim RelifeY As Double = 0

        Dim FS As FixedShelf = cb.FetureList("FixedShelves")


        ' Traces (0,BS), (DD,BS), (DD,0), (X−DD,0), (X−DD,BS), (X,BS), then (X,Y), (0,Y) and back
        ' to (0,BS). For example, X 30, Y 22, DD 0.375 and BS 1 give notch corners at (0.375,1)
        ' and (29.625,1).
        If FS.DadoDepth > 0 Then

            RelifeX = 0
            RelifeY = FS.BlindStop

            pts = New XYZ
            pts.X = 0
            pts.Y = FS.BlindStop
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = FS.DadoDepth
            pts.Y = FS.BlindStop
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = FS.DadoDepth
            pts.Y = 0
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X - FS.DadoDepth
            pts.Y = 0
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X - FS.DadoDepth
            pts.Y = FS.BlindStop
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X
            pts.Y = FS.BlindStop
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

        Else

            pts = New XYZ
            pts.X = 0
            pts.Y = 0
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X
            pts.Y = 0
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

        End If

        pts = New XYZ
        pts.X = cb.Parts("Fixed Shelves").X
        pts.Y = cb.Parts("Fixed Shelves").Y
        pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = 0
        pts.Y = cb.Parts("Fixed Shelves").Y
        pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        lst.Add(pts)
        ' The closing point equals the start point of either branch, so the polyline closes.
        pts = New XYZ
        pts.X = RelifeX
        pts.Y = RelifeY
        pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        lst.Add(pts)

        Dim thick As String = cb.Parts("Fixed Shelves").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(lst, CutLayer & thick)

    End Sub
    ''' <summary>
    ''' Outlines a corner fixed shelf. It has two full outer edges plus an inner cut edge set in
    ''' from each side by the side panel's Y minus clear. For example, shelf Y 24, Left Side Y 23
    ''' and clear 0.75 give an inner Y of 1.75.
    ''' </summary>
    Private Sub FixedShelfDXFCorner(cb As clsCabinet)

        Dim pts As New XYZ
        Dim lst As New List(Of XYZ)
        Dim RelifeX As Double = 0
        Dim RelifeY As Double = 0
        Dim clear As Double = 0

        Dim BD As BlindDado
        Dim BackD As BackDado
        Dim FS As New FixedShelf
        FS = cb.FetureList("FixedShelves")
        BD = cb.FetureList("BlindDado")
        BackD = cb.FetureList("BackDado")
        ' The offset adds the back dado inset to the blind dado width. It is applied to both the
        ' left and right inner coordinates.
        clear = BackD.Inset + BD.Width

        ' With a dado, the inner edge steps by BlindStop − DadoDepth and a notch DadoDepth deep is
        ' cut where the shelf meets each side. The start point here must equal the final point
        ' added below so the outline closes.
        If FS.DadoDepth > 0 Then

            pts = New XYZ
            pts.X = 0
            pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear + FS.BlindStop - FS.DadoDepth
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

        Else

            pts = New XYZ
            pts.X = 0
            pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

        End If

        pts = New XYZ
        pts.X = 0
        pts.Y = cb.Parts("Fixed Shelves").Y
        pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = cb.Parts("Fixed Shelves").X
        pts.Y = cb.Parts("Fixed Shelves").Y
        pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        lst.Add(pts)
        pts = New XYZ
        pts.X = cb.Parts("Fixed Shelves").X
        pts.Y = 0
        pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        lst.Add(pts)

        If FS.DadoDepth > 0 Then

            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + clear + FS.BlindStop - FS.DadoDepth
            pts.Y = 0
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + clear + FS.BlindStop - FS.DadoDepth
            pts.Y = FS.DadoDepth
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + clear - FS.DadoDepth
            pts.Y = FS.DadoDepth
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

            ' Types containing "90" get an inner corner point at (inner X, inner Y), which gives
            ' an L shape. Without it, the outline runs straight from the right inner point to the
            ' left one.
            If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                pts = New XYZ
                pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + clear
                pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear
                pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
                lst.Add(pts)

            End If

        Else

            pts = New XYZ
            pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + clear
            pts.Y = 0
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

            If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                pts = New XYZ
                pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + clear
                pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear
                pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
                lst.Add(pts)

            End If

        End If

        ' These points mirror the right-side notch on the left edge. The last point repeats the
        ' first point, which closes the polyline.
        If FS.DadoDepth > 0 Then

            pts = New XYZ
            pts.X = FS.DadoDepth
            pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear - FS.DadoDepth
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = FS.DadoDepth
            pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear + FS.BlindStop - FS.DadoDepth
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)
            pts = New XYZ
            pts.X = 0
            pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear + FS.BlindStop - FS.DadoDepth
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

        Else

            pts = New XYZ
            pts.X = 0
            pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + clear
            pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            lst.Add(pts)

        End If

        Dim thick As String = cb.Parts("Fixed Shelves").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(lst, CutLayer & thick)

    End Sub
    ''' <summary>
    ''' Outlines a corner fixed shelf without dado notches. Its inner offset is the back dado inset
    ''' plus width only when BackDado.Cut is set; otherwise RightDado stays 0.
    ''' </summary>
    Private Sub FixedShelfDXFCorner2(cb As clsCabinet)

        Dim Pts As New XYZ
        Dim RightDado As Double
        Dim Lst As New List(Of XYZ)
        Dim FS As New FixedShelf
        Dim B As New BackDado
        FS = cb.FetureList("FixedShelves")
        B = cb.FetureList("BackDado")
        If B.Cut Then RightDado = B.Inset + B.Width

        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + RightDado
        Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Fixed Shelves").Y
        Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = cb.Parts("Fixed Shelves").X
        Pts.Y = cb.Parts("Fixed Shelves").Y
        Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = cb.Parts("Fixed Shelves").X
        Pts.Y = 0
        Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + RightDado
        Pts.Y = 0
        Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        Lst.Add(Pts)

        If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

            Pts = New XYZ
            Pts.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y + RightDado
            Pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + RightDado
            Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
            Lst.Add(Pts)

        End If

        ' Repeats the first point so the polyline closes.
        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y + RightDado
        Pts.Z = -1 * cb.Parts("Fixed Shelves").MaterialThickness
        Lst.Add(Pts)

        Dim thick As String = cb.Parts("Fixed Shelves").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(Lst, CutLayer & thick)

    End Sub
    ''' <summary>
    ''' Draws the corner adjustable shelf with the same shape as FixedShelfDXFCorner2. It adds
    ''' S.FromFront to both inner offsets, which moves the inner edge further out by that amount on
    ''' each side. No script is run here.
    ''' </summary>
    Private Sub ShelfDXFCorner(cb As clsCabinet)

        Dim Pts As New XYZ
        Dim RightDado As Double
        Dim Lst As New List(Of XYZ)
        Dim S As New CutShelves
        Dim B As New BackDado
        S = cb.FetureList("CutShelves")
        B = cb.FetureList("BackDado")
        ' RightDado stays 0 unless the back dado is cut, so only FromFront shifts the inner edge
        ' then.
        If B.Cut Then RightDado = B.Inset + B.Width

        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Shelf").Y - cb.Parts("Left Side").Y + RightDado + S.FromFront
        Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Shelf").Y
        Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = cb.Parts("Shelf").X
        Pts.Y = cb.Parts("Shelf").Y
        Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = cb.Parts("Shelf").X
        Pts.Y = 0
        Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        Lst.Add(Pts)
        Pts = New XYZ
        Pts.X = cb.Parts("Shelf").X - cb.Parts("Right Side").Y + RightDado + S.FromFront
        Pts.Y = 0
        Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        Lst.Add(Pts)

        If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

            Pts = New XYZ
            Pts.X = cb.Parts("Shelf").X - cb.Parts("Right Side").Y + RightDado + S.FromFront
            Pts.Y = cb.Parts("Shelf").Y - cb.Parts("Left Side").Y + RightDado + S.FromFront
            Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
            Lst.Add(Pts)

        End If

        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Shelf").Y - cb.Parts("Left Side").Y + RightDado + S.FromFront
        Pts.Z = -1 * cb.Parts("Shelf").MaterialThickness
        Lst.Add(Pts)

        Dim thick As String = cb.Parts("Shelf").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(Lst, CutLayer & thick)

    End Sub
    ''' <summary>
    ''' Outlines the top. When the blind dado is cut, a notch BD.Depth wide and BD.Blind deep is
    ''' taken at each end of the Y = 0 edge. Otherwise the outline is a rectangle. Corner cabinets
    ''' go to TopDXFCorner.
    ''' </summary>
    Private Sub TopDXF(cb As clsCabinet)

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then

            TopDXFCorner(cb)
            Exit Sub

        End If

        Dim Pts As New XYZ
        Dim lst As New List(Of XYZ)
        Dim Relife As Double
        Dim ThirdRelife As Double
        Dim BD As BlindDado = cb.FetureList("BlindDado")
        If BD.Cut Then

            ' ThirdRelife keeps BD.Blind so the final point (0, Blind) closes back onto the first
            ' notch point.
            Relife = BD.Depth
            ThirdRelife = BD.Blind
            Pts = New XYZ
            Pts.X = 0
            Pts.Y = BD.Blind
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
            Pts = New XYZ
            Pts.X = BD.Depth
            Pts.Y = BD.Blind
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
            Pts = New XYZ
            Pts.X = BD.Depth
            Pts.Y = 0
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
            Pts = New XYZ
            Pts.X = cb.Parts("Top").X - BD.Depth
            Pts.Y = 0
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
            Pts = New XYZ
            Pts.X = cb.Parts("Top").X - BD.Depth
            Pts.Y = BD.Blind
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
            Pts = New XYZ
            Pts.X = cb.Parts("Top").X
            Pts.Y = BD.Blind
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
        Else
            ' Relife and ThirdRelife are still 0 here, so the outline starts and ends at (0,0).
            Pts = New XYZ
            Pts.X = Relife
            Pts.Y = ThirdRelife
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)
            Pts = New XYZ
            Pts.X = cb.Parts("Top").X
            Pts.Y = 0
            Pts.Z = -1 * cb.Parts("Top").MaterialThickness
            lst.Add(Pts)

        End If
        Pts = New XYZ
        Pts.X = cb.Parts("Top").X
        Pts.Y = cb.Parts("Top").Y
        Pts.Z = -1 * cb.Parts("Top").MaterialThickness
        lst.Add(Pts)
        Pts = New XYZ
        Pts.X = 0
        Pts.Y = cb.Parts("Top").Y
        Pts.Z = -1 * cb.Parts("Top").MaterialThickness
        lst.Add(Pts)
        ' This point repeats the start of either branch, which closes the outline.
        Pts = New XYZ
        Pts.X = 0
        Pts.Y = ThirdRelife
        Pts.Z = -1 * cb.Parts("Top").MaterialThickness
        lst.Add(Pts)

        Dim thick As String = cb.Parts("Top").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(lst, CutLayer & thick)

    End Sub
End Module
