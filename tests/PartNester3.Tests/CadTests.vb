Imports System.Reflection
Imports PartNester3

''' <summary>
''' CAD drawing and editing: draw tools, modify tools, the Drawing pane, views, undo and
''' Distance, and Cad Setup, each through frmMain / frmdrwDrawing as the program joins them; the
''' drawing is read back through the sheet view's queries.
''' </summary>
Public Class CadTests

    ''' <summary>Types a line into the command box and presses Enter.</summary>
    Private Shared Sub Enter(ByVal frm As frmMain, ByVal ParamArray lines() As String)
        For Each line As String In lines
            frm.txtCommnad.Text = line
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.txtCommnad, {New KeyEventArgs(Keys.Enter)})
        Next
    End Sub

    ''' <summary>Raises Click, whether or not the pane's tab is on screen.</summary>
    Private Shared Sub Click(ByVal c As Control)
        c.GetType.GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The sheet view's own event sink, as the CAD control calls it (drawing coordinates).</summary>
    Private Shared Function ViewEvents(ByVal frm As frmMain) As AxEWDRAWLib.AxEWdrawEventMulticaster
        Return GetType(AxEWDRAWLib.AxEWdraw).GetField("eventMulticaster", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm.Cad2(0))
    End Function

    Private Shared Function Box(ByVal frm As frmMain, ByVal ent As Integer) As Double()
        Dim b(5) As Double
        frm.Cad2(0).GetEntBoundingBox(ent, b(0), b(1), b(2), b(3), b(4), b(5))
        Return {Math.Round(b(0), 6), Math.Round(b(1), 6), Math.Round(b(3), 6), Math.Round(b(4), 6)}
    End Function

    Private Shared Function LastEnt(ByVal frm As frmMain) As Integer
        Return frm.Cad2(0).GetEntID(frm.Cad2(0).GetEntSize)
    End Function

    ''' <summary>
    ''' The program started with its Drawing pane opened by its tab (DockSetup starts it hidden)
    ''' and a layer in the tool-path pane.
    ''' </summary>
    Private Shared Function StartWithDrawingPane() As frmMain
        NewSettings()
        Dim frm = StartMain()
        ToolButton(frm, "Drawing").PerformClick()
        Pump()
        If frm.frmToolPathPane.cboLayers.Items.Count = 0 Then frm.frmToolPathPane.cboLayers.Items.Add("Outline")
        Return frm
    End Function

    ''' <summary>StartWithDrawingPane and a 10 x 5 rectangle drawn.</summary>
    Private Shared Function StartWithRectangle() As frmMain
        Dim frm = StartWithDrawingPane()
        MenuItem(frm, "&Draw", "Rectangle").PerformClick()
        Enter(frm, "0,0", "10,5")
        Return frm
    End Function

    <Fact>
    Public Shared Sub Draw_NeedsALayerRefusesJustDoorsAndMakesTheTypedEntity()
        If Outside(AddressOf Draw_NeedsALayerRefusesJustDoorsAndMakesTheTypedEntity) Then Exit Sub
        Dim frm = StartWithDrawingPane()
        frm.frmToolPathPane.cboLayers.Items.Clear()
        Dim message = AnswerMessage()
        MenuItem(frm, "&Draw", "Line").PerformClick()
        Assert.Equal("First create or set layername", message())

        modKeyGen.JustDoors = True
        message = AnswerMessage()
        MenuItem(frm, "&Draw", "Circle").PerformClick()
        Assert.StartsWith("JustDoors does not allow drawing", message())
        modKeyGen.JustDoors = False

        frm.frmToolPathPane.cboLayers.Items.Add("Outline")
        ' Rectangle from the command box.
        MenuItem(frm, "&Draw", "Rectangle").PerformClick()
        Enter(frm, "0,0", "10,5")
        Assert.Equal(1, frm.Cad2(0).GetEntSize)
        Assert.Equal(3, frm.Cad2(0).GetEntType(LastEnt(frm)))
        Assert.Equal({0.0, 0, 10, 5}, Box(frm, LastEnt(frm)))
        ' Circle from the Drawing pane's General tab.
        MenuItem(frm, "&Draw", "Circle").PerformClick()
        Assert.Equal("General", frm.frmdrawingPane.TabControl1.TabPages(0).Name)
        For Each line As String In {"20,20", "3"}
            frm.frmdrawingPane.txtGeneral.Text = line
            Click(frm.frmdrawingPane.btnGeneralOK)
        Next
        Assert.Equal(6, frm.Cad2(0).GetEntType(LastEnt(frm)))
        Assert.Equal({17.0, 17, 23, 23}, Box(frm, LastEnt(frm)))
        ' Arc by three points; the repeat item draws another circle.
        MenuItem(frm, "&Draw", "Arc").PerformClick()
        Enter(frm, "0,0", "5,5", "10,0")
        Assert.Equal(2, frm.Cad2(0).GetEntType(LastEnt(frm)))
        MenuItem(frm, "&Draw", "Circle").PerformClick()
        frm.cmdLastCommand.PerformClick()
        Enter(frm, "50,0", "1")
        Assert.Equal(4, frm.Cad2(0).GetEntSize)
        Assert.Equal({49.0, -1, 51, 1}, Box(frm, LastEnt(frm)))
    End Sub

    <Fact>
    Public Shared Sub Modify_KeepsPartsOutOpensItsTabAndJoinMakesOnePolyline()
        If Outside(AddressOf Modify_KeepsPartsOutOpensItsTabAndJoinMakesOnePolyline) Then Exit Sub
        Dim frm = StartWithRectangle()
        Dim cad = frm.Cad2(0)
        Dim part As Integer = LastEnt(frm)
        cad.SetEntityUserData(part, "7")
        ' Two lines meeting at 5,-10, the second drawn towards it.
        MenuItem(frm, "&Draw", "Line").PerformClick()
        Enter(frm, "0,-10", "5,-10", "")
        MenuItem(frm, "&Draw", "Line").PerformClick()
        Enter(frm, "5,-5", "5,-10", "")
        Dim a As Integer = cad.GetEntID(2), b As Integer = cad.GetEntID(3)
        cad.AddOrRemoveSelect(part)
        cad.AddOrRemoveSelect(a)

        MenuItem(frm, "&Modify", "Move").PerformClick()
        Assert.Equal("Move", frm.frmdrawingPane.TabControl1.TabPages(0).Name)
        Assert.False(cad.IsSelected(part))
        Assert.True(cad.IsSelected(a))
        Assert.Equal("Move", frm.cmdLastCommand.Text)

        cad.AddOrRemoveSelect(part)
        cad.AddOrRemoveSelect(b)
        MenuItem(frm, "&Modify", "Join").PerformClick()
        Assert.Equal(2, cad.GetEntSize)
        Assert.Equal("7", cad.GetEntityUserData(cad.GetEntID(1)))
        Dim joined As Integer = LastEnt(frm)
        Assert.Equal(2, cad.GetPolyLineSegmentSize(joined))
        Assert.Equal({0.0, -10, 5, -5}, Box(frm, joined))

        ' The repeat item runs Join again: nothing more to join.
        frm.cmdLastCommand.PerformClick()
        Assert.Equal(2, cad.GetEntSize)
        For Each tool As String In {"Offset", "Fillet", "Extend", "Trim", "Copy", "Scale"}
            MenuItem(frm, "&Modify", tool).PerformClick()
            Assert.Equal(tool, frm.cmdLastCommand.Text)
        Next
        Assert.Equal("Stretch", frm.frmdrawingPane.TabControl1.TabPages(0).Name)

        ' The view's context menu: Rotate turns the selection a quarter about its middle, Cut and
        ' Paste move it to where the view was clicked; the part stays as it is.
        cad.AddOrRemoveSelect(part)
        cad.AddOrRemoveSelect(joined)
        frm.RotateToolStripMenuItem.PerformClick()
        joined = LastEnt(frm)
        Dim s(8) As Double, arc As Boolean
        cad.GetPolyLineSegment(joined, 0, s(0), s(1), s(2), s(3), s(4), s(5), s(6), s(7), s(8), arc)
        Assert.Equal({5.0, -10, 5, -5}, {Math.Round(s(0), 6), Math.Round(s(1), 6), Math.Round(s(3), 6), Math.Round(s(4), 6)})
        frm.CutToolStripMenuItem.PerformClick()
        ViewEvents(frm).ViewMouseDown(2, 0, 100, 50)
        frm.PasteToolStripMenuItem.PerformClick()
        Assert.Equal({100.0, 50, 105, 55}, Box(frm, joined))
        Assert.Equal({0.0, 0, 10, 5}, Box(frm, part))
    End Sub

    <Fact>
    Public Shared Sub DrawingPane_MoveCopyOffsetStretch_AndAPartDisablesThem()
        If Outside(AddressOf DrawingPane_MoveCopyOffsetStretch_AndAPartDisablesThem) Then Exit Sub
        Dim frm = StartWithRectangle()
        Dim cad = frm.Cad2(0)
        Dim pane = frm.frmdrawingPane
        Dim rect As Integer = LastEnt(frm)
        cad.AddOrRemoveSelect(rect)

        ' Move absolute: the min corner goes to the typed point; relative: by the typed vector.
        pane.hide_tabs("Move")
        pane.optAbsolute.Checked = True
        pane.txtMoveX.Text = "2" : pane.txtMoveY.Text = "3"
        Click(pane.btnMove)
        Assert.Equal({2.0, 3, 12, 8}, Box(frm, rect))
        ' The moved entity leaves the selection (the button toggles it); select it again.
        cad.AddOrRemoveSelect(rect)
        pane.hide_tabs("Move")
        pane.optRelitive.Checked = True
        pane.txtMoveX.Text = "-2" : pane.txtMoveY.Text = "-3" : pane.txtMoveZ.Text = "0"
        Click(pane.btnMove)
        Assert.Equal({0.0, 0, 10, 5}, Box(frm, rect))
        cad.AddOrRemoveSelect(rect)

        ' Copy relative leaves the rectangle and adds a moved copy.
        pane.hide_tabs("Copy")
        pane.optCopyRelitive.Checked = True
        pane.txtCopyX.Text = "20" : pane.txtCopyY.Text = "0" : pane.txtCopyZ.Text = "0"
        Click(pane.btnCopy)
        Assert.Equal(2, cad.GetEntSize)
        Assert.Equal({20.0, 0, 30, 5}, Box(frm, LastEnt(frm)))
        cad.AddOrRemoveSelect(LastEnt(frm))

        ' Offset: the side chosen is kept in the settings and read back by the button.
        pane.hide_tabs("Offset")
        pane.txtOffsetDistance.Text = "1"
        Click(pane.optoffsetOut)
        Click(pane.btnOffset)
        Assert.Equal({-1.0, -1, 11, 6}, Box(frm, LastEnt(frm)))
        cad.AddOrRemoveSelect(LastEnt(frm))
        Click(pane.optoffsetInside)
        Click(pane.btnOffset)
        Assert.Equal({1.0, 1, 9, 4}, Box(frm, LastEnt(frm)))
        cad.AddOrRemoveSelect(LastEnt(frm))
        Click(pane.optoffsetBoth)
        Click(pane.btnOffset)
        Assert.Equal(6, cad.GetEntSize)
        cad.AddOrRemoveSelect(cad.GetEntID(5))
        cad.AddOrRemoveSelect(cad.GetEntID(6))

        ' Stretch to the typed size.
        pane.hide_tabs("Stretch")
        Assert.Equal("10", pane.txtStretchX.Text)
        pane.txtStretchX.Text = "20" : pane.txtStretchY.Text = "8"
        Click(pane.btnStretch)
        Assert.Equal({0.0, 0, 20, 8}, Box(frm, rect))

        ' A nested part in the selection disables the edit groups.
        cad.AddOrRemoveSelect(rect)
        cad.SetEntityUserData(rect, "1")
        pane.hide_tabs("Move")
        Assert.False(pane.btnMove.Enabled)
        Assert.False(pane.btnStretch.Enabled)
    End Sub

    ''' <summary>
    ''' Presses and releases the left button at a drawing point of the sheet view, through the
    ''' view's own mouse events; its pixel is found from the status bar's cursor read-out at two.
    ''' </summary>
    Private Shared Sub ClickView(ByVal frm As frmMain, ByVal x As Double, ByVal y As Double)
        Dim view As Control = frm.Cad2(0).Controls(0)
        Dim mouse = Sub(name As String, px As Integer, py As Integer, button As MouseButtons)
                        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, {New MouseEventArgs(button, 1, px, py, 0)})
                    End Sub
        Dim readOut = Function(px As Integer) As Double()
                          mouse("OnMouseMove", px, px, MouseButtons.None)
                          Return {CDbl(frm.StatusX.Text.Substring(3)), CDbl(frm.statusY.Text.Substring(3))}
                      End Function
        Dim p0 = readOut(0), p1 = readOut(100)
        Dim atX = CInt((x - p0(0)) / (p1(0) - p0(0)) * 100), atY = CInt((y - p0(1)) / (p1(1) - p0(1)) * 100)
        mouse("OnMouseDown", atX, atY, MouseButtons.Left)
        mouse("OnMouseUp", atX, atY, MouseButtons.Left)
    End Sub

    <Fact>
    Public Shared Sub ClickOnAnOutline_PicksItForTheDrawingPanesMove()
        If Outside(AddressOf ClickOnAnOutline_PicksItForTheDrawingPanesMove) Then Exit Sub
        Dim frm = StartWithDrawingPane()
        Dim cad = frm.Cad2(0)
        MenuItem(frm, "&Draw", "Rectangle").PerformClick()
        Enter(frm, "10,10", "40,30")
        Dim rect As Integer = LastEnt(frm)
        MenuItem(frm, "&Draw", "Circle").PerformClick()
        Enter(frm, "60,25", "5")
        ' A click on the rectangle's left edge picks it, and it alone.
        ClickView(frm, 10, 20)
        Assert.Equal(1, cad.GetSelectEntSize)
        Assert.True(cad.IsSelected(rect))
        MenuItem(frm, "&Modify", "Move").PerformClick()
        frm.frmdrawingPane.optRelitive.Checked = True
        frm.frmdrawingPane.txtMoveX.Text = "5" : frm.frmdrawingPane.txtMoveY.Text = "2" : frm.frmdrawingPane.txtMoveZ.Text = "0"
        Click(frm.frmdrawingPane.btnMove)
        Assert.Equal({15.0, 12, 45, 32}, Box(frm, rect))
    End Sub

    <Fact>
    Public Shared Sub ViewsUndoRedoDistance_AndTheViewEvents()
        If Outside(AddressOf ViewsUndoRedoDistance_AndTheViewEvents) Then Exit Sub
        Dim frm = StartWithRectangle()
        Dim cad = frm.Cad2(0)
        For Each side As String In {"Top", "Bottom", "Left", "Right", "Front", "Back"}
            MenuItem(frm, "&View", side).PerformClick()
        Next
        For Each tool As String In {"Zoom Window", "Zoom All", "Pan", "Orbit"}
            ToolButton(frm, tool).PerformClick()
        Next
        Assert.Equal(1, cad.GetEntSize)

        MenuItem(frm, "&Edit", "Undo").PerformClick()
        Assert.Equal(0, cad.GetEntSize)
        MenuItem(frm, "&Edit", "Redo").PerformClick()
        Assert.Equal(1, cad.GetEntSize)

        ' Distance: two points, the read-out, and the measuring line gone again.
        ToolButton(frm, "Distance").PerformClick()
        Enter(frm, "1,1", "4,5")
        Assert.Contains("Distance: 5 ", frm.statusCommandInfo.Text)
        Assert.Contains("Angle: 53.13", frm.statusCommandInfo.Text)
        Assert.Equal(1, cad.GetEntSize)

        ' The cursor position, and a nested part dragged with the left button.
        Dim rect As Integer = LastEnt(frm)
        cad.SetEntityUserData(rect, "3")
        Dim view = ViewEvents(frm)
        view.ViewMouseDown(1, 0, 2, 2)
        view.ViewMouseMove(1, 0, 7.5, 4)
        view.ViewMouseUp(1, 0, 7.5, 4)
        view.ViewMouseMove(0, 0, 9, 9)
        Assert.Equal("X: 9", frm.StatusX.Text)
        Assert.Equal("Y: 9", frm.statusY.Text)
        Assert.Equal({5.5, 2, 15.5, 7}, Box(frm, rect))
    End Sub

    <Fact>
    Public Shared Sub CadSetup_SavesOsnapAndOrthoAndShowsThem()
        If Outside(AddressOf CadSetup_SavesOsnapAndOrthoAndShowsThem) Then Exit Sub
        NewSettings()
        Dim frm = StartMain()
        Assert.Equal("Osnap On  Ortho Off", frm.Osnap.Text)
        Dim shownOn As Boolean = False
        Dim saved = Answer(Function(f) TypeOf f Is frmCadSettings,
                           Sub(f)
                               Dim dlg = CType(f, frmCadSettings)
                               shownOn = dlg.chkOsnap.Checked
                               dlg.chkOsnap.Checked = False
                               dlg.chkOrtho.Checked = True
                               dlg.btnSave.PerformClick()
                           End Sub)
        MenuItem(frm, "&Tools", "Cad Setup").PerformClick()
        Assert.True(saved())
        Assert.True(shownOn)
        Assert.Equal("Osnap Off  Ortho On", frm.Osnap.Text)
        Assert.Equal("0", XMLReadSetting("Cad", "Osnap", "-1", ""))
        Assert.Equal("True", XMLReadSetting("Cad", "Ortho", "False", ""))
    End Sub
End Class
