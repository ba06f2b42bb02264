' Builds the main window's command bars and docking panes, using the Codejock command bar and
' docking pane controls. SetToolBar builds the menu bar and two toolbars from numeric command IDs,
' and Load_Command_Buttons then applies theme, icon size and any saved layout. DockSetup creates
' three left-docked panes with IDs 0 to 2. On first attach, the AttachPaneEvent handler creates
' the form for each pane once and hands over its window handle. Whenever a pane changes, the
' Action handler resizes the window and saves whether two of the panes are hidden.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each popup is added to the active menu bar in turn, so the order of the With blocks is the
    ''' left-to-right menu order. Buttons are added with empty captions and are known only by their
    ''' IDs, which are also the keys for icons in the image manager assigned near the end.
    ''' </summary>
    Private Sub SetToolBar()
        With CommandBars1
            .Options.ToolBarScreenTips = True
            .Options.ShowPopupBarToolTips = True
            .ToolTipContext.Style = XtremeCommandBars.XTPToolTipStyle.xtpToolTipBalloon
            .ToolTipContext.ShowTitleAndDescription(True, XtremeCommandBars.XTPToolTipIcon.xtpToolTipIconInfo)


            ' Within a popup, items appear in Add order, not ID order, so 1003 and 1006 come
            ' before 1000.
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&File")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1003, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1006, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1000, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1001, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1007, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1005, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1002, "")

                End With
            End With


            'Edit
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&Edit")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1700, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1701, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1702, "")
                End With
            End With

            'View
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&View")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1801, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1802, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1803, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1804, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1805, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1806, "")
                End With
            End With

            'Draw
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&Draw")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1100, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1101, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1102, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1103, "")
                End With
            End With

            'Modify
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&Modify")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1600, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1601, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1602, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1603, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1604, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1605, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1606, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1607, "")
                End With
            End With

            'Tools
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&Tools")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1200, "")
                    ' The order here (1200, 1204, 1205, 1201…) is the order users see, so keep it
                    ' when adding IDs.
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1204, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1205, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1201, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1202, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1203, "")
                End With
            End With
            'Help
            With .ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&Help")
                With .CommandBar.Controls
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1400, "")
                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1402, "")


                    .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1401, "")
                End With
            End With

            'File
            ToolBar(0) = .Add("File", XtremeCommandBars.XTPBarPosition.xtpBarTop)
            ToolBar(0).ShowGripper = True
            .EnableCustomization(True) ' enable the user to customize the Toolbar
            With ToolBar(0).Controls
                .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1000, "Open file")

                ' create the toolbar buttons
                .CreateOriginalControls()
            End With

            'Zoom
            ToolBar(1) = .Add("File", XtremeCommandBars.XTPBarPosition.xtpBarTop)
            ToolBar(1).ShowGripper = True
            .EnableCustomization(True) ' enable the user to customize the Toolbar
            With ToolBar(1).Controls
                .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1500, "Zoom Window")
                .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1501, "Zoom All")
                .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1502, "Pan")
                .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1503, "Orbit")
                .Add(XtremeCommandBars.XTPControlType.xtpControlButton, 1504, "Distance")

                ' create the toolbar buttons
                .CreateOriginalControls()
            End With

            'dock toolbar next to Sheet toolbar
            DockRightOf(ToolBar(1), ToolBar(0))


            ' show all buttons including All Commands button
            .Options.ShowExpandButtonAlways = True

            ' assign the icons from the image manager to the command bars
            .Icons = ImageManager.Icons

            'use disbaled icons
            .Options.UseDisabledIcons = True
            .Options.UseDisabledIcons = True
            'use larger icons
            .Options.SetIconSize(True, 24, 24)

        End With

    End Sub

    ''' <summary>
    ''' Places BarToDock just inside the right edge of BarOnLeft, on the same dock side, so the
    ''' docking control lines the two bars up on one row.
    ''' </summary>
    Private Sub DockRightOf(ByVal BarToDock As XtremeCommandBars.CommandBar, ByVal BarOnLeft As XtremeCommandBars.CommandBar)
        Dim dLeft, dTop, dright, dBottom As Long

        ' Get the on-screen position of the bar to dock.
        CommandBars1.RecalcLayout()

        With BarOnLeft
            .GetWindowRect(dLeft, dTop, dright, dBottom)
        End With

        ' The layout is recalculated first so the rectangle is current. The drop point is 10
        ' pixels left of the right edge, at the vertical middle; for a rectangle with left 0, top
        ' 30, right 200 and bottom 60, that gives (190, 45).
        CommandBars1.DockToolBar(BarToDock, dright - 10, (dBottom + dTop) / 2, BarOnLeft.Position)

    End Sub

    ''' <summary>
    ''' Turns on actions and customization, repeats the tooltip settings from SetToolBar, sets icons
    ''' to 32 by 32, and hides the always-shown expand button that SetToolBar turned on.
    ''' </summary>
    Private Sub Load_Command_Buttons()
        CommandBars1.EnableActions()
        CommandBars1.ActiveMenuBar.ModifyStyle(XtremeCommandBars.XTPCommandBarStyle.xtpButtonExpandToolbar, XtremeCommandBars.XTPCommandBarStyle.xtpButtonExpandToolbar)

        ' These Debug.Print lines run only in debug builds and do not change the bars.
        Debug.Print(CommandBars1.Count)
        Debug.Print(CommandBars1.ActiveMenuBar.Title)
        Debug.Print(CommandBars1.ActiveMenuBar.BarID)
        CommandBars1.ActiveMenuBar.Visible = True

        'tool tips
        With CommandBars1
            .Options.ToolBarScreenTips = True
            .Options.ShowPopupBarToolTips = True
            .ToolTipContext.Style = XtremeCommandBars.XTPToolTipStyle.xtpToolTipBalloon
            .ToolTipContext.ShowTitleAndDescription(True, XtremeCommandBars.XTPToolTipIcon.xtpToolTipIconInfo)
        End With

        ' enable the user to customize the Toolbar
        CommandBars1.EnableCustomization(True)

        'use larger icons for accessability
        CommandBars1.Options.ShowExpandButtonAlways = False
        CommandBars1.Options.SetIconSize(True, 32, 32)

        'Menu immediately needs keyboard shortcuts
        CommandBars1.Options.KeyboardCuesShow = XtremeCommandBars.XTPKeyboardCuesShow.xtpKeyboardCuesShowAlways

        CommandBars1.VisualTheme = XtremeCommandBars.XTPVisualTheme.xtpThemeNativeWinXP

        'set size and position
        CommandBars1.LoadCommandBars("CommandBars3D", Application.ProductName, "Layout")

    End Sub

    ''' <summary>
    ''' Runs when the docking manager needs a window for a pane; the IDs match those given to
    ''' CreatePane in DockSetup.
    ''' </summary>
    Private Sub DockingPaneManager_AttachPaneEvent(ByVal sender As Object, ByVal e As AxXtremeDockingPane._DDockingPaneEvents_AttachPaneEvent) Handles DockingPaneManager.AttachPaneEvent

        Select Case (e.item.Id)
            Case 0
                ' Each form is created and set up only on the first attach, so its Resize handler
                ' is added only once. Later attaches reuse the same form.
                If frmToolPathPane Is Nothing Then
                    frmToolPathPane = New frmToolPath

                    frmToolPathPane.LoadLayers()
                    frmToolPathPane.loadPost()
                    frmToolPathPane.set_controls()
                    frmToolPathPane.loadMachines()
                    'add handler
                    AddHandler frmToolPathPane.Resize, AddressOf DockingPaneManager_Resize
                End If
                ' Handing over the form's window handle is what makes the pane show that form;
                ' this runs on every attach, not only the first.
                e.item.Handle = frmToolPathPane.Handle.ToInt32
            Case 1
                If frmInfoPane Is Nothing Then
                    frmInfoPane = New frmInfo
                    AddHandler frmInfoPane.Resize, AddressOf DockingPaneManager_Resize
                    frmInfoPane.Biesse()
                End If
                e.item.Handle = frmInfoPane.Handle.ToInt32
            Case 2
                If frmdrawingPane Is Nothing Then
                    frmdrawingPane = New frmdrwDrawing
                    AddHandler frmdrawingPane.Resize, AddressOf DockingPaneManager_Resize
                    ' The form's load routine is called directly, since the form is hosted inside
                    ' the pane by its handle.
                    frmdrawingPane.frmdrwDrawing_Load()
                    frmdrawingPane.hide_tabs("General")
                End If
                e.item.Handle = frmdrawingPane.Handle.ToInt32
        End Select
    End Sub

    ''' <summary>
    ''' Runs for every pane action, not only closing, so layout and saved placement are refreshed
    ''' after any change.
    ''' </summary>
    Private Sub DockingPaneManager_Action(ByVal sender As Object, ByVal e As AxXtremeDockingPane._DDockingPaneEvents_ActionEvent) Handles DockingPaneManager.Action
        If e.action = XtremeDockingPane.DockingPaneAction.xtpPaneActionClosed Then


        End If
        ' My_Resize runs before the docking layout is recalculated, so the main form's area is
        ' settled before the panes are fitted into it.
        My_Resize()
        DockingPaneManager.RecalcLayout()

        ' Panes is indexed from 1 in creation order here, so Panes(1) is Tool Paths and Panes(2)
        ' is Info. The Drawing pane's hidden state is not saved.
        XMLWriteSettings("Placments", "ToolpathPane", DockingPaneManager.Panes(1).Hidden, "")
        XMLWriteSettings("Placments", "ToolInfoPane", DockingPaneManager.Panes(2).Hidden, "")
    End Sub


    ''' <summary>
    ''' Links the panes to CommandBars1, then creates the Tool Paths, Info and Drawing panes with
    ''' IDs 0, 1 and 2, all docked left. Their starting sizes come from the default instances of
    ''' each form class.
    ''' </summary>
    Private Sub DockSetup()

        'Set up tab pane ye
        DockingPaneManager.SetCommandBars(CommandBars1.GetDispatch)

        With DockingPaneManager.CreatePane(0, frmToolPath.Width, frmToolPath.Height, XtremeDockingPane.DockingDirection.xtpPaneDockLeft, Nothing)
            .Title = "Tool Paths"
        End With
        'Set up tab pane
        With DockingPaneManager.CreatePane(1, frmInfo.Width, frmInfo.Height, XtremeDockingPane.DockingDirection.xtpPaneDockLeft, Nothing)
            .Title = "Info"
        End With

        'Set up tab pane
        With DockingPaneManager.CreatePane(2, frmdrwDrawing.Width, frmdrwDrawing.Height, XtremeDockingPane.DockingDirection.xtpPaneDockLeft, Nothing)
            .Title = "Drawing"
        End With

        'Not floating , no x
        DockingPaneManager.Panes(1).Options = XtremeDockingPane.PaneOptions.xtpPaneNoFloatable + XtremeDockingPane.PaneOptions.xtpPaneNoHideable
        DockingPaneManager.Panes(2).Options = XtremeDockingPane.PaneOptions.xtpPaneNoFloatable + XtremeDockingPane.PaneOptions.xtpPaneNoHideable
        DockingPaneManager.Panes(3).Options = XtremeDockingPane.PaneOptions.xtpPaneNoFloatable + XtremeDockingPane.PaneOptions.xtpPaneNoHideable

        ' The Drawing pane starts hidden, so its form is not created until the pane is first shown
        ' and attached.
        DockingPaneManager.Panes(3).Hidden = True

    End Sub

    ''' <summary>
    ''' Each call flips statusCommandInfo.Enabled, and trkSheet is set to the same new value rather
    ''' than flipped on its own. Starting from enabled, the first call disables both and the next
    ''' call enables both again.
    ''' </summary>
    Private Sub Disable_items()
        Dim bVal As Boolean

        bVal = statusCommandInfo.Enabled
        If bVal Then bVal = False Else bVal = True
        statusCommandInfo.Enabled = bVal
        trkSheet.Enabled = bVal
    End Sub
End Class
