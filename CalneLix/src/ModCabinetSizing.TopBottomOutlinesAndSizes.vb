Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports ClassLibrary1

Partial Module ModCabinetSizing
#Region "Dados"
    'Buld top and bootm Dados dxf

    Private Sub TopDXFCorner(cb As clsCabinet)
        Dim p As XYZ = New XYZ
        Dim l1 As New List(Of XYZ)
        Dim d As Double = 0
        Dim d2 As Double = 0
        Dim cornerdis As Double = 0

        Dim _blindDao As BlindDado = cb.FetureList("BlindDado")
        Dim _Backdao As BackDado = cb.FetureList("BackDado")

        cornerdis = _Backdao.Inset + _blindDao.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Then

            If _blindDao.Cut = True Then
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + _blindDao.Blind
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)
            Else
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

            End If

            p = New XYZ
            p.X = 0
            p.Y = cb.Parts("Top").Y
            p.Z = -cb.Parts("Top").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Top").X
            p.Y = cb.Parts("Top").Y
            p.Z = -cb.Parts("Top").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Top").X
            p.Y = 0
            p.Z = -cb.Parts("Top").MaterialThickness
            l1.Add(p)

            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + _blindDao.Blind
                p.Y = 0
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)


                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + _blindDao.Blind
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y
                    p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y
                    p.Z = -cb.Parts("Top").MaterialThickness
                    l1.Add(p)

                End If



            Else

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y
                p.Y = 0
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)
                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y
                    p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y
                    p.Z = -cb.Parts("Top").MaterialThickness
                    l1.Add(p)

                End If

            End If

            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + _blindDao.Blind
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + _blindDao.Blind
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

            Else

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

            End If
            Dim Thickness As String = cb.Parts("Top").MaterialThickness.ToString.Replace(".", "_")
            DXF.WritePolyLine(l1, CutLayer & Thickness)

        End If

        If cb.constructionType = 2 Then

            If _blindDao.Cut = True Then
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis + _blindDao.Blind
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)
            Else
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

            End If

            p = New XYZ
            p.X = 0
            p.Y = cb.Parts("Top").Y
            p.Z = -cb.Parts("Top").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Top").X
            p.Y = cb.Parts("Top").Y
            p.Z = -cb.Parts("Top").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Top").X
            p.Y = 0
            p.Z = -cb.Parts("Top").MaterialThickness
            l1.Add(p)


            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + cornerdis + _blindDao.Blind
                p.Y = 0
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + cornerdis + _blindDao.Blind
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + cornerdis
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + cornerdis
                    p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis
                    p.Z = -cb.Parts("Top").MaterialThickness
                    l1.Add(p)

                End If

            Else

                p = New XYZ
                p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + cornerdis
                p.Y = 0
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)
                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Top").X - cb.Parts("Right Side").Y + cornerdis
                    p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis
                    p.Z = -cb.Parts("Top").MaterialThickness
                    l1.Add(p)

                End If

            End If

            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis + _blindDao.Blind
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis + _blindDao.Blind
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

            Else

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Top").Y - cb.Parts("Left Side").Y + cornerdis
                p.Z = -cb.Parts("Top").MaterialThickness
                l1.Add(p)

            End If
            Dim Thickness As String = cb.Parts("Top").MaterialThickness.ToString.Replace(".", "_")
            DXF.WritePolyLine(l1, CutLayer & Thickness)

        End If
    End Sub

    Private Sub BottomDXF(cb As clsCabinet)
        If cb.lstCabinetTypes(cb.CabinetType).Contains("Corner") Then
            BottomDXFCorner(cb)
            Exit Sub
        End If
        Dim p As XYZ = New XYZ
        Dim l1 As New List(Of XYZ)
        Dim d As Double = 0
        Dim d2 As Double = 0
        Dim _blindDao As BlindDado = cb.FetureList("BlindDado")
        If _blindDao.Cut = True Then
            d = _blindDao.Depth
            d2 = _blindDao.Blind
            p = New XYZ
            p.X = 0
            p.Y = _blindDao.Blind
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
            p = New XYZ
            p.X = _blindDao.Depth
            p.Y = _blindDao.Blind
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
            p = New XYZ
            p.X = _blindDao.Depth
            p.Y = 0
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
            p = New XYZ
            p.X = cb.Parts("Bottom").X - _blindDao.Depth
            p.Y = 0
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
            p = New XYZ
            p.X = cb.Parts("Bottom").X - _blindDao.Depth
            p.Y = _blindDao.Blind
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
            p = New XYZ
            p.X = cb.Parts("Bottom").X
            p.Y = _blindDao.Blind
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
        Else
            p = New XYZ
            p.X = d
            p.Y = d2
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
            p = New XYZ
            p.X = cb.Parts("Bottom").X
            p.Y = 0
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)
        End If
        p = New XYZ
        p.X = cb.Parts("Bottom").X
        p.Y = cb.Parts("Bottom").Y
        p.Z = -cb.Parts("Bottom").MaterialThickness
        l1.Add(p)
        p = New XYZ
        p.X = 0
        p.Y = cb.Parts("Bottom").Y
        p.Z = -cb.Parts("Bottom").MaterialThickness
        l1.Add(p)
        p = New XYZ
        p.X = 0
        p.Y = d2
        p.Z = -cb.Parts("Bottom").MaterialThickness
        l1.Add(p)
        Dim Thickness As String = cb.Parts("Bottom").MaterialThickness.ToString.Replace(".", "_")
        DXF.WritePolyLine(l1, CutLayer & Thickness)
    End Sub

    Private Sub BottomDXFCorner(cb As clsCabinet)
        Dim p As XYZ = New XYZ
        Dim l1 As New List(Of XYZ)
        Dim d As Double = 0
        Dim d2 As Double = 0
        Dim cornerdis As Double = 0

        Dim _blindDao As BlindDado = cb.FetureList("BlindDado")
        Dim _Backdao As BackDado = cb.FetureList("BackDado")

        cornerdis = _Backdao.Inset + _blindDao.Width

        If cb.constructionType = 0 Or cb.constructionType = 1 Then

            If _blindDao.Cut = True Then
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + _blindDao.Blind
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)
            Else
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)
            End If

            p = New XYZ
            p.X = 0
            p.Y = cb.Parts("Bottom").Y
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Bottom").X
            p.Y = cb.Parts("Bottom").Y
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Bottom").X
            p.Y = 0
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)

            If _blindDao.Cut = True Then


                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + _blindDao.Blind
                p.Y = 0
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + _blindDao.Blind
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y
                    p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y
                    p.Z = -cb.Parts("Bottom").MaterialThickness
                    l1.Add(p)

                End If

            Else

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y
                p.Y = 0
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)
                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y
                    p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y
                    p.Z = -cb.Parts("Bottom").MaterialThickness
                    l1.Add(p)

                End If

            End If

            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + _blindDao.Blind
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + _blindDao.Blind
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

            Else

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

            End If
            Dim Thickness As String = cb.Parts("Bottom").MaterialThickness.ToString.Replace(".", "_")
            DXF.WritePolyLine(l1, CutLayer & Thickness)

        End If
        If cb.constructionType = 2 Then

            If _blindDao.Cut = True Then
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis + _blindDao.Blind
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)
            Else
                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)
            End If

            p = New XYZ
            p.X = 0
            p.Y = cb.Parts("Bottom").Y
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Bottom").X
            p.Y = cb.Parts("Bottom").Y
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)

            p = New XYZ
            p.X = cb.Parts("Bottom").X
            p.Y = 0
            p.Z = -cb.Parts("Bottom").MaterialThickness
            l1.Add(p)


            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + cornerdis + _blindDao.Blind
                p.Y = 0
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + cornerdis + _blindDao.Blind
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + cornerdis
                p.Y = _blindDao.Depth
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + cornerdis
                    p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis
                    p.Z = -cb.Parts("Bottom").MaterialThickness
                    l1.Add(p)

                End If

            Else

                p = New XYZ
                p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + cornerdis
                p.Y = 0
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)
                If cb.lstCabinetTypes(cb.CabinetType).Contains("90") Then

                    p = New XYZ
                    p.X = cb.Parts("Bottom").X - cb.Parts("Right Side").Y + cornerdis
                    p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis
                    p.Z = -cb.Parts("Bottom").MaterialThickness
                    l1.Add(p)

                End If

            End If

            If _blindDao.Cut = True Then

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = _blindDao.Depth
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis + _blindDao.Blind
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis + _blindDao.Blind
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

            Else

                p = New XYZ
                p.X = 0
                p.Y = cb.Parts("Bottom").Y - cb.Parts("Left Side").Y + cornerdis
                p.Z = -cb.Parts("Bottom").MaterialThickness
                l1.Add(p)

            End If
            Dim Thickness As String = cb.Parts("Bottom").MaterialThickness.ToString.Replace(".", "_")
            DXF.WritePolyLine(l1, CutLayer & Thickness)

        End If
    End Sub
