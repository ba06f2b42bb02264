Imports devDept.Eyeshot.Entities
Imports devDept.Geometry


Partial Module ModCabinetSizing

    Public Function makeDXF_Old(cb As clsCabinet, Number As Integer)

        Dim DXFList As String = ""
        Dim StepName As String = ""
        ErrorMessage = ""

        cb = ToeKickSize(cb)
        cb = BackNailerSize(cb)
        cb = TopSize(cb)
        cb = BottomSize(cb)

        cb = SideSize(cb)
        cb = BackSize(cb)
        cb = ShelfSize(cb)
        cb = DoorSize(cb)
        cb = FixedShelfSize(cb)

        If cb.FetureList("CutShelves").Cut Then
            ShelfDXF(cb)
            StepName = "Shelf"
            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")

            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine
        End If

        If cb.FetureList("FixedShelves").Cut Then
            FixedShelfDXF(cb)
            FixedShelfRabit(cb)
            StepName = "Fixed Shelves"
            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine
        End If

        If cb.FetureList("NoBack").Cut = False Then
            BackDXF(cb)
            StepName = "Back"
            BackDadoBacks(cb)
            BackPocketHoles(cb)
            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine

            If cb.Parts("Back2").X > 0.0 Then
                Back2DXF(cb)
                StepName = "Back2"
                BackDadoBacks2(cb)
                DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
                DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine

            End If
        End If
        SideRightDXF(cb)
        ShelfHoles(cb, "Right Side")
        HingeHoles(cb, "Right Side")
        DrawerHoles(cb, "Right Side")
        BlindDadoSides(cb, "Right Side")
        BackDadoSides(cb, "Right Side")
        BlindDadoShelves(cb, "Right Side")
        StepName = "Right Side"
        DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
        DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine

        SideLeftDXF(cb)
        ShelfHoles(cb, "Left Side")
        HingeHoles(cb, "Left Side")
        DrawerHoles(cb, "Left Side")
        BlindDadoSides(cb, "Left Side")
        BackDadoSides(cb, "Left Side")
        BlindDadoShelves(cb, "Left Side")
        StepName = "Left Side"
        DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
        DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine

        If cb.FetureList("NoBottom").Cut = False Then
            BottomDXF(cb)
            BlindDadoBottomTop(cb, "Bottom")
            BackDadoBottom(cb)
            PocketHolesTopBottom(cb, "Bottom")
            ToeKickHoles(cb)
            BottomEdgeholes(cb, "Bottom")
            StepName = "Bottom"

            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine
        End If

        If cb.FetureList("NoTop").Cut = False Then
            TopDXF(cb)
            BlindDadoBottomTop(cb, "Top")
            BackDadoTop(cb)
            PocketHolesTopBottom(cb, "Top")
            BottomEdgeholes(cb, "Top")
            StepName = "Top"
            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine
        End If
        If cb.FetureList("BackNailer").Cut Then
            BackNailerDXF(cb)
            StepName = "Back Nailer"
            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine
        End If
        If cb.FetureList("ToeKickplate").Cut Then
            ToeKickDXF(cb)
            StepName = "Toe Kick"
            DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
            DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine
        End If
        If cb.FetureList("Doors").Cut Then
            If cb.Parts("Doors").Y > 0.0 Then
                DoorsDXF(cb)
                StepName = "Doors"
                DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & ".dxf")
                DXFList = DXFList & StepName & "_" & Number & ".dxf" & "," & StepName & "," & cb.Parts(StepName).Y & "," & cb.Parts(StepName).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Parts(StepName).Qty * cb.Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine

            End If
        End If

        If cb.FetureList("Doors").Cut And cb.DrawerFronts.Count > 0 Then
            For I = 0 To cb.DrawerStyle.DrawerCount - 1

                DrawersDXF(cb, I)
                StepName = "Drawer Front"

                DXF.WriteDXF(modMyini.SettingsFolder & "\DXF\" & StepName & "_" & Number & "_" & I & ".dxf")
                DXFList = DXFList & StepName & "_" & Number & "_" & I & ".dxf" & "," & StepName & "," & cb.DrawerFronts(I).Y & "," & cb.DrawerFronts(I).X & "," & cb.Parts(StepName).MaterialThickness & "," & cb.Parts(StepName).MaterialThickness & " " & cb.Parts(StepName).MaterialName & ",2," & cb.Qty * cb.DrawerFronts(I).Qty & ", 0, 0, F," & cb.Parts(StepName).EdgeBanding & vbNewLine


            Next
        End If

        If cb.FetureList("DrawerBox").Cut = True Then
            DrawerBoxs(cb)
        End If
        If ErrorMessage > "" Then MessageBox.Show(ErrorMessage)
        Return DXFList
    End Function

    Private Sub DrawersMDF(cb As clsCabinet, DrawerNo As Integer)
        If cb.MDFDrawer = "" Then Exit Sub
        If cb.MDFDrawer = "Slab" Then Exit Sub
        Dim doorStyle As clsDoorStyle
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim path1 As String
        path1 = modMyini.SettingsFolder & "\Doors\" & cb.MDFDrawer & ".bin"

        Using fs1 As New System.IO.FileStream(path1, IO.FileMode.Open)
            doorStyle = bf.Deserialize(fs1)    'Deserialize the object.
        End Using
        Dim pt1 As New XYZ, pt2 As New XYZ
        For I = 0 To doorStyle.lstDoorOffsets.Count - 1
            pt1.X = doorStyle.lstDoorOffsets(I).RightLeft
            pt1.Y = doorStyle.lstDoorOffsets(I).TopBottom
            pt1.Z = doorStyle.lstDoorOffsets(I).Depth * -1


            pt2.X = cb.DrawerFronts(DrawerNo).X - doorStyle.lstDoorOffsets(I).RightLeft
            pt2.Y = cb.DrawerFronts(DrawerNo).Y - doorStyle.lstDoorOffsets(I).TopBottom
            pt2.Z = doorStyle.lstDoorOffsets(I).Depth * -1


            DXF.WriteRectangle(pt1, pt2, doorStyle.lstDoorOffsets(I).LayerName)
        Next

    End Sub

    Private Sub DoorsMDF(cb As clsCabinet, partName As String)
        If cb.MDFDoor = "" Then Exit Sub
        If cb.MDFDoor = "Slab" Then Exit Sub
        Dim doorStyle As clsDoorStyle
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim path1 As String
        path1 = modMyini.SettingsFolder & "\Doors\" & cb.MDFDoor & ".bin"

        Using fs1 As New System.IO.FileStream(path1, IO.FileMode.Open)
            doorStyle = bf.Deserialize(fs1)    'Deserialize the object.
        End Using
        Dim pt1 As New XYZ, pt2 As New XYZ
        For I = 0 To doorStyle.lstDoorOffsets.Count - 1
            pt1.X = doorStyle.lstDoorOffsets(I).TopBottom
            pt1.Y = doorStyle.lstDoorOffsets(I).RightLeft
            pt1.Z = doorStyle.lstDoorOffsets(I).Depth * -1


            pt2.X = cb.Parts(partName).X - doorStyle.lstDoorOffsets(I).TopBottom
            pt2.Y = cb.Parts(partName).Y - doorStyle.lstDoorOffsets(I).RightLeft
            pt2.Z = doorStyle.lstDoorOffsets(I).Depth * -1

            DXF.WriteRectangle(pt1, pt2, doorStyle.lstDoorOffsets(I).LayerName)
        Next

    End Sub

    Private Sub ToeKickHoles(cb As clsCabinet)

        Dim pt1 As New XYZ

        Dim tkHoles As New ToeKickHoles

        tkHoles = cb.FetureList("ToeKickHoles")
        If tkHoles.UseScript Then
            RunScript(tkHoles.ScriptName, cb, "Bottom")
            If tkHoles.useDefault = False Then Exit Sub
        End If
        If tkHoles.Cut = False Then Exit Sub
        pt1.X = tkHoles.SideInset
        pt1.Y = cb.Parts("Bottom").Y - tkHoles.BackInset
        pt1.Z = -tkHoles.Depth
        pt1.radius = tkHoles.Diameter
        DXF.WriteCircle(pt1, tkHoles.LayerName, "T")

        pt1 = New XYZ
        pt1.X = cb.Parts("Bottom").X - tkHoles.SideInset
        pt1.Y = cb.Parts("Bottom").Y - tkHoles.BackInset
        pt1.Z = -tkHoles.Depth
        pt1.radius = tkHoles.Diameter
        DXF.WriteCircle(pt1, tkHoles.LayerName, "T")

        pt1.X = tkHoles.SideInset
        pt1.Y = tkHoles.FrontInset
        pt1.Z = -tkHoles.Depth
        pt1.radius = tkHoles.Diameter
        DXF.WriteCircle(pt1, tkHoles.LayerName, "T")

        pt1 = New XYZ
        pt1.X = cb.Parts("Bottom").X - tkHoles.SideInset
        pt1.Y = tkHoles.FrontInset
        pt1.Z = -tkHoles.Depth
        pt1.radius = tkHoles.Diameter
        DXF.WriteCircle(pt1, tkHoles.LayerName, "T")

        If cb.Width >= tkHoles.CenterHole Then
            pt1 = New XYZ
            pt1.X = cb.Parts("Bottom").X / 2
            pt1.Y = cb.Parts("Bottom").Y - tkHoles.BackInset
            pt1.Z = -tkHoles.Depth
            pt1.radius = tkHoles.Diameter
            DXF.WriteCircle(pt1, tkHoles.LayerName, "T")

            pt1 = New XYZ
            pt1.X = cb.Parts("Bottom").X / 2
            pt1.Y = tkHoles.FrontInset
            pt1.Z = -tkHoles.Depth
            pt1.radius = tkHoles.Diameter
            DXF.WriteCircle(pt1, tkHoles.LayerName, "T")
        End If

    End Sub

End Module
