Imports PartNester3

''' <summary>
''' Jobs, CSV import, nesting and sheets, each through frmMain's menus as the program
''' joins them, and the packer's rules checked on what Nest and OnFinish placed.
''' </summary>
Public Class NestTests

    ''' <summary>
    ''' A job folder with three part DXFs written by CalneLix's writer and job.csv: 14 parts in Ply
    ''' (Shelf 24 x 10 with a rounded corner, Side 20 x 30 with a hole, rotatable) and MDF (Door 12
    ''' x 16, and one Big part that fits no sheet).
    ''' </summary>
    Private Shared Function MakeJob() As String
        Dim dir As String = SettingsFolder & "\job"
        Directory.CreateDirectory(dir)
        WritePart(dir & "\Shelf.dxf", 24, 10, True, False)
        WritePart(dir & "\Side.dxf", 20, 30, False, True)
        WritePart(dir & "\Door.dxf", 12, 16, False, False)
        File.WriteAllLines(dir & "\job.csv", {"Shelf.dxf,Shelf,10,24,0.75,Ply,1,5,0", "Side.dxf,Side,30,20,0.75,Ply,1,4,1",
                                              "Door.dxf,Door,16,12,0.5,MDF,2,4,0", "Door.dxf,Big,200,100,0.5,MDF,2,1,0"})
        Return dir & "\job.csv"
    End Function

    ''' <summary>A w x l outline on layer Cut (its top right corner rounded, radius 2), and a hole.</summary>
    Private Shared Sub WritePart(ByVal file As String, ByVal w As Double, ByVal l As Double, ByVal round As Boolean, ByVal hole As Boolean)
        Dim corners As New List(Of Double()) From {New Double() {0, 0, 0}, New Double() {w, 0, 0}}
        If round Then
            corners.Add(New Double() {w, l - 2, Math.Tan(Math.PI / 8)})
            corners.Add(New Double() {w - 2, l, 0})
        Else
            corners.Add(New Double() {w, l, 0})
        End If
        corners.Add(New Double() {0, l, 0})
        corners.Add(New Double() {0, 0, 0})
        Dim dxf As New CalneLix.clsDXF
        dxf.WritePolyLine(corners.Select(Function(c) New CalneLix.XYZ With {.X = c(0), .Y = c(1), .Z = -0.75, .ArcDir = c(2)}).ToList, "Cut")
        If hole Then dxf.WriteCircle(New CalneLix.XYZ With {.X = 5, .Y = 5, .Z = -0.5, .Radius = 0.25}, "Drill")
        dxf.WriteDXF(file)
    End Sub

    Private Shared Function Start() As frmMain
        NewSettings()
        Return StartMain()
    End Function

    ''' <summary>
    ''' Loads the job on 48 x 36 sheets (so it takes several) the way a launch with the CSV as
    ''' argument does (LoadParts, Nest, DrawParts).
    ''' </summary>
    Private Shared Function StartWithJob() As frmMain
        Dim frm = Start()
        XMLWriteSettings("Nesting", "SheetX", "48", "")
        XMLWriteSettings("Nesting", "SheetY", "36", "")
        frm.CommandLine({Nothing, MakeJob()})
        Return frm
    End Function

    Private Shared Sub Click(ByVal frm As frmMain, ByVal ParamArray path() As String)
        MenuItem(frm, path).PerformClick()
        Pump()
    End Sub

    ''' <summary>
    ''' Answers the next file dialog with this path. With listFolder it goes into the file's folder
    ''' first and hands back the files the dialog listed there (what its filter lets through).
    ''' </summary>
    Private Shared Function AnswerFile(ByVal fileName As String, Optional ByVal listFolder As Boolean = False) As Func(Of List(Of String))
        Dim listed As New List(Of String)
        Dim accept As Action(Of Form) = Sub(f)
                                            listed.AddRange(AllControls(f).OfType(Of ListView).SelectMany(Function(v) v.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                                            NameBox(f).Text = If(listFolder, IO.Path.GetFileName(fileName), fileName)
                                            f.AcceptButton.PerformClick()
                                        End Sub
        Answer(Function(f) f.GetType.Name = "DialogForm",
               Sub(f)
                   If Not listFolder Then accept(f) : Exit Sub
                   NameBox(f).Text = IO.Path.GetDirectoryName(fileName)
                   f.AcceptButton.PerformClick()
                   Answer(Function(g) g Is f, accept)
               End Sub)
        Return Function() listed
    End Function

    Private Shared Function NameBox(ByVal f As Form) As ComboBox
        Return AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
    End Function

    Private Shared Function Parts(ByVal frm As frmMain) As List(Of clsParts)
        Return frm.Material.Values.SelectMany(Function(m) m.Parts).ToList
    End Function

    ''' <summary>The outline of the entity with this user data on the open sheet (min x, min y, max x, max y).</summary>
    Private Shared Function Box(ByVal frm As frmMain, ByVal userData As String) As Double()
        Dim cad = frm.Cad2(0)
        For i As Integer = 1 To cad.GetEntSize
            Dim ent = cad.GetEntID(i)
            If cad.GetEntityUserData(ent) = userData And cad.GetEntType(ent) <> 6 Then
                Dim b(5) As Double
                cad.GetEntBoundingBox(ent, b(0), b(1), b(4), b(2), b(3), b(5))
                Return b.Take(4).ToArray
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The packer's rules on the nest: every fitted part inside the sheet less the edge trim, parts
    ''' on one sheet apart by at least the blade (Part_Spacing), rotated only where allowed.
    ''' </summary>
    Private Shared Sub CheckNest(ByVal frm As frmMain, ByVal rotationAllowed As Boolean)
        Dim trim As Double = Val(XMLReadSetting("Nesting", "Edge_Spacing", ".25", ""))
        Dim blade As Double = Val(XMLReadSetting("Nesting", "Part_Spacing", ".5", ""))
        Dim fitted = Parts(frm).Where(Function(p) p.DidFit).ToList
        For Each p In fitted
            Dim sheet = frm.CadKey(p.SheetNumber)
            Assert.Equal(p.Material_Type, CStr(sheet._Key))
            ' DrawParts turned a rotated part's Width and Length, so Width runs along X.
            Assert.InRange(p.Start_X, trim - 0.000001, sheet._SizeX - trim - p.Width + 0.000001)
            Assert.InRange(p.Start_Y, trim - 0.000001, sheet._SizeY - trim - p.Length + 0.000001)
            If p.Is_rotated = 1 Then Assert.True(rotationAllowed Or p.CanRotate = 1, p.Part_Name)
            For Each q In fitted
                If q Is p Or q.SheetNumber <> p.SheetNumber Then Continue For
                Assert.True(p.Start_X + p.Width + blade <= q.Start_X + 0.000001 Or q.Start_X + q.Width + blade <= p.Start_X + 0.000001 Or
                            p.Start_Y + p.Length + blade <= q.Start_Y + 0.000001 Or q.Start_Y + q.Length + blade <= p.Start_Y + 0.000001, p.Part_Name & " / " & q.Part_Name)
            Next
        Next
    End Sub

    <Fact>
    Public Shared Sub OpenCsv_NestsAndDrawsEverySheet_ShortLineRefused()
        If Outside(AddressOf OpenCsv_NestsAndDrawsEverySheet_ShortLineRefused) Then Exit Sub
        Dim frm = Start()
        Dim csv = MakeJob()
        Dim listed = AnswerFile(csv, True)
        Click(frm, "&File", "Open CSV")
        Assert.Contains("job.csv", listed())
        Assert.Equal({"Ply", "MDF"}, frm.Material.Keys.ToArray)
        Assert.Equal(14, Parts(frm).Count)
        Assert.Equal({"Big"}, Parts(frm).Where(Function(p) Not p.DidFit).Select(Function(p) p.Part_Name).ToArray)
        Assert.Equal(frm.Material.Values.Sum(Function(m) m.Sheets.Count), frm.CadKey.Count)
        Assert.Equal(frm.CadKey.Count - 1, frm.trkSheet.Maximum)
        For n As Integer = 0 To frm.CadKey.Count - 1
            Assert.True(File.Exists(SettingsFolder & "\Sheets\" & n & ".ewd"))
        Next
        ' Sheet 0 is shown: each of its parts drawn at its place with its CadNumber, the Side's hole too.
        Assert.Equal("Sheet 1 of " & frm.CadKey.Count, frm.lblSheetNo.Text)
        For Each p In Parts(frm).Where(Function(q) q.DidFit And q.SheetNumber = 0)
            Dim b = Box(frm, p.CadNumber.ToString)
            Assert.Equal({p.Start_X, p.Start_Y, p.Start_X + p.Width, p.Start_Y + p.Length}.Select(Function(v) Math.Round(v, 6)), b.Select(Function(v) Math.Round(v, 6)))
        Next
        Assert.Equal(Parts(frm).Where(Function(q) q.DidFit And q.SheetNumber = 0 And q.Part_Name = "Side").Count,
                     Enumerable.Range(1, frm.Cad2(0).GetEntSize).Count(Function(i) frm.Cad2(0).GetEntType(frm.Cad2(0).GetEntID(i)) = 6))

        File.WriteAllLines(SettingsFolder & "\bad.csv", {"Door.dxf,Door,16,12,0.5,MDF,2,4"})
        Dim message = AnswerMessage()
        frm.CommandLine({Nothing, SettingsFolder & "\bad.csv"})
        Assert.Equal("There is an issue with the selected CSV file", message())
    End Sub

    <Fact>
    Public Shared Sub New_ClearsPartsSheetsAndView()
        If Outside(AddressOf New_ClearsPartsSheetsAndView) Then Exit Sub
        Dim frm = StartWithJob()
        Assert.True(frm.CadKey.Count > 1)
        frm.trkSheet.Value = 1
        Click(frm, "&File", "New")
        Assert.Empty(frm.Material)
        Assert.Empty(frm.CadKey)
        Assert.Equal(0, frm.Cad2(0).GetEntSize)
        Assert.Equal(0, frm.trkSheet.Maximum)
    End Sub

    <Fact>
    Public Shared Sub Nest_EachOption_KeepsTrimsBladeAndRotationRules()
        If Outside(AddressOf Nest_EachOption_KeepsTrimsBladeAndRotationRules) Then Exit Sub
        Dim frm = StartWithJob()
        For opt As Integer = 0 To 3
            XMLWriteSettings("Nesting", "Nest_Option", opt, "")
            XMLWriteSettings("Nesting", "Allow_Rotaion", opt Mod 2 = 1, "")
            XMLWriteSettings("Nesting", "Edge_Spacing", 0.5 + opt / 4, "")
            Click(frm, "&Tools", "Nest")
            Assert.Equal(13, Parts(frm).Where(Function(p) p.DidFit).Count)
            Assert.False(Parts(frm).Single(Function(p) p.Part_Name = "Big").DidFit)
            CheckNest(frm, opt Mod 2 = 1)
        Next
        ' Narrow sheets: the 24-long Shelf only fits turned, which its row does not allow.
        XMLWriteSettings("Nesting", "Allow_Rotaion", "False", "")
        XMLWriteSettings("Nesting", "Edge_Spacing", "0.25", "")
        XMLWriteSettings("Nesting", "SheetX", "21", "")
        Click(frm, "&Tools", "Nest")
        Assert.True(Parts(frm).Where(Function(p) p.Part_Name = "Shelf").All(Function(p) Not p.DidFit))
        Assert.True(Parts(frm).Where(Function(p) p.Part_Name = "Side").All(Function(p) p.DidFit))
        CheckNest(frm, False)
        ' Listed after the rotatable Side, the Shelf still may not turn.
        File.WriteAllLines(SettingsFolder & "\job\sidefirst.csv", {"Side.dxf,Side,30,20,0.75,Ply,1,1,1", "Shelf.dxf,Shelf,10,24,0.75,Ply,1,1,0"})
        frm.CommandLine({Nothing, SettingsFolder & "\job\sidefirst.csv"})
        Assert.False(Parts(frm).Single(Function(p) p.Part_Name = "Shelf").DidFit)
    End Sub

    <Fact>
    Public Shared Sub Sheets_AddBrowseAndRemove()
        If Outside(AddressOf Sheets_AddBrowseAndRemove) Then Exit Sub
        Dim frm = StartWithJob()
        Dim count = frm.CadKey.Count
        Click(frm, "&Tools", "Add Sheet")
        Assert.Equal(count + 1, frm.CadKey.Count)
        Assert.Equal(count, frm.trkSheet.Value)
        Assert.Equal(0, frm.Cad2(0).GetEntSize)
        ' The user moves the slider back to sheet 2: its parts are drawn.
        frm.trkSheet.Value = 1
        GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.trkSheet, {EventArgs.Empty})
        Assert.Equal(1, frm.preSheet)
        Assert.Equal("Sheet 2 of " & count + 1, frm.lblSheetNo.Text)
        Assert.Equal(Parts(frm).Where(Function(p) p.DidFit And p.SheetNumber = 1).Count, Enumerable.Range(1, frm.Cad2(0).GetEntSize).Select(Function(i) frm.Cad2(0).GetEntityUserData(frm.Cad2(0).GetEntID(i))).Where(Function(u) u > "").Distinct.Count)

        Dim message = AnswerMessage()
        Click(frm, "&Tools", "Remove Sheet")
        Assert.Equal("The demo Version does not allow a sheet to be removed", message())
        Assert.Equal(count + 1, frm.CadKey.Count)
        ' Cad_Unload (what Remove Sheet runs in the full edition): sheet 2's parts are no longer nested.
        Dim onSheet2 = Parts(frm).Where(Function(p) p.DidFit And p.SheetNumber = 1).ToList
        Dim onSheet3 = Parts(frm).Where(Function(p) p.DidFit And p.SheetNumber = 2).ToList
        frm.Cad_Unload()
        Assert.Equal(count, frm.CadKey.Count)
        Assert.True(onSheet2.All(Function(p) Not p.DidFit))
        Assert.True(onSheet3.All(Function(p) p.SheetNumber = 1))
        Assert.NotNull(Box(frm, onSheet3(0).CadNumber.ToString))
    End Sub

    <Fact>
    Public Shared Sub SaveAndOpen_BringBackPartsSheetsAndPlacements()
        If Outside(AddressOf SaveAndOpen_BringBackPartsSheetsAndPlacements) Then Exit Sub
        Dim frm = StartWithJob()
        Dim before = Parts(frm).Select(Function(p) String.Join("|", p.Part_Name, p.Material_Type, p.DidFit, p.SheetNumber, p.Start_X, p.Start_Y, p.Width, p.Length, p.Is_rotated, p.CadNumber)).ToList
        Dim sheets = frm.CadKey.Select(Function(s) s._Key & s._SizeX & "x" & s._SizeY).ToList
        Dim ents = frm.Cad2(0).GetEntSize
        AnswerFile(SettingsFolder & "\kitchen.xml")
        Click(frm, "&File", "Save")
        Assert.True(File.Exists(SettingsFolder & "\kitchen.xml"))
        Click(frm, "&File", "New")
        AnswerFile(SettingsFolder & "\kitchen.xml")
        Click(frm, "&File", "Open")
        Assert.Equal(before, Parts(frm).Select(Function(p) String.Join("|", p.Part_Name, p.Material_Type, p.DidFit, p.SheetNumber, p.Start_X, p.Start_Y, p.Width, p.Length, p.Is_rotated, p.CadNumber)).ToList)
        Assert.Equal(sheets, frm.CadKey.Select(Function(s) s._Key & s._SizeX & "x" & s._SizeY).ToList)
        Assert.Equal(ents, frm.Cad2(0).GetEntSize)
        Dim p0 = Parts(frm).First(Function(p) p.DidFit And p.SheetNumber = 0)
        Assert.Equal({p0.Start_X, p0.Start_Y}, Box(frm, p0.CadNumber.ToString).Take(2).Select(Function(v) Math.Round(v, 6)).ToArray)
    End Sub

    <Fact>
    Public Shared Sub SaveDxf_ReadsBack_ImportDxfAdds_LayerRulesSave()
        If Outside(AddressOf SaveDxf_ReadsBack_ImportDxfAdds_LayerRulesSave) Then Exit Sub
        Dim frm = StartWithJob()
        Dim cad = frm.Cad2(0)
        Dim polys = Enumerable.Range(1, cad.GetEntSize).Count(Function(i) cad.GetEntType(cad.GetEntID(i)) <> 6)
        Dim circles = cad.GetEntSize - polys
        Dim dxfFile = SettingsFolder & "\sheet.dxf"
        AnswerFile(dxfFile)
        Click(frm, "&File", "Save DXF")
        Dim back As New clsDXF_Read
        back.DXF_Replace(dxfFile, back.lstPolyLines, back.lstCircles)
        Assert.Equal(polys, back.lstPolyLines.Count)
        Assert.Equal(circles, back.lstCircles.Count)
        ' The Shelf's rounded corner comes back as the same bulge.
        Assert.Contains(back.lstPolyLines.SelectMany(Function(l) l.lineXYZ), Function(v) Math.Abs(v.ArcDir - Math.Tan(Math.PI / 8)) < 0.000001)

        frm.NewJob()
        AnswerFile(dxfFile)
        frm.ImportDXFToolStripMenuItem.PerformClick()
        Pump()
        Assert.Equal(polys + circles, cad.GetEntSize)
        Assert.Equal("", cad.GetEntityUserData(cad.GetEntID(1)))
        ' A closed outline away from the origin, written by CalneLix, comes in whole too (read back,
        ' it ends on its first point twice), and so does a circle on a layer whose name holds LINE.
        Dim piece As New CalneLix.clsDXF
        piece.WritePolyLine({New CalneLix.XYZ With {.X = 70}, New CalneLix.XYZ With {.X = 90}, New CalneLix.XYZ With {.X = 90, .Y = 6},
                             New CalneLix.XYZ With {.X = 70, .Y = 6}, New CalneLix.XYZ With {.X = 70}}.ToList, "Cut")
        piece.WriteCircle(New CalneLix.XYZ With {.X = 80, .Y = 3, .Z = -0.5, .Radius = 1}, "OUTLINE")
        piece.WriteDXF(SettingsFolder & "\piece.dxf")
        AnswerFile(SettingsFolder & "\piece.dxf")
        frm.ImportDXFToolStripMenuItem.PerformClick()
        Pump()
        Assert.Equal(polys + circles + 2, cad.GetEntSize)

        File.WriteAllText(SettingsFolder & "\importDXFLayers.xml", "<clsImportLayers><lstlayers /></clsImportLayers>")
        Using rule As New frmImportLayer
            rule.Show()
            rule.txtName.Text = "Pocket"
            rule.txtDepth.Text = "0.25"
            rule.btnOK.PerformClick()
        End Using
        Using list As New frmDXFLayerList
            list.Show()
            Dim boxes = list.Panel1.Controls.OfType(Of TextBox).ToList
            Assert.Equal({"Pocket", "-0.25"}, boxes.Select(Function(b) b.Text).ToArray)
            boxes(1).Text = "-0.5"
            list.btnSave.PerformClick()
        End Using
        Assert.Contains("<Depth>-0.5</Depth>", File.ReadAllText(SettingsFolder & "\importDXFLayers.xml"))
    End Sub

    <Fact>
    Public Shared Sub CopyToVectric_PutsTheSheetAsDxfOnTheClipboard()
        If Outside(AddressOf CopyToVectric_PutsTheSheetAsDxfOnTheClipboard) Then Exit Sub
        Dim frm = StartWithJob()
        Click(frm, "&Edit", "Copy To Vectric")
        Dim copied = Clipboard.GetText
        Assert.StartsWith("  0" & vbCrLf & "SECTION", copied)
        Assert.Equal(Enumerable.Range(1, frm.Cad2(0).GetEntSize).Count(Function(i) frm.Cad2(0).GetEntType(frm.Cad2(0).GetEntID(i)) <> 6),
                     Text.RegularExpressions.Regex.Matches(copied, "^POLYLINE", Text.RegularExpressions.RegexOptions.Multiline).Count)
    End Sub

    <Fact>
    Public Shared Sub Settings_RefuseANonNumber_SaveTheSheetSizeNestingUses()
        If Outside(AddressOf Settings_RefuseANonNumber_SaveTheSheetSizeNestingUses) Then Exit Sub
        Dim frm = StartWithJob()
        Dim refused As String = Nothing, savedY As String = Nothing
        Dim red As Boolean
        Dim done = Answer(Function(f) TypeOf f Is frmNestSettings,
                          Sub(f)
                              Dim dlg = CType(f, frmNestSettings)
                              dlg.txtSheetY.Text = "forty"
                              Dim message = AnswerMessage()
                              dlg.Close()
                              refused = message()
                              savedY = XMLReadSetting("Nesting", "SheetY", "", "")
                              red = dlg.txtSheetY.BackColor = Color.Red And dlg.Visible
                              dlg.txtSheetY.Text = "30"
                              dlg.optFirstY.Checked = True
                              dlg.Close()
                          End Sub)
        Click(frm, "&Tools", "Settings")
        Assert.True(done())
        Assert.Equal("The value(s) in the red settings are not numbers.", refused)
        Assert.True(red)
        ' The refused close saves nothing.
        Assert.Equal("36", savedY)
        Assert.Equal("3", XMLReadSetting("Nesting", "Nest_Option", "", ""))
        Click(frm, "&Tools", "Nest")
        Assert.True(frm.CadKey.All(Function(s) s._SizeY = 30))
        CheckNest(frm, False)
    End Sub

    <Fact>
    Public Shared Sub Settings_ASettingSavedEmptyTakesANewValue()
        If Outside(AddressOf Settings_ASettingSavedEmptyTakesANewValue) Then Exit Sub
        NewSettings()
        XMLWriteSettings("Nesting", "Waste_Layer", "", "")
        XMLWriteSettings("Nesting", "Waste_Layer", "zWaste", "")
        Assert.Equal("zWaste", XMLReadSetting("Nesting", "Waste_Layer", "", ""))
    End Sub

    <Fact>
    Public Shared Sub Waste_SavedSettingsDrawWasteAndTrimOutlines()
        If Outside(AddressOf Waste_SavedSettingsDrawWasteAndTrimOutlines) Then Exit Sub
        Dim frm = StartWithJob()
        Using dlg As New frmWaste
            dlg.Show()
            Assert.Equal("zWaste", dlg.txtWasteLayer.Text)
            dlg.chkDrawScrap.Checked = True
            dlg.txtScrpsqin.Text = "100"
            dlg.chkTrim.Checked = True
            dlg.btnSave.PerformClick()
        End Using
        Click(frm, "&Tools", "Nest")
        Dim cad = frm.Cad2(0)
        Dim layers = Enumerable.Range(1, cad.GetEntSize).Select(Function(i) cad.GetEntLayer(cad.GetEntID(i))).ToList
        Assert.Contains("zWaste", layers)
        Assert.Equal(1, layers.Where(Function(l) l = "0Waste").Count)
        Assert.True(frm.Material.Values.Sum(Function(m) m.Waste.Count) > 0)
    End Sub

    <Fact>
    Public Shared Sub MaterialList_RefusesAnEmptyLeftover_SavedLeftoverIsNestedFirst()
        If Outside(AddressOf MaterialList_RefusesAnEmptyLeftover_SavedLeftoverIsNestedFirst) Then Exit Sub
        Dim frm = StartWithJob()
        Dim refused As String = Nothing
        Using dlg As New frmMaterial
            dlg.Show()
            dlg.txtQty.Text = ""
            Dim message = AnswerMessage()
            dlg.btnAddSheet.PerformClick()
            refused = message()
            dlg.cboMaterialName.Text = "Ply"
            dlg.txtQty.Text = "1"
            dlg.txtX.Text = "30"
            dlg.txtY.Text = "32"
            dlg.txtPriority.Text = "1"
            dlg.txtPartSpace.Text = "0.5"
            dlg.btnAddSheet.PerformClick()
            dlg.btnSave.PerformClick()
        End Using
        Assert.EndsWith("Needs a Value", refused)
        Assert.True(File.Exists(SettingsFolder & "\sheets.bin"))
        Click(frm, "&Tools", "Nest")
        Assert.Equal({30.0, 32.0}, {frm.CadKey(0)._SizeX, frm.CadKey(0)._SizeY})
        Assert.Equal("Ply", CStr(frm.CadKey(0)._Key))
        Assert.True(frm.CadKey.Skip(1).All(Function(s) s._SizeX = 48))
        CheckNest(frm, False)
    End Sub
End Class
