Imports PartNester3

''' <summary>
''' The main window: start, menu commands, Help/About/Register/Exit, command line and
''' the saved pane layout, each through frmMain as the program joins it.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Shared Sub Start_BuildsMenusPanesSheetViewAndMachineList()
        If Outside(AddressOf Start_BuildsMenusPanesSheetViewAndMachineList) Then Exit Sub
        NewSettings()
        ' The first start makes the Default machine from the shipped template; a later one finds it.
        StartMain().Dispose()
        Dim frm = StartMain()
        Assert.Equal({"&File", "&Edit", "&View", "&Draw", "&Modify", "&Tools", "&Help"}, frm.MainMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
        Assert.Equal("Open CSV", MenuItem(frm, "&File", "Open CSV").Text)
        Assert.NotNull(ToolButton(frm, "Zoom All"))
        ' The panes attached their forms; the sheet view fills the rest.
        Assert.NotNull(frm.frmToolPathPane?.Parent)
        Assert.NotNull(frm.frmInfoPane?.Parent)
        Assert.Equal(1, frm.Cad2.Count)
        Assert.Same(frm, frm.Cad2(0).Parent)
        Assert.True(frm.Cad2(0).Width > 300 And frm.Cad2(0).Height > 300, frm.Cad2(0).Size.ToString)
        Assert.Equal(0, frm.trkSheet.Maximum)
        Assert.True(frm.StatusStrip1.Visible)
        ' The shipped layer template became the Default machine.
        Assert.True(File.Exists(PostFolder & "\MachineSettings\Default.dat"))
        Assert.Contains("Default", frm.frmToolPathPane.cboLayerTools.Items.Cast(Of Object).Select(Function(o) CStr(o)))
    End Sub

    <Fact>
    Public Shared Sub FirstStart_GettingStartedSetsTheShippedMachinesPostAndTools()
        If Outside(AddressOf FirstStart_GettingStartedSetsTheShippedMachinesPostAndTools) Then Exit Sub
        Dim dir = NewSettings()
        ' Nothing shipped has been copied yet: a first start.
        File.Delete(dir & "\layertools.dfl")
        Dim answered = Answer(Function(f) TypeOf f Is frmFirstRun,
                              Sub(f)
                                  Dim dlg = CType(f, frmFirstRun)
                                  dlg.lstPost.SelectedItem = "Generic"
                                  dlg.txt25.Value = 4
                                  dlg.btnApply.PerformClick()
                              End Sub)
        StartMain()
        For i As Integer = 1 To 50
            If answered() Then Exit For
            Pump()
        Next
        Assert.True(answered())
        Dim cut As New clsLayerTemp
        cut.FromCSV(File.ReadAllLines(PostFolder & "\MachineSettings\Default.dat")(0))
        Assert.Equal("Generic", cut.PostProcessor)
        Assert.Equal(4.0, cut.ToolNumber)
    End Sub

    <Fact>
    Public Shared Sub MenuAndToolbar_ReachExecuteWithTheirId_HelpHandsOnTheShippedPdf()
        If Outside(AddressOf MenuAndToolbar_ReachExecuteWithTheirId_HelpHandsOnTheShippedPdf) Then Exit Sub
        Dim dir = NewSettings()
        Dim frm = StartMain()
        ' Pan (1502) and Orbit (1503) check their own button.
        Dim pan = CType(ToolButton(frm, "Pan"), ToolStripButton)
        pan.PerformClick()
        Assert.True(pan.Checked)
        Assert.False(CType(ToolButton(frm, "Orbit"), ToolStripButton).Checked)
        ' Help (1400) opens SettingsFolder\PartNester Help.pdf, which the start copied there, with
        ' xdg-open: here one on the PATH that writes down what it was handed.
        Dim help = dir & "/PartNester Help.pdf"
        Assert.StartsWith("%PDF-", File.ReadAllText(help))
        File.WriteAllText(dir & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > """ & dir & "/opened""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & dir & "/xdg-open""").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim messages = AnswerMessages()
        MenuItem(frm, "&Help", "Help").PerformClick()
        For i As Integer = 1 To 50
            If File.Exists(dir & "/opened") Then Exit For
            Pump()
        Next
        Assert.Equal(help, File.ReadAllText(dir & "/opened").Trim)
        ' Without the document, Help says so.
        File.Delete(help)
        MenuItem(frm, "&Help", "Help").PerformClick()
        Pump()
        Assert.Equal({"Could not find " & dir & "\PartNester Help.pdf"}, messages)
        Assert.False(frm.IsDisposed)
    End Sub

    <Fact>
    Public Shared Sub About_OpensTheAboutBox()
        If Outside(AddressOf About_OpensTheAboutBox) Then Exit Sub
        NewSettings()
        Dim frm = StartMain()
        Dim shown = Answer(Function(f) TypeOf f Is CalneLix.AboutBox1, Sub(f) f.Close())
        MenuItem(frm, "&Help", "About").PerformClick()
        Assert.True(shown())
    End Sub

    <Fact>
    Public Shared Sub Register_RefusesAWrongOrEmptyKey()
        If Outside(AddressOf Register_RefusesAWrongOrEmptyKey) Then Exit Sub
        NewSettings()
        Dim frm = StartMain()
        Dim refused As New List(Of String)
        Dim stayedOpen As Boolean = False
        Dim tried = Answer(Function(f) TypeOf f Is frmActivate,
                           Sub(f)
                               Dim dlg = CType(f, frmActivate)
                               dlg.txtUserName.Text = "Jane Woodworker"
                               dlg.txtKey.Text = "1234-5678-9012-3456-1030"
                               dlg.btnOK.PerformClick()
                               refused.Add(dlg.lblMessage.Text)
                               dlg.txtKey.Text = ""
                               dlg.btnOK.PerformClick()
                               refused.Add(dlg.lblMessage.Text)
                               stayedOpen = dlg.Visible
                               dlg.btnCancel.PerformClick()
                           End Sub)
        MenuItem(frm, "&Help", "Register").PerformClick()
        Assert.True(tried())
        Assert.True(stayedOpen)
        Assert.All(refused, Sub(t) Assert.NotEqual("", t))
        Assert.False(isPro)
        Assert.False(isLite)
        Assert.False(JustDoors)
        Assert.Equal("", XMLReadSetting("UserInfo", "UserKey", "", ""))
    End Sub

    <Fact>
    Public Shared Sub SecondLaunch_HandsItsPartsListToLoadParts()
        If Outside(AddressOf SecondLaunch_HandsItsPartsListToLoadParts) Then Exit Sub
        Dim dir = NewSettings()
        Dim frm = StartMain()
        Dim csv = dir & "\job.csv"
        File.WriteAllLines(csv, {"side.dxf,Side,30,24,0.75,Maple,1,2,1"})
        ' The part's drawing (side.dxf) is not there: that is reported.
        Dim messages = AnswerMessages()
        ' MyApplication raises StartupNextInstance with the new launch's arguments.
        Dim args As New Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs(New ObjectModel.ReadOnlyCollection(Of String)({csv}), True)
        GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnStartupNextInstance", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(PartNester3.My.MyProject.Application, {args})
        Assert.Equal(csv, frm.importFile)
        Assert.False(frm.isSilent)
        ' Loaded and nested: two parts of Maple on one sheet.
        Assert.Equal(2, frm.Material("Maple").Parts.Count)
        Assert.Equal(1, frm.CadKey.Count)
        Assert.Contains(messages, Function(m) m.Contains("side.dxf"))
    End Sub

    <Fact>
    Public Shared Sub PaneClosedAndPlacement_AreSavedAndRestored()
        If Outside(AddressOf PaneClosedAndPlacement_AreSavedAndRestored) Then Exit Sub
        NewSettings()
        Dim frm = StartMain()
        ' The pane caption's close button closes the shown pane (Tool Paths).
        CType(AllControls(frm).First(Function(c) TypeOf c Is Button AndAlso c.Text = "x"), Button).PerformClick()
        Assert.Equal("True", XMLReadSetting("Placments", "ToolpathPane", "", ""))
        Assert.Equal("False", XMLReadSetting("Placments", "ToolInfoPane", "", ""))
        frm.Location = New Point(130, 70)
        MenuItem(frm, "&File", "Exit").PerformClick()
        Assert.True(frm.IsDisposed)

        Dim again = StartMain()
        Assert.NotSame(frm, again)
        Assert.True(again.DockingPaneManager.Panes(1).Hidden)
        Assert.False(again.DockingPaneManager.Panes(2).Hidden)
        Assert.Equal(New Point(130, 70), again.Location)
    End Sub
End Class