#End Region


#Region "Drawer Front"
    Private Function DrawerFrontSize(cb As clsCabinet)
        'Calculating Front Drawer Size
        Dim p As New Part

        p.X = cb.Height
        p.Y = cb.Depth
        cb.DrawerFronts.Clear()
        cb.DrawerFronts.Add(0, p)

        Return cb
    End Function
#End Region


#Region "Toe Kick"
    Private Function ToeKickSize(cb As clsCabinet)
        'Calculating Toe Kick Part Size
        Dim _toekick As New ToeKickNotch
        Dim _toekickplate As New ToeKickplate
        Dim _recessTB As RecessTopBottom = cb.FetureList("RecessTopBottom")
        _toekick = cb.FetureList("ToeKickNotch")
        _toekickplate = cb.FetureList("ToeKickplate")
        Dim _toekickdado As Double

        If _toekickplate.AddDado = True Then
            _toekickdado = _toekickplate.DadoDepth * 2
        Else
            _toekickdado = 0
        End If
        cb.Parts.Item("Toe Kick").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + _toekickdado
        cb.Parts.Item("Toe Kick").Y = _toekick.height + _recessTB.BottomDis
        Return cb
    End Function
#End Region

#Region "Back Nailer"
    Private Function BackNailerSize(cb As clsCabinet)
        'Calculating Back Nailer Part Size
        Dim nailer As New BackNailer
        nailer = cb.FetureList("BackNailer")
        cb.Parts.Item("Back Nailer").Qty = nailer.qty
        cb.Parts.Item("Back Nailer").X = cb.Width - cb.Parts("Right Side").MaterialThickness - cb.Parts("Left Side").MaterialThickness + nailer.AddWidth
        cb.Parts.Item("Back Nailer").Y = nailer.height
        Return cb
    End Function
