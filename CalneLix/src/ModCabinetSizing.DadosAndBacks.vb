' Generates machining geometry for cabinet grooves, pockets and back panel outlines. It writes
' rectangles and closed polylines through DXF, with a negative Z giving the cut depth. Each
' routine reads its settings from cb.FetureList by key and casts them to a feature type, then
' takes part sizes from cb.Parts by part name. Routines that support a feature script run it when
' UseScript is set and return unless useDefault is also set; whether that comes before or after
' the Cut check differs between routines. Depth problems only append warnings to the shared
' ErrorMessage. "Corner" in the cabinet type name sends top, bottom and blind dados to separate
' corner routines.
Partial Module ModCabinetSizing
    ''' <summary>
    ''' Cuts the back panel groove in one side panel. X runs along the side's length, and where it
    ''' starts and ends depends on cb.constructionType. Y is measured from one edge for any part
    ''' other than "Left Side" and mirrored from the Left Side width for "Left Side". Z is -(Depth +
    ''' Allowance).
    ''' </summary>
    Private Sub BackDadoSides(cb As clsCabinet, PartName As String)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        ' The setting is read as text with a default of ".125" and converted to Double. It is
        ' added past part ends so the cutter clears the edge, and subtracted from start positions.
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")

        Dim bds As New BackDado
        Dim tkn As New ToeKickNotch
        Dim ToeKickNotchDepth As Double = 0
        Dim RecessBottom As Double = 0
        Dim RecessTop As Double = 0
        Dim Allowance As Double = 0
        bds = cb.FetureList("BackDado")
        If bds.UseScript Then
            RunScript(bds.ScriptName, cb, PartName)
            If Not bds.useDefault Then Exit Sub
        End If
        If Not bds.Cut Then Exit Sub
        tkn = cb.FetureList("ToeKickNotch")
        Dim rtb As RecessTopBottom = cb.FetureList("RecessTopBottom")
        ' Toe kick and recess offsets stay at zero unless their features are cut.
        If tkn.Cut Then
            ToeKickNotchDepth = tkn.height
        End If
        If rtb.Cut Then
            RecessBottom = rtb.BottomDis
            RecessTop = rtb.TopDis
        End If
        If cb.constructionType = 1 Then
            RecessBottom = RecessBottom - cb.Parts("Bottom").MaterialThickness + BitAllowance + BitAllowance
            RecessTop = RecessTop - cb.Parts("Top").MaterialThickness + BitAllowance + BitAllowance
        End If
        Allowance = bds.Allowance
        ' This only records a warning; the groove is still written at the requested depth.
        If bds.Depth + Allowance > cb.Parts(PartName).MaterialThickness Then
            ErrorMessage = ErrorMessage & "Back Dado Depth for " & PartName & " is deeper than materialThickness" & vbCrLf
            ErrorMessage = ErrorMessage & "   Cabinet type: " & cb.CabinetType & vbCrLf
        End If
        ' A full dado forces the type 3 branch, where p1.X becomes -BitAllowance so the groove
        ' runs off both ends. The saved type is put back after all branches, so an early Exit Sub
        ' added between here and there would leave the cabinet's type changed.
        Dim savedConstructionType As Integer ' use for full back dado
        If bds.FullDado Then
            savedConstructionType = cb.constructionType
            cb.constructionType = 3
        End If


        ' Types 0 and 1 start past the bottom panel plus toe kick and recess, and stop short of
        ' the top by its thickness and RecessTop. Y example: Inset 0.5, Width 0.25, Allowance 0.01
        ' and side width 23 give 0.49 to 0.75 on other parts, and 22.51 to 22.25 on "Left Side".
        If cb.constructionType = 0 Or cb.constructionType = 1 Then
            p1.X = RecessBottom + ToeKickNotchDepth + cb.Parts("Bottom").MaterialThickness - BitAllowance
            p1.Y = bds.Inset - Allowance
            If PartName = "Left Side" Then p1.Y = cb.Parts("Left Side").Y - bds.Inset + Allowance
            p1.Z = -1 * (bds.Depth + Allowance)

            ' Prints the top stop position to the console; it has no effect on the geometry.
            Console.WriteLine(cb.Parts("Left Side").X - cb.Parts("Top").MaterialThickness)
            ' The end X uses the Left Side length whichever side PartName names.
            p2.X = cb.Parts("Left Side").X - cb.Parts("Top").MaterialThickness + BitAllowance - RecessTop
            p2.Y = bds.Inset + bds.Width
            If PartName = "Left Side" Then p2.Y = cb.Parts("Left Side").Y - bds.Inset - bds.Width
            p2.Z = -1 * (bds.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bds.LayerName)
        ElseIf cb.constructionType = 2 Then
            p1.X = ToeKickNotchDepth - BitAllowance
            p1.Y = bds.Inset - Allowance
            If PartName = "Left Side" Then p1.Y = cb.Parts("Left Side").Y - bds.Inset + Allowance
            p1.Z = -1 * (bds.Depth + Allowance)
            p2.X = cb.Parts("Left Side").X + BitAllowance
            p2.Y = bds.Inset + bds.Width
            If PartName = "Left Side" Then p2.Y = cb.Parts("Left Side").Y - bds.Inset - bds.Width
            p2.Z = -1 * (bds.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bds.LayerName)
        ElseIf cb.constructionType = 3 Then
            If Not bds.FullDado Then
                p1.X = RecessBottom + ToeKickNotchDepth + cb.Parts("Bottom").MaterialThickness - BitAllowance

            Else
                p1.X = -1 * BitAllowance
            End If
            p1.Y = bds.Inset - Allowance
            If PartName = "Left Side" Then p1.Y = cb.Parts("Left Side").Y - bds.Inset + Allowance
            p1.Z = -1 * (bds.Depth + Allowance)
            p2.X = cb.Parts("Left Side").X + BitAllowance
            p2.Y = bds.Inset + bds.Width
            If PartName = "Left Side" Then p2.Y = cb.Parts("Left Side").Y - bds.Inset - bds.Width
            p2.Z = -1 * (bds.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bds.LayerName)
        ElseIf cb.constructionType = 4 Then
            p1.X = -1 * BitAllowance
            p1.Y = bds.Inset - Allowance
            If PartName = "Left Side" Then p1.Y = cb.Parts("Left Side").Y - bds.Inset + Allowance
            p1.Z = -1 * (bds.Depth + Allowance)

            p2.X = cb.Parts("Left Side").X - RecessTop + BitAllowance - cb.Parts("Top").MaterialThickness
            p2.Y = bds.Inset + bds.Width
            If PartName = "Left Side" Then p2.Y = cb.Parts("Left Side").Y - bds.Inset - bds.Width
            p2.Z = -1 * (bds.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bds.LayerName)
        End If
        ' Restores the construction type saved in savedConstructionType. This is the only place it is put back.
        If bds.FullDado Then cb.constructionType = savedConstructionType
    End Sub
    ''' <summary>
    ''' Cuts one groove per entry in fs.lstHeights, each measured down from the part's X end. With X
    ''' 30, height 10, DadoWidth 0.75 and Allowance 0.01, the groove spans X 20 to 19.24. An empty
    ''' list writes nothing. Unlike BackDadoSides, Cut is checked before the script runs.
    ''' </summary>
    Private Sub BlindDadoShelves(cb As clsCabinet, PartName As String)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")
        Dim fs As FixedShelf = cb.FetureList("FixedShelves")
        Dim Blind As Double = 0
        Dim bds As BackDado = cb.FetureList("BackDado")
        If Not fs.Cut Then Exit Sub
        Dim Allowance As Double
        Dim i As Integer
        If fs.UseScript Then
            RunScript(fs.ScriptName, cb, PartName)
            If Not fs.useDefault Then Exit Sub
        End If
        ' A zero dado depth writes nothing, even after a script that asked for default handling.
        If fs.DadoDepth = 0 Then Exit Sub
        Allowance = fs.Allowance
        For i = 0 To fs.lstHeights.Count - 1
            p1.X = cb.Parts(PartName).X - fs.lstHeights(i)
            ' On "Right Side" the groove starts at the back dado's far edge (Inset + Width) and
            ' stops BlindStop short of the other edge. Other parts are mirrored from their own Y.
            ' So the blind end stays uncut and the other end meets the back groove.
            If PartName = "Right Side" Then
                p1.Y = bds.Inset + bds.Width - BitAllowance
            Else
                p1.Y = fs.BlindStop - BitAllowance
            End If
            p1.Z = -1 * (fs.DadoDepth + Allowance)
            p2.X = cb.Parts(PartName).X - fs.lstHeights(i) - fs.DadoWidth - Allowance
            If PartName = "Right Side" Then
                p2.Y = cb.Parts(PartName).Y - fs.BlindStop + BitAllowance
            Else
                p2.Y = cb.Parts(PartName).Y - bds.Inset - bds.Width + BitAllowance
            End If
            p2.Z = -1 * (fs.DadoDepth + Allowance)
            DXF.WriteRectangle(p1, p2, fs.LayerName)
        Next
    End Sub
    ''' <summary>
    ''' Cuts the blind dados that hold the bottom and top panels in a side. The top cut changes when
    ''' NoTop is set, when a top stretcher is used, and when drawer stretchers are set. Cut is
    ''' checked before the script runs, and BackDado and RecessTopBottom settings shift the grooves.
    ''' </summary>
    Private Sub BlindDadoSides(cb As clsCabinet, PartName As String)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")
        Dim bd As BlindDado
        Dim dhs As New DrawerHoles
        bd = cb.FetureList("BlindDado")
        dhs = cb.FetureList("DrawerHoles")
        Dim ts As New ToeKickNotch
        Dim ToeKickNotchDepth As Double = 0
        ts = cb.FetureList("ToeKickNotch")
        Dim tsStrecher As TopStrecher = cb.FetureList("TopStrecher")
        If Not bd.Cut Then Exit Sub
        Dim bds As BackDado = cb.FetureList("BackDado")
        Dim dadef As RecessTopBottom = cb.FetureList("RecessTopBottom")
        Dim RecessBottom As Double = 0
        Dim RecessTop As Double = 0
        If bd.UseScript Then
            RunScript(bd.ScriptName, cb, PartName)
            If Not bd.useDefault Then Exit Sub
        End If
        If dadef.Cut Then
            RecessBottom = dadef.BottomDis
            RecessTop = dadef.TopDis
        End If
        Dim Allowance As Double = bd.Allowance
        If ts.Cut Then
            ToeKickNotchDepth = ts.height
        End If
        ' Inset1 shortens the bottom groove and Inset2 the top groove by the back dado's Inset +
        ' Width, so they end at the back groove's far edge. Type 2 shortens both, type 3 only the
        ' top, type 4 only the bottom; other types run through.
        Dim Inset1 As Double = 0
        Dim Inset2 As Double = 0
        If cb.constructionType = 2 Then
            Inset1 = bds.Inset + bds.Width
            Inset2 = bds.Inset + bds.Width
        ElseIf cb.constructionType = 3 Then
            Inset2 = bds.Inset + bds.Width

        ElseIf cb.constructionType = 4 Then
            Inset1 = bds.Inset + bds.Width

        Else

        End If
        If bd.Depth + Allowance > cb.Parts(PartName).MaterialThickness Then
            ErrorMessage = ErrorMessage & "Dado Depth it deeper than materialThickness" & vbCrLf
            ErrorMessage = ErrorMessage & "   Cabinet type: " & cb.CabinetType & vbCrLf
        End If

        ' The bottom groove's upper edge sits at toe kick + bottom thickness + RecessBottom and
        ' extends down by Width + Allowance. With toe kick 4, thickness 0.75, recess 0, Width 0.25
        ' and Allowance 0.01, it spans X 4.49 to 4.75.
        p1.X = ToeKickNotchDepth + cb.Parts("Bottom").MaterialThickness - Allowance - bd.Width + RecessBottom
        p1.Y = bd.Blind - BitAllowance
        ' On "Right Side" the blind end moves to the far Y edge, so the groove is a mirror image
        ' of the other side's.
        If PartName = "Right Side" Then p1.Y = -1 * BitAllowance + Inset1
        p1.Z = -1 * (bd.Depth + Allowance)
        p2.X = ToeKickNotchDepth + cb.Parts("Bottom").MaterialThickness + RecessBottom
        p2.Y = cb.Parts(PartName).Y + BitAllowance - Inset1

        If PartName = "Right Side" Then p2.Y = cb.Parts(PartName).Y - bd.Blind + BitAllowance
        p2.Z = -1 * (bd.Depth + Allowance)
        DXF.WriteRectangle(p1, p2, bd.LayerName)
        'now deal with the top
        Dim noTopFeature As NoTop = cb.FetureList("NoTop")
        Dim useStretcher As Boolean = tsStrecher.Cut
        If Not noTopFeature.Cut Then
            If useStretcher Then
                ' Two stretcher widths that reach the part's width fall back to a full top groove.
                ' For example, a width of 12 on Y 23 gives 24 >= 23.
                If tsStrecher.Width * 2 >= cb.Parts(PartName).Y Then useStretcher = False
            End If
            If Not useStretcher Then
                ' The full top groove mirrors the bottom one from the top end: it runs from X -
                ' top thickness - RecessTop upward by Width + Allowance.
                p1.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness - RecessTop
                p1.Y = bd.Blind - BitAllowance
                If PartName = "Right Side" Then p1.Y = -1 * BitAllowance + Inset2
                p1.Z = -1 * (bd.Depth + Allowance)
                p2.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness + Allowance + bd.Width - RecessTop
                p2.Y = cb.Parts(PartName).Y + BitAllowance - Inset2
                If PartName = "Right Side" Then p2.Y = cb.Parts(PartName).Y - bd.Blind + BitAllowance
                p2.Z = -1 * (bd.Depth + Allowance)
                DXF.WriteRectangle(p1, p2, bd.LayerName)
            Else
                If Not tsStrecher.IsVert Then
                    'horizontal top stretcher
                    p1.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness - RecessTop
                    p1.Y = bd.Blind - BitAllowance
                    If PartName = "Right Side" Then p1.Y = cb.Parts(PartName).Y - tsStrecher.Width - BitAllowance
                    p1.Z = -1 * (bd.Depth + Allowance)
                    p2.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness + Allowance + bd.Width - RecessTop
                    p2.Y = tsStrecher.Width + BitAllowance
                    If PartName = "Right Side" Then p2.Y = cb.Parts(PartName).Y - bd.Blind + BitAllowance
                    p2.Z = -1 * (bd.Depth + Allowance)
                    DXF.WriteRectangle(p1, p2, bd.LayerName)
                Else
                    'vertical top stretcher
                    p1.X = cb.Parts(PartName).X - RecessTop + BitAllowance
                    ' For a vertical stretcher, Y spans from top thickness - Width to top
                    ' thickness, subtracted from the part's Y on "Right Side". X runs from the end
                    ' minus RecessTop plus BitAllowance to the value on the following lines.
                    p1.Y = cb.Parts("Top").MaterialThickness - bd.Width
                    If PartName = "Right Side" Then p1.Y = cb.Parts(PartName).Y - p1.Y
                    p1.Z = -1 * (bd.Depth + Allowance)
                    p2.X = cb.Parts(PartName).X - tsStrecher.Width - Allowance - RecessTop + bd.Blind - BitAllowance
                    p2.Y = cb.Parts("Top").MaterialThickness
                    If PartName = "Right Side" Then p2.Y = cb.Parts(PartName).Y - p2.Y
                    p2.Z = -1 * (bd.Depth + Allowance)
                    DXF.WriteRectangle(p1, p2, bd.LayerName)
                End If
                ' When FrontBack is false, a second strip is cut at the opposite edge, ending
                ' Inset2 short of it; "Right Side" mirrors it.
                If Not tsStrecher.FrontBack Then
                    'back top strecher dado
                    p1.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness - RecessTop
                    p1.Y = cb.Parts(PartName).Y - tsStrecher.Width - BitAllowance + bd.Blind - Inset2
                    If PartName = "Right Side" Then p1.Y = -1 * BitAllowance + Inset2
                    p1.Z = -1 * (bd.Depth + Allowance)
                    p2.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness + Allowance + bd.Width - RecessTop
                    p2.Y = cb.Parts(PartName).Y + BitAllowance - Inset2
                    If PartName = "Right Side" Then p2.Y = tsStrecher.Width + BitAllowance - bd.Blind + Inset2
                    p2.Z = -1 * (bd.Depth + Allowance)
                    DXF.WriteRectangle(p1, p2, bd.LayerName)
                End If
                ' RecessTop is overwritten with the front height of the first type in the last
                ' drawer entry, so this groove sits that far below the top groove position.
                ' DrawerCount must be at least one for the index to be valid.
                If dhs.Stretcher = 1 Then
                    Dim i As Integer = cb.DrawerStyle.DrawerCount
                    RecessTop = cb.DrawerStyle.lstDrawerTypes(i - 1).lstDrawerType(0).FrontHeight
                    p1.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness - RecessTop
                    p1.Y = bd.Blind - BitAllowance
                    If PartName = "Right Side" Then p1.Y = cb.Parts(PartName).Y - tsStrecher.Width - BitAllowance
                    p1.Z = -1 * (bd.Depth + Allowance)
                    p2.X = cb.Parts(PartName).X - cb.Parts("Top").MaterialThickness + Allowance + bd.Width - RecessTop
                    p2.Y = tsStrecher.Width + BitAllowance
                    If PartName = "Right Side" Then p2.Y = cb.Parts(PartName).Y - bd.Blind + BitAllowance
                    p2.Z = -1 * (bd.Depth + Allowance)
                    DXF.WriteRectangle(p1, p2, bd.LayerName)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cuts a groove centred on the part's X for the partition. X spans half of (partition
    ''' thickness + Allowance) each way, so X 30, thickness 0.75 and Allowance 0.02 give 14.615 to
    ''' 15.385. Z is part.Depth without Allowance added. There is no script handling, and the Top
    ''' part is skipped when a top stretcher is cut.
    ''' </summary>
    Private Sub PartionDado(ByVal cb As clsCabinet, ByVal partname As String)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")
        Dim Allowance As Double = 0
        Dim tsStrecher As TopStrecher = cb.FetureList("TopStrecher")
        Dim bds As BackDado = cb.FetureList("BackDado")
        Dim part As AddPartition = cb.FetureList("AddPartition")

        Allowance = part.Allowance


        If Not part.AddDados Then Exit Sub

        If tsStrecher.Cut And partname = "Top" Then Exit Sub
        p1.X = (cb.Parts(partname).X / 2) - (cb.Parts("Partition").MaterialThickness / 2) - Allowance / 2
        ' A Blind of zero runs the groove off the start edge; otherwise it starts Blind from it.
        ' The end always stops at the back dado's far edge plus BitAllowance.
        If part.Blind = 0 Then
            p1.Y = -1 * BitAllowance
        Else
            p1.Y = part.Blind - BitAllowance
        End If
        p1.Z = -1 * part.Depth
        p2.X = (cb.Parts(partname).X / 2) + (cb.Parts("Partition").MaterialThickness / 2) + Allowance / 2
        p2.Y = cb.Parts(partname).Y + BitAllowance - bds.Width - bds.Inset
        p2.Z = -1 * part.Depth
        DXF.WriteRectangle(p1, p2, part.LayerName)

    End Sub

    ''' <summary>
    ''' Cuts the back panel groove across the top. Corner cabinets go to BackDadoTopCorner instead.
    ''' Only construction types 1 and 4 write anything here. The groove runs the full X length plus
    ''' BitAllowance at each end, Inset from the far Y edge.
    ''' </summary>
    Private Sub BackDadoTop(ByVal cb As clsCabinet)
        If cb.lstCabinetTypes.Item(cb.CabinetType).Contains("Corner") Then
            Dim cbTemp As New clsCabinet
            BackDadoTopCorner(cb)
            Exit Sub
        End If
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")

        Dim bd As New BackDado
        Dim bd1 As New BlindDado
        Dim Allowance As Double = 0
        bd1 = cb.FetureList("BlindDado")
        bd = cb.FetureList("BackDado")
        If bd.UseScript Then
            RunScript(bd.ScriptName, cb, "Back")
            If Not bd.useDefault Then Exit Sub
        End If
        If Not bd.Cut Then Exit Sub
        Allowance = bd.Allowance


        If cb.constructionType = 1 Or cb.constructionType = 4 Then
            p1.X = -1 * BitAllowance
            p1.Y = cb.Parts("Top").Y - bd.Inset + Allowance
            p1.Z = -1 * (bd.Depth + Allowance)
            p2.X = cb.Parts("Top").X + BitAllowance
            p2.Y = cb.Parts("Top").Y - bd.Inset - bd.Width

            p2.Z = -1 * (bd.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bd.LayerName)

            ' The flip warning compares the blind dado width with the Bottom part's thickness,
            ' also for the top.
            If bd1.Cut And bd1.Width < cb.Parts("Bottom").MaterialThickness Then
                ErrorMessage = ErrorMessage & "Dadoing in to the backs and blind dado in sides creates a flip operation" & vbCrLf

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Corner version: for types 1 and 5 it writes two grooves that meet in an L. For a 24 by 24
    ''' top with Inset 0.5, Width 0.25 and Allowance 0.01, the first spans X -0.125 to 23.5 at Y
    ''' 23.51 to 23.25. The second spans X 23.5 to 23.24 at Y -0.125 to 23.5.
    ''' </summary>
    Private Sub BackDadoTopCorner(ByVal cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")

        Dim bd As New BackDado
        Dim bd1 As New BlindDado
        Dim Allowance As Double = 0
        bd1 = cb.FetureList("BlindDado")
        bd = cb.FetureList("BackDado")
        If bd.UseScript Then
            RunScript(bd.ScriptName, cb, "Back")
            If Not bd.useDefault Then Exit Sub
        End If
        If Not bd.Cut Then Exit Sub
        Allowance = bd.Allowance

        If cb.constructionType = 1 Or cb.constructionType = 5 Then
            p1.X = -1 * BitAllowance
            p1.Y = cb.Parts("Top").Y - bd.Inset + Allowance
            p1.Z = -1 * (bd.Depth + Allowance)
            p2.X = cb.Parts("Top").X - bd.Inset
            p2.Y = cb.Parts("Top").Y - bd.Inset - bd.Width

            p2.Z = -1 * (bd.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bd.LayerName)

            ' The second groove's start X is taken from the top's Y dimension, so the L closes
            ' cleanly when X equals Y.
            p1.X = cb.Parts("Top").Y - bd.Inset
            p1.Y = -1 * BitAllowance
            p1.Z = -1 * (bd.Depth + Allowance)
            p2.X = cb.Parts("Top").X - bd.Inset - bd.Width - Allowance
            p2.Y = cb.Parts("Top").Y - bd.Inset

            p2.Z = -1 * (bd.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bd.LayerName)
            If bd1.Cut And bd1.Width < cb.Parts("Bottom").MaterialThickness Then
                ErrorMessage = ErrorMessage & "Dadoing in to the backs and blind dado in sides creates a flip operation" & vbCrLf

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Back panel groove across the bottom; non-corner cabinets are cut only for construction types
    ''' 1 and 3.
    ''' </summary>
    Private Sub BackDadoBottom(ByVal cb As clsCabinet)
        If cb.lstCabinetTypes.Item(cb.CabinetType).Contains("Corner") Then
            Dim cbTemp As New clsCabinet
            BackDadoBottomCorner(cb)
            Exit Sub
        End If
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")

        Dim bd As New BackDado

        Dim Allowance As Double = 0

        bd = cb.FetureList("BackDado")
        If bd.UseScript Then
            RunScript(bd.ScriptName, cb, "Back")
            If Not bd.useDefault Then Exit Sub
        End If
        If Not bd.Cut Then Exit Sub
        Allowance = bd.Allowance


        If cb.constructionType = 1 Or cb.constructionType = 3 Then
            p1.X = -1 * BitAllowance
            p1.Y = cb.Parts("Bottom").Y - bd.Inset + Allowance
            p1.Z = -1 * (bd.Depth + Allowance)
            p2.X = cb.Parts("Bottom").X + BitAllowance
            p2.Y = cb.Parts("Bottom").Y - bd.Inset - bd.Width

            p2.Z = -1 * (bd.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bd.LayerName)
        Else

        End If
    End Sub
    ''' <summary>
    ''' Corner bottom uses the same two-groove L as BackDadoTopCorner but is cut for types 1, 3 and
    ''' 4.
    ''' </summary>
    Private Sub BackDadoBottomCorner(ByVal cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")

        Dim bd As New BackDado

        Dim Allowance As Double = 0

        bd = cb.FetureList("BackDado")
        If bd.UseScript Then
            RunScript(bd.ScriptName, cb, "Back")
            If Not bd.useDefault Then Exit Sub
        End If
        If Not bd.Cut Then Exit Sub
        Allowance = bd.Allowance

        If cb.constructionType = 1 Or cb.constructionType = 3 Or cb.constructionType = 4 Then
            p1.X = -1 * BitAllowance
            p1.Y = cb.Parts("Bottom").Y - bd.Inset + Allowance
            p1.Z = -1 * (bd.Depth + Allowance)
            p2.X = cb.Parts("Bottom").X - bd.Inset
            p2.Y = cb.Parts("Bottom").Y - bd.Inset - bd.Width
            p2.Z = -1 * (bd.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bd.LayerName)

            p1.X = cb.Parts("Bottom").Y - bd.Inset
            p1.Y = -1 * BitAllowance
            p1.Z = -1 * (bd.Depth + Allowance)
            p2.X = cb.Parts("Bottom").X - bd.Inset - bd.Width - Allowance
            p2.Y = cb.Parts("Bottom").Y - bd.Inset
            p2.Z = -1 * (bd.Depth + Allowance)
            DXF.WriteRectangle(p1, p2, bd.LayerName)
        Else

        End If
    End Sub
    ''' <summary>
    ''' Cuts a full-width pocket at each X end of a top or bottom panel, using bds.Depth as the
    ''' pocket length. Z leaves bds.Width of material, so thickness 0.75 and Width 0.25 give Z -0.5.
    ''' Depth 0.375 makes the first pocket span X -0.125 to 0.375. Nothing is cut when the thickness
    ''' does not exceed the width. Corner cabinets use BlindDadoBottomTopCorner.
    ''' </summary>
    Private Sub BlindDadoBottomTop(ByVal cb As clsCabinet, ByVal PartName As String)
        If cb.lstCabinetTypes.Item(cb.CabinetType).Contains("Corner") Then
            BlindDadoBottomTopCorner(cb, PartName)
            Exit Sub
        End If
        Dim p1 As New XYZ
        Dim verts As New List(Of XYZ)
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")
        Dim bds As BlindDado = cb.FetureList("BlindDado")
        If bds.UseScript Then
            RunScript(bds.ScriptName, cb, PartName)
            If Not bds.useDefault Then Exit Sub
        End If
        If Not bds.Cut Then Exit Sub

        If cb.Parts(PartName).MaterialThickness <= bds.Width Then
            Exit Sub
        End If
        ' Five vertices are added, the fifth repeating the first, so the polyline closes.
        p1 = New XYZ
        p1.X = -1 * BitAllowance
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = bds.Depth
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = bds.Depth
        p1.Y = cb.Parts(PartName).Y + BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = -1 * BitAllowance
        p1.Y = cb.Parts(PartName).Y + BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = -1 * BitAllowance
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        DXF.WritePolyLine(verts, bds.LayerNameBT)

        ' The list is emptied so the second pocket, at the far X end, reuses it.
        verts.Clear()

        p1 = New XYZ
        p1.X = cb.Parts(PartName).X - bds.Depth
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts(PartName).X + BitAllowance
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts(PartName).X + BitAllowance
        p1.Y = cb.Parts(PartName).Y + BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts(PartName).X - bds.Depth
        p1.Y = cb.Parts(PartName).Y + BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts(PartName).X - bds.Depth
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        verts.Add(p1)
        DXF.WritePolyLine(verts, bds.LayerNameBT)
    End Sub
    ''' <summary>
    ''' Pockets a corner fixed shelf along two edges, leaving DadoWidth of material. Each pocket's
    ''' length along the edge comes from the Left Side or Right Side width. There is no script
    ''' handling.
    ''' </summary>
    Private Sub BlindDadoFixedShelfCorner(ByVal cb As clsCabinet)
        'corner blind dadoing for fixed shelf
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")
        Dim fs As FixedShelf = cb.FetureList("FixedShelves")

        If Not fs.Cut Then Exit Sub
        If fs.DadoDepth = 0 Then Exit Sub

        If cb.Parts("Fixed Shelves").MaterialThickness <= fs.DadoWidth Then
            Exit Sub
        End If

        p1.X = -1 * BitAllowance
        ' The first pocket covers only the last Left Side width of the shelf's Y edge, DadoDepth
        ' deep into X.
        p1.Y = cb.Parts("Fixed Shelves").Y - cb.Parts("Left Side").Y - BitAllowance
        p1.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Math.Abs(fs.DadoWidth))

        p2.X = fs.DadoDepth
        p2.Y = cb.Parts("Fixed Shelves").Y + BitAllowance
        p2.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Math.Abs(fs.DadoWidth))


        DXF.WriteRectangle(p1, p2, fs.LayerName)


        ' The second pocket covers the last Right Side width of the shelf's X edge, DadoDepth deep
        ' into Y.
        p1.X = cb.Parts("Fixed Shelves").X - cb.Parts("Right Side").Y - BitAllowance
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Math.Abs(fs.DadoWidth))
        p2.X = cb.Parts("Fixed Shelves").X + BitAllowance
        p2.Y = fs.DadoDepth
        p2.Z = -1 * (cb.Parts("Fixed Shelves").MaterialThickness - Math.Abs(fs.DadoWidth))
        DXF.WriteRectangle(p1, p2, fs.LayerName)

    End Sub
    ''' <summary>
    ''' Same two edge pockets as BlindDadoFixedShelfCorner, but sized from the blind dado and
    ''' applied to the named top or bottom part.
    ''' </summary>
    Private Sub BlindDadoBottomTopCorner(ByVal cb As clsCabinet, ByVal PartName As String)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim BitAllowance As Double = modMyini.XMLReadSetting("GlobalSettings", "BitAllowance", ".125", "")
        Dim bds As BlindDado = cb.FetureList("BlindDado")
        If bds.UseScript Then
            RunScript(bds.ScriptName, cb, PartName)
            If Not bds.useDefault Then Exit Sub
        End If
        If Not bds.Cut Then Exit Sub

        If cb.Parts(PartName).MaterialThickness <= bds.Width Then
            Exit Sub
        End If

        p1.X = -1 * BitAllowance
        p1.Y = cb.Parts(PartName).Y - cb.Parts("Left Side").Y - BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))


        p2.X = bds.Depth
        p2.Y = cb.Parts(PartName).Y + BitAllowance
        p2.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))


        DXF.WriteRectangle(p1, p2, bds.LayerNameBT)


        p1.X = cb.Parts(PartName).X - cb.Parts("Right Side").Y - BitAllowance
        p1.Y = -1 * BitAllowance
        p1.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        p2.X = cb.Parts(PartName).X + BitAllowance
        p2.Y = bds.Depth
        p2.Z = -1 * (cb.Parts(PartName).MaterialThickness - Math.Abs(bds.Width))
        DXF.WriteRectangle(p1, p2, bds.LayerNameBT)
    End Sub
    ''' <summary>
    ''' Writes the back panel outline as a closed polyline cut through its full thickness. The layer
    ''' name is CutLayer followed by the thickness with "." replaced by "_", so 0.25 gives CutLayer
    ''' &amp; "0_25".
    ''' </summary>
    Private Sub BackDXF(ByVal cb As clsCabinet)
        Dim p1 As New XYZ
        Dim verts As New List(Of XYZ)
        p1 = New XYZ
        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Back").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts("Back").X
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Back").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts("Back").X
        p1.Y = cb.Parts("Back").Y
        p1.Z = -1 * cb.Parts("Back").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = 0
        p1.Y = cb.Parts("Back").Y
        p1.Z = -1 * cb.Parts("Back").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Back").MaterialThickness
        verts.Add(p1)
        Dim t As String = cb.Parts("Back").MaterialThickness.ToString.Replace(".", "_")

        DXF.WritePolyLine(verts, CutLayer & t)
    End Sub
    ''' <summary>
    ''' Same outline and layer naming as BackDXF, applied to the "Back2" part.
    ''' </summary>
    Private Sub Back2DXF(ByVal cb As clsCabinet)
        Dim p1 As New XYZ
        Dim verts As New List(Of XYZ)
        p1 = New XYZ
        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Back2").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts("Back2").X
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Back2").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = cb.Parts("Back2").X
        p1.Y = cb.Parts("Back2").Y
        p1.Z = -1 * cb.Parts("Back2").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = 0
        p1.Y = cb.Parts("Back2").Y
        p1.Z = -1 * cb.Parts("Back2").MaterialThickness
        verts.Add(p1)
        p1 = New XYZ
        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Back2").MaterialThickness
        verts.Add(p1)
        Dim t As String = cb.Parts("Back2").MaterialThickness.ToString.Replace(".", "_")

        DXF.WritePolyLine(verts, CutLayer & t)
    End Sub
End Module
