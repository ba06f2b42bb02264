Imports CalneLix

Public Class CalneLixJobs

    <Fact>
    Public Shared Sub Start_ShowsEntryControlsAndMakesSettingsFolders()
        If Outside(AddressOf Start_ShowsEntryControlsAndMakesSettingsFolders) Then Exit Sub
        Dim frm = StartMain()
        Assert.Equal(11, frm.cboCabinetType.Items.Count)
        Assert.Equal("Base", frm.cboStyles.Text)
        Assert.Equal(17, frm.cboParts.Items.Count)
        For Each d In {"DXF", "Drawers\Styles", "Drawers\Brands", "Doors", "Scripts"}
            Assert.True(Directory.Exists(SettingsFolder & "\" & d), d)
        Next
    End Sub

    <Fact>
    Public Shared Sub Add_BuildsCabinetAndSkipsNonNumericSize()
        If Outside(AddressOf Add_BuildsCabinetAndSkipsNonNumericSize) Then Exit Sub
        Dim frm = StartMain()
        Entry(frm, "Drawer_Base", 3, "30", "34.5", "24", "2")
        frm.Cabinet_Add()
        Entry(frm, "Base", 1, "", "34.5", "x", "1")
        frm.Cabinet_Add()
        Assert.Equal(1, frm.Cabinets.Count)
        Dim cb = frm.Cabinets(0)
        Assert.Equal("Drawer_Base", cb.lstCabinetTypes(cb.CabinetType))
        Assert.Equal(3, cb.DrawerStyle.DrawerCount)
        Assert.Equal(4, cb.DrawerBrand.lstGlide.Count)
        Assert.Equal(1, frm.lvCabinets.Items.Count)
    End Sub

    <Fact>
    Public Shared Sub Import_AsksForNewCodeOnceAndAddsEachRow()
        If Outside(AddressOf Import_AsksForNewCodeOnceAndAddsEachRow) Then Exit Sub
        Dim frm = StartMain()
        Dim csv = SettingsFolder & "\job.csv"
        File.WriteAllLines(csv, {"Code,W,H,D,Qty", "B30,30,34.5,24,1", "B30,36,34.5,24,2"})
        Dim asked = Answer(Of frmImport)(Sub(dlg)
                                             Assert.Equal("B30", dlg.lookingfor)
                                             dlg.cboCabType.SelectedItem = "Base"
                                             dlg.btnOK.PerformClick()
                                         End Sub)
        Dim imp As New clsImport
        imp.readFile(csv)
        Assert.True(asked())
        Assert.Equal(2, frm.Cabinets.Count)
        Assert.Equal(36.0, frm.Cabinets(1).Width)
        Assert.Equal(2, frm.Cabinets(1).Qty)
        Assert.True(File.Exists(SettingsFolder & "\ImportTable.bin"))
        ' Numbers 1 and 2 are the imported rows (their qty and width); the drawer boxes they queue follow.
        Dim rows = MakeCutList(frm)
        Assert.Equal(Enumerable.Range(1, 2 + frm.DrawerBoxes.Count), rows.Select(Function(c) CInt(c(6))).Distinct.OrderBy(Function(n) n))
        Dim sides = rows.Where(Function(c) c(1) = "Left Side" AndAlso CInt(c(6)) <= 2).ToArray
        Assert.Equal({"1", "2"}, sides.Select(Function(c) c(6)))
        Assert.Equal({1.0, 2.0}, sides.Select(Function(c) CDbl(c(7))))
        Dim bottoms = rows.Where(Function(c) c(1) = "Bottom" AndAlso CInt(c(6)) <= 2).ToArray
        Assert.Equal(6.0, CDbl(bottoms(1)(3)) - CDbl(bottoms(0)(3)))
    End Sub

    <Fact>
    Public Shared Sub Import_CancelStopsAndKeepsTheCodesMappedBefore()
        If Outside(AddressOf Import_CancelStopsAndKeepsTheCodesMappedBefore) Then Exit Sub
        Dim frm = StartMain()
        Dim csv = SettingsFolder & "\job.csv"
        File.WriteAllLines(csv, {"Code,W,H,D,Qty", "X1,30,34.5,24,1", "X2,36,34.5,24,1", "X3,24,34.5,24,1"})
        Answer(Of frmImport)(Sub(dlg)
                                 dlg.cboCabType.SelectedItem = "Base"
                                 dlg.cboDrawerCount.SelectedIndex = 2
                                 Answer(Of frmImport)(Sub(d2) d2.btnCancel.PerformClick())
                                 dlg.btnOK.PerformClick()
                             End Sub)
        Dim imp As New clsImport
        imp.readFile(csv)
        Assert.Equal({30.0}, frm.Cabinets.Select(Function(c) c.Width))
        ' X1 is kept with the drawer count chosen in the dialog.
        Using fs As New FileStream(SettingsFolder & "\ImportTable.bin", FileMode.Open)
            Dim table As List(Of clsImport) = New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs)
            Assert.Equal({"X1"}, table.Select(Function(i) i.importName))
            Assert.Equal(CInt(frm.cboDrawerCount.Items(2)), table(0).drawerCount)
        End Using
    End Sub

    <Fact>
    Public Shared Sub MakeDXF_WritesPartFilesAndCutList()
        If Outside(AddressOf MakeDXF_WritesPartFilesAndCutList) Then Exit Sub
        Dim frm = StartMain()
        Entry(frm, "Base", 1, "30", "34.5", "24", "2")
        frm.Cabinet_Add()
        frm.Cabinet_Add()
        ' The second cabinet is of construction type 4, without blind dados (with them Make DXF
        ' warns of a flip operation in a message box).
        frm.Cabinets(1).constructionType = 4
        frm.Cabinets(1).FetureList("BlindDado").Cut = False
        frm.Cabinets(0).Parts("Right Side").MaterialThickness = 0.5
        frm.Cabinets(0).Parts("Partition").MaterialThickness = 0.5
        frm.Cabinets(1).Parts("Partition").MaterialThickness = 0.5
        frm.Cabinets(0).FetureList("AddPartition").AddDados = True
        frm.Cabinets(0).FetureList("AddPartition").LayerName = "PartitionDado"
        frm.Cabinets(0).FetureList("PilotTopsBottom").Cut = True
        frm.Cabinets(0).FetureList("PilotTopsBottom").LayerName = "Pilot"
        frm.Cabinets(0).FetureList("RecessTopBottom").TopDis = 1
        Dim rows = MakeCutList(frm)
        Assert.Contains(rows, Function(c) c(0) = "Back_1.dxf" AndAlso c(1) = "Back")
        ' A side is the cabinet's depth (Y) by its height (X), one per cabinet times the 2 entered;
        ' the default construction's bottom is the full depth.
        Dim side = rows.Single(Function(c) c(0) = "Left Side_1.dxf")
        Assert.Equal({24.0, 34.5, 1.0, 2.0}, {CDbl(side(2)), CDbl(side(3)), CDbl(side(6)), CDbl(side(7))})
        Assert.Equal(24.0, CDbl(rows.Single(Function(c) c(0) = "Bottom_1.dxf")(2)))
        ' Construction type 4 (backs inset in sides and tops) has full-depth sides as well.
        Assert.Equal(24.0, CDbl(rows.Single(Function(c) c(0) = "Left Side_2.dxf")(2)))
        ' Each side's file and line are its own: the right side is the thinner one.
        Assert.Equal(0.5, CDbl(rows.Single(Function(c) c(0) = "Right Side_1.dxf")(4)))
        Assert.Contains("Cut0_5", File.ReadAllText(SettingsFolder & "\DXF\Right Side_1.dxf"))
        Assert.DoesNotContain("Cut0_5", File.ReadAllText(SettingsFolder & "\DXF\Left Side_1.dxf"))
        ' The bottom's groove is the 0.5 partition's thickness plus the 0.03 allowance wide.
        Dim groove = Codes("Bottom_1.dxf", "PartitionDado", "10")
        Assert.Equal(0.53, groove.Max - groove.Min, 6)
        ' The top stretchers' pilot holes sit half a 0.75 panel below the top, recessed by 1.
        Assert.Equal(34.5 - 1 - 0.375, Codes("Left Side_1.dxf", "Pilot", "10").Max, 6)
        ' The partition, with blind dados (1) and without (2), is cut through its own thickness.
        For Each f In {"Partition_1.dxf", "Partition_2.dxf"}
            Assert.Equal({-0.5}, Codes(f, "Cut0_5", "30").Distinct)
        Next
        ' Rewriting a part file in place keeps its polylines and circles.
        Dim leftFile = SettingsFolder & "\DXF\Left Side_1.dxf"
        Dim count = Function(entity As String) File.ReadAllLines(leftFile).Count(Function(l) l = entity)
        Dim before = {count("POLYLINE"), count("CIRCLE")}
        Assert.DoesNotContain(0, before)
        Call New clsDXF_Read().DXF_Replace3(leftFile)
        Assert.Equal(before, {count("POLYLINE"), count("CIRCLE")})
    End Sub

    <Fact>
    Public Shared Sub Settings_SavedPerTypeAreUsedByNewCabinets()
        If Outside(AddressOf Settings_SavedPerTypeAreUsedByNewCabinets) Then Exit Sub
        Dim frm = StartMain()
        Dim dlg As New frmSettings
        dlg.cboType.SelectedItem = "Wall"
        dlg.cboConstruction.SelectedIndex = 2
        dlg.cb.FetureList("ShelfHoles").Spacing = 2.5
        dlg.cb.FetureList("FixedShelves").Allowance = 0.0625
        dlg.cb.Parts("Back").MaterialThickness = 0.25
        dlg.btnSave_Click(Nothing, Nothing)
        Entry(frm, "Wall", 1, "30", "30", "12", "1")
        frm.Cabinet_Add()
        Dim cb = frm.Cabinets(0)
        Assert.Equal(2, cb.constructionType)
        Assert.Equal(2.5, cb.FetureList("ShelfHoles").Spacing)
        Assert.Equal(0.0625, cb.FetureList("FixedShelves").Allowance)
        Assert.Equal(0.25, cb.Parts("Back").MaterialThickness)
    End Sub

    <Fact>
    Public Shared Sub NewUserDrawerStyle_GivesDrawerFrontsAndDrawerBoxes()
        If Outside(AddressOf NewUserDrawerStyle_GivesDrawerFrontsAndDrawerBoxes) Then Exit Sub
        Dim frm = StartMain()
        Entry(frm, "Drawer_Base", 3, "30", "34.5", "24", "1")
        frm.Cabinet_Add()
        frm.btnMakeDXF_Click(Nothing, Nothing)
        For i = 0 To 2
            Assert.True(File.Exists(SettingsFolder & "\DXF\Drawer Front_1_" & i & ".dxf"))
        Next
        Assert.Equal(3, frm.DrawerBoxes.Count)
        Assert.True(File.Exists(SettingsFolder & "\DXF\Bottom_4.dxf"))
    End Sub

    <Fact>
    Public Shared Sub About_Opens()
        If Outside(AddressOf About_Opens) Then Exit Sub
        Dim frm = StartMain()
        Dim caption As String = ""
        Dim shown = Answer(Of AboutBox1)(Sub(box)
                                             caption = box.LabelProductName.Text
                                             box.Close()
                                         End Sub)
        frm.btnAbout_Click(Nothing, Nothing)
        Assert.True(shown())
        Assert.Equal("CalneLix", caption)
    End Sub

    <Fact>
    Public Shared Sub Script_RunsThroughStandInInsteadOfShelfHoles()
        If Outside(AddressOf Script_RunsThroughStandInInsteadOfShelfHoles) Then Exit Sub
        Dim frm = StartMain()
        Dim sh As New ShelfHoles
        sh.UseScript = True
        sh.ScriptName = "holes"
        sh.LayerName = "PinsLayer"
        sh.SavesUB("Base")
        File.WriteAllText(SettingsFolder & "\Scripts\holes.vbs", "Sub Main(PartName)" & vbCrLf & "End Sub")
        Entry(frm, "Base", 1, "30", "34.5", "24", "1")
        frm.Cabinet_Add()
        frm.btnMakeDXF_Click(Nothing, Nothing)
        Dim side = File.ReadAllText(SettingsFolder & "\DXF\Left Side_1.dxf")
        Assert.DoesNotContain("PinsLayer", side)
    End Sub
End Class
