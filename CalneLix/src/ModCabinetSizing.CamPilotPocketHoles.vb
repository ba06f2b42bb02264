' Generates drilling and pocket-hole geometry for cabinet panels and writes it through
' DXF.WriteCircle and DXF.WritePolyLine. Most routines fetch their feature settings from
' cb.FetureList by a fixed key. They let a feature script run first through RunScript, and go on
' only if the feature's useDefault flag is set. They also check the feature's Cut flag before
' emitting anything. Hole rows share one layout: a hole at each end, inset from the panel edge,
' plus cnt evenly spaced holes centred on the panel's Y length, or a single centred hole when the
' two insets overlap. BackPocketHoles picks which back routines run from the cabinet's
' construction type.
Imports System.io
Imports System.math
Partial Module ModCabinetSizing


    '*********************************************************************************************************************
    'CamHolesTops(cb, "Top")
    Private Sub CamHolesTops(ByVal cb As clsCabinet, ByVal partname As String)
        ' Draws two rows of cam holes on the panel named by partname, one near X = 0 and one near
        ' the far X edge. Both rows run along the panel's Y length, on the cam layer with face
        ' code "T".
        Dim CamCon As New CamConector, PP As New XYZ, Zdis As Double = 0, i As Integer, Tx As Double, temp As Double, cnt As Integer
        Dim BD As Double = 0, loc As Double, depth As Double, j As Integer, cnt1 As Integer = 0
        depth = -1 * CamCon.CamHoleDepth
        ' The cabinet's CamConector settings replace the default instance, and every size and
        ' inset below comes from it.
        CamCon = DirectCast(cb.FetureList.Item("CamConector"), CamConector)
        If CamCon.UseScript Then
            RunScript(CamCon.ScriptName, cb, partname)
            ' When a script handles this feature, the built-in pattern still runs, but only if
            ' useDefault is set.
            If Not CamCon.useDefault Then Exit Sub
        End If
        ' Depth is negated so holes sit below the face at Z = -CamHoleDepth; it is read here,
        ' after the feature has been fetched from the cabinet.
        depth = -1 * CamCon.CamHoleDepth
        If CamCon.Cut = False Then Exit Sub

        ' cnt is how many Spacing gaps fit between the two end insets, rounded by CInt to the
        ' nearest whole number (midpoints go to the even number). Example: Y = 24, FrontBackInst =
        ' 2, Spacing = 5 gives 20 / 5 = 4, so cnt = 4.
        cnt = CInt((cb.Parts(partname).Y - CamCon.FrontBackInst * 2) / CamCon.Spacing)
        ' temp is the span covered by the cnt evenly spaced holes; continuing the example, 3 * 5 =
        ' 15.
        temp = (cnt - 1) * CamCon.Spacing
        ' Tx centres that span on the panel: (24 - 15) / 2 = 4.5, so the middle holes land at 4.5,
        ' 9.5, 14.5 and 19.5, between end holes at 2 and 22.
        Tx = (cb.Parts(partname).Y - temp) / 2

        ' When the two end insets together exceed the panel's length there is no room for a row,
        ' so a single hole goes at mid-length instead.
        If CamCon.FrontBackInst * 2 > cb.Parts(partname).Y Then
            PP.X = CamCon.EdgeInset + BD
            PP.Y = cb.Parts(partname).Y / 2
            PP.Z = depth
            PP.radius = CamCon.CamHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerName, "T")
        Else
            PP.X = CamCon.EdgeInset + BD
            PP.Y = CamCon.FrontBackInst
            PP.Z = depth
            PP.radius = CamCon.CamHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerName, "T")
            ' Each pass reuses PP, keeping X from the end hole and moving Y forward by one
            ' Spacing.
            For j = 0 To cnt - 1
                PP.Y = Tx
                PP.Z = depth
                PP.radius = CamCon.CamHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerName, "T")
                Tx = Tx + CamCon.Spacing
            Next
            ' The far end hole mirrors the near one at Y - FrontBackInst.
            PP.Y = cb.Parts(partname).Y - CamCon.FrontBackInst
            PP.Z = depth
            PP.radius = CamCon.CamHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerName, "T")
        End If

        ' Second row: Tx is recomputed because the first loop advanced it past the panel.
        BD = 0
        Tx = (cb.Parts(partname).Y - temp) / 2
        If CamCon.FrontBackInst * 2 > cb.Parts(partname).Y Then
            ' X is measured back from the Bottom part's X size, whichever panel partname names.
            PP.X = cb.Parts("Bottom").X - CamCon.EdgeInset + BD
            PP.Y = cb.Parts(partname).Y / 2
            PP.Z = depth
            PP.radius = CamCon.CamHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerName, "T")
        Else
            PP.X = cb.Parts("Bottom").X - CamCon.EdgeInset + BD
            PP.Y = CamCon.FrontBackInst
            PP.Z = depth
            PP.radius = CamCon.CamHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerName, "T")
            For j = 0 To cnt - 1
                PP.Y = Tx
                PP.Z = depth
                PP.radius = CamCon.CamHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerName, "T")
                Tx = Tx + CamCon.Spacing
            Next
            PP.Y = cb.Parts(partname).Y - CamCon.FrontBackInst
            PP.Z = depth
            PP.radius = CamCon.CamHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerName, "T")
        End If
    End Sub

    '*********************************************************************************************************************
    'CamHolesSides(cb, "Left Side")
    Private Sub CamHolesSides(ByVal cb As clsCabinet, ByVal partname As String)
        ' Draws the peg holes of the cam connection on the side panel named by partname. One row
        ' sits near X = 0, raised by the toe kick height when that notch is cut. The other sits
        ' near the far X edge and becomes short groups inside the top stretcher widths when a top
        ' stretcher is cut.
        Dim CamCon As New CamConector, TK As New ToeKickNotch, TS As New TopStrecher, DH As New DrawerHoles
        Dim i As Integer, Tx As Double, temp As Double, cnt As Integer, BD As Double = 0, loc As Double, depth As Double
        Dim j As Integer, cnt1 As Integer = 0, PP As New XYZ, Zdis As Double = 0
        depth = -1 * CamCon.CamHoleDepth
        TS = DirectCast(cb.FetureList.Item("TopStrecher"), TopStrecher)
        TK = DirectCast(cb.FetureList.Item("ToeKickNotch"), ToeKickNotch)
        DH = DirectCast(cb.FetureList.Item("DrawerHoles"), DrawerHoles)
        ' Feature settings are looked up by fixed keys; the default instances created above are
        ' replaced before use.
        CamCon = DirectCast(cb.FetureList.Item("CamConector"), CamConector)
        depth = -1 * CamCon.CamHoleDepth

        If CamCon.UseScript Then
            RunScript(CamCon.ScriptName, cb, partname)
            If Not CamCon.useDefault Then Exit Sub
        End If

        ' BD shifts only the first row, so that with a toe kick notch cut the holes move past the
        ' notch. Example: PegHoleInset 0.5 and TK.height 4 give X = 4.5.
        If TK.Cut Then BD = TK.height

        ' These holes use the peg depth and diameter rather than the cam-hole ones, and go on
        ' LayerNamePeg.
        depth = -1 * CamCon.PegHoleDepth
        If CamCon.Cut = False Then Exit Sub

        ' Same row layout as CamHolesTops: cnt gaps of Spacing between the FrontBackInst insets,
        ' centred starting at Tx.
        cnt = CInt((cb.Parts(partname).Y - CamCon.FrontBackInst * 2) / CamCon.Spacing)
        temp = (cnt - 1) * CamCon.Spacing
        Tx = (cb.Parts(partname).Y - temp) / 2

        If CamCon.FrontBackInst * 2 > cb.Parts(partname).Y Then
            PP.X = CamCon.PegHoleInset + BD
            PP.Y = cb.Parts(partname).Y / 2
            PP.Z = depth
            PP.radius = CamCon.PegHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
        Else
            PP.X = CamCon.PegHoleInset + BD
            PP.Y = CamCon.FrontBackInst
            PP.Z = depth
            PP.radius = CamCon.PegHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
            For j = 0 To cnt - 1
                PP.Y = Tx
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                Tx += + CamCon.Spacing
            Next
            PP.Y = cb.Parts(partname).Y - CamCon.FrontBackInst
            PP.Z = depth
            PP.radius = CamCon.PegHoleDiameter / 2
            DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
        End If

        ' BD is cleared so the far row is measured from the panel's X size alone; Tx is reset
        ' because the first loop moved it.
        BD = 0
        Tx = (cb.Parts(partname).Y - temp) / 2
        ' Without a top stretcher, the far row repeats the full-length pattern.
        If TS.Cut = False Then
            If CamCon.FrontBackInst * 2 > cb.Parts(partname).Y Then
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = cb.Parts(partname).Y / 2
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
            Else
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = CamCon.FrontBackInst
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                For j = 0 To cnt - 1
                    PP.Y = Tx
                    PP.Z = depth
                    PP.radius = CamCon.PegHoleDiameter / 2
                    DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                    Tx += + CamCon.Spacing
                Next
                PP.Y = cb.Parts(partname).Y - CamCon.FrontBackInst
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
            End If
        Else
            ' With a top stretcher, holes go only within the stretcher width at each end of Y, and
            ' optionally a second set is lowered by a drawer front height.
            Dim DC As Integer, DH1 As Double
            DC = cb.DrawerStyle.DrawerCount
            ' DH1 is the front height of the first entry in the last drawer type. DrawerCount must
            ' be at least 1, or the index DC - 1 falls outside the list.
            DH1 = cb.DrawerStyle.lstDrawerTypes(DC - 1).lstDrawerType(0).FrontHeight
            ' If the end insets don't fit inside the stretcher width, one hole goes at the centre
            ' of each stretcher strip, at Y = W / 2 and at Y = Y - W / 2.
            If CamCon.FrontBackInst * 2 > TS.Width Then
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = cb.Parts(partname).Y - TS.Width / 2
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = TS.Width / 2
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                ' With drawer holes cut and Stretcher = 1, one extra hole is drilled DH1 lower in
                ' X. It goes in the far-Y strip for the "Right Side" panel and in the near-Y strip
                ' for any other name.
                If DH.Cut And DH.Stretcher = 1 Then
                    PP.X = cb.Parts(partname).X - DH1 - CamCon.PegHoleInset + BD
                    If partname = "Right Side" Then
                        PP.Y = cb.Parts(partname).Y - TS.Width / 2
                    Else
                        PP.Y = TS.Width / 2
                    End If
                    PP.Z = depth
                    PP.radius = CamCon.PegHoleDiameter / 2
                    DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                End If
            Else
                ' Otherwise each stretcher strip gets two holes, EdgeInset in from each of its
                ' edges. With W = 4 and EdgeInset = 1 they fall at Y = 1 and 3, and at Y - 1 and Y
                ' - 3.
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = CamCon.EdgeInset
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = TS.Width - CamCon.EdgeInset
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = cb.Parts(partname).Y - CamCon.EdgeInset
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                PP.X = cb.Parts(partname).X - CamCon.PegHoleInset + BD
                PP.Y = cb.Parts(partname).Y - TS.Width + CamCon.EdgeInset
                PP.Z = depth
                PP.radius = CamCon.PegHoleDiameter / 2
                DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                ' The lowered pair copies the two holes of one strip only, chosen by the panel
                ' name as above.
                If DH.Cut And DH.Stretcher = 1 Then
                    PP.X = cb.Parts(partname).X - DH1 - CamCon.PegHoleInset + BD
                    If partname = "Right Side" Then
                        PP.Y = cb.Parts(partname).Y - CamCon.EdgeInset
                    Else
                        PP.Y = CamCon.EdgeInset
                    End If
                    PP.Z = depth
                    PP.radius = CamCon.PegHoleDiameter / 2
                    DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                    PP.X = cb.Parts(partname).X - DH1 - CamCon.PegHoleInset + BD
                    If partname = "Right Side" Then
                        PP.Y = cb.Parts(partname).Y - TS.Width + CamCon.EdgeInset
                    Else
                        PP.Y = TS.Width - CamCon.EdgeInset
                    End If
                    PP.Z = depth
                    PP.radius = CamCon.PegHoleDiameter / 2
                    DXF.WriteCircle(PP, CamCon.LayerNamePeg, "T")
                End If
            End If
        End If
    End Sub

    '*********************************************************************************************************************
    Private Sub BottomEdgeholes(ByVal cb As clsCabinet, ByVal partname As String)
        ' Draws pilot holes into the two end edges of the panel. Left-end holes go on a "--Left--"
        ' layer with face "L", and right-end holes on a "--Right--" layer with face "R".
        Dim PT As New PilotTopsBottom, TK As New ToeKickNotch, TS As New TopStrecher, DH As New DrawerHoles
        Dim i As Integer, Tx As Double, temp As Double, cnt As Integer, BD As Double = 0, loc As Double, depth As Double
        Dim j As Integer, cnt1 As Integer = 0, PP As New XYZ, Zdis As Double = 0, RT As New RecessTopBottom, Rd1 As Double
        depth = -1 * PT.Depth
        TS = DirectCast(cb.FetureList.Item("TopStrecher"), TopStrecher)
        TK = DirectCast(cb.FetureList.Item("ToeKickNotch"), ToeKickNotch)
        DH = DirectCast(cb.FetureList.Item("DrawerHoles"), DrawerHoles)
        RT = DirectCast(cb.FetureList.Item("RecessTopBottom"), RecessTopBottom)
        PT = DirectCast(cb.FetureList.Item("PilotTopsBottom"), PilotTopsBottom)


        If PT.UseScript Then
            RunScript(PT.ScriptName, cb, partname)
            If Not PT.useDefault Then Exit Sub
        End If
        ' Edge holes are drawn only when UseEdgeHoles is set, and then only if the feature is cut.
        If PT.UseEdgeHoles = False Then Exit Sub
        Dim temp1 As String
        depth = -1 * PT.Depth
        If PT.Cut = False Then Exit Sub

        ' Hole count and centring come from the Bottom part's Y length, with Inset and Space as
        ' the end inset and the pitch.
        cnt = CInt((cb.Parts("Bottom").Y - PT.Inset * 2) / PT.Space)
        temp = (cnt - 1) * PT.Space
        Tx = (cb.Parts("Bottom").Y - temp) / 2
        ' Coordinates are remapped for edge drilling. Z carries the position along the panel's X
        ' (-EdgeDepth at the left end, Bottom.X - EdgeDepth at the right), X carries the position
        ' along Y, and Y carries the drilling depth.
        If PT.Inset * 2 > cb.Parts(partname).Y Then
            PP.Z = -1 * PT.EdgeDepth
            ' Left-end X values are negated, mirroring the position along Y for the left face,
            ' while right-end values stay positive.
            PP.X = -1 * cb.Parts("Bottom").Y / 2
            PP.Y = depth
            PP.radius = PT.Diameter / 2
            temp1 = "--Left--" & PT.EdgeLayerName
            DXF.WriteCircle(PP, temp1, "L")
            PP.Z = cb.Parts("Bottom").X - PT.EdgeDepth
            PP.X = cb.Parts("Bottom").Y / 2
            PP.Y = depth
            PP.radius = PT.Diameter / 2
            temp1 = "--Right--" & PT.EdgeLayerName
            DXF.WriteCircle(PP, temp1, "R")
        Else
            PP.Z = -1 * PT.EdgeDepth
            PP.X = -1 * PT.Inset
            PP.Y = depth
            PP.radius = PT.Diameter / 2
            temp1 = "--Left--" & PT.EdgeLayerName
            DXF.WriteCircle(PP, temp1, "L")
            PP.Z = cb.Parts("Bottom").X - PT.EdgeDepth
            PP.X = PT.Inset
            PP.Y = depth
            PP.radius = PT.Diameter / 2
            temp1 = "--Right--" & PT.EdgeLayerName
            DXF.WriteCircle(PP, temp1, "R")
            ' Each pass writes a left and a right hole at the same position along Y, then advances
            ' Tx by Space.
            For j = 0 To cnt - 1
                PP.Z = -1 * PT.EdgeDepth
                PP.X = -1 * Tx
                PP.Y = depth
                PP.radius = PT.Diameter / 2
                temp1 = "--Left--" & PT.EdgeLayerName
                DXF.WriteCircle(PP, temp1, "L")
                PP.Z = cb.Parts("Bottom").X - PT.EdgeDepth
                PP.X = Tx
                PP.Y = depth
                PP.radius = PT.Diameter / 2
                temp1 = "--Right--" & PT.EdgeLayerName
                DXF.WriteCircle(PP, temp1, "R")
                Tx += + PT.Space
            Next
            PP.Z = -1 * PT.EdgeDepth
            ' The left copy of the far-end hole measures from the Right Side part's Y, while the
            ' right copy measures from partname's Y; both equal Y - Inset when those lengths
            ' match.
            PP.X = -1 * (cb.Parts("Right Side").Y - PT.Inset)
            PP.Y = depth
            PP.radius = PT.Diameter / 2
            temp1 = "--Left--" & PT.EdgeLayerName
            DXF.WriteCircle(PP, temp1, "L")
            PP.Z = cb.Parts("Bottom").X - PT.EdgeDepth
            PP.X = cb.Parts(partname).Y - PT.Inset
            PP.Y = depth
            PP.radius = PT.Diameter / 2
            temp1 = "--Right--" & PT.EdgeLayerName
            DXF.WriteCircle(PP, temp1, "R")
        End If
    End Sub

    '*********************************************************************************************************************
    ' PilotHolesTopBottom(cb, "Top")
    Private Sub PilotHolesTopBottom(ByVal cb As clsCabinet, ByVal partname As String)
        ' Draws pilot holes on the panel named by partname at the two X ends where the bottom and
        ' top meet it. The holes are centred on the Bottom part's thickness and pushed inward by
        ' recess and toe kick offsets.
        Dim PT As New PilotTopsBottom, TK As New ToeKickNotch, TS As New TopStrecher, DH As New DrawerHoles
        Dim i As Integer, Tx As Double, temp As Double, cnt As Integer, BD As Double = 0, loc As Double, depth As Double
        Dim j As Integer, cnt1 As Integer = 0, PP As New XYZ, Zdis As Double = 0, RT As New RecessTopBottom, Rd1 As Double
        Dim RTX As Double = 0, RTY As Double = 0
        depth = -1 * PT.Depth
        PT = DirectCast(cb.FetureList.Item("PilotTopsBottom"), PilotTopsBottom)
        TS = DirectCast(cb.FetureList.Item("TopStrecher"), TopStrecher)
        TK = DirectCast(cb.FetureList.Item("ToeKickNotch"), ToeKickNotch)
        DH = DirectCast(cb.FetureList.Item("DrawerHoles"), DrawerHoles)
        RT = DirectCast(cb.FetureList.Item("RecessTopBottom"), RecessTopBottom)
        ' Unlike the other routines here, Cut is checked before the script, so with Cut off no
        ' script runs.
        If PT.Cut = False Then Exit Sub
        If PT.UseScript Then
            RunScript(PT.ScriptName, cb, partname)
            If Not PT.useDefault Then Exit Sub
        End If
        ' RTX offsets the bottom row and RTY the top row; both stay zero unless the recess feature
        ' is cut.
        If RT.Cut Then
            RTX = RT.BottomDis
            RTY = RT.TopDis
        End If
        ' Toe kick height adds to the bottom offset. Example: thickness 0.75, BottomDis 0.5 and
        ' TK.height 4 give X = 0.375 + 4.5 = 4.875.
        If TK.Cut Then RTX += TK.height
        depth = -1 * PT.Depth
        cnt = CInt((cb.Parts("Bottom").Y - PT.Inset * 2) / PT.Space)
        temp = (cnt - 1) * PT.Space
        Tx = (cb.Parts("Bottom").Y - temp) / 2
        ' The single-hole test uses partname's Y, while the count and centring use the Bottom
        ' part's Y.
        If PT.Inset * 2 > cb.Parts(partname).Y Then  'Bottom
            PP.X = cb.Parts("Bottom").MaterialThickness / 2 + RTX
            PP.Y = cb.Parts("Bottom").Y / 2
            PP.Z = depth
            PP.radius = PT.Diameter / 2
            DXF.WriteCircle(PP, PT.LayerName, "T")
        Else
            PP.X = cb.Parts("Bottom").MaterialThickness / 2 + RTX
            PP.Y = PT.Inset
            PP.Z = depth
            PP.radius = PT.Diameter / 2
            DXF.WriteCircle(PP, PT.LayerName, "T")
            For j = 0 To cnt - 1
                PP.Y = Tx
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                Tx += + PT.Space
            Next
            PP.Y = cb.Parts(partname).Y - PT.Inset
            PP.Z = depth
            PP.radius = PT.Diameter / 2
            DXF.WriteCircle(PP, PT.LayerName, "T")
        End If
        ' From here RTX holds the top recess distance, which is subtracted from the far X edge
        ' along with half the thickness.
        RTX = RTY
        Tx = (cb.Parts("Bottom").Y - temp) / 2
        If TS.Cut = False Then  'Top
            If PT.Inset * 2 > cb.Parts(partname).Y Then
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = cb.Parts(partname).Y / 2
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
            Else
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = PT.Inset
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                For j = 0 To cnt - 1
                    PP.Y = Tx
                    PP.Z = depth
                    PP.radius = PT.Diameter / 2
                    DXF.WriteCircle(PP, PT.LayerName, "T")
                    Tx = Tx + PT.Space
                Next
                PP.Y = cb.Parts(partname).Y - PT.Inset
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
            End If
        Else
            ' DH1 comes from the last drawer type exactly as in CamHolesSides, and needs at least
            ' one drawer.
            Dim DC As Integer, DH1 As Double
            DC = cb.DrawerStyle.DrawerCount
            DH1 = cb.DrawerStyle.lstDrawerTypes(DC - 1).lstDrawerType(0).FrontHeight
            ' Within each stretcher strip there is one centred hole if two Inset widths overflow
            ' the strip, otherwise two holes Inset in from the strip's edges.
            If PT.Inset * 2 > TS.Width Then
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = cb.Parts(partname).Y - TS.Width / 2
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = TS.Width / 2
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                If DH.Cut And DH.Stretcher = 1 Then
                    PP.X = cb.Parts(partname).X - DH1 - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                    If partname = "Right Side" Then
                        PP.Y = cb.Parts(partname).Y - TS.Width / 2
                    Else
                        PP.Y = TS.Width / 2
                    End If
                    PP.Z = depth
                    PP.radius = PT.Diameter / 2
                    DXF.WriteCircle(PP, PT.LayerName, "T")
                End If
            Else
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = PT.Inset
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = TS.Width - PT.Inset
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = cb.Parts(partname).Y - PT.Inset
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                PP.X = cb.Parts(partname).X - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                PP.Y = cb.Parts(partname).Y - TS.Width + PT.Inset
                PP.Z = depth
                PP.radius = PT.Diameter / 2
                DXF.WriteCircle(PP, PT.LayerName, "T")
                ' The lowered pair, DH1 further down in X, goes into the far-Y strip on the Right
                ' Side and the near-Y strip otherwise.
                If DH.Cut And DH.Stretcher = 1 Then
                    PP.X = cb.Parts(partname).X - DH1 - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                    If partname = "Right Side" Then
                        PP.Y = cb.Parts(partname).Y - PT.Inset
                    Else
                        PP.Y = PT.Inset
                    End If
                    PP.Z = depth
                    PP.radius = PT.Diameter / 2
                    DXF.WriteCircle(PP, PT.LayerName, "T")
                    PP.X = cb.Parts(partname).X - DH1 - cb.Parts("Bottom").MaterialThickness / 2 - RTX
                    If partname = "Right Side" Then
                        PP.Y = cb.Parts(partname).Y - TS.Width + PT.Inset
                    Else
                        PP.Y = TS.Width - PT.Inset
                    End If
                    PP.Z = depth
                    PP.radius = PT.Diameter / 2
                    DXF.WriteCircle(PP, PT.LayerName, "T")
                End If
            End If
        End If

    End Sub

    '*********************************************************************************************************************
    'PocketHolesTopBottom(cb, "Top")
    Private Sub PocketHolesTopBottom(ByVal cb As clsCabinet, ByVal partname As String)
        ' Draws pocket holes as two-point polylines at both X ends of the panel. Each line runs
        ' over Length in X, from just above the surface at Z 0.01 down to Z -0.375 at Inset from
        ' the edge, so the deep end is nearest the edge.
        Dim PHTP As New PocketHolesTopsBottom, PT As XYZ = New XYZ, LN As New List(Of XYZ)
        Dim i As Integer, Tx As Double, temp As Double, cnt As Integer, BD As Double = 0, loc As Double, Shelfpins As Double
        Dim j As Integer, cnt1 As Integer = 0
        PHTP = DirectCast(cb.FetureList.Item("PocketHolesTopsBottom"), PocketHolesTopsBottom)

        If PHTP.UseScript Then
            RunScript(PHTP.ScriptName, cb, partname)
            If Not PHTP.useDefault Then Exit Sub
        End If

        If PHTP.Cut = False Then Exit Sub
        ' Interior holes use the common layout, with CornerInset as the end inset and Space as the
        ' pitch.
        cnt = CInt((cb.Parts(partname).Y - PHTP.CornerInset * 2) / PHTP.Space)
        temp = (cnt - 1) * PHTP.Space
        Tx = (cb.Parts(partname).Y - temp) / 2
        ' When twice CornerInset exceeds Tx, cnt1 = 1 drops the first and last interior holes.
        ' Example: Y = 24, CornerInset = 3, Space = 5 gives cnt = CInt(3.6) = 4 and Tx = 4.5.
        ' Since 6 > 4.5, only 9.5 and 14.5 remain between the corners at 3 and 21.
        If PHTP.CornerInset * 2 > Tx Then
            cnt1 = 1
        End If
        ' LN is cleared before every line so each polyline holds exactly two points, and a fresh
        ' XYZ is built for each point.
        LN.Clear()
        PT = New XYZ
        PT.X = cb.Parts(partname).X - PHTP.Inset - PHTP.Length
        PT.Y = cb.Parts(partname).Y - PHTP.CornerInset
        PT.Z = 0.01
        LN.Add(PT)
        PT = New XYZ
        PT.X = cb.Parts(partname).X - PHTP.Inset
        PT.Y = cb.Parts(partname).Y - PHTP.CornerInset
        PT.Z = -0.375
        LN.Add(PT)
        DXF.WritePolyLine(LN, PHTP.LayerName)
        ' Interior holes at the high-X end; with cnt1 = 1 the loop runs from 1 to cnt - 2.
        For j = cnt1 To cnt - 1 - cnt1
            LN.Clear()
            PT = New XYZ
            PT.X = cb.Parts(partname).X - PHTP.Inset - PHTP.Length
            PT.Y = Tx + PHTP.Space * j
            PT.Z = 0.01
            LN.Add(PT)
            PT = New XYZ
            PT.X = cb.Parts(partname).X - PHTP.Inset
            PT.Y = Tx + PHTP.Space * j
            PT.Z = -0.375
            LN.Add(PT)
            DXF.WritePolyLine(LN, PHTP.LayerName)
        Next
        LN.Clear()
        PT = New XYZ
        PT.X = cb.Parts(partname).X - PHTP.Inset - PHTP.Length
        PT.Y = PHTP.CornerInset
        PT.Z = 0.01
        LN.Add(PT)
        PT = New XYZ
        PT.X = cb.Parts(partname).X - PHTP.Inset
        PT.Y = PHTP.CornerInset
        PT.Z = -0.375
        LN.Add(PT)
        DXF.WritePolyLine(LN, PHTP.LayerName)

        ' Mirror set at the low-X end: each line starts at Inset + Length and ends at Inset.
        LN.Clear()
        PT = New XYZ
        PT.X = PHTP.Inset + PHTP.Length
        PT.Y = cb.Parts(partname).Y - PHTP.CornerInset
        PT.Z = 0.01
        LN.Add(PT)
        PT = New XYZ
        PT.X = PHTP.Inset
        PT.Y = cb.Parts(partname).Y - PHTP.CornerInset
        PT.Z = -0.375
        LN.Add(PT)
        DXF.WritePolyLine(LN, PHTP.LayerName)

        For j = cnt1 To cnt - 1 - cnt1
            LN.Clear()
            PT = New XYZ
            PT.X = PHTP.Inset + PHTP.Length
            PT.Y = Tx + PHTP.Space * j
            PT.Z = 0.01
            LN.Add(PT)
            PT = New XYZ
            PT.X = PHTP.Inset
            PT.Y = Tx + PHTP.Space * j
            PT.Z = -0.375
            LN.Add(PT)
            DXF.WritePolyLine(LN, PHTP.LayerName)
        Next

        LN.Clear()
        PT = New XYZ
        PT.X = PHTP.Inset + PHTP.Length
        PT.Y = PHTP.CornerInset
        PT.Z = 0.01
        LN.Add(PT)
        PT = New XYZ
        PT.X = PHTP.Inset
        PT.Y = PHTP.CornerInset
        PT.Z = -0.375
        LN.Add(PT)
        DXF.WritePolyLine(LN, PHTP.LayerName)
    End Sub

    '*********************************************************************************************************************
    Private Sub BackPocketHoles(ByVal cb As clsCabinet)
        ' Chooses which back pocket-hole routines run from the construction type and the OnSides
        ' and OnTopBottom flags. The order of the two calls differs by type, and construction
        ' types not listed draw nothing.
        Dim PHB As New PocketHolesBack, BDO As New BackDado
        PHB = DirectCast(cb.FetureList.Item("PocketHolesBack"), PocketHolesBack)
        BDO = DirectCast(cb.FetureList.Item("BackDado"), BackDado)
        If PHB.Cut = False Then Exit Sub
        Select Case cb.constructionType
            Case ConstyleType.sidesShelfType
                If PHB.OnSides Then PocketHolesBackSides(cb)
                ' topBottom = 2 requests holes at both X ends of the back.
                If PHB.OnTopBottom Then PocketHolesBackTopBottom(cb, 2)
            Case ConstyleType.TopBottom
                If PHB.OnTopBottom Then PocketHolesBackTopBottom(cb, 2)
                If PHB.OnSides Then PocketHolesBackSides(cb)
            Case ConstyleType.Sides
                If PHB.OnSides Then PocketHolesBackSides(cb)
            Case ConstyleType.leftSideTopBottom, ConstyleType.rightSideTopBottom
                If PHB.OnTopBottom Then PocketHolesBackTopBottom(cb, 2)
                If PHB.OnSides Then PocketHolesBackSides(cb)
        End Select
    End Sub

    '*********************************************************************************************************************
    Private Sub PocketHolesBackTopBottom(ByVal cb As clsCabinet, ByVal topBottom As Integer)
        ' Draws pocket holes on the Back part like PocketHolesTopBottom, but starting at Z 0
        ' instead of 0.01. topBottom selects the ends: 0 the high-X end only, 1 the low-X end
        ' only, 2 both.
        Dim PHT As New PocketHolesBack, PT As XYZ = New XYZ, LN As New List(Of XYZ)
        Dim i As Integer, Tx As Double, temp As Double, cnt As Integer, BD As Double = 0, loc As Double, Shelfpins As Double
        Dim j As Integer, cnt1 As Integer = 0
        PHT = DirectCast(cb.FetureList.Item("PocketHolesBack"), PocketHolesBack)

        If PHT.UseScript Then
            ' The script receives the fixed part name "Back".
            RunScript(PHT.ScriptName, cb, "Back")
            If Not PHT.useDefault Then Exit Sub
        End If

        If PHT.Cut = False Then Exit Sub
        cnt = CInt((cb.Parts("Back").Y - PHT.CornerInset * 2) / PHT.Space)
        temp = (cnt - 1) * PHT.Space
        Tx = (cb.Parts("Back").Y - temp) / 2
        ' The same corner-crowding rule as PocketHolesTopBottom drops the first and last interior
        ' holes.
        If PHT.CornerInset * 2 > Tx Then
            cnt1 = 1
        End If
        If topBottom = 2 Or topBottom = 0 Then
            LN.Clear()
            PT = New XYZ
            ' High-X end: each line starts Inset + Length from the far X edge and ends Inset from
            ' it.
            PT.X = cb.Parts("Back").X - PHT.Inset - PHT.Length
            PT.Y = cb.Parts("Back").Y - PHT.CornerInset
            PT.Z = 0
            LN.Add(PT)
            PT = New XYZ
            PT.X = cb.Parts("Back").X - PHT.Inset
            PT.Y = cb.Parts("Back").Y - PHT.CornerInset
            PT.Z = -0.375
            LN.Add(PT)
            DXF.WritePolyLine(LN, PHT.LayerName)
            For j = cnt1 To cnt - 1 - cnt1
                LN.Clear()
                PT = New XYZ
                PT.X = cb.Parts("Back").X - PHT.Inset - PHT.Length
                PT.Y = Tx + PHT.Space * j
                PT.Z = 0
                LN.Add(PT)
                PT = New XYZ
                PT.X = cb.Parts("Back").X - PHT.Inset
                PT.Y = Tx + PHT.Space * j
                PT.Z = -0.375
                LN.Add(PT)
                DXF.WritePolyLine(LN, PHT.LayerName)
            Next
            LN.Clear()
            PT = New XYZ
            PT.X = cb.Parts("Back").X - PHT.Inset - PHT.Length
            PT.Y = PHT.CornerInset
            PT.Z = 0
            LN.Add(PT)
            PT = New XYZ
            PT.X = cb.Parts("Back").X - PHT.Inset
            PT.Y = PHT.CornerInset
            PT.Z = -0.375
            LN.Add(PT)
            DXF.WritePolyLine(LN, PHT.LayerName)
        End If

        ' Low-X end lines start at Inset + Length and end at Inset, mirroring the high-X set.
        If topBottom = 2 Or topBottom = 1 Then
            LN.Clear()
            PT = New XYZ
            PT.X = PHT.Inset + PHT.Length
            PT.Y = cb.Parts("Back").Y - PHT.CornerInset
            PT.Z = 0
            LN.Add(PT)
            PT = New XYZ
            PT.X = PHT.Inset
            PT.Y = cb.Parts("Back").Y - PHT.CornerInset
            PT.Z = -0.375
            LN.Add(PT)
            DXF.WritePolyLine(LN, PHT.LayerName)

            For j = cnt1 To cnt - 1 - cnt1
                LN.Clear()
                PT = New XYZ
                PT.X = PHT.Inset + PHT.Length
                PT.Y = Tx + PHT.Space * j
                PT.Z = 0
                LN.Add(PT)
                PT = New XYZ
                PT.X = PHT.Inset
                PT.Y = Tx + PHT.Space * j
                PT.Z = -0.375
                LN.Add(PT)
                DXF.WritePolyLine(LN, PHT.LayerName)
            Next

            LN.Clear()
            PT = New XYZ
            PT.X = PHT.Inset + PHT.Length
            PT.Y = PHT.CornerInset
            PT.Z = 0
            LN.Add(PT)
            PT = New XYZ
            PT.X = PHT.Inset
            PT.Y = PHT.CornerInset
            PT.Z = -0.375
            LN.Add(PT)
            DXF.WritePolyLine(LN, PHT.LayerName)
        End If

    End Sub

End Module
