Imports PartNester3

''' <summary>
''' Tool paths, G-code posting, the post editor, drill banks, post scripts, the surface file and
''' the settings backup, each through the pane, button or form the program joins it to.
''' </summary>
Public Class ToolPathTests

    ''' <summary>Layer Cut: 1/4 tool, 0.75 a pass, 0.01 added to depth, outside, Generic post, tool 1.</summary>
    Private Const CutTemplate As String = "Cut|0.25|0.75|0.5|0|1|Generic|0|1|18000|200|50|0.01|1/4 End Mill|0|0|0|-1|0|0|0"

    Private Shared ReadOnly Property SeedPost As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Seed", "post", "Generic.pos")
        End Get
    End Property

    ''' <summary>
    ''' The program started on settings that hold the shipped post and the machine Default with
    ''' these templates, and one nested 96 x 48 sheet of material key (MDF, 0.75 thick) holding part
    ''' 1, a 10 x 20 outline at (1, 1) on layer Cut, listed and ticked in the tool path pane.
    ''' </summary>
    Private Shared Function StartWithSheet(ByVal key As String, ByVal ParamArray templates() As String) As frmMain
        Dim dir As String = NewSettings()
        Directory.CreateDirectory(dir & "\post")
        Directory.CreateDirectory(dir & "\MachineSettings")
        File.Copy(SeedPost, dir & "\post\Generic.pos")
        File.WriteAllLines(dir & "\MachineSettings\Default.dat", templates)
        XMLWriteSettings("Machine", "LayerTools", "Default", dir & "\MachineSettings.xml")
        Dim frm = StartMain()
        Dim mat As New clsMaterial With {._Name = "MDF", ._Thicknes = 0.75}
        Dim sheet As New clsSheets With {._SizeX = 96, ._SizeY = 48, ._Key = key}
        mat.Sheets.Add(sheet)
        mat.Parts.Add(New clsParts With {.Part_Name = "Side", .CadNumber = 1, .SheetNumber = 0, .DidFit = True, .Width = 10, .Length = 20, .Start_X = 1, .Start_Y = 1})
        frm.Material.Add(key, mat)
        frm.CadKey.Add(sheet)
        Dim cad = frm.Cad2(0)
        cad.SetCurLayer("Cut")
        For Each p In {New PointF(1, 1), New PointF(11, 1), New PointF(11, 21), New PointF(1, 21)}
            cad.AddOne3DVertex(p.X, p.Y, 0)
        Next
        cad.SetEntityUserData(cad.PolyLine3D(True), "1")
        cad.Clear3DPtBuf()
        frm.frmToolPathPane.cboLayers.Items.Add("Cut", True)
        Return frm
    End Function

    ''' <summary>Posts through the pane's save entry with a file name, as the command line does.</summary>
    Private Shared Function Post(ByVal frm As frmMain, ByVal name As String) As String
        Dim dir As String = Path.Combine(SettingsFolder, "out")
        Directory.CreateDirectory(dir)
        frm.frmToolPathPane.CalulateSave = True
        frm.frmToolPathPane.cmdSaveToolPaths2(dir & "/" & name & ".nc")
        Return dir
    End Function

    ''' <summary>The X, Y of every G1 move of a G-code text.</summary>
    Private Shared Function CutPoints(ByVal gcode As String) As List(Of PointF)
        Return Text.RegularExpressions.Regex.Matches(gcode, "G1 X(-?[\d.]+) Y(-?[\d.]+)").Cast(Of Text.RegularExpressions.Match).
            Select(Function(m) New PointF(CSng(Val(m.Groups(1).Value)), CSng(Val(m.Groups(2).Value)))).ToList
    End Function

    ''' <summary>Answers the next file dialog with this path (Mono's dialog form, from a timer).</summary>
    Private Shared Function AnswerFile(ByVal fileName As String) As Func(Of Boolean)
        Return Answer(Function(f) f.GetType.Name = "DialogForm",
                      Sub(f)
                          AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                          f.AcceptButton.PerformClick()
                      End Sub)
    End Function

    <Fact>
    Public Shared Sub Templates_SaveChecksValuesAndToolNumbers_UseForAll_NewMachine()
        If Outside(AddressOf Templates_SaveChecksValuesAndToolNumbers_UseForAll_NewMachine) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        Dim pane = frm.frmToolPathPane
        Dim dat As String = PostFolder & "\MachineSettings\Default.dat"
        ' Picking a layer shows its template.
        pane.cboLayers.SelectedIndex = 0
        Assert.Equal("0.25", pane.txtToolDiameter.Text)
        Assert.Equal("Generic", pane.cboPost.Text)
        pane.cboLayers.Items.Add("Groove", True)
        pane.cboLayers.SelectedIndex = 1
        pane.txtDepthPerPass.Text = "0"
        Dim message = AnswerMessage()
        pane.btnSaveTemplate.PerformClick()
        Assert.Equal("Depth Per pass can not be 0 or less", message())
        ' Tool 1 is the 1/4 tool of Cut: a 1/2 tool 1 is saved and shown as a clash.
        pane.txtDepthPerPass.Text = "0.25"
        pane.txtToolDiameter.Text = "0.5"
        pane.txtStepOver.Text = "0.2"
        pane.optClimb.Checked = True
        message = AnswerMessage()
        pane.btnSaveTemplate.PerformClick()
        Assert.Contains("Tool number is already used", message())
        Assert.StartsWith("Groove|0.5|0.25|0.2|", File.ReadAllLines(dat)(1))
        ' Climb is stored as Climb and shown again when the layer is picked.
        Assert.Equal(CInt(clsLayerTemp.Direction.Climb).ToString, File.ReadAllLines(dat)(1).Split("|"c)(5))
        pane.cboLayers.SelectedIndex = 0
        pane.cboLayers.SelectedIndex = 1
        Assert.True(pane.optClimb.Checked)

        File.Copy(SeedPost, PostFolder & "\post\Other.pos")
        pane.loadPost()
        pane.cboPost.SelectedItem = "Other"
        pane.btnPostAll.PerformClick()
        Assert.All(File.ReadAllLines(dat), Sub(l) Assert.Equal("Other", l.Split("|"c)(6)))

        ' New machine: a copy of the machine in use, then chosen.
        Dim asked = Answer(Function(f) f.Controls.OfType(Of TextBox).Any AndAlso f.AcceptButton IsNot Nothing,
                           Sub(f)
                               f.Controls.OfType(Of TextBox).First.Text = "Router2"
                               f.AcceptButton.PerformClick()
                           End Sub)
        pane.btnNewMachine.PerformClick()
        Assert.True(asked())
        Assert.Equal(File.ReadAllText(dat), File.ReadAllText(PostFolder & "\MachineSettings\Router2.dat"))
        Assert.Equal("Router2", XMLReadSetting("Machine", "LayerTools", "", SettingsFolder & "\MachineSettings.xml"))
        ' A referenced drawing's layer name holds "|".
        File.WriteAllLines(PostFolder & "\MachineSettings\Router2.dat", {CutTemplate.Replace("Cut|0.25", "Cut|0.125"), "Base|" & CutTemplate})
        pane.cboLayerTools.SelectedItem = "Default"
        pane.cboLayerTools.SelectedItem = "Router2"
        Assert.Equal(0.125, pane.LayerTemps("Cut").ToolDiameter)
        Assert.Equal("1/4 End Mill", pane.LayerTemps("Base|Cut").ToolName)
        ' A parts list naming a machine in its 13th column chooses it, the list's first too.
        Dim part As New CalneLix.clsDXF
        part.WriteCircle(New CalneLix.XYZ With {.X = 1, .Y = 1, .Z = -0.75, .Radius = 1}, "Cut")
        part.WriteDXF(SettingsFolder & "\disc.dxf")
        File.WriteAllText(SettingsFolder & "\machine.csv", "disc.dxf,Disc,2,2,0.75,MDF,1,1,0,0,F,0," & pane.cboLayerTools.Items(0))
        frm.CommandLine({Nothing, SettingsFolder & "\machine.csv"})
        Assert.Equal(0, pane.cboLayerTools.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The whole run: a first start on the shipped seed (Getting started sets the shipped
    ''' post), File > Open CSV nests two parts, and Save Tool Paths posts the sheet.
    ''' </summary>
    <Fact>
    Public Shared Sub FirstStartOpenCsvAndSave_GCodeCutsEveryPartAlongItsOutlinePlusTheRadius()
        If Outside(AddressOf FirstStartOpenCsvAndSave_GCodeCutsEveryPartAlongItsOutlinePlusTheRadius) Then Exit Sub
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pn3_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        modMyini.SettingsFolder = dir
        modMyini.PostFolder = dir
        modMyini.xmlFile = dir & "\Nester.xml"
        For Each part In {"Side", "Shelf"}
            Dim w As Double = If(part = "Side", 20, 10)
            Dim dxf As New CalneLix.clsDXF
            dxf.WritePolyLine({New Double() {0, 0}, New Double() {w, 0}, New Double() {w, 30}, New Double() {0, 30}, New Double() {0, 0}}.Select(Function(c) New CalneLix.XYZ With {.X = c(0), .Y = c(1)}).ToList, "Cut")
            dxf.WriteDXF(dir & "\" & part & ".dxf")
        Next
        File.WriteAllLines(dir & "\job.csv", {"Side.dxf,Side,30,20,0.75,Ply,1,1,0", "Shelf.dxf,Shelf,30,10,0.75,Ply,1,1,0"})
        Dim gettingStarted = Answer(Function(f) TypeOf f Is frmFirstRun,
                                    Sub(f)
                                        CType(f, frmFirstRun).lstPost.SelectedItem = "Generic"
                                        CType(f, frmFirstRun).btnApply.PerformClick()
                                    End Sub)
        Dim frm = StartMain()
        Assert.True(gettingStarted())
        Dim opened = AnswerFile(dir & "/job.csv")
        MenuItem(frm, "&File", "Open CSV").PerformClick()
        Assert.True(opened())
        ' The pane's timer lists the nested parts' layers.
        Dim until = Now.AddSeconds(3)
        Do While frm.frmToolPathPane.cboLayers.Items.Count = 0 And Now < until
            Pump()
        Loop
        Assert.Equal({"Cut"}, frm.frmToolPathPane.cboLayers.Items.Cast(Of String))
        Dim saved = AnswerFile(dir & "/job.nc")
        frm.frmToolPathPane.cmdSaveToolPaths.PerformClick()
        Assert.True(saved())
        Dim pts = CutPoints(File.ReadAllText(dir & "\Sheet_1_job_Ply.nc"))
        For Each part In frm.Material("Ply").Parts
            Dim x0 = CSng(part.Start_X - 0.125), y0 = CSng(part.Start_Y - 0.125), x1 = CSng(part.Start_X + part.Width + 0.125), y1 = CSng(part.Start_Y + part.Length + 0.125)
            For Each corner In {New PointF(x0, y0), New PointF(x1, y0), New PointF(x1, y1), New PointF(x0, y1)}
                Assert.Contains(corner, pts)
            Next
        Next
        Assert.Equal(20, pts.Count)
    End Sub

    <Fact>
    Public Shared Sub FirstRun_SetsThePostOnEveryLayerAndToolNumbersByDiameter()
        If Outside(AddressOf FirstRun_SetsThePostOnEveryLayerAndToolNumbersByDiameter) Then Exit Sub
        StartWithSheet("MDF", "Cut|0.25|0.75|0.5|0|1||0|1|18000|200|50|0.01|1/4 End Mill|0|0|0|-1|0|0|0", "Small|0.125|0.5|0.1|1|1||0|1|18000|200|50|0|1/8|0|0|0|-1|0|0|0")
        Dim run As New frmFirstRun
        run.Show()
        Dim message = AnswerMessage()
        run.btnApply.PerformClick()
        Assert.Equal("Please select a post", message())
        run.lstPost.SelectedItem = "Generic"
        run.txt25.Value = 4
        run.txt125.Value = 7
        run.btnApply.PerformClick()
        Dim lines = File.ReadAllLines(PostFolder & "\MachineSettings\Default.dat")
        Assert.Equal({"Generic", "Generic"}, lines.Select(Function(l) l.Split("|"c)(6)))
        Assert.Equal({"4", "7"}, lines.Select(Function(l) l.Split("|"c)(8)))
    End Sub

    <Fact>
    Public Shared Sub Calculate_PassesFollowTheOutlineOffsetByTheRadius_ClearRemovesThem()
        If Outside(AddressOf Calculate_PassesFollowTheOutlineOffsetByTheRadius_ClearRemovesThem) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        Dim pane = frm.frmToolPathPane
        Dim cad = frm.Cad2(0)
        pane.btnCalulateTP.PerformClick()
        Dim paths = Enumerable.Range(1, cad.GetEntSize).Select(Function(i) cad.GetEntID(i)).Where(Function(id) cad.GetEntLayer(id) = "ToolPath_Cut").ToList
        ' Two passes (0.75 a pass down to 0.75 + 0.01) around the outline, 0.125 outside it.
        Assert.Equal(2, paths.Count)
        Dim depths As New List(Of Double)
        For Each id In paths
            Dim x0, y0, z0, x1, y1, z1 As Double
            cad.GetEntBoundingBox(id, x0, y0, z0, x1, y1, z1)
            Assert.Equal({0.875, 0.875, 11.125, 21.125}, {x0, y0, x1, y1}.Select(Function(v) Math.Round(v, 4)))
            Assert.Equal("1", cad.GetEntityUserData(id))
            depths.Add(Math.Round(z0, 4))
        Next
        Assert.Equal({-0.75, -0.76}, depths)
        Assert.True(File.Exists(SettingsFolder & "\temp\Sheet_1.bmp"))
        Assert.True(File.Exists(SettingsFolder & "\temp\Sheet_.html"))

        pane.btnLayerOrder.PerformClick()
        Assert.False(Enumerable.Range(1, cad.GetEntSize).Any(Function(i) cad.GetEntLayer(cad.GetEntID(i)).StartsWith("ToolPath_")))
        Assert.True(pane.ToolPathCleared)

        pane.cboLayers.Items.Add("NoTemplate")
        Dim message = AnswerMessage()
        pane.btnCalulateTP.PerformClick()
        Assert.Equal("One or more layeres does not have a template setup", message())
    End Sub

    <Fact>
    Public Shared Sub Calculate_OnionInsidePocketOnLineDrillAndVBit()
        If Outside(AddressOf Calculate_OnionInsidePocketOnLineDrillAndVBit) Then Exit Sub
        ' Fields: layer|dia|per pass|step over|offset|direction|post|pocket|tool|rpm|feed|plunge|add|name|onion|ramp|vbit|cut|...
        Dim frm = StartWithSheet("MDF", CutTemplate.Replace("|0.75|0.5|", "|0.5|0.5|").Replace("End Mill|0|", "End Mill|-1|"),
                                 "Hole|0.25|0.5|0.2|1|1|Generic|1|1|18000|200|50|0|1/4 End Mill|0|0|0|-1|0|0|0",
                                 "Groove|0.25|0.5|0.2|2|1|Generic|0|1|18000|200|50|0|1/4 End Mill|0|0|0|-1|0|0|0",
                                 "Drill|0.25|0.5|0.2|3|1|Generic|0|1|18000|200|50|0|1/4 End Mill|0|0|0|-1|0|0|0",
                                 "V|0.5|0.5|0.2|1|1|Generic|0|2|18000|200|50|0|V 90|0|0|90|-1|0|0|0",
                                 "Slot|0.25|0.5|0.2|1|1|Generic|0|1|18000|200|50|0|1/4 End Mill|0|0|0|-1|0|0|0",
                                 "Trim|0.25|0.5|0.2|0|1|Generic|0|1|18000|200|50|0|1/4 End Mill|-1|0|0|-1|0|0|0.02",
                                 "Big|0.25|0.5|0.2|0|1|Generic|0|1|18000|200|50|0|1/4 End Mill|-1|0|0|-1|0|0|0")
        Dim cad = frm.Cad2(0)
        Dim draw = Sub(layer As String, closed As Boolean, z As Double, pts As Double())
                       cad.SetCurLayer(layer)
                       For i As Integer = 0 To pts.Length - 1 Step 2
                           cad.AddOne3DVertex(pts(i), pts(i + 1), z)
                       Next
                       cad.SetEntityUserData(cad.PolyLine3D(closed), "1")
                       cad.Clear3DPtBuf()
                   End Sub
        draw("Hole", True, -0.25, {3, 3, 7, 3, 7, 7, 3, 7})
        draw("V", True, -0.25, {3, 10, 7, 10, 7, 14, 3, 14})
        draw("Groove", False, -0.1, {2, 18, 9, 18})
        draw("Slot", False, -0.25, {12, 3, 20, 3, 20, 8})
        draw("Trim", True, -0.25, {12, 10, 16, 10, 16, 14, 12, 14})
        draw("Big", True, -0.25, {30, 2, 60, 2, 60, 22, 30, 22})
        cad.SetCurLayer("Drill")
        cad.ToDrawCircle()
        cad.SendCommandStr("5,16,-0.5")
        cad.SendCommandStr("0.125")
        cad.SetEntityUserData(cad.GetEntID(cad.GetEntSize), "1")
        For Each layer In {"Hole", "Groove", "Drill", "V", "Slot", "Trim", "Big"}
            frm.frmToolPathPane.cboLayers.Items.Add(layer, True)
        Next
        frm.frmToolPathPane.btnCalulateTP.PerformClick()
        Dim made As New Dictionary(Of String, List(Of String))
        For i = 1 To cad.GetEntSize
            Dim id = cad.GetEntID(i), layer = cad.GetEntLayer(id)
            Dim x0, y0, z0, x1, y1, z1 As Double
            cad.GetEntBoundingBox(id, x0, y0, z0, x1, y1, z1)
            If Not made.ContainsKey(layer) Then made(layer) = New List(Of String)
            made(layer).Add(String.Join(" ", {x0, y0, x1, y1, z0}.Select(Function(v) Math.Round(v, 4))))
        Next
        ' Onion skin: passes stop 0.03 above the depth; the main layer keeps the last pass only.
        Assert.Equal({"0.875 0.875 11.125 21.125 -0.5", "0.875 0.875 11.125 21.125 -0.73"}, made("ToolPath_Cut_Onion"))
        Assert.Equal({"0.875 0.875 11.125 21.125 -0.76"}, made("ToolPath_Cut"))
        ' Inside and pocketed: rings 0.2 apart from the centre out, then the outline less the radius.
        Assert.Equal(10, made("ToolPath_Hole").Count)
        Assert.Equal("4.925 4.925 5.075 5.075 -0.25", made("ToolPath_Hole").First)
        Assert.Equal("3.125 3.125 6.875 6.875 -0.25", made("ToolPath_Hole").Last)
        Assert.Equal({"2 18 9 18 -0.1"}, made("ToolPath_Groove"))
        Assert.Equal({"5 16 5 16 -0.5"}, made("ToolPath_Drill"))
        ' V-bit 90: inside by tan(45) x the 0.25 depth.
        Assert.Equal({"3.25 10.25 6.75 13.75 -0.25"}, made("ToolPath_V"))
        ' An open outline inside: one path along both of its segments.
        Assert.Equal({"12 3 20 8 -0.25"}, made("ToolPath_Slot"))
        ' Trim's allowance does not lift the onion limit (400) for Big, 30 x 20.
        Assert.False(made.ContainsKey("ToolPath_Big_Onion"))
    End Sub

    <Fact>
    Public Shared Sub SaveToolPaths_WritesTheChosenFileThroughThePost()
        If Outside(AddressOf SaveToolPaths_WritesTheChosenFileThroughThePost) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        File.WriteAllText(PostFolder & "\post\Generic.pos", File.ReadAllText(SeedPost).Replace("G90 G17 G20", "([TP_FILENAME] [Material_Z] [ToolsUsed] N[LineCount] N[LineCount])" & vbCrLf & "G90 G17 G20"))
        XMLWriteSettings("ToolPath", "SheetImages", "True", "")
        XMLWriteSettings("ToolPath", "DrillFile", "True", "")
        Dim dir As String = Path.Combine(SettingsFolder, "out")
        Directory.CreateDirectory(dir)
        Dim chosen = AnswerFile(dir & "/job.nc")
        frm.frmToolPathPane.cmdSaveToolPaths.PerformClick()
        Assert.True(chosen())
        ' FileName pattern Sheet_[sheetNo]_[FileName]_[Material], the post's extension.
        Dim gcode As String = File.ReadAllText(dir & "\Sheet_1_job_MDF.nc")
        Dim lines = gcode.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Placeholders: material and sizes, file name, tool list, line numbers, home, tool, speed,
        ' feeds, safe Z (0.26 above the 0.75 top, the table being Z 0).
        Assert.Equal("(MDF 96.0000 x 48.0000)", lines(0))
        Assert.Equal("(job 0.7500 T1 1/4 End Mill N1 N2)", lines(1))
        Assert.Contains("G0 Z1.5000", lines)
        Assert.Contains("T1 M6", lines)
        Assert.Contains("S18000 M3", lines)
        Assert.Contains("(Cut - 1/4 End Mill)", lines)
        Assert.Contains("G0 Z1.0100", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("G1 ") And l.EndsWith(" Z0.0000 F50"))
        Assert.Contains(lines, Function(l) l.StartsWith("G1 ") And l.EndsWith(" Z-0.0100 F200"))
        Assert.Equal("M30", lines.Last)
        ' Every cut lies on the outline offset by the tool radius, all four corners reached.
        Dim pts = CutPoints(gcode)
        Assert.All(pts, Sub(p) Assert.True((p.X = 0.875F Or p.X = 11.125F) And p.Y >= 0.875F And p.Y <= 21.125F Or (p.Y = 0.875F Or p.Y = 21.125F) And p.X >= 0.875F And p.X <= 11.125F, p.ToString))
        For Each corner In {New PointF(0.875, 0.875), New PointF(11.125, 0.875), New PointF(11.125, 21.125), New PointF(0.875, 21.125)}
            Assert.Contains(corner, pts)
        Next
        Assert.Contains("data:image/png;base64,", File.ReadAllText(dir & "\job_Images.html"))
        Assert.Contains("Name=""Side""", File.ReadAllText(dir & "\job_Drill.xml"))
    End Sub

    <Fact>
    Public Shared Sub Posting_MetricPostScales_FileNamePatternAndSpecialCharacters()
        If Outside(AddressOf Posting_MetricPostScales_FileNamePatternAndSpecialCharacters) Then Exit Sub
        Dim frm = StartWithSheet("3/4"" MDF", CutTemplate.Replace("|Generic|", "|Metric|"))
        File.WriteAllText(PostFolder & "\post\Metric.pos", File.ReadAllText(SeedPost).Replace("[IsMetric]" & vbCrLf & "False", "[IsMetric]" & vbCrLf & "True").Replace("[roundto]" & vbCrLf & "4", "[roundto]" & vbCrLf & "3"))
        XMLWriteSettings("ToolPath", "FileName", "[Material]-[FileName]", "")
        File.WriteAllLines(SettingsFolder & "\SpecialCharacters.txt", {" "})
        XMLWriteSettings("ToolPath", "Offset_X", "1", "")
        Dim dir = Post(frm, "job")
        ' No [sheetNo] in the pattern: the sheet number leads; 3/4" becomes 3_4in, spaces go.
        Dim gcode As String = File.ReadAllText(dir & "\13_4inMDF-job.nc")
        ' Inches to a metric post: (x + Offset_X) * 25.4, rounded to the post's 3 places.
        Dim pts = CutPoints(gcode)
        Assert.Contains(New PointF(47.625, 22.225), pts)
        Assert.Contains(New PointF(307.975, 536.575), pts)
        Assert.Contains("G0 Z25.654", gcode)
        Assert.Contains("(MDF 2438.400 x 1219.200)", gcode)
    End Sub

    <Fact>
    Public Shared Sub Posting_MirrorYAndPositivePlunge()
        If Outside(AddressOf Posting_MirrorYAndPositivePlunge) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        XMLWriteSettings("ToolPath", "MirrorY", "True", "")
        XMLWriteSettings("ToolPath", "PositivePlunge", "True", "")
        Dim gcode As String = File.ReadAllText(Post(frm, "job") & "\Sheet_1_job_MDF.nc")
        ' Y mirrored about the 48 sheet. Z counts downward from the table (the top is -0.75): the
        ' passes 0.75 and 0.76 deep give Z0 and Z0.01, and safe Z, 0.26 above the top, -1.01.
        Dim pts = CutPoints(gcode)
        Assert.Contains(New PointF(0.875, 47.125), pts)
        Assert.Contains(New PointF(11.125, 26.875), pts)
        Assert.Contains(" Z0.0000 F50", gcode)
        Assert.Contains(" Z0.0100 F200", gcode)
        Assert.Contains("G0 Z-1.0100", gcode)
    End Sub

    <Fact>
    Public Shared Sub Posting_TheDemoEditionWritesTheFirstTwoSheetsAndSaysSo()
        If Outside(AddressOf Posting_TheDemoEditionWritesTheFirstTwoSheetsAndSaysSo) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        For i As Integer = 1 To 2
            frm.CadKey.Add(New clsSheets With {._SizeX = 96, ._SizeY = 48, ._Key = "MDF"})
            frm.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & i)
        Next
        frm.trkSheet.Maximum = 2
        Dim message = AnswerMessage()
        Dim dir = Post(frm, "job")
        Assert.Equal("The Demo version just saves the first nested sheet", message())
        Assert.True(File.Exists(dir & "\Sheet_1_job_MDF.nc"))
        Assert.True(File.Exists(dir & "\Sheet_2_job_MDF.nc"))
        Assert.False(File.Exists(dir & "\Sheet_3_job_MDF.nc"))
    End Sub

    <Fact>
    Public Shared Sub BeamSaw_RendersEverySheetForTheSawScript()
        If Outside(AddressOf BeamSaw_RendersEverySheetForTheSawScript) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        XMLWriteSettings("ToolPath", "BeamSaw", "True", "")
        Dim message = AnswerMessage()
        Post(frm, "saw")
        ' The saw program itself is the post script's (All_File, through scrSaw).
        Assert.Null(message())
        Assert.True(File.Exists(SettingsFolder & "\temp\Sheet_1.bmp"))
        Assert.True(File.Exists(SettingsFolder & "\Sheets\Sheet_1.bmp"))
    End Sub

    <Fact>
    Public Shared Sub Posting_OneFilePerTool_HeaderAndFooterOnce_ScriptPostRuns()
        If Outside(AddressOf Posting_OneFilePerTool_HeaderAndFooterOnce_ScriptPostRuns) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate, CutTemplate.Replace("Cut|", "Groove|").Replace("|0|1|18000", "|0|2|18000"))
        XMLWriteSettings("ToolPath", "Single_File", "False", "")
        Dim cad = frm.Cad2(0)
        cad.SetCurLayer("Groove")
        cad.AddOne3DVertex(2, 2, 0)
        cad.AddOne3DVertex(8, 2, 0)
        cad.SetEntityUserData(cad.PolyLine3D(False), "1")
        cad.Clear3DPtBuf()
        frm.frmToolPathPane.cboLayers.Items.Add("Groove", True)
        ' A post naming a script: runScript is called at each event through the script stand-in.
        File.WriteAllText(PostFolder & "\post\Generic.pos", File.ReadAllText(SeedPost).Replace("[Script]" & vbCrLf, "[Script]" & vbCrLf & "Events"))
        File.WriteAllText(PostFolder & "\post\Events.vbs", "Sub ToolChange(t)" & vbCrLf & "ScriptCNC.AddToFile ""(tool "" & t & "")""" & vbCrLf & "End Sub")
        Dim dir = Post(frm, "job")
        Dim gcode As String = File.ReadAllText(dir & "\job[Sheet]1[Tool]1.nc")
        Assert.StartsWith("(MDF 96.0000 x 48.0000)", gcode)
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(gcode, "M30").Count)
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(gcode, "T1 M6").Count)
        ' Two passes of five moves: the plunge, three corners and the closing one.
        Assert.Equal(10, CutPoints(gcode).Count)
        ' A second run into the folder writes each tool's file anew and leaves another job's alone.
        Dim tool2 As String = File.ReadAllText(dir & "\job[Sheet]1[Tool]2.nc")
        File.WriteAllText(dir & "\old[Sheet]1[Tool]1.nc", "(old)")
        Post(frm, "job")
        Assert.Equal(gcode, File.ReadAllText(dir & "\job[Sheet]1[Tool]1.nc"))
        Assert.Equal(tool2, File.ReadAllText(dir & "\job[Sheet]1[Tool]2.nc"))
        Assert.Equal("(old)", File.ReadAllText(dir & "\old[Sheet]1[Tool]1.nc"))
    End Sub

    <Fact>
    Public Shared Sub PostEditor_PlaceholderMenuEditSaveAndABadRoundto()
        If Outside(AddressOf PostEditor_PlaceholderMenuEditSaveAndABadRoundto) Then Exit Sub
        StartWithSheet("MDF", CutTemplate)
        Dim editor = PartNester3.My.MyProject.Forms.frmPost
        editor.Show()
        editor.cboPostName.SelectedItem = "Generic"
        Assert.Equal("nc", editor.txtFileExtension.Text)
        editor.txtToolChange.Text = "M6 T"
        editor.txtToolChange.SelectionStart = 4
        editor.TB = editor.txtToolChange
        editor.ContextMenuStrip1.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "[newT]").PerformClick()
        editor.cboPostName.Text = "Edited"
        editor.btnSave.PerformClick()
        Dim saved As New clsPost
        saved.LoadPostData("Edited")
        Assert.Equal("M6 T[newT]", saved.ToolChange)
        Assert.Equal("G0 Z[safeZ]", saved.BeginMoveBlock)
        ' roundto must be a whole number; loading such a post throws as the code does.
        File.WriteAllText(PostFolder & "\post\Bad.pos", File.ReadAllText(SeedPost).Replace("[roundto]" & vbCrLf & "4", "[roundto]" & vbCrLf & "four"))
        Assert.Throws(Of InvalidCastException)(Sub() saved.LoadPostData("Bad"))
    End Sub

    <Fact>
    Public Shared Sub DrillBankSetup_SavesABankThatDrillbankUses()
        If Outside(AddressOf DrillBankSetup_SavesABankThatDrillbankUses) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate, "Holes|0.197|0.5|0.1|4|1|Generic|0|2|18000|200|50|0|5mm|0|0|0|-1|0|0|0")
        Dim editor = PartNester3.My.MyProject.Forms.frmPost
        editor.Show()
        Dim made = Answer(Function(f) TypeOf f Is frmDrillBankSetup,
                          Sub(f)
                              Dim bank = CType(f, frmDrillBankSetup)
                              bank.btnSample.PerformClick()
                              For Each row As DataGridViewRow In bank.dgvDrillsX.Rows
                                  If Not row.IsNewRow Then row.Cells(4).Value = "X" & row.Index
                              Next
                              bank.cboBank.Text = "Bank5"
                              bank.btnSave.PerformClick()
                              bank.btnClose.PerformClick()
                          End Sub)
        editor.btnDrillBank.PerformClick()
        Assert.True(made())
        ' The post names the bank; three 5 mm holes in a row at the bank's 1.25 spacing.
        File.WriteAllText(PostFolder & "\post\Generic.pos", File.ReadAllText(SeedPost).Replace("[DrillBank]" & vbCrLf, "[DrillBank]" & vbCrLf & "Bank5"))
        Dim holes As New List(Of Holes_XYZ)
        For i As Integer = 0 To 2
            holes.Add(New Holes_XYZ With {.X = 2 + i * 1.25, .Y = 3, .HoleDia = 0.197, .LayerName = "Holes"})
        Next
        drillbank(holes)
        Assert.Equal("X0", holes(0).DrillName)
        Assert.Equal(2, holes(0).X)
        Assert.Equal({"X1", "X2"}, holes(0).Holes.Select(Function(h) h.DrillName))
        ' A single hole is drilled by its own spindle.
        Dim one As New List(Of Holes_XYZ) From {New Holes_XYZ With {.X = 2, .Y = 3, .HoleDia = 0.197, .LayerName = "Holes"}}
        drillbank(one)
        Assert.Equal("X0", one.Single.DrillName)
    End Sub

    <Fact>
    Public Shared Sub Surface_WritesOneGCodeFileThroughThePost()
        If Outside(AddressOf Surface_WritesOneGCodeFileThroughThePost) Then Exit Sub
        Dim frm = StartWithSheet("MDF", CutTemplate)
        frm.importFile = SettingsFolder & "/table.csv"
        Dim surface = PartNester3.My.MyProject.Forms.frm_Surface
        surface.Show()
        surface.cboPostName.SelectedItem = "Generic"
        surface.txtTableX.Text = "10"
        surface.txtTableY.Text = "5"
        surface.txtToolDiameter.Text = "1"
        Dim chosen = AnswerFile(SettingsFolder & "/table.nc")
        surface.btnMakeFile.PerformClick()
        Assert.True(chosen())
        Dim gcode As String = File.ReadAllText(SettingsFolder & "/table.nc")
        Assert.Contains("T1 M6", gcode)
        Assert.Contains("F600", gcode)
        Assert.True(CutPoints(gcode).Count > 5)
        Assert.DoesNotContain("[", gcode)
    End Sub

    <Fact>
    Public Shared Sub BackupAndRestore_TheSettingsFolderThroughAPalFile()
        If Outside(AddressOf BackupAndRestore_TheSettingsFolderThroughAPalFile) Then Exit Sub
        StartWithSheet("MDF", CutTemplate)
        Dim pal As String = Path.GetTempPath() & Guid.NewGuid.ToString("N") & ".pal"
        Dim form = PartNester3.My.MyProject.Forms.frmBackupRestore
        form.Show()
        Dim saved = AnswerFile(pal)
        form.Button1.PerformClick()
        Assert.True(saved())
        File.Delete(PostFolder & "\post\Generic.pos")
        Dim opened = AnswerFile(pal)
        form.btnRestorFromZip.PerformClick()
        Assert.True(opened())
        Assert.Equal(File.ReadAllText(SeedPost), File.ReadAllText(PostFolder & "\post\Generic.pos"))
        File.Delete(pal)
    End Sub
End Class
