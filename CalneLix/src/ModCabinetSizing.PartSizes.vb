' Computes cut sizes, quantities and edge-banding codes for a cabinet's shelves, backs, top,
' bottom, sides and metal drawer bottoms, and writes drawer-glide and hinge bore circles for one
' side panel to DXF. Each sizing function reads feature settings from cb.FetureList by key, writes
' X, Y and Qty into cb.Parts entries, and returns the same cabinet. For shelves, fixed shelves,
' back, top and bottom, corner types are handed to a matching Corner function before anything else
' is read. Branches on constructionType 0 to 5 decide which panel thicknesses and back-dado
' allowances are subtracted. The hole writers read the Right Side size that SideSize sets, and
' most sizes read side, top, bottom or back MaterialThickness values that must already be present.
Partial Module ModCabinetSizing

    ''' <summary>
    ''' Sizes the adjustable shelves of a non-corner cabinet in place and returns the same cabinet.
    ''' Quantity is CInt(Height / Space) - 1, the number of Space-high bays less one: Height 30 and
    ''' Space 7 give 4.29, which CInt rounds to 4, so 3 shelves. CInt rounds halves to even, and a
    ''' Space of zero makes the quotient infinite, so CInt throws an OverflowException. Unlike
    ''' FixedShelfSize, this quantity is not multiplied by cb.Qty.
    ''' </summary>
    Private Function ShelfSize(ByVal cb As clsCabinet)
        Dim QtyShelves As Integer
        Dim cs As CutShelves
        Dim bd As BackDado
        Dim ap As AddPartition
        Dim Space As Double
        Dim DadoLess As Double

        ' Corner types are recognised by the substring "Corner" in the type name looked up by
        ' CabinetType; they are sized entirely by ShelfSizeCorner, and none of the code below runs
        ' for them.
        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then
            Dim cbr As New clsCabinet
            cbr = ShelfSizeCorner(cb)
            Return cbr
        End If

        cs = cb.FetureList("CutShelves")
        bd = cb.FetureList("BackDado")
        ap = cb.FetureList("AddPartition")
        Space = cs.Space
        QtyShelves = CInt(cb.Height / Space)
        cb.Parts("Shelf").Qty = QtyShelves - 1
        ' Depth lost where the back sits in a dado: the inset from the rear edge plus the dado
        ' width. Types 0 to 4 subtract it from the shelf depth; type 5 does not.
        DadoLess = bd.Inset + bd.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 2 Or cb.constructionType = 3 Or cb.constructionType = 4 Then
            ' Width is the inside width less SideClear, e.g. Width 24 with 0.75 sides and
            ' SideClear 0.125 gives 22.375. Depth is Depth less FromFront and DadoLess, e.g. 23 -
            ' 0.5 - (0.5 + 0.75) = 21.25.
            cb.Parts("Shelf").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness - cs.SideClear
            cb.Parts("Shelf").Y = cb.Depth - cs.FromFront - DadoLess
            cb.Parts("Shelf").EdgeBanding = 1
        ElseIf cb.constructionType = 5 Then
            cb.Parts("Shelf").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness - cs.SideClear
            ' Type 5 takes off only the front setback from depth.
            cb.Parts("Shelf").Y = cb.Depth - cs.FromFront
            cb.Parts("Shelf").EdgeBanding = 1
        End If

        ' With a partition, the width left after the partition thickness is halved and the count
        ' doubled so each bay gets its own shelves: X 22.375 with a 0.75 partition becomes (22.375
        ' - 0.75) / 2 = 10.8125, and 3 shelves become 6. This step does not depend on
        ' constructionType.
        If ap.Cut = True Then
            cb.Parts("Shelf").X = (cb.Parts("Shelf").X - cb.Parts("Partition").MaterialThickness) / 2
            cb.Parts("Shelf").Qty = cb.Parts("Shelf").Qty * 2
        End If

        Return cb
    End Function

    ''' <summary>
    ''' Sizes fixed shelves for a non-corner cabinet. The count is the number of entries in
    ''' fs.lstHeights, multiplied by cb.Qty for types 0 to 5; another type keeps the per-cabinet
    ''' count. Width adds twice DadoDepth so the shelf reaches into a dado in each side, less
    ''' Allowance: Width 24, 0.75 sides, Allowance 0.0625 and DadoDepth 0.25 give 22.5 - 0.0625 +
    ''' 0.5 = 22.9375.
    ''' </summary>
    Private Function FixedShelfSize(ByVal cb As clsCabinet)
        Dim doors As Doors
        Dim fs As FixedShelf
        Dim bd As BackDado
        Dim QtyFixedShelves As Integer
        Dim Space As Double
        Dim DadoLess As Double

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then
            Dim cbr As New clsCabinet
            cbr = FixedShelfSizeCorner(cb)
            Return cbr
        End If

        doors = cb.FetureList("Doors")
        fs = New FixedShelf
        fs = cb.FetureList("FixedShelves")
        bd = cb.FetureList("BackDado")
        Space = fs.Space
        QtyFixedShelves = fs.lstHeights.Count
        cb.Parts("Fixed Shelves").Qty = QtyFixedShelves
        DadoLess = bd.Inset + bd.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 2 Or cb.constructionType = 3 Or cb.constructionType = 4 Then
            cb.Parts("Fixed Shelves").Qty = cb.Qty * cb.Parts("Fixed Shelves").Qty
            cb.Parts("Fixed Shelves").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness - fs.Allowance + (fs.DadoDepth * 2)
            ' Types 0 to 4 deduct the back dado allowance (Inset + Width) from depth; type 5 below
            ' deducts the back panel thickness instead, as SideSize does for type 5 sides.
            cb.Parts("Fixed Shelves").Y = cb.Depth - DadoLess
            cb.Parts("Fixed Shelves").EdgeBanding = 1
        ElseIf cb.constructionType = 5 Then
            cb.Parts("Fixed Shelves").Qty = cb.Qty * cb.Parts("Fixed Shelves").Qty
            cb.Parts("Fixed Shelves").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness - fs.Allowance + (fs.DadoDepth * 2)
            cb.Parts("Fixed Shelves").Y = cb.Depth - cb.Parts("Back").MaterialThickness
            cb.Parts("Fixed Shelves").EdgeBanding = 1
        End If

        Return cb
    End Function

    ''' <summary>
    ''' Corner fixed shelves take both dimensions from cb.Width, X measured inside the left side and
    ''' Y inside the right, as the other corner functions do. The back-dado deduction applies
    ''' whether or not bd.Cut is set, constructionType is not consulted, and no edge banding is set.
    ''' </summary>
    Private Function FixedShelfSizeCorner(ByVal cb As clsCabinet)
        Dim fs As FixedShelf = cb.FetureList("FixedShelves")
        Dim bd As BackDado = cb.FetureList("BackDado")
        Dim QtyFixedShelves As Integer
        Dim Space As Double = fs.Space
        Dim DadoLess As Double
        Dim LessDado As Double
        ' The corner quantity below subtracts one from this count, so an empty lstHeights produces
        ' a negative quantity.
        QtyFixedShelves = fs.lstHeights.Count
        ' A corner uses one fewer fixed shelf than lstHeights holds, times the cabinet quantity.
        cb.Parts("Fixed Shelves").Qty = cb.Qty * (QtyFixedShelves - 1)

        ' When the shelves are dadoed, their dado depth is given back by shrinking DadoLess: Inset
        ' 0.5, Width 0.75 and DadoDepth 0.25 give 1.0, so a cabinet 36 wide with a 0.75 left side
        ' yields X = 34.25.
        If fs.Cut Then LessDado = fs.DadoDepth
        DadoLess = bd.Inset + bd.Width - LessDado
        cb.Parts("Fixed Shelves").X = cb.Width - cb.Parts("Left Side").MaterialThickness - DadoLess
        cb.Parts("Fixed Shelves").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - DadoLess

        Return cb
    End Function

    ''' <summary>
    ''' Corner counterpart of ShelfSize with the same quantity rule, but both dimensions come from
    ''' cb.Width, X inside the left side and Y inside the right, each less the dado allowance and
    ''' SideClear. The dado allowance counts only when bd.Cut is set. Only types 0 to 2 get sizes;
    ''' other types keep their previous X and Y but still receive the new quantity.
    ''' </summary>
    Private Function ShelfSizeCorner(ByVal cb As clsCabinet)
        Dim QtyShelves As Integer
        Dim cs As CutShelves = cb.FetureList("CutShelves")
        Dim bd As BackDado = cb.FetureList("BackDado")
        Dim Space As Double = cs.Space
        Dim DadoLess As Double

        QtyShelves = CInt(cb.Height / Space)
        cb.Parts("Shelf").Qty = QtyShelves - 1
        If bd.Cut Then DadoLess = bd.Inset + bd.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 2 Then
            ' Width 36, 0.75 sides, Inset 0.5, dado Width 0.75 and SideClear 0.125 give X = 36 -
            ' 0.75 - 1.25 - 0.125 = 33.875, and the same Y when both sides are equally thick.
            cb.Parts("Shelf").X = cb.Width - cb.Parts("Left Side").MaterialThickness - DadoLess - cs.SideClear
            cb.Parts("Shelf").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - DadoLess - cs.SideClear
        End If

        Return cb
    End Function


    ''' <summary>
    ''' Sizes metal drawer bottoms: one per drawer, the inside width less MB.LessWidth wide, and as
    ''' long as the longest glide that fits the usable depth. Usable depth removes the back dado
    ''' allowance when the dado is cut, otherwise the back panel thickness.
    ''' </summary>
    Private Function MetalBoxDrawer(ByVal cb As clsCabinet)
        Dim I As Integer
        Dim MB As MetalBox = cb.FetureList("MetalBox")
        Dim bd As New BackDado
        Dim DraLength As Integer = cb.DrawerStyle.DrawerCount - 1
        Dim tmpGlide As Double
        Dim Depth As Double
        Dim lastGlide As Integer

        bd = cb.FetureList("BackDado")
        If bd.Cut Then
            Depth = cb.Depth - bd.Width - bd.Inset
        Else
            Depth = cb.Depth - cb.Parts("Back").MaterialThickness
        End If

        ' The loop scans glides in list order and stops at the first one longer than Depth, so
        ' tmpGlide holds the glide just before it. With ascending lengths 12, 15, 18, 21, 24 and
        ' Depth 22.25 that is 21. If the list is empty or its first glide is already too long,
        ' tmpGlide stays 0, and so does the bottom's Y.
        lastGlide = cb.DrawerBrand.lstGlide.Count - 1
        For I = 0 To lastGlide
            If cb.DrawerBrand.lstGlide(I).Length > Depth Then
                Exit For
            End If
            tmpGlide = cb.DrawerBrand.lstGlide(I).Length
        Next
        cb.Parts("Metal Bottom").Qty = cb.DrawerStyle.DrawerCount
        cb.Parts("Metal Bottom").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness - MB.LessWidth
        cb.Parts("Metal Bottom").Y = tmpGlide

        Return cb
    End Function

    ''' <summary>
    ''' Sizes the back panel of a non-corner cabinet. Each construction type decides which of the
    ''' top and bottom thicknesses the back fits between and whether it runs into dadoes at those
    ''' edges. For types 0 to 4 the width runs into both side dadoes by RecessAddback, while recess
    ''' distances and a toe-kick notch shorten the height.
    ''' </summary>
    Private Function BackSize(ByVal cb As clsCabinet)
        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then
            Dim cbr As New clsCabinet
            cbr = BackSizeCorner(cb)
            Return cbr
        End If

        Dim rec As New RecessTopBottom
        Dim Bottom As Double = 0
        Dim Top As Double = 0
        Dim RecessAddback As Double = 0
        Dim ToeKickNotch As ToeKickNotch
        Dim ToeKickNotchless As Double = 0
        Dim Dado As BackDado

        Dado = cb.FetureList("BackDado")
        ToeKickNotch = cb.FetureList("ToeKickNotch")
        rec = cb.FetureList("RecessTopBottom")

        ' Recessed top and bottom distances are taken off the back height; without the feature
        ' both stay 0.
        If rec.Cut Then
            Bottom = rec.BottomDis
            Top = rec.TopDis
        End If

        If ToeKickNotch.Cut Then ToeKickNotchless = ToeKickNotch.height

        ' Twice the dado depth, one for each of two opposite edges: a depth of 0.25 adds 0.5. It
        ' stays 0 when no dado is cut.
        If Dado.Cut Then
            RecessAddback = Dado.Depth * 2
        End If

        ' Type 0 fits the back between top and bottom with no dado allowance in height. Height 30
        ' with 0.75 top and bottom and no notch or recess gives X = 28.5; Width 24 with 0.75 sides
        ' and 0.25 dados gives Y = 22.5 + 0.5 = 23.
        If cb.constructionType = 0 Then
            cb.Parts("Back").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Bottom - Top
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback

            ' With no bottom or no top panel, that panel's thickness is added back to the height.
            If cb.FetureList("NoBottom").Cut = True Then
                cb.Parts("Back").X = cb.Parts("Back").X + cb.Parts("Bottom").MaterialThickness
            End If

            If cb.FetureList("NoTop").Cut = True Then
                cb.Parts("Back").X = cb.Parts("Back").X + cb.Parts("Top").MaterialThickness
            End If

        ElseIf cb.constructionType = 1 Then
            ' Type 1 also runs the height into dadoes at top and bottom: 30 - 1.5 + 0.5 = 29 with
            ' 0.25 dados.
            cb.Parts("Back").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Bottom - Top + RecessAddback
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback

            If cb.FetureList("NoBottom").Cut = True Then
                ' With no bottom, the bottom thickness returns, but half of RecessAddback, that
                ' edge's dado, is removed: 29 + 0.75 - 0.25 = 29.5.
                cb.Parts("Back").X = cb.Parts("Back").X + cb.Parts("Bottom").MaterialThickness - RecessAddback / 2
            End If

            If cb.FetureList("NoTop").Cut = True Then
                cb.Parts("Back").X = cb.Parts("Back").X + cb.Parts("Top").MaterialThickness - RecessAddback / 2
            End If

        ElseIf cb.constructionType = 2 Then
            ' Type 2 backs run the full height, less the toe-kick notch unless the back is marked
            ' to run full length past it.
            If ToeKickNotch.Cut And ToeKickNotch.FullLengthBack = True Then ToeKickNotchless = 0
            cb.Parts("Back").X = cb.Height - ToeKickNotchless
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback

        ElseIf cb.constructionType = 3 Then
            ' Type 3 removes only the bottom panel and its recess and adds a single dado depth for
            ' that edge. When no dado is cut, Depth is zeroed on the BackDado object itself, so
            ' the add contributes nothing.
            If Dado.Cut = False Then Dado.Depth = 0
            cb.Parts("Back").X = cb.Height - cb.Parts("Bottom").MaterialThickness - ToeKickNotchless - Bottom + Dado.Depth
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback

            If cb.FetureList("NoBottom").Cut = True Then
                cb.Parts("Back").X = cb.Parts("Back").X + cb.Parts("Bottom").MaterialThickness - RecessAddback / 2
            End If

        ElseIf cb.constructionType = 4 Then
            ' Type 4 mirrors type 3 at the top: only the top panel and its recess come off, one
            ' dado depth is added, and the toe-kick notch is skipped when the back runs full
            ' length.
            If Dado.Cut = False Then Dado.Depth = 0
            If ToeKickNotch.Cut = True And ToeKickNotch.FullLengthBack = True Then ToeKickNotchless = 0
            cb.Parts("Back").X = cb.Height - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Top + Dado.Depth
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback

            If cb.FetureList("NoTop").Cut = True Then
                cb.Parts("Back").X = cb.Parts("Back").X + cb.Parts("Top").MaterialThickness - RecessAddback / 2
            End If

        ElseIf cb.constructionType = 5 Then
            If ToeKickNotch.Cut = True And ToeKickNotch.FullLengthBack = True Then ToeKickNotchless = 0
            ' Type 5 backs are the full height and width less Dado.Allowance, with no side, top or
            ' bottom thickness removed; SideSize shortens type 5 sides by the back thickness
            ' instead.
            cb.Parts("Back").X = cb.Height - Dado.Allowance
            cb.Parts("Back").Y = cb.Width - Dado.Allowance
        End If

        Return cb
    End Function


    ''' <summary>
    ''' Sizes the two back panels of a corner cabinet, Back inside the left side and Back2 inside
    ''' the right. Back2 first copies material, thickness and quantity from Back, so those must
    ''' already be set, and the two thicknesses are equal afterward. Types outside 0 to 4 leave both
    ''' sizes unchanged.
    ''' </summary>
    Private Function BackSizeCorner(ByVal cb As clsCabinet)
        Dim rec As New RecessTopBottom
        Dim Bottom As Double = 0
        Dim Top As Double = 0
        Dim RecessAddback As Double = 0
        Dim ToeKickNotch As ToeKickNotch
        Dim ToeKickNotchless As Double = 0
        Dim Dado As BackDado
        Dim Inset As Double = 0

        Dado = cb.FetureList("BackDado")
        ToeKickNotch = cb.FetureList("ToeKickNotch")
        rec = cb.FetureList("RecessTopBottom")

        If rec.Cut Then
            Bottom = rec.BottomDis
            Top = rec.TopDis
        End If

        If ToeKickNotch.Cut Then ToeKickNotchless = ToeKickNotch.height
        ' Unlike BackSize, a single dado depth is added, and the dado inset counts only when the
        ' dado is cut.
        If Dado.Cut Then RecessAddback = Dado.Depth
        If Dado.Cut Then Inset = Dado.Inset
        cb.Parts("Back2").MaterialName = cb.Parts("Back").MaterialName
        cb.Parts("Back2").MaterialThickness = cb.Parts("Back").MaterialThickness
        cb.Parts("Back2").Qty = cb.Parts("Back").Qty


        If cb.constructionType = 0 Then
            cb.Parts("Back").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Bottom - Top
            cb.Parts("Back").Y = cb.Width - cb.Parts("Left Side").MaterialThickness - Inset + RecessAddback

            cb.Parts("Back2").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Bottom - Top
            ' Back2 additionally loses one back thickness: Width 36, a 0.75 right side, a 0.25
            ' back and no dado give 35.
            cb.Parts("Back2").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Back2").MaterialThickness - Inset + RecessAddback

        ElseIf cb.constructionType = 1 Then
            cb.Parts("Back").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Bottom - Top + RecessAddback
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback

            cb.Parts("Back2").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Bottom - Top + RecessAddback
            cb.Parts("Back2").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Back").MaterialThickness - Inset + RecessAddback

        ElseIf cb.constructionType = 2 Then
            cb.Parts("Back").X = cb.Height - ToeKickNotchless
            ' Types 2 to 4 use Dado.Inset directly for Back, so its width loses the inset even
            ' when no dado is cut, while Back2 uses the Inset variable, which is 0 in that case.
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback - Dado.Inset

            cb.Parts("Back2").X = cb.Height - ToeKickNotchless
            cb.Parts("Back2").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Back").MaterialThickness - Inset + RecessAddback

        ElseIf cb.constructionType = 3 Then
            cb.Parts("Back").X = cb.Height - cb.Parts("Bottom").MaterialThickness - ToeKickNotchless - Bottom + RecessAddback
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback - Dado.Inset

            cb.Parts("Back2").X = cb.Height - cb.Parts("Bottom").MaterialThickness - ToeKickNotchless - Bottom + RecessAddback
            cb.Parts("Back2").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Back").MaterialThickness - Inset + RecessAddback

        ElseIf cb.constructionType = 4 Then
            cb.Parts("Back").X = cb.Height - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Top + RecessAddback
            cb.Parts("Back").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + RecessAddback - Dado.Inset

            cb.Parts("Back2").X = cb.Height - cb.Parts("Top").MaterialThickness - ToeKickNotchless - Top + RecessAddback
            cb.Parts("Back2").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Back").MaterialThickness - Inset + RecessAddback
        End If

        Return cb
    End Function

    ''' <summary>
    ''' Sizes the top of a non-corner cabinet as a solid panel or as stretcher strips. When enabled,
    ''' the Top script runs first, and the default sizing below still follows it. Blind dados add
    ''' their depth at both ends of the width.
    ''' </summary>
    Private Function TopSize(ByVal cb As clsCabinet)
        Dim bd As BackDado
        Dim bld As BlindDado
        Dim TopHorizantalDadoless As Double = 0
        Dim TopStrecher As TopStrecher
        Dim Dhole As DrawerHoles
        Dim HasTopStrecher As Boolean = False

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then
            Dim cbr As New clsCabinet
            cbr = TopSizeCorner(cb)
            Return cbr
        End If

        bd = cb.FetureList("BackDado")
        TopStrecher = cb.FetureList("TopStrecher")
        bld = cb.FetureList("BlindDado")
        Dhole = cb.FetureList("DrawerHoles")

        If TopStrecher.UseScript = True Then RunScript(TopStrecher.ScriptName, cb, "Top")

        If bld.Cut Then TopHorizantalDadoless = bld.Depth * 2

        ' Stretchers are used only when two of them fit within the depth: Depth 23 and stretcher
        ' Width 4 give 8 < 23, so two strips 4 deep. Width 12 gives 24, the test fails, and the
        ' top stays one full panel. Drawer holes with Stretcher = 1 add a third strip.
        If TopStrecher.Cut Then
            If TopStrecher.Width * 2 < cb.Depth Then
                cb.Parts("Top").Qty = 2
                HasTopStrecher = True
                If Dhole.Cut = True And Dhole.Stretcher = 1 Then
                    cb.Parts("Top").Qty = 3
                End If
            End If
            ' FrontBack takes one off whatever count is present, including when the width test
            ' above failed.
            If TopStrecher.FrontBack = True Then
                cb.Parts("Top").Qty = cb.Parts("Top").Qty - 1
            End If
        End If

        ' Depth by type: 0, 1 and 4 use the full depth, 2 and 3 lose the back dado allowance, and
        ' 5 loses the back thickness. Stretcher strips ignore these and use the stretcher width.
        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 4 Then
            cb.Parts("Top").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + TopHorizantalDadoless
            If HasTopStrecher = False Then
                cb.Parts("Top").Y = cb.Depth
            Else
                cb.Parts("Top").Y = TopStrecher.Width
            End If
        ElseIf cb.constructionType = 2 Or cb.constructionType = 3 Then
            cb.Parts("Top").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + TopHorizantalDadoless
            If HasTopStrecher = False Then
                cb.Parts("Top").Y = cb.Depth - bd.Inset - bd.Width
            Else
                cb.Parts("Top").Y = TopStrecher.Width
            End If
        ElseIf cb.constructionType = 5 Then
            cb.Parts("Top").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + TopHorizantalDadoless
            If HasTopStrecher = False Then
                cb.Parts("Top").Y = cb.Depth - cb.Parts("Back").MaterialThickness
            Else
                cb.Parts("Top").Y = TopStrecher.Width
            End If
        End If

        ' The edge-banding code is set for every type, including one with no size branch.
        cb.Parts("Top").EdgeBanding = 1

        Return cb
    End Function

    ''' <summary>
    ''' Corner top: both dimensions come from cb.Width, X inside the left side and Y inside the
    ''' right, with blind dado depth added once per dimension instead of twice as in TopSize. Only
    ''' type 2 subtracts LessDado, built from the back dado inset and the blind dado width. Width
    ''' 36, 0.75 sides and blind depth 0.25 give 35.5 for types 0, 1 and 3; types 4 and 5 are left
    ''' unchanged.
    ''' </summary>
    Private Function TopSizeCorner(ByVal cb As clsCabinet)
        Dim bd As BackDado
        Dim bld As BlindDado
        Dim TopHorizantalDadoless As Double = 0
        Dim LessDado As Double = 0

        bd = cb.FetureList("BackDado")
        bld = cb.FetureList("BlindDado")

        If bld.Cut Then TopHorizantalDadoless = bld.Depth
        LessDado = bd.Inset + bld.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 3 Then
            cb.Parts("Top").X = cb.Width - cb.Parts("Left Side").MaterialThickness + TopHorizantalDadoless
            cb.Parts("Top").Y = cb.Width - cb.Parts("Right Side").MaterialThickness + TopHorizantalDadoless
        ElseIf cb.constructionType = 2 Then

            cb.Parts("Top").X = cb.Width - cb.Parts("Left Side").MaterialThickness - LessDado + TopHorizantalDadoless
            cb.Parts("Top").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - LessDado + TopHorizantalDadoless
        End If


        Return cb
    End Function

    ''' <summary>
    ''' Non-corner bottom: the width is computed as in TopSize, with blind dado depth at both ends.
    ''' Depth by type: 0, 1 and 3 take the full depth, 2 and 4 lose the back dado allowance, and 5
    ''' loses the back thickness. Depth 23, Inset 0.5 and dado Width 0.75 give 21.75 for type 2.
    ''' This grouping differs from TopSize, where types 2 and 3 deduct.
    ''' </summary>
    Private Function BottomSize(ByVal cb As clsCabinet)
        Dim bld As BlindDado
        Dim BottomHorizantalDadoless As Double = 0
        Dim bd As BackDado

        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then
            Dim cbr As clsCabinet = BottomSizeCorner(cb)
            Return cbr
        End If

        bld = cb.FetureList("BlindDado")
        bd = cb.FetureList("BackDado")

        If bld.Cut Then BottomHorizantalDadoless = bld.Depth * 2

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 3 Then
            cb.Parts("Bottom").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + BottomHorizantalDadoless
            cb.Parts("Bottom").Y = cb.Depth
        ElseIf cb.constructionType = 2 Or cb.constructionType = 4 Then
            cb.Parts("Bottom").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + BottomHorizantalDadoless
            cb.Parts("Bottom").Y = cb.Depth - bd.Inset - bd.Width
        ElseIf cb.constructionType = 5 Then
            cb.Parts("Bottom").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + BottomHorizantalDadoless
            cb.Parts("Bottom").Y = cb.Depth - cb.Parts("Back").MaterialThickness
        End If
        cb.Parts("Bottom").EdgeBanding = 1

        Return cb
    End Function

    ''' <summary>
    ''' Applies the TopSizeCorner rules to the bottom: a single blind dado depth per dimension,
    ''' LessDado only for type 2, and no change for types 4 and 5.
    ''' </summary>
    Private Function BottomSizeCorner(ByVal cb As clsCabinet)
        Dim bld As BlindDado
        Dim BottomHorizantalDadoless As Double = 0
        Dim LessDado As Double = 0

        Dim bd As BackDado

        bd = cb.FetureList("BackDado")
        bld = cb.FetureList("BlindDado")

        If bld.Cut Then BottomHorizantalDadoless = bld.Depth
        LessDado = bd.Inset + bld.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 3 Then
            cb.Parts("Bottom").X = cb.Width - cb.Parts("Left Side").MaterialThickness + BottomHorizantalDadoless
            cb.Parts("Bottom").Y = cb.Width - cb.Parts("Right Side").MaterialThickness + BottomHorizantalDadoless
        ElseIf cb.constructionType = 2 Then

            cb.Parts("Bottom").X = cb.Width - cb.Parts("Left Side").MaterialThickness - LessDado + BottomHorizantalDadoless
            cb.Parts("Bottom").Y = cb.Width - cb.Parts("Right Side").MaterialThickness - LessDado + BottomHorizantalDadoless
        End If


        Return cb
    End Function

    ''' <summary>
    ''' Sets one left and one right side, each Height by Depth for types 0 to 4; type 5 sides are
    ''' shortened by the back thickness. DrawerHoles and HingeHoles read Right Side X and Y as the
    ''' panel height and depth, so this must run before them. Other types leave the sides unchanged.
    ''' </summary>
    Private Function SideSize(ByVal cb As clsCabinet)
        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 2 Or cb.constructionType = 3 Or cb.constructionType = 4 Then
            cb.Parts("Right Side").Qty = 1
            cb.Parts("Right Side").X = cb.Height
            cb.Parts("Right Side").Y = cb.Depth
            cb.Parts("Right Side").EdgeBanding = 14
            cb.Parts("Left Side").Qty = 1
            cb.Parts("Left Side").X = cb.Height
            cb.Parts("Left Side").Y = cb.Depth
            cb.Parts("Left Side").EdgeBanding = 11
        ElseIf cb.constructionType = 5 Then
            cb.Parts("Right Side").Qty = 1
            cb.Parts("Right Side").X = cb.Height
            cb.Parts("Right Side").Y = cb.Depth - cb.Parts("Back").MaterialThickness
            cb.Parts("Right Side").EdgeBanding = 14
            cb.Parts("Left Side").Qty = 1
            cb.Parts("Left Side").X = cb.Height
            cb.Parts("Left Side").Y = cb.Depth - cb.Parts("Back").MaterialThickness
            cb.Parts("Left Side").EdgeBanding = 11
        End If
        Return cb
    End Function

    ''' <summary>
    ''' Writes drawer-glide bore circles for one side panel to DXF: one front hole per drawer, plus
    ''' a rear hole when the chosen glide has a RearHole. Holes are placed along the panel's X, its
    ''' height, by walking drawer fronts from the top down, except the bottom drawer, which is
    ''' placed from the bottom. For Left Side, Y is measured from the front edge; otherwise it is
    ''' mirrored from the right side's depth.
    ''' </summary>
    Private Sub DrawerHoles(ByVal cb As clsCabinet, ByVal side As String)
        Dim Dhole As New DrawerHoles
        Dim bd As New BackDado
        Dim DoorTypes As New Doors
        Dim ToeKickNotch As New ToeKickNotch
        ToeKickNotch = cb.FetureList("ToeKickNotch")
        Dim pnt As New XYZ
        Dim I As Integer
        Dim DWidth As Double
        Dim BottomDrawerHeight As Double = 0
        Dim BottomDrawerAtBottomFrame As Double = 0

        Dhole = cb.FetureList("DrawerHoles")
        bd = cb.FetureList("BackDado")
        DoorTypes = cb.FetureList("Doors")

        ' When a script is enabled, it handles this side, and the default holes are also written
        ' only when useDefault is set.
        If Dhole.UseScript = True Then
            RunScript(Dhole.ScriptName, cb, side)
            If Dhole.useDefault = False Then
                Exit Sub
            End If
        End If

        If Dhole.Cut = False Then Exit Sub

        If bd.Cut Then
            DWidth = cb.Depth - bd.Width - bd.Inset
        Else
            DWidth = cb.Depth - cb.Parts("Back").MaterialThickness
        End If

        ' Picks the glide as MetalBoxDrawer does, the last one before the first glide longer than
        ' the usable depth. Its RearHole becomes the rear offset; if none fits, the offset stays 0
        ' and no rear holes are written.
        For I = 0 To cb.DrawerBrand.lstGlide.Count - 1
            If cb.DrawerBrand.lstGlide(I).Length > DWidth Then Exit For
            BottomDrawerAtBottomFrame = cb.DrawerBrand.lstGlide(I).RearHole
            BottomDrawerHeight = cb.DrawerBrand.lstGlide(I).Length
        Next

        ' A zero or negative count is raised to 1 on the cabinet's DrawerStyle so that the index
        ' BottomDrawer - 1 is valid. The drawer-type set is chosen by drawer count, and it must
        ' hold at least DrawerCount entries.
        If cb.DrawerStyle.DrawerCount <= 0 Then cb.DrawerStyle.DrawerCount = 1
        Dim BottomDrawer As Integer = cb.DrawerStyle.DrawerCount
        ' lastrevealfromtop is the running distance from the cabinet top to the bottom of the
        ' current front, and lastrevealfrombottom moves up from it by DistanceUpFromBottom to the
        ' hole. Front 6, top reveal 0.125 and DistanceUpFromBottom 1 give 6.125 and 5.125, so on a
        ' side 30 high X = 24.875.
        Dim lastrevealfromtop As Double = cb.DrawerStyle.lstDrawerTypes(BottomDrawer - 1).lstDrawerType(0).FrontHeight + DoorTypes.Top_Reveal
        Dim lastrevealfrombottom As Double = lastrevealfromtop - cb.DrawerStyle.lstDrawerTypes(BottomDrawer - 1).lstDrawerType(0).DistanceUpFromBottom
        For I = 0 To cb.DrawerStyle.DrawerCount - 1
            ' With more than one drawer, the bottom drawer is located from the cabinet bottom
            ' instead: toe kick 4, bottom reveal 0.125 and DistanceUpFromBottom 1 give X = 30 -
            ' (30 - 4 - 0.125 - 1) = 5.125.
            If I = BottomDrawer - 1 And BottomDrawer > 1 Then
                If ToeKickNotch.Cut = True Then
                    lastrevealfrombottom = cb.Height - ToeKickNotch.height - DoorTypes.Bottom_Reveal - cb.DrawerStyle.lstDrawerTypes(BottomDrawer - 1).lstDrawerType(I).DistanceUpFromBottom
                Else
                    lastrevealfrombottom = cb.Height - DoorTypes.Bottom_Reveal - cb.DrawerStyle.lstDrawerTypes(BottomDrawer - 1).lstDrawerType(I).DistanceUpFromBottom
                End If
            End If
            pnt.X = cb.Height - lastrevealfrombottom
            If side = "Left Side" Then
                ' The front-hole offset is taken from the first glide in the list, not the one
                ' chosen above, so the list must not be empty.
                pnt.Y = cb.DrawerBrand.lstGlide(0).FrontHole
            Else
                pnt.Y = cb.Parts("Right Side").Y - cb.DrawerBrand.lstGlide(0).FrontHole
            End If
            pnt.Z = -1 * Dhole.Depth
            pnt.radius = Dhole.Diameter / 2
            DXF.WriteCircle(pnt, Dhole.LayerName, "T")

            If BottomDrawerAtBottomFrame > 0 Then
                If side = "Left Side" Then
                    pnt.Y = BottomDrawerAtBottomFrame
                Else
                    pnt.Y = cb.Parts("Right Side").Y - BottomDrawerAtBottomFrame
                End If
                DXF.WriteCircle(pnt, Dhole.LayerName, "T")
            End If


            ' Moves to the next drawer down by adding its front height and the reveal between
            ' fronts.
            If I < cb.DrawerStyle.DrawerCount - 1 Then
                lastrevealfromtop = lastrevealfromtop + cb.DrawerStyle.lstDrawerTypes(BottomDrawer - 1).lstDrawerType(I + 1).FrontHeight + DoorTypes.BetweenReveal
                lastrevealfrombottom = lastrevealfromtop - cb.DrawerStyle.lstDrawerTypes(BottomDrawer - 1).lstDrawerType(I + 1).DistanceUpFromBottom
            End If
        Next


    End Sub

    ''' <summary>
    ''' Writes hinge bore pairs for one side panel to DXF: a lower pair near the bottom, an upper
    ''' pair near the top, and two more pairs around Double_HeightDoors when that is positive. Each
    ''' pair is two holes Space apart, centred on its target height, and Y follows the same left or
    ''' mirrored right rule as DrawerHoles.
    ''' </summary>
    Private Sub HingeHoles(ByVal cb As clsCabinet, ByVal side As String)
        Dim hng As New HingeHoles
        hng = cb.FetureList("HingeHoles")

        Dim TKN As New ToeKickNotch
        TKN = cb.FetureList("ToeKickNotch")
        Dim TS As TopStrecher = cb.FetureList("TopStrecher")
        Dim pnt As New XYZ
        Dim toeKickHeight As Double = 0
        Dim TopHorizantalDadoless As Double = 0
        Dim DoorTypes As Doors

        If hng.UseScript = True Then
            RunScript(hng.ScriptName, cb, side)
            If hng.useDefault = False Then
                Exit Sub
            End If
        End If

        DoorTypes = cb.FetureList("Doors")

        If hng.Cut = False Then
            Exit Sub
        End If

        If TKN.Cut Then toeKickHeight = TKN.height
        ' With drawer holes or a vertical top stretcher, the upper hinges are lowered by the first
        ' drawer front's height.
        If cb.FetureList("DrawerHoles").Cut = True Or TS.IsVert Then
            TopHorizantalDadoless = cb.DrawerStyle.lstDrawerTypes(0).lstDrawerType(0).FrontHeight
        End If

        pnt = New XYZ
        ' The lower pair is centred at the toe height plus UpBottom: toe 4, UpBottom 3 and Space
        ' 1.25 give X = 6.375 and 7.625.
        pnt.X = toeKickHeight + hng.UpBottom - (hng.Space / 2)

        If side = "Left Side" Then
            pnt.Y = hng.Inset
        Else
            pnt.Y = cb.Parts("Right Side").Y - hng.Inset
        End If
        pnt.Z = -1 * hng.Depth
        pnt.radius = hng.Diameter / 2

        DXF.WriteCircle(pnt, hng.LayerName, "T")

        pnt.X = pnt.X + hng.Space
        DXF.WriteCircle(pnt, hng.LayerName, "T")

        ' The upper pair is centred DownTop below the side's top end (its X, from SideSize) less
        ' TopHorizantalDadoless: side 30, DownTop 3 and Space 1.25 give 27.625, then 26.375.
        pnt.X = cb.Parts("Right Side").X - TopHorizantalDadoless - hng.DownTop + (hng.Space / 2)

        If side = "Left Side" Then
            pnt.Y = hng.Inset
        Else
            pnt.Y = cb.Parts("Right Side").Y - hng.Inset
        End If
        pnt.Z = -1 * hng.Depth
        pnt.radius = hng.Diameter / 2
        DXF.WriteCircle(pnt, hng.LayerName, "T")

        pnt.X = pnt.X - hng.Space
        DXF.WriteCircle(pnt, hng.LayerName, "T")

        ' For double-height doors, two pairs straddle the line Double_HeightDoors below the top,
        ' one DownTop above it and one DownTop below it: side 30, Double_HeightDoors 15, DownTop 3
        ' and Space 1.25 put the centres at 18 and 12.
        If DoorTypes.Double_HeightDoors > 0 Then
            pnt.X = cb.Parts("Right Side").X - TopHorizantalDadoless + hng.DownTop - DoorTypes.Double_HeightDoors + (hng.Space / 2)

            If side = "Left Side" Then
                pnt.Y = hng.Inset
            Else
                pnt.Y = cb.Parts("Right Side").Y - hng.Inset
            End If
            pnt.Z = -1 * hng.Depth
            pnt.radius = hng.Diameter / 2
            DXF.WriteCircle(pnt, hng.LayerName, "T")

            pnt.X = pnt.X - hng.Space
            DXF.WriteCircle(pnt, hng.LayerName, "T")


            pnt.X = cb.Parts("Right Side").X - TopHorizantalDadoless - hng.DownTop - DoorTypes.Double_HeightDoors + (hng.Space / 2)

            If side = "Left Side" Then
                pnt.Y = hng.Inset
            Else
                pnt.Y = cb.Parts("Right Side").Y - hng.Inset
            End If
            pnt.Z = -1 * hng.Depth
            pnt.radius = hng.Diameter / 2
            DXF.WriteCircle(pnt, hng.LayerName, "T")

            pnt.X = pnt.X - hng.Space
            DXF.WriteCircle(pnt, hng.LayerName, "T")
        End If
    End Sub

End Module