#End Region

#Region "Doors"
    Private Function DoorSize(cb As clsCabinet)
        If cb.FetureList.ContainsKey("Doors") = False Then
            cb.FetureList.Add("Doors", New Doors)
        End If
        If cb.FetureList("Doors").Cut = False Then
            Return cb
        End If


        'Calculating Door Size
        Dim door As New Doors
        Dim _DrawerStyle As New clsDrawerStyle
        Dim _drawerheight As Double = 0
        Dim y As Integer
        Dim p As New Part
        _DrawerStyle = cb.DrawerStyle
        door = cb.FetureList("Doors")
        If cb.FetureList("ToeKickNotch").cut Then
            Dim _toekick As ToeKickNotch = cb.FetureList("ToeKickNotch")
            _drawerheight += _toekick.height
        End If
        Dim h As Double = door.Top_Reveal
        cb.DrawerFronts.Clear()
        For y = 0 To cb.DrawerStyle.DrawerCount - 1
            p = New Part
            If cb.Width <= door.SingleDrawer Then
                p.X = cb.Width - (door.Side_Reveal * 2)
            Else
                p.X = (cb.Width / 2) - (door.Side_Reveal * 2)
                p.Qty = 2
            End If
            If y = cb.DrawerStyle.DrawerCount - 1 And cb.DrawerStyle.DrawerCount > 1 Then
                p.Y = cb.Height - h - door.Bottom_Reveal - _drawerheight
            Else
                p.Y = cb.DrawerStyle.lstDrawerTypes(cb.DrawerStyle.DrawerCount - 1).lstDrawerType(y).FrontHeight
            End If
            h += p.Y + door.BetweenReveal
            cb.DrawerFronts.Add(y, p)
        Next
        If cb.FetureList("DrawerHoles").cut Then
            _drawerheight += cb.DrawerStyle.lstDrawerTypes(cb.DrawerStyle.DrawerCount - 1).lstDrawerType(0).FrontHeight + door.Top_Reveal
        End If
        cb.Parts("Doors").X = cb.Height - door.Top_Reveal - door.Bottom_Reveal - _drawerheight
        If cb.Width <= door.SingleDoor Then
            cb.Parts("Doors").Y = cb.Width - (door.Side_Reveal * 2)
        Else
            cb.Parts("Doors").Y = (cb.Width / 2) - (door.Side_Reveal * 2)
            cb.Parts("Doors").Qty = 2
        End If
        If cb.DrawerStyle.DrawerCount > 1 Then
            cb.Parts("Doors").X = 0
            cb.Parts("Doors").Y = 0
        End If
        If door.Double_HeightDoors > 0 Then
            cb.Parts("Doors2").X = door.Double_HeightDoors
            cb.Parts("Doors2").Y = cb.Parts("Doors").Y
            cb.Parts("Doors").X = cb.Parts("Doors").X - door.Double_HeightDoors
            cb.Parts("Doors2").Qty = cb.Parts("Doors").Qty
        End If
        Return cb
    End Function
#End Region

