' Builds the machining files and cut list for one cabinet, identified by the integer Number.
' makeDXF first runs the sizing functions, or, for an "Extra_part" cabinet, sets that single
' part's size directly, so that each part holds its dimensions. It then walks the parts in a fixed
' order. For each part that qualifies, it draws the outline, adds the machining features, writes
' the shared DXF drawing to SettingsFolder\DXF, and appends one row to the module-level csv
' string. ErrorMessage is shared with the called routines and shown once at the end, and the
' accumulated csv is returned.
Partial Module ModCabinetSizing

    Public Function makeDXF(cb As clsCabinet, Number As Integer)
        ' csv and ErrorMessage are module-level, so both are cleared here; otherwise rows and
        ' messages from the previous cabinet would carry into this one.
        csv = ""
        Dim name As String = ""
        Dim bln As Boolean = False
        ErrorMessage = ""
    

        ' Each sizing function returns the cabinet and the result is reassigned to cb, so the
        ' later steps and every drawing call below read the updated part dimensions.
        If cb.lstCabinetTypes(cb.CabinetType) <> "Extra_part" Then
            cb = ToeKickSize(cb)
            cb = BackNailerSize(cb)
            cb = TopSize(cb)
            cb = BottomSize(cb)
            cb = SideSize(cb)
            cb = BackSize(cb)
            cb = ShelfSize(cb)
            cb = DoorSize(cb)
            cb = FixedShelfSize(cb)
            cb = MetalBoxDrawer(cb)
            cb = PartitionSize(cb)
        Else
            ' An extra part has only the part named by cb.PartName sized here: its X takes the
            ' cabinet height and its Y the cabinet depth, and drawer fronts are then sized.
            cb.Parts(cb.PartName).X = cb.Height
            cb.Parts(cb.PartName).Y = cb.Depth
            cb = DrawerFrontSize(cb)
        End If
        ' Every block follows the same pattern: it is skipped unless the part has a positive X,
        ' plus any feature flag; it draws the outline, adds machining and writes the file before
        ' the CSV row is built.
        If cb.Parts("Filler").X > 0 Then
            Call FillerDXF(cb)
            name = "Filler"
            ' The file name is the part name, an underscore and Number, so Number 3 gives
            ' "Filler_3.dxf" in the DXF folder.
            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")

            ' Row fields: file name, part name, Y, X, thickness, thickness with material name,
            ' Number, total quantity, the fixed text " 0, 0, F", and edge banding. For example, Y
            ' 720, X 560, thickness 18, material Birch, part Qty 2 and cabinet Qty 4 give
            ' "Filler_3.dxf,Filler,720,560,18,18 Birch,3,8, 0, 0, F,..." with the edge banding
            ' last.
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
                              & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
                & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf

        End If
        If cb.FetureList("AddPartition").Cut Then
            Call PartitionDXF(cb)

            ' The partition is drilled with the same shelf-hole routine used for the sides before
            ' it is written.
            Call ShelfHoles(cb, "Partition")
            name = "Partition"


            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
    & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
    & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf

        End If

        If cb.FetureList("CutShelves").Cut And cb.Parts("Shelf").X > 0 Then
            Call ShelfDXF(cb)
            name = "Shelf"

            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")

            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
                              & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
                & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
        End If

        If cb.FetureList("FixedShelves").Cut And cb.Parts("Fixed Shelves").X > 0 Then
            Call FixedShelfDXF(cb)
            ' Fixed shelves get FixedShelfRabit machining on top of the outline before the file is
            ' written.
            Call FixedShelfRabit(cb)
            name = "Fixed Shelves"


            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
              & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty _
              & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf


        End If
        ' The NoBack flag is inverted: the back is produced only while that feature is not marked
        ' to cut.
        If cb.FetureList("NoBack").Cut = False And cb.Parts("Back").X > 0 Then
            Call BackDXF(cb)
            name = "Back"

            Call BackDadoBacks(cb)
            Call BackPocketHoles(cb)
            ' CabinetType.ToString is compared numerically with the integers here, so only cabinet
            ' types 3 through 6 get the corner-back shelf holes.
            If cb.CabinetType.ToString > 2 And cb.CabinetType.ToString < 7 Then
                Call ShelfHolesCornerBack(cb, "Left Side")

            End If

            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
                              & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
                & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
            ' Back2 is checked only inside the back block, so setting NoBack suppresses it even
            ' when its X is positive.
            If cb.Parts("Back2").X > 0 Then

                Call Back2DXF(cb)
                name = "Back2"
                Call BackDadoBacks2(cb)
                ' BackPocketHoles is called with the same arguments as for the first back; only
                ' the outline and dado calls differ for Back2.
                Call BackPocketHoles(cb)


                Call ShelfHolesCornerBack(cb, "Left Side")


                Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
                csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
                                  & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
                    & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
            End If

        End If

        ' MetalBottomDXF is given Number directly and no CSV row is added for it here.
        If cb.FetureList("MetalBox").Cut = True Then

            Call MetalBottomDXF(cb, Number)
        End If


        ' The right and left sides run the same sequence of machining calls, differing only in the
        ' side name passed, each into its own file.
        If cb.Parts("Right Side").X > 0 Then
            Call SideRightDXF(cb)
            Call ShelfHoles(cb, "Right Side")
            Call HingeHoles(cb, "Right Side")
            Call DrawerHoles(cb, "Right Side")
            Call BlindDadoSides(cb, "Right Side")
            Call BackDadoSides(cb, "Right Side")
            Call BlindDadoShelves(cb, "Right Side")
            Call PilotHolesTopBottom(cb, "Right Side")
            Call CamHolesSides(cb, "Right Side")
            Call ToeKickDadoSides(cb, "Right Side")

            name = "Right Side"

            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
             & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
             & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf

        End If
        If cb.Parts("Left Side").X > 0 Then
            Call SideLeftDXF(cb)
            Call ShelfHoles(cb, "Left Side")
            Call HingeHoles(cb, "Left Side")
            Call DrawerHoles(cb, "Left Side")
            Call BlindDadoSides(cb, "Left Side")
            Call BackDadoSides(cb, "Left Side")
            Call BlindDadoShelves(cb, "Left Side")
            Call PilotHolesTopBottom(cb, "Left Side")
            Call CamHolesSides(cb, "Left Side")
            Call ToeKickDadoSides(cb, "Left Side")
            name = "Left Side"

            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
          & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
          & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf

        End If
        ' NoBottom and NoTop are inverted like NoBack: the panel is produced only while the flag
        ' is not set.
        If cb.FetureList("NoBottom").Cut = False And cb.Parts("Bottom").X > 0 Then
            Call BottomDXF(cb)

            Call BlindDadoBottomTop(cb, "Bottom")
            Call BackDadoBottom(cb)
            Call PocketHolesTopBottom(cb, "Bottom")
            Call ToeKickHoles(cb)
            ' The bottom's cam holes are placed with "Right Side" as the reference part, and the
            ' top below uses the same argument.
            Call CamHolesTops(cb, "Right Side")

            Call BottomEdgeholes(cb, "Bottom")
            Call PartionDado(cb, "Bottom")
            ' Cabinet type 8 alone adds the drawer back notch and hole to the bottom, and writes
            ' "Yes" to the console as it does.
            If cb.CabinetType = 8 Then
                Console.WriteLine("Yes")
                Call DrawerBackNotch(cb)
                Call DrawerBackHole(cb)
            End If
            name = "Bottom"
            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
             & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
             & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
        End If
        If cb.FetureList("NoTop").Cut = False And cb.Parts("Top").X > 0 Then
            Call TopDXF(cb)

            Call BlindDadoBottomTop(cb, "Top")
            Call BackDadoTop(cb)
            Call PocketHolesTopBottom(cb, "Top")
            Call CamHolesTops(cb, "Right Side")

            Call BottomEdgeholes(cb, "Top")
            Call PartionDado(cb, "Top")
            name = "Top"

            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
             & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
             & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
        End If
        If cb.FetureList("BackNailer").Cut And cb.Parts("Back Nailer").X > 0 Then
            Call BackNailerDXF(cb)
            name = "Back Nailer"
            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")

            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
            & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
            & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
        End If


        If cb.FetureList("ToeKickplate").Cut And cb.Parts("Toe Kick").X > 0 Then

            Call ToeKickDXF(cb)
            Call ToeKickPlateDado(cb)
            name = "Toe Kick"
            Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")
            csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
    & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
    & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
        End If

        ' The outer test combines Doors.Y with the X comparison, and the inner test then requires
        ' a positive Y, so the doors file is written only when both dimensions are positive.
        If cb.Parts("Doors").Y And cb.Parts("Doors").X > 0 Then
            If cb.Parts("Doors").Y > 0 Then
                name = "Doors"
                Call DoorsDXF(cb)
                Call DoorsMDF(cb, name)


                Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")

                csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
                              & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
                & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf

            End If
        End If


        ' Unlike the first doors block, Doors2 also requires the Doors feature flag to be set.
        If cb.FetureList("Doors").Cut And cb.Parts("Doors2").X > 0 Then
            If cb.Parts("Doors2").Y > 0 Then
                name = "Doors2"
                Call DoorsDXF2(cb)
                Call DoorsMDF(cb, name)


                Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & ".dxf")

                csv = csv & name & "_" & Number & ".dxf" & "," & name & "," & cb.Parts(name).Y & "," & cb.Parts(name).X & "," & cb.Parts(name).MaterialThickness _
                              & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName & "," & Number & "," & cb.Parts(name).Qty * cb.Qty _
                & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf

            End If
        End If

        ' Drawer fronts need the Doors feature, the DrawerHoles feature and at least one entry in
        ' DrawerFronts.
        If cb.FetureList("Doors").Cut And cb.DrawerFronts.Count > 0 Then

            If cb.FetureList("DrawerHoles").cut = True Then

                ' The loop runs to DrawerStyle.DrawerCount - 1 and indexes DrawerFronts by the
                ' same counter. Each front gets its own file with an extra index suffix, for
                ' example "Drawer Front_3_0.dxf" and "Drawer Front_3_1.dxf".
                For i = 0 To cb.DrawerStyle.DrawerCount - 1

                    Call DrawersDXF(cb, i)
                    Call DrawersMDF(cb, i)
                    name = "Drawer Front"

                    Call DXF.WriteDXF(SettingsFolder & "\DXF\" & name & "_" & Number & "_" & i & ".dxf")


                    ' Size and quantity come from the individual front in DrawerFronts, while
                    ' thickness, material and edge banding come from the shared "Drawer Front"
                    ' part.
                    csv = csv & name & "_" & Number & "_" & i & ".dxf" & "," & name & "," & cb.DrawerFronts(i).Y & "," & cb.DrawerFronts(i).X _
                    & "," & cb.Parts(name).MaterialThickness & "," & cb.Parts(name).MaterialThickness & " " & cb.Parts(name).MaterialName _
                    & "," & (Number) & "," & cb.Qty * cb.DrawerFronts(i).Qty & ", 0, 0, F" & "," & cb.Parts(name).EdgeBanding & vbCrLf
                Next

            End If


        End If

        ' Drawer boxes are skipped for extra parts, and DrawerBoxs adds no row to csv here.
        If cb.lstCabinetTypes(cb.CabinetType) <> "Extra_part" Then
            If cb.FetureList("DrawerBox").Cut = True Then
                DrawerBoxs(cb)
            End If
        End If

        ' Any non-empty ErrorMessage compares greater than "", so messages collected during this
        ' cabinet appear in one box after all files are written.
        If ErrorMessage > "" Then
            MessageBox.Show(ErrorMessage)

        End If

        ' The rows are joined with CRLF, and the result is empty when no part qualified.
        Return csv

    End Function
End Module
