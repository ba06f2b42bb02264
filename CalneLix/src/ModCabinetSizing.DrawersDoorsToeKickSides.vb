' Turns one cabinet's feature settings and part sizes into DXF cutting geometry for its back,
' sides, toe kick, back nailer, doors and drawer fronts, and also builds the drawer-box cabinets
' that go with it. Each routine reads its settings from cb.FetureList by key and its sizes from
' cb.Parts by name, then writes rectangles, circles or polylines through DXF, with a negative Z
' giving depth below the face. Part outlines go on CutLayer plus the material thickness; dados,
' pockets, holes and cups go on the feature's own layer. Some features can run a script, either
' before the built-in geometry (which useDefault can then suppress) or after the outline. Dado
' rectangles run past the part edges by the BitAllowance global setting. DrawerBoxs writes no
' geometry; it adds new clsCabinet objects to frmMain.DrawerBoxes.
Partial Module ModCabinetSizing

    ''' <summary>
    ''' Writes two rows of pocket-hole slots along the top and bottom edges of the "Back" part, with
    ''' one pocket in each corner and evenly spaced ones between. Each pocket is a two-point
    ''' polyline that ramps from Z -0.375 at the edge end up to Z 0, Length further in.
    ''' </summary>
    Private Sub PocketHolesBackSides(ByVal cb As clsCabinet)
        Dim pk As New PocketHolesBack
        Dim p As New XYZ
        Dim pArray As New List(Of XYZ)
        Dim PockQty As Integer
        Dim PockOffset As Double
        Dim PockSpace As Double
        Dim start As Integer = 0

        pk = DirectCast(cb.FetureList("PocketHolesBack"), PocketHolesBack)

        'first see if you should use a script
        If pk.UseScript Then
            RunScript(pk.ScriptName, cb, "Back")
            'if you are supposed to use it then don't do the default
            If pk.useDefault = False Then
                Exit Sub
            End If
        End If

        ' This check follows the script step, so a script can still run when Cut is off.
        If pk.Cut = False Then
            Exit Sub
        End If

        'first figure out how many pockets we will have.
        PockQty = CInt((cb.Parts("Back").X - (pk.CornerInset * 2)) / pk.Space)
        PockSpace = (PockQty - 1) * pk.Space
        PockOffset = (cb.Parts("Back").X - PockSpace) / 2

        ' When the inner row would start within two corner insets of the edge, the first and last
        ' inner pockets are dropped so they don't crowd the corner pockets. Example: X 20,
        ' CornerInset 3, Space 5 gives CInt(2.8) = 3 pockets and offset 5; since 6 > 5, start is 1
        ' and only X 10 is cut.
        If (pk.CornerInset * 2) > PockOffset Then
            start = 1
        End If

        'a pocket in each corner
        pArray.Clear()
        ' The top row ramps downward from Y - Inset at depth to Y - Inset - Length at the surface.
        p = New XYZ
        p.X = pk.CornerInset
        p.Y = cb.Parts("Back").Y - pk.Inset
        p.Z = -0.375
        pArray.Add(p)

        p = New XYZ
        p.X = pk.CornerInset
        p.Y = cb.Parts("Back").Y - pk.Inset - pk.Length
        p.Z = 0
        pArray.Add(p)

        DXF.WritePolyLine(pArray, pk.LayerName)
        ' With start 1 this runs from 1 to PockQty - 2, so both end pockets are skipped; if
        ' PockQty is 2 or less the loop writes nothing and only the corners are cut.
        For i As Integer = start To PockQty - 1 - start
            pArray.Clear()
            p = New XYZ
            p.X = PockOffset + (pk.Space * i)
            p.Y = cb.Parts("Back").Y - pk.Inset
            p.Z = -0.375
            pArray.Add(p)

            p = New XYZ
            p.X = PockOffset + (pk.Space * i)
            p.Y = cb.Parts("Back").Y - pk.Inset - pk.Length
            p.Z = 0
            pArray.Add(p)

            DXF.WritePolyLine(pArray, pk.LayerName)
        Next

        ' The right corner pocket mirrors the left one at X minus CornerInset.
        pArray.Clear()
        p = New XYZ
        p.X = cb.Parts("Back").X - pk.CornerInset
        p.Y = cb.Parts("Back").Y - pk.Inset
        p.Z = -0.375
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Back").X - pk.CornerInset
        p.Y = cb.Parts("Back").Y - pk.Inset - pk.Length
        p.Z = 0
        pArray.Add(p)

        DXF.WritePolyLine(pArray, pk.LayerName)

        'next set of holes
        pArray.Clear()
        ' The bottom row mirrors the top: the depth end sits at Y = Inset and the surface end
        ' Length above it, so both rows ramp toward the middle of the part.
        p = New XYZ
        p.X = pk.CornerInset
        p.Y = pk.Inset + pk.Length
        p.Z = 0
        pArray.Add(p)

        p = New XYZ
        p.X = pk.CornerInset
        p.Y = pk.Inset
        p.Z = -0.375
        pArray.Add(p)

        DXF.WritePolyLine(pArray, pk.LayerName)
        For i As Integer = start To PockQty - 1 - start
            pArray.Clear()
            p = New XYZ
            p.X = PockOffset + (pk.Space * i)
            p.Y = pk.Inset + pk.Length
            p.Z = 0
            pArray.Add(p)

            p = New XYZ
            p.X = PockOffset + (pk.Space * i)
            p.Y = pk.Inset
            p.Z = -0.375
            pArray.Add(p)

            DXF.WritePolyLine(pArray, pk.LayerName)
        Next

        pArray.Clear()
        p = New XYZ
        p.X = cb.Parts("Back").X - pk.CornerInset
        p.Y = pk.Inset + pk.Length
        p.Z = 0
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Back").X - pk.CornerInset
        p.Y = pk.Inset
        p.Z = -0.375
        pArray.Add(p)

        DXF.WritePolyLine(pArray, pk.LayerName)
    End Sub

    ''' <summary>
    ''' Builds one drawer-box cabinet per drawer in the cabinet's drawer style and adds each valid
    ''' one to frmMain.DrawerBoxes. Height comes from the longest glide that fits the usable depth,
    ''' width from the cabinet width less the sides, and Depth from the style's BoxHeight.
    ''' </summary>
    Private Sub DrawerBoxs(ByVal cb As clsCabinet)

        Dim oCab As New clsCabinet
        Dim GlideLength As Double = 0   'straight from glide
        Dim DrwLength As Double = 0     'straigt from cabinet
        Dim i As Integer
        Dim y As Integer
        Dim back As BackDado
        Dim door As Doors
        Dim drw As DrawerBox
        Dim CornerType As Integer

        back = DirectCast(cb.FetureList("BackDado"), BackDado)
        door = DirectCast(cb.FetureList("Doors"), Doors)
        drw = DirectCast(cb.FetureList("DrawerBox"), DrawerBox)

        'lets figure out the drawer width.

        If drw.Cut = False Then
            Exit Sub
        End If

        ' Usable depth is the cabinet depth less the back dado's Width and Inset.
        DrwLength = cb.Depth - back.Width - back.Inset

        ' Keeps the last glide before the first one longer than DrwLength, so the result is the
        ' longest fitting glide only if lstGlide is in ascending length. If the first glide is
        ' already too long, GlideLength stays 0 and every box is later rejected by the size check.
        For i = 0 To cb.DrawerBrand.lstGlide.Count - 1
            'check to see if it fits.
            If cb.DrawerBrand.lstGlide(i).Length > DrwLength Then
                Exit For
            End If

            GlideLength = cb.DrawerBrand.lstGlide(i).Length
        Next

        ' Looks up the index of the "DrawerBox" type; if the name is absent CornerType stays 0.
        For i = 0 To cb.lstCabinetTypes.Count - 1
            If cb.lstCabinetTypes(i) = "DrawerBox" Then
                CornerType = i
                Exit For
            End If
        Next

        For i = 0 To cb.DrawerStyle.DrawerCount - 1
            oCab = New clsCabinet

            oCab.CabinetType = CornerType

            ' When SingleDrawer is no more than the cabinet width, two boxes share the width, so
            ' each gets half the width less both side thicknesses and twice LessWidth, and the
            ' quantity doubles.
            If door.SingleDrawer <= cb.Width Then
                oCab.Width = (cb.Width / 2) - cb.Parts("Left Side").MaterialThickness - cb.Parts("Right Side").MaterialThickness - (drw.LessWidth * 2)
                oCab.Qty = cb.Qty * 2
            Else
                oCab.Width = cb.Width - cb.Parts("Left Side").MaterialThickness - cb.Parts("Right Side").MaterialThickness - (drw.LessWidth * 2)
                oCab.Qty = cb.Qty
            End If

            oCab.Height = GlideLength
            ' The box Depth is taken from the drawer type at position i in the style entry indexed
            ' by DrawerCount - 1.
            oCab.Depth = cb.DrawerStyle.lstDrawerTypes(cb.DrawerStyle.DrawerCount - 1).lstDrawerType(i).BoxHeight

            oCab.Load_Features()
            oCab.LoadSettings("DrawerBox")

            ' Keys come from the parent's feature list but are looked up in the new cabinet's
            ' list, so Load_Features must have created every one of those keys.
            Dim key As List(Of String) = cb.FetureList.Keys.ToList
            For y = 0 To cb.FetureList.Count - 1
                oCab.FetureList(key(y)).getSettings("DrawerBox")
            Next

            ' The style and brand are fetched by name and DrawerCount is forced to 1 for the box;
            ' settings are then loaded a second time, after style and brand are set.
            oCab.DrawerStyle = getDrawerStyleControl(cb.DrawerStyle.StyleName)
            oCab.DrawerStyle.DrawerCount = 1
            oCab.DrawerBrand = getDrawerBrandControl(cb.DrawerStyle.GlideName)
            oCab.LoadSettings("DrawerBox")

            ' Only boxes with all three sizes positive are kept, which drops the zero-height case
            ' from a glide that doesn't fit or a negative width from thick sides.
            If oCab.Height > 0 And oCab.Width > 0 And oCab.Depth > 0 Then
                'add the drawer to the list
                frmMain.DrawerBoxes.Add(oCab)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Drills two holes into the "Bottom" part, holeInset in from each end of X and HoleUp down
    ''' from its top Y edge, at HoleDepth. It does nothing unless AddNotchHole is set.
    ''' </summary>
    Private Sub DrawerBackHole(ByVal cb As clsCabinet)
        Dim hole As New XYZ
        Dim drw As DrawerBox

        drw = DirectCast(cb.FetureList("DrawerBox"), DrawerBox)

        If drw.AddNotchHole = False Then
            Exit Sub
        End If

        ' The radius is half the diameter; the same XYZ object is reused for the second hole after
        ' the first is written.
        hole.X = drw.holeInset
        hole.Y = cb.Parts("Bottom").Y - drw.HoleUp
        hole.Z = -1 * drw.HoleDepth
        hole.radius = drw.HoleDiameter / 2
        DXF.WriteCircle(hole, drw.HoleLayerName, "T")

        hole.X = cb.Parts("Bottom").X - drw.holeInset
        hole.Y = cb.Parts("Bottom").Y - drw.HoleUp
        hole.Z = -1 * drw.HoleDepth
        hole.radius = drw.HoleDiameter / 2
        DXF.WriteCircle(hole, drw.HoleLayerName, "T")
    End Sub

    ''' <summary>
    ''' Cuts two rectangular notches through the full thickness of the "Bottom" part at its top Y
    ''' edge, each centred NotchInset in from one end. It does nothing unless AddNotch is set.
    ''' </summary>
    Private Sub DrawerBackNotch(ByVal cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim drw As DrawerBox
        ' The bit allowance is parsed with CDbl from the GlobalSettings value, falling back to
        ' ".125" when unset, so a non-numeric setting throws InvalidCastException.
        Dim KickBitAdjustment As Double = CDbl(XMLReadSetting("GlobalSettings", "BitAllowance", ".125", ""))

        drw = DirectCast(cb.FetureList("DrawerBox"), DrawerBox)

        If drw.AddNotch = False Then
            Exit Sub
        End If

        ' The rectangle spans NotchWidth around NotchInset and runs from NotchHeight below the top
        ' edge to the bit allowance past it, so the cutter clears the edge.
        p1.X = drw.NotchInset - (drw.NotchWidth / 2)
        p1.Y = cb.Parts("Bottom").Y + KickBitAdjustment
        p1.Z = -1 * cb.Parts("Bottom").MaterialThickness
        p2.X = drw.NotchInset + (drw.NotchWidth / 2)
        p2.Y = cb.Parts("Bottom").Y - drw.NotchHeight
        p2.Z = -1 * cb.Parts("Bottom").MaterialThickness
        DXF.WriteRectangle(p1, p2, drw.NotchLayer)

        ' The second notch is centred at X minus NotchInset, mirroring the first.
        p1.X = cb.Parts("Bottom").X - drw.NotchInset - (drw.NotchWidth / 2)
        p1.Y = cb.Parts("Bottom").Y + KickBitAdjustment
        p1.Z = -1 * cb.Parts("Bottom").MaterialThickness
        p2.X = cb.Parts("Bottom").X - drw.NotchInset + (drw.NotchWidth / 2)
        p2.Y = cb.Parts("Bottom").Y - drw.NotchHeight
        p2.Z = -1 * cb.Parts("Bottom").MaterialThickness
        DXF.WriteRectangle(p1, p2, drw.NotchLayer)

    End Sub

    ''' <summary>
    ''' Writes the outline of one drawer front at the size held in cb.DrawerFronts under the drawer
    ''' number as a string, with depth and layer from the "Drawer Front" part's thickness.
    ''' </summary>
    Private Sub DrawersDXF(ByVal cb As clsCabinet, ByVal DrawerNo As Integer)
        Dim p1 As New XYZ
        Dim p2 As New XYZ

        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Drawer Front").MaterialThickness
        p2.X = cb.DrawerFronts(CStr(DrawerNo)).X
        p2.Y = cb.DrawerFronts(CStr(DrawerNo)).Y
        p2.Z = -1 * cb.Parts("Drawer Front").MaterialThickness
        ' The thickness becomes part of the layer name with its dot replaced, so 0.75 gives
        ' CutLayer followed by "0_75".
        Dim layerMat As String = cb.Parts("Drawer Front").MaterialThickness.ToString.Replace(".", "_")
        DXF.WriteRectangle(p1, p2, CutLayer & layerMat)
    End Sub

    ''' <summary>
    ''' Writes the "Doors" part outline on its thickness layer and, when both AddHingeCup and Cut
    ''' are set, two hinge-cup circles near the Y = 0 edge, one at each end of X.
    ''' </summary>
    Private Sub DoorsDXF(cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim door As Doors

        door = DirectCast(cb.FetureList("Doors"), Doors)

        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Doors").MaterialThickness
        p2.X = cb.Parts("Doors").X
        p2.Y = cb.Parts("Doors").Y
        p2.Z = -1 * cb.Parts("Doors").MaterialThickness

        Dim layerMat As String = cb.Parts("Doors").MaterialThickness.ToString.Replace(".", "_")

        DXF.WriteRectangle(p1, p2, CutLayer & layerMat)

        'see if we need to add hinge cups
        If door.AddHingeCup = True And door.Cut = True Then

            ' Y is InsetFormEdge plus the radius, so the cup's rim sits InsetFormEdge from the
            ' edge: a 35 diameter with inset 3 puts the centre at Y 20.5.
            Dim CupCenter As New XYZ

            'add the two cups to the top of the door
            CupCenter.radius = door.CupDiameter / 2
            ' The first cup is DownFromTop from X = 0, the second UpFromBottom back from the far
            ' end p2.X.
            CupCenter.X = door.DownFromTop
            CupCenter.Y = door.InsetFormEdge + CupCenter.radius
            CupCenter.Z = -1 * door.CupDepth
            DXF.WriteCircle(CupCenter, door.CupLayerName, "T")

            CupCenter.radius = door.CupDiameter / 2
            CupCenter.X = p2.X - door.UpFromBottom
            CupCenter.Y = door.InsetFormEdge + CupCenter.radius
            CupCenter.Z = -1 * door.CupDepth
            DXF.WriteCircle(CupCenter, door.CupLayerName, "T")

        End If

    End Sub

    ''' <summary>
    ''' Same as DoorsDXF but sizes the outline from the "Doors2" part; the hinge-cup settings still
    ''' come from the one "Doors" feature.
    ''' </summary>
    Private Sub DoorsDXF2(cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim door As Doors

        door = DirectCast(cb.FetureList("Doors"), Doors)

        p1.X = 0
        p1.Y = 0
        p1.Z = -1 * cb.Parts("Doors2").MaterialThickness
        p2.X = cb.Parts("Doors2").X
        p2.Y = cb.Parts("Doors2").Y
        p2.Z = -1 * cb.Parts("Doors2").MaterialThickness

        Dim layerMat As String = cb.Parts("Doors2").MaterialThickness.ToString.Replace(".", "_")

        DXF.WriteRectangle(p1, p2, CutLayer & layerMat)

        'see if we need to add hinge cups
        If door.AddHingeCup = True And door.Cut = True Then

            Dim CupCenter As New XYZ

            'add the two cups to the top of the door
            CupCenter.radius = door.CupDiameter / 2
            CupCenter.X = door.DownFromTop
            CupCenter.Y = door.InsetFormEdge + CupCenter.radius
            CupCenter.Z = -1 * door.CupDepth
            DXF.WriteCircle(CupCenter, door.CupLayerName, "T")

            CupCenter.radius = door.CupDiameter / 2
            CupCenter.X = p2.X - door.UpFromBottom
            CupCenter.Y = door.InsetFormEdge + CupCenter.radius
            CupCenter.Z = -1 * door.CupDepth
            DXF.WriteCircle(CupCenter, door.CupLayerName, "T")

        End If

    End Sub

    ''' <summary>
    ''' Writes the "Toe Kick" part as a closed rectangular polyline at full-thickness depth on its
    ''' thickness layer.
    ''' </summary>
    Private Sub ToeKickDXF(cb As clsCabinet)
        Dim p As New XYZ
        Dim pArray As New List(Of XYZ)
        p = New XYZ
        p.X = 0
        p.Y = 0
        p.Z = -1 * cb.Parts("Toe Kick").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Toe Kick").X
        p.Y = 0
        p.Z = -1 * cb.Parts("Toe Kick").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Toe Kick").X
        p.Y = cb.Parts("Toe Kick").Y
        p.Z = -1 * cb.Parts("Toe Kick").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = 0
        p.Y = cb.Parts("Toe Kick").Y
        p.Z = -1 * cb.Parts("Toe Kick").MaterialThickness
        pArray.Add(p)

        ' The fifth point repeats the origin so the polyline closes back on its start.
        p = New XYZ
        p.X = 0
        p.Y = 0
        p.Z = -1 * cb.Parts("Toe Kick").MaterialThickness
        pArray.Add(p)

        Dim layerMat As String = cb.Parts("Toe Kick").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(pArray, CutLayer & layerMat)
    End Sub

    ''' <summary>
    ''' Cuts a dado strip at each end of the toe kick, DadoDepth wide in X and spanning the full Y
    ''' height with the bit allowance past both edges. It does nothing unless AddDado is set.
    ''' </summary>
    Private Sub ToeKickPlateDado(cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim Dado As ToeKickplate
        Dim DadoTopFromBottom As Double
        Dim KickBitAdjustment As Double = CDbl(XMLReadSetting("GlobalSettings", "BitAllowance", ".125", ""))

        Dado = DirectCast(cb.FetureList("ToeKickplate"), ToeKickplate)

        If Dado.AddDado = False Then
            Exit Sub
        End If

        ' A dado as wide as the material or wider would leave no material, so it is skipped.
        If Dado.DadoWidth >= cb.Parts("Toe Kick").MaterialThickness Then
            Exit Sub
        End If

        ' The cut depth is what remains after DadoWidth: thickness 0.75 with DadoWidth 0.25 cuts
        ' to Z -0.5.
        DadoTopFromBottom = cb.Parts("Toe Kick").MaterialThickness - Dado.DadoWidth

        ' Starts outside the corner by the bit allowance so the strip clears the end and both long
        ' edges.
        p1.X = -1 * KickBitAdjustment
        p1.Y = -1 * KickBitAdjustment
        p1.Z = -1 * DadoTopFromBottom
        p2.X = Dado.DadoDepth
        p2.Y = cb.Parts("Toe Kick").Y + KickBitAdjustment
        p2.Z = -1 * DadoTopFromBottom
        DXF.WriteRectangle(p1, p2, Dado.LayerName)

        ' The second strip is mirrored from the far end, from X plus the allowance back to X minus
        ' DadoDepth.
        p1.X = cb.Parts("Toe Kick").X + KickBitAdjustment
        p1.Y = -1 * KickBitAdjustment
        p1.Z = -1 * DadoTopFromBottom
        p2.X = cb.Parts("Toe Kick").X - Dado.DadoDepth
        p2.Y = cb.Parts("Toe Kick").Y + KickBitAdjustment
        p2.Z = -1 * DadoTopFromBottom
        DXF.WriteRectangle(p1, p2, Dado.LayerName)

    End Sub

    ''' <summary>
    ''' Cuts the dado that takes the toe-kick plate into one side panel, running from just before
    ''' the X = 0 edge past the notch height and the recessed bottom distance. Side must be "Right
    ''' Side" for the right-hand placement; any other value is treated as the left and also used as
    ''' the Parts key.
    ''' </summary>
    Private Sub ToeKickDadoSides(cb As clsCabinet, ByVal Side As String)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim Dado As ToeKickplate
        Dim Notch As ToeKickNotch
        Dim Rcess As RecessTopBottom = DirectCast(cb.FetureList("RecessTopBottom"), RecessTopBottom)

        Dim DadoTopFromBottom As Double
        Dim KickBitAdjustment As Double = CDbl(XMLReadSetting("GlobalSettings", "BitAllowance", ".125", ""))

        Dado = DirectCast(cb.FetureList("ToeKickplate"), ToeKickplate)
        Notch = DirectCast(cb.FetureList("ToeKickNotch"), ToeKickNotch)

        If Dado.AddDado = False Then
            Exit Sub
        End If

        ' On the right side the strip sits Notch.Depth plus the toe kick's thickness below the top
        ' Y edge and extends DadoWidth toward that edge.
        If Side = "Right Side" Then
            DadoTopFromBottom = cb.Parts(Side).MaterialThickness - Dado.DadoWidth

            p1.X = -1 * KickBitAdjustment
            p1.Y = cb.Parts(Side).Y - Notch.Depth - cb.Parts("Toe Kick").MaterialThickness
            p1.Z = -1 * Dado.DadoDepth
            p2.X = Notch.height + KickBitAdjustment + Rcess.BottomDis
            p2.Y = p1.Y + Dado.DadoWidth
            p2.Z = -1 * Dado.DadoDepth
            DXF.WriteRectangle(p1, p2, Dado.LayerName)

        Else
            ' The left side mirrors this from Y = 0: the strip ends at Notch.Depth plus the
            ' toe-kick thickness and extends DadoWidth back toward the edge.
            DadoTopFromBottom = cb.Parts(Side).MaterialThickness - Dado.DadoWidth

            p1.X = -1 * KickBitAdjustment
            p1.Y = Notch.Depth + cb.Parts("Toe Kick").MaterialThickness
            p1.Z = -1 * Dado.DadoDepth
            p2.X = Notch.height + KickBitAdjustment + Rcess.BottomDis
            p2.Y = p1.Y - Dado.DadoWidth
            p2.Z = -1 * Dado.DadoDepth
            DXF.WriteRectangle(p1, p2, Dado.LayerName)

        End If

    End Sub

    ''' <summary>
    ''' Writes the "Back Nailer" outline as a closed polyline, then runs the nailer's script if one
    ''' is set, so the script always follows the outline.
    ''' </summary>
    Private Sub BackNailerDXF(cb As clsCabinet)
        Dim p As New XYZ
        Dim pArray As New List(Of XYZ)
        p = New XYZ
        p.X = 0
        p.Y = 0
        p.Z = -1 * cb.Parts("Back Nailer").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Back Nailer").X
        p.Y = 0
        p.Z = -1 * cb.Parts("Back Nailer").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Back Nailer").X
        p.Y = cb.Parts("Back Nailer").Y
        p.Z = -1 * cb.Parts("Back Nailer").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = 0
        p.Y = cb.Parts("Back Nailer").Y
        p.Z = -1 * cb.Parts("Back Nailer").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = 0
        p.Y = 0
        p.Z = -1 * cb.Parts("Back Nailer").MaterialThickness
        pArray.Add(p)

        Dim layerMat As String = cb.Parts("Back Nailer").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(pArray, CutLayer & layerMat)

        'add a notch
        Dim nailer As New BackNailer
        ' The New BackNailer is replaced at once by the cast instance from the feature list.
        nailer = DirectCast(cb.FetureList("BackNailer"), BackNailer)
        If nailer.UseScript Then
            RunScript(nailer.ScriptName, cb, "BackNailer")
        End If

    End Sub

    ''' <summary>
    ''' Writes the "Left Side" outline, cutting a rectangular toe-kick notch out of the origin
    ''' corner when the notch feature's Cut is set, then runs its script with "LeftSide".
    ''' </summary>
    Private Sub SideLeftDXF(cb As clsCabinet)
        Dim p As New XYZ
        Dim pArray As New List(Of XYZ)
        Dim Notch As New ToeKickNotch

        Notch = DirectCast(cb.FetureList("ToeKickNotch"), ToeKickNotch)

        Dim PointX As Double = 0
        Dim PointY As Double = 0

        'This is the notch for the toe kick.
        If Notch.Cut = True Then

            ' With the notch the path starts at (0, Depth), steps to (height, Depth) and down to
            ' (height, 0), so the corner square of height by Depth is left out.
            PointY = Notch.Depth
            p = New XYZ
            p.X = PointX
            p.Y = PointY
            p.Z = -1 * cb.Parts("Left Side").MaterialThickness
            pArray.Add(p)

            p = New XYZ
            p.X = Notch.height
            p.Y = PointY
            p.Z = -1 * cb.Parts("Left Side").MaterialThickness
            pArray.Add(p)

            p = New XYZ
            p.X = Notch.height
            p.Y = 0
            p.Z = -1 * cb.Parts("Left Side").MaterialThickness
            pArray.Add(p)

        Else

            ' Without the notch the path simply starts at the origin.
            p = New XYZ
            p.X = PointX
            p.Y = PointY
            p.Z = -1 * cb.Parts("Left Side").MaterialThickness
            pArray.Add(p)


        End If


        p = New XYZ
        p.X = cb.Parts("Left Side").X
        p.Y = 0
        p.Z = -1 * cb.Parts("Left Side").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Left Side").X
        p.Y = cb.Parts("Left Side").Y
        p.Z = -1 * cb.Parts("Left Side").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = 0
        p.Y = cb.Parts("Left Side").Y
        p.Z = -1 * cb.Parts("Left Side").MaterialThickness
        pArray.Add(p)

        ' Closing on PointX and PointY returns to whichever start point was used, (0, Depth) or
        ' (0, 0).
        p = New XYZ
        p.X = PointX
        p.Y = PointY
        p.Z = -1 * cb.Parts("Left Side").MaterialThickness
        pArray.Add(p)

        Dim layerMat As String = cb.Parts("Left Side").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(pArray, CutLayer & layerMat)

        'now if they want scripted modificaitons to be made then do it.
        If Notch.UseScript Then
            ' The script runs after the outline is written, whatever the Cut setting.
            RunScript(Notch.ScriptName, cb, "LeftSide")
        End If

    End Sub

    ''' <summary>
    ''' Writes the "Right Side" outline as the mirror of the left: the toe-kick notch comes out of
    ''' the (0, Y) corner instead of the origin, and the script runs with "RightSide".
    ''' </summary>
    Private Sub SideRightDXF(cb As clsCabinet)
        Dim p As New XYZ
        Dim pArray As New List(Of XYZ)
        Dim Notch As New ToeKickNotch

        Notch = DirectCast(cb.FetureList("ToeKickNotch"), ToeKickNotch)

        p = New XYZ
        p.X = 0
        p.Y = 0
        p.Z = -1 * cb.Parts("Right Side").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Right Side").X
        p.Y = 0
        p.Z = -1 * cb.Parts("Right Side").MaterialThickness
        pArray.Add(p)

        p = New XYZ
        p.X = cb.Parts("Right Side").X
        p.Y = cb.Parts("Right Side").Y
        p.Z = -1 * cb.Parts("Right Side").MaterialThickness
        pArray.Add(p)

        ' From (X, Y) the path goes to (height, Y), down to (height, Y - Depth) and over to (0, Y
        ' - Depth) before closing at the origin.
        If Notch.Cut = True Then
            p = New XYZ
            p.X = Notch.height
            p.Y = cb.Parts("Right Side").Y
            p.Z = -1 * cb.Parts("Right Side").MaterialThickness
            pArray.Add(p)

            p = New XYZ
            p.X = Notch.height
            p.Y = cb.Parts("Right Side").Y - Notch.Depth
            p.Z = -1 * cb.Parts("Right Side").MaterialThickness
            pArray.Add(p)

            p = New XYZ
            p.X = 0
            p.Y = cb.Parts("Right Side").Y - Notch.Depth
            p.Z = -1 * cb.Parts("Right Side").MaterialThickness
            pArray.Add(p)
        Else
            ' Without the notch the fourth corner is plain (0, Y).
            p = New XYZ
            p.X = 0
            p.Y = cb.Parts("Right Side").Y
            p.Z = -1 * cb.Parts("Right Side").MaterialThickness
            pArray.Add(p)

        End If

        p = New XYZ
        p.X = 0
        p.Y = 0
        p.Z = -1 * cb.Parts("Right Side").MaterialThickness
        pArray.Add(p)

        Dim layerMat As String = cb.Parts("Right Side").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(pArray, CutLayer & layerMat)

        'now if they want scripted modificaitons to be made then do it.
        If Notch.UseScript Then
            RunScript(Notch.ScriptName, cb, "RightSide")
        End If

    End Sub

    ''' <summary>
    ''' Cuts the dado strips in the "Back" part that take the surrounding panels: always one along Y
    ''' = 0, one along the top edge unless the cabinet type name contains "Corner", and edge strips
    ''' along X chosen by constructionType.
    ''' </summary>
    Private Sub BackDadoBacks(cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim KickBitAdjustment As Double = CDbl(XMLReadSetting("GlobalSettings", "BitAllowance", ".125", ""))
        Dim BACK As New BackDado
        Dim Notch As New ToeKickNotch
        Dim bottomW As Double = 0
        Dim DadoWidth As Double = 0

        BACK = DirectCast(cb.FetureList("BackDado"), BackDado)

        'first see if you should use a script
        If BACK.UseScript Then
            ' The script runs first; if useDefault is off the built-in dados are skipped entirely.
            RunScript(BACK.ScriptName, cb, "Back")
            'if you are supposed to use it then don't do the default
            If BACK.useDefault = False Then
                Exit Sub
            End If
        End If

        ' As with pocket holes, Cut is tested only after the script has had its chance.
        If BACK.Cut = False Then
            Exit Sub
        End If

        DadoWidth = BACK.Allowance

        ' Skips all dados when Width leaves no material, since the depth is thickness minus Width.
        If BACK.Width >= cb.Parts("Back").MaterialThickness Then
            Exit Sub
        End If

        ' Each strip is Depth plus Allowance wide and runs past the outer edges by the bit
        ' allowance; with Depth 0.5 and Allowance 0.03 the first strip spans Y from -0.125 to
        ' 0.53.
        p1.X = -1 * KickBitAdjustment
        p1.Y = -1 * KickBitAdjustment
        p1.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
        p2.X = cb.Parts("Back").X + KickBitAdjustment
        p2.Y = BACK.Depth + DadoWidth
        p2.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
        DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)

        ' The type name is found by indexing lstCabinetTypes with CabinetType, which must be a
        ' valid index.
        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") = False Then
            p1.X = -1 * KickBitAdjustment
            p1.Y = cb.Parts("Back").Y - BACK.Depth - DadoWidth
            p1.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
            p2.X = cb.Parts("Back").X + KickBitAdjustment
            p2.Y = cb.Parts("Back").Y + KickBitAdjustment
            p2.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
            DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)
        End If

        ' The X = 0 edge strip is cut for construction types 1 and 3.
        If (cb.constructionType = 1 Or cb.constructionType = 3) Then
            p1.X = -1 * KickBitAdjustment
            p1.Y = -1 * KickBitAdjustment
            p1.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
            p2.X = BACK.Depth + DadoWidth
            p2.Y = cb.Parts("Back").Y + KickBitAdjustment
            p2.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
            DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)
        End If

        ' The far X edge strip is cut for types 1 and 4, so type 1 gets both edge strips.
        If (cb.constructionType = 1 Or cb.constructionType = 4) Then
            p1.X = cb.Parts("Back").X + KickBitAdjustment
            p1.Y = -1 * KickBitAdjustment
            p1.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
            p2.X = cb.Parts("Back").X - BACK.Depth - DadoWidth
            p2.Y = cb.Parts("Back").Y + KickBitAdjustment
            p2.Z = -1 * (cb.Parts("Back").MaterialThickness - BACK.Width)
            DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)
        End If

    End Sub

    ''' <summary>
    ''' Cuts dados in the "Back2" part in the same way as BackDadoBacks, with the same script gating
    ''' and skip checks, but with no strip along Y = 0.
    ''' </summary>
    Private Sub BackDadoBacks2(cb As clsCabinet)
        Dim p1 As New XYZ
        Dim p2 As New XYZ
        Dim KickBitAdjustment As Double = CDbl(XMLReadSetting("GlobalSettings", "BitAllowance", ".125", ""))
        Dim BACK As New BackDado
        Dim Notch As New ToeKickNotch
        Dim bottomW As Double = 0
        Dim DadoWidth As Double = 0

        BACK = DirectCast(cb.FetureList("BackDado"), BackDado)

        'first see if you should use a script
        If BACK.UseScript Then
            RunScript(BACK.ScriptName, cb, "Back")
            'if you are supposed to use it then don't do the default
            If BACK.useDefault = False Then
                Exit Sub
            End If
        End If

        If BACK.Cut = False Then
            Exit Sub
        End If

        DadoWidth = BACK.Allowance

        If BACK.Width >= cb.Parts("Back").MaterialThickness Then
            Exit Sub
        End If


        ' The top-edge strip is cut for construction types 0, 1 and 2.
        If (cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 2) Then
            p1.X = -1 * KickBitAdjustment
            p1.Y = cb.Parts("Back2").Y - BACK.Depth - DadoWidth
            p1.Z = -1 * (cb.Parts("Back2").MaterialThickness - BACK.Width)
            p2.X = cb.Parts("Back2").X + KickBitAdjustment
            p2.Y = cb.Parts("Back2").Y + KickBitAdjustment
            p2.Z = -1 * (cb.Parts("Back2").MaterialThickness - BACK.Width)
            DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)
        End If

        ' Both X edge strips are cut only for construction type 1.
        If (cb.constructionType = 1) Then
            p1.X = -1 * KickBitAdjustment
            p1.Y = -1 * KickBitAdjustment
            p1.Z = -1 * (cb.Parts("Back2").MaterialThickness - BACK.Width)
            p2.X = BACK.Depth + DadoWidth
            p2.Y = cb.Parts("Back2").Y + KickBitAdjustment
            p2.Z = -1 * (cb.Parts("Back2").MaterialThickness - BACK.Width)
            DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)
        End If

        If (cb.constructionType = 1) Then
            p1.X = cb.Parts("Back2").X + KickBitAdjustment
            p1.Y = -1 * KickBitAdjustment
            p1.Z = -1 * (cb.Parts("Back2").MaterialThickness - BACK.Width)
            p2.X = cb.Parts("Back2").X - BACK.Depth - DadoWidth
            p2.Y = cb.Parts("Back2").Y + KickBitAdjustment
            p2.Z = -1 * (cb.Parts("Back2").MaterialThickness - BACK.Width)
            DXF.WriteRectangle(p1, p2, BACK.LayerNameBack)
        End If

    End Sub

End Module
