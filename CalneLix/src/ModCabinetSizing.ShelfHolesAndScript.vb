Partial Module ModCabinetSizing

    Private Sub ShelfHolesCornerBack(ByVal cb As clsCabinet, ByVal side As String)
        Dim sh As New ShelfHoles
        sh = cb.FetureList("ShelfHoles")
        Dim tkn As New ToeKickNotch
        tkn = cb.FetureList("ToeKickNotch")
        Dim bd As New BackDado
        bd = cb.FetureList("BackDado")

        Dim start As New XYZ

        If Not sh.Cut Then Exit Sub
        Dim HoleCount, i As Integer
        Dim hdis As Double
        Dim tknh, drawerFrontHeight, backDadoOffset As Double

        tknh = 0
        drawerFrontHeight = 0
        backDadoOffset = 0

        If sh.UseScript Then
            RunScript(sh.ScriptName, cb, side)
            If Not sh.useDefault Then Exit Sub
        End If

        If tkn.Cut Then tknh = tkn.height

        If cb.FetureList("DrawerHoles").Cut = True Then drawerFrontHeight = cb.DrawerStyle.lstDrawerTypes(0).lstDrawerType(0).FrontHeight

        HoleCount = CInt((cb.Height - sh.disBottom - sh.disTop - tknh - drawerFrontHeight) / sh.Spacing)
        hdis = (((sh.disTop + drawerFrontHeight + sh.disBottom + tknh) + (HoleCount * sh.Spacing)) - cb.Height) / 2
        'the following line gives equal number of holes from the top and bottom
        Dim h2btm As Double = sh.disBottom - hdis

        If cb.constructionType = 0 Or cb.constructionType = 1 Or cb.constructionType = 4 Then tknh = cb.Parts("Bottom").MaterialThickness

        tknh = tknh * -1

        If bd.Cut Then backDadoOffset = bd.Inset + bd.Width
        For i = 0 To HoleCount
            start = New XYZ
            start.X = h2btm + tknh + (sh.Spacing * i)
            If side = "Left Side" Then
                start.Y = cb.Parts("Left Side").Y - sh.InsetBack - backDadoOffset
            Else
                start.Y = sh.InsetBack + backDadoOffset
            End If
            start.Z = -1 * sh.Depth
            start.radius = sh.Diameter / 2
            DXF.WriteCircle(start, sh.LayerName & "Back", "T")
        Next

    End Sub

    Private Sub ShelfHoles(ByVal cb As clsCabinet, ByVal side As String)
        Dim sh As New ShelfHoles
        sh = cb.FetureList("ShelfHoles")
        Dim tkn As New ToeKickNotch
        tkn = cb.FetureList("ToeKickNotch")
        Dim bd As New BackDado
        bd = cb.FetureList("BackDado")

        Dim start As New XYZ
        Dim locations As New List(Of XYZ)

        If Not sh.Cut Then Exit Sub
        Dim HoleCount, i As Integer
        Dim hdis As Double
        Dim tknh, drawerFrontHeight, backDadoOffset As Double

        tknh = 0
        drawerFrontHeight = 0
        backDadoOffset = 0

        Dim ap As New AddPartition
        ap = cb.FetureList("AddPartition")

        If sh.UseScript Then
            RunScript(sh.ScriptName, cb, side)
            If Not sh.useDefault Then Exit Sub
        End If

        If tkn.Cut Then tknh = tkn.height

        If cb.FetureList("DrawerHoles").Cut = True Then drawerFrontHeight = cb.DrawerStyle.lstDrawerTypes(0).lstDrawerType(0).FrontHeight

        HoleCount = CInt((cb.Height - sh.disBottom - sh.disTop - tknh - drawerFrontHeight) / sh.Spacing)
        hdis = (((sh.disTop + drawerFrontHeight + sh.disBottom + tknh) + (HoleCount * sh.Spacing)) - cb.Height) / 2
        'the following line gives equal number of holes from the top and bottom
        Dim h2btm As Double = sh.disBottom - hdis

        If side = "Partition" Then
            If tkn.Cut Then tknh = tknh - tkn.height
            tknh = tknh - cb.Parts("Right Side").MaterialThickness
            If ap.AddDados Then tknh = tknh + ap.Depth
            side = "Right Side"
        End If


        For i = 0 To HoleCount
            start = New XYZ
            start.X = h2btm + tknh + (sh.Spacing * i)
            If side = "Left Side" Then
                start.Y = sh.InsetFront
            Else
                start.Y = cb.Parts("Right Side").Y - sh.InsetFront
            End If
            start.Z = -1 * sh.Depth
            start.radius = sh.Diameter / 2
            DXF.WriteCircle(start, sh.LayerName, "T")
            locations.Add(start)
        Next

        If bd.Cut Then backDadoOffset = bd.Inset + bd.Width
        For i = 0 To HoleCount
            start = New XYZ
            start.X = h2btm + tknh + (sh.Spacing * i)
            If side = "Left Side" Then
                start.Y = cb.Parts("Left Side").Y - sh.InsetBack - backDadoOffset
            Else
                start.Y = sh.InsetBack + backDadoOffset
            End If
            start.Z = -1 * sh.Depth
            start.radius = sh.Diameter / 2
            DXF.WriteCircle(start, sh.LayerName, "T")
            locations.Add(start)
        Next

    End Sub

    Private Sub RunScript(ByVal ScriptFile As String, ByVal cb As clsCabinet, ByVal PartName As String)

        If ScriptFile = "" Then Exit Sub

        Dim sc As New MSScriptControl.ScriptControl
        Dim scripttext As String
        Dim i As Integer

        sc.Language = "VBScript"

        ScriptFile = SettingsFolder & "\Scripts\" & ScriptFile & ".vbs"

        sc.AddObject("DXF", DXF, True)
        sc.AddObject("XYZ1", New XYZ, True)
        sc.AddObject("XYZ2", New XYZ, True)
        sc.AddObject("CB", cb, True)
        Dim bd As New BackDado
        Dim cbtn As Double
        cbtn = cb.lstCabinetTypes.Count

        bd = cb.FetureList("BackDado")

        sc.AddObject("PartInfo", New clsScript, True)

        For i = 0 To cb.Partlist.Count - 1
            sc.AddObject("PI_" & cb.Partlist(i).Replace(" ", ""), cb.Parts(cb.Partlist(i)), True)
        Next

        sc.AddObject("ShelfHoles", cb.FetureList("ShelfHoles"), True)
        sc.AddObject("CutShelves", cb.FetureList("CutShelves"), True)
        sc.AddObject("FixedShelves", cb.FetureList("FixedShelves"), True)
        sc.AddObject("HingeHoles", cb.FetureList("HingeHoles"), True)
        sc.AddObject("DrawerHoles", cb.FetureList("DrawerHoles"), True)
        sc.AddObject("PilotTopsBottom", cb.FetureList("PilotTopsBottom"), True)
        sc.AddObject("BlindDado", cb.FetureList("BlindDado"), True)
        sc.AddObject("BackDado", cb.FetureList("BackDado"), True)
        sc.AddObject("ToeKickNotch", cb.FetureList("ToeKickNotch"), True)
        sc.AddObject("ToeKickHoles", cb.FetureList("ToeKickHoles"), True)
        sc.AddObject("ToeKickplate", cb.FetureList("ToeKickplate"), True)
        sc.AddObject("BackNailer", cb.FetureList("BackNailer"), True)
        sc.AddObject("TopStrecher", cb.FetureList("TopStrecher"), True)
        sc.AddObject("RecessTopBottom", cb.FetureList("RecessTopBottom"), True)
        sc.AddObject("Doors", cb.FetureList("Doors"), True)
        sc.AddObject("DrawerBox", cb.FetureList("DrawerBox"), True)
        sc.AddObject("MetalBox", cb.FetureList("MetalBox"), True)
        sc.AddObject("NoBottom", cb.FetureList("NoBottom"), True)
        sc.AddObject("NoTop", cb.FetureList("NoTop"), True)
        sc.AddObject("NoBack", cb.FetureList("NoBack"), True)
        sc.AddObject("PocketHolesBack", cb.FetureList("PocketHolesBack"), True)
        sc.AddObject("PocketHolesTopsBottom", cb.FetureList("PocketHolesTopsBottom"), True)
        sc.AddObject("CamConector", cb.FetureList("CamConector"), True)

        sc.Timeout = 40000

        scripttext = IO.File.ReadAllText(ScriptFile)
        Try
            sc.AddCode(scripttext)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Try
            sc.Run("Main", PartName)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        sc.Reset()

    End Sub

End Module