#Region "Partition"
    Private Function PartitionSize(cb As clsCabinet)
        'For partition calculate Part Size
        Dim _recessTB As New RecessTopBottom
        Dim _toekick As New ToeKickNotch
        Dim _nobackdao As New NoBack
        Dim _backdao As BackDado = cb.FetureList("BackDado")
        Dim _partition As New AddPartition
        Dim _drawerHole As New DrawerHoles
        _drawerHole = cb.FetureList("DrawerHoles")
        _recessTB = cb.FetureList("RecessTopBottom")
        _toekick = cb.FetureList("ToeKickNotch")
        _nobackdao = cb.FetureList("NoBack")
        _partition = cb.FetureList("AddPartition")
        Dim _depth As Double
        _depth = _recessTB.BottomDis + _recessTB.TopDis
        If _toekick.cut Then
            _depth = _depth + _toekick.height
        End If
        If _partition.AddDados = True Then
            _depth = _depth + (_partition.Depth * 2)
        End If
        Dim width As Double
        width = _backdao.Inset + _backdao.Width
        If _drawerHole.cut = True Then
            Dim y = cb.DrawerStyle.DrawerCount
            _depth += cb.DrawerStyle.lstDrawerTypes(y - 1).lstDrawerType(0).FrontHeight - _partition.Depth
        End If
        cb.Parts("Partition").X = cb.Height - cb.Parts("Bottom").MaterialThickness - cb.Parts("Top").MaterialThickness - _depth
        cb.Parts("Partition").Y = cb.Depth - width
        cb.Parts("Partition").EdgeBanding = 1
        Return cb
    End Function

    Private Sub PartitionDXF(cb As clsCabinet)
        Dim _addpartation As New AddPartition
        Dim _strecher As New TopStrecher
        Dim p As XYZ = New XYZ
        Dim p2 As XYZ = New XYZ
        Dim p3 As XYZ = New XYZ
        Dim l1 As New List(Of XYZ)
        _strecher = cb.FetureList("TopStrecher")
        _addpartation = cb.FetureList("AddPartition")
        If _addpartation.AddDados = True And _addpartation.Blind <> 0 Then
            p3 = New XYZ
            p3.X = 0
            p3.Y = _addpartation.Blind
            p3.Z = -cb.Parts("Partition").MaterialThickness
            l1.Add(p3)
            p3 = New XYZ
            p3.X = _addpartation.Depth
            p3.Y = _addpartation.Blind
            p3.Z = -cb.Parts("Partition").MaterialThickness
            l1.Add(p3)
            p3 = New XYZ
            p3.X = _addpartation.Depth
            p3.Y = 0
            p3.Z = -cb.Parts("Partition").MaterialThickness
            l1.Add(p3)
            If _strecher.Cut Then
                p3 = New XYZ
                p3.X = cb.Parts("Partition").X
                p3.Y = 0
                p3.Z = -cb.Parts("Partition").MaterialThickness
                l1.Add(p3)
            Else
                p3 = New XYZ
                p3.X = cb.Parts("Partition").X - _addpartation.Depth
                p3.Y = 0
                p3.Z = -cb.Parts("Partition").MaterialThickness
                l1.Add(p3)
                p3 = New XYZ
                p3.X = cb.Parts("Partition").X - _addpartation.Depth
                p3.Y = _addpartation.Blind
                p3.Z = -cb.Parts("Partition").MaterialThickness
                l1.Add(p3)
                p3 = New XYZ
                p3.X = cb.Parts("Partition").X
                p3.Y = _addpartation.Blind
                p3.Z = -cb.Parts("Partition").MaterialThickness
                l1.Add(p3)
            End If
            p3 = New XYZ
            p3.X = cb.Parts("Partition").X
            p3.Y = cb.Parts("Partition").Y
            p3.Z = -cb.Parts("Partition").MaterialThickness
            l1.Add(p3)
            p3 = New XYZ
            p3.X = 0
            p3.Y = cb.Parts("Partition").Y
            p3.Z = -cb.Parts("Partition").MaterialThickness
            l1.Add(p3)
            p3 = New XYZ
            p3.X = 0
            p3.Y = _addpartation.Blind
            p3.Z = -cb.Parts("Partition").MaterialThickness
            l1.Add(p3)
            Dim Thickness As String = cb.Parts("Partition").MaterialThickness.ToString.Replace(".", "_")
            DXF.WritePolyLine(l1, CutLayer & Thickness)
        Else
            p.X = 0
            p.Y = 0
            p.Z = -cb.Parts("Partition").MaterialThickness
            p2.X = cb.Parts("Partition").X
            p2.Y = cb.Parts("Partition").Y
            p2.Z = -cb.Parts("Partition").MaterialThickness
            Dim Thickness As String = cb.Parts("Partition").MaterialThickness.ToString.Replace(".", "_")
            DXF.WriteRectangle(p, p2, CutLayer & Thickness)
        End If
    End Sub

#End Region
End Module
