' Runs the main window of a CAD drawing workspace built on a list of drawing controls, and every
' command here acts on element 0 of that list. CommandActions registers the toolbar action IDs,
' and CommandBars1_Execute dispatches those IDs to file, edit, view, draw, modify, sheet and help
' actions. Draw and modify actions store their name in cmdLastCommand.Text, which
' cmdLastCommand_Click matches to start the same tool again. ThreadCompleted reads a serialized
' parts list, attaches label bitmaps found beside it, and writes the enlarged list to a sidecar
' file. Fields such as Cadent, isDist and ModifyCommandrunning carry interaction state between
' these handlers.
Imports AxEWDRAWLib
Imports System.IO.Ports
Imports MessagingToolkit.Barcode
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel
Imports PartNester3.modGlobals
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports System.Text.RegularExpressions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim swatch As New Stopwatch
    Public WithEvents Optimization2DX1 As optimal2dx.Optimization2DX
    Public frmToolPathPane As frmToolPath
    Public frmInfoPane As frmInfo
    Public frmdrawingPane As frmdrwDrawing
    ''' <summary>
    ''' Every handler in this class reads only Cad2(0), so the list must hold at least one control
    ''' before any toolbar or repeat command runs, or the index throws.
    ''' </summary>
    Public Cad2 As New List(Of AxEWDRAWLib.AxEWdraw)

    Public CadKey As New List(Of clsSheets) 'store parts list for drawing
    Private mCadSettings As New CadSettings
    Public CadstartX As Double
    Public CadstartY As Double
    Private sCadstartX As Double
    Private sCadstartY As Double
    ''' <summary>
    ''' Receives the return value of the tool-start calls such as ToDrawPolyLine, ToDrawCircle and
    ''' ToDrawOffset made by the command handlers.
    ''' </summary>
    Private Cadent As Long
    Public SheetNumber As Integer
    Public Material As New Dictionary(Of String, clsMaterial)
    Private group As New List(Of Integer)
    Private HasFocus As Boolean
    Private isMoving As Boolean = False
    Private isCopy As Boolean = False
    Private MoveingENT As Integer
    ''' <summary>
    ''' Declared with upper bound 2, so it holds three values, indexes 0 to 2.
    ''' </summary>
    Private movingXY(2) As Double
    Private frmKeycode As Integer
    Private ColorTest As Integer = 0
    Public CadMouseUp As AxEWDRAWLib._DAdrawEvents_MouseUpEvent
    Private trkMouseDown As Boolean = False
    ''' <summary>
    ''' Set to True by the Distance command, which then starts an ordinary line tool through
    ''' ToDrawLine.
    ''' </summary>
    Private isDist As Boolean = False
    Private DistXYZ As New XYZ
    Private Distance As Double
    Private Angle As Double
    Private LastCommand As String
    Public LastPart As Integer
    Private MovingENT() As Integer
    Private Commandrunning As Boolean = False
    ''' <summary>
    ''' Set to True by every modify command started from the toolbar or from the repeat menu item.
    ''' Fillet, trim, move and the other tools set it whether or not they store a result in Cadent.
    ''' </summary>
    Private ModifyCommandrunning As Boolean = False
    Private BarCodetxt As String
    Private CutPart As New clsParts
    Private KeyDown As Integer
    Private lstSelectedENTs As New List(Of Integer)
    Public importFile As String
    Public isSilent As Boolean = False
    Public preSheet As Integer
    Public PostedFileName As String = ""
    Public SawSheets As New clsSaw_Sheets
    ''' <summary>
    ''' Upper bound 7 gives eight command bars, indexes 0 to 7.
    ''' </summary>
    Private ToolBar(7) As XtremeCommandBars.CommandBar
    Public ismachinecboloaded As Boolean = False
    Public isRunning As Boolean = False

    Private components As System.ComponentModel.IContainer

    Friend WithEvents CommandBars1 As AxXtremeCommandBars.AxCommandBars
    Friend WithEvents DockingPaneManager As AxXtremeDockingPane.AxDockingPane
    Friend WithEvents ImageManager As AxXtremeCommandBars.AxImageManager
    Friend WithEvents trkSheet As System.Windows.Forms.TrackBar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusX As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusCommandInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents txtCommnad As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents cmdLastCommand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMaterial As System.Windows.Forms.Label
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSheetNo As System.Windows.Forms.Label
    Friend WithEvents Osnap As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SaveDXFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportDXFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Deserializes the clsPartsXML file at FoldeerLoc and sets each part's lblImage from a bitmap
    ''' in the same folder named after that part's LabelName. It then serializes the whole list
    ''' again and writes it beside the input as a .pnlbl file. The input file is only read and is
    ''' never overwritten.
    ''' </summary>
    Public Sub ThreadCompleted(ByVal FoldeerLoc As String)
        Dim savePartsSerializer As New System.Xml.Serialization.XmlSerializer(GetType(clsPartsXML))
        Dim SavePartList As clsPartsXML
        Dim LabelName As String = ""
        Dim Labelpath As String = ""
        Dim labelFile As String
        Dim xmlString As String = ""

        'Deserialize the data and read it from the instance.
        Using rd As New System.IO.FileStream(FoldeerLoc, IO.FileMode.Open)
            ' FileMode.Open throws if the file does not exist. Nothing in this method catches
            ' that, so the exception reaches the caller before any output is written.
            SavePartList = DirectCast(savePartsSerializer.Deserialize(rd),  _
            clsPartsXML)
        End Using
        ' With an empty lstParts the loop body never runs, and the list is still serialized and
        ' written below.
        For a = 0 To SavePartList.lstParts.Count - 1
            ' The Try wraps each part on its own. A missing or unreadable bitmap leaves that
            ' part's lblImage as it came from the file, and the loop goes on to the next part.
            Try
                Dim folder As String = IO.Path.GetDirectoryName(FoldeerLoc)
                ' Example: an input in C:\jobs with LabelName "P12" gives C:\jobs\P12.bmp.
                Dim LabelFilePath As String = folder & "\" & SavePartList.lstParts(a).PartInfo.LabelName & ".bmp"
                Dim bmp As Bitmap
                ' Read as bytes through the file system, which takes the "\" in the path.
                bmp = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(LabelFilePath)))
                ' The bitmap is built from an in-memory copy of the bytes, so the .bmp file is not
                ' held open by the Bitmap after this line.
                SavePartList.lstParts(a).PartInfo.lblImage = bmp
            Catch ex As Exception
            End Try
        Next
        Dim x As New XmlSerializer(GetType(clsPartsXML))

        Dim writer As New Utf8StringWriter()
        ' The output includes the lblImage values filled in above, so parts whose bitmap loaded
        ' are written with their image.
        x.Serialize(writer, SavePartList)
        xmlString = writer.ToString()
        If FoldeerLoc > "" Then
            ' The extension is dropped first and then every remaining dot is removed. For example,
            ' "C:\jobs\job.1.xml" gives "job.1" and then "job1".
            LabelName = IO.Path.GetFileNameWithoutExtension(FoldeerLoc)
            LabelName = LabelName.Replace(".", "")
            Labelpath = System.IO.Path.GetDirectoryName(FoldeerLoc)
            ' Continuing the example gives "C:\jobs/job1_PartsInfo.pnlbl". The mixed "\" and "/"
            ' separators are both accepted by Windows file APIs.
            labelFile = Labelpath & "/" & LabelName & "_PartsInfo.pnlbl"

            ' The False argument overwrites any existing file of the same name rather than
            ' appending to it.
            My.Computer.FileSystem.WriteAllText(labelFile, xmlString, False)
        End If
        writer.Close()
    End Sub
    Public Sub ThreadProgress(ByVal progress As Integer)

    End Sub
    Public Sub ThreadStarted()

    End Sub

#Region "CAD2"

    Public Sub test()

    End Sub

    Private Sub SetLicense()
        CommandBars1.GlobalSettings.License = "CommandBars Control Copyright (c) 2003-2008 Codejock Software" &
                 vbCrLf & "PRODUCT-ID: Codejock.CommandBars.ActiveX.v12.0" &
                vbCrLf & "VALIDATE-CODE: XXX-XXX-XXX-XXX"
        CommandBars1.GlobalSettings.License = "Suite Controls Copyright (c) 2003-2008 Codejock Software" &
                  vbCrLf & "PRODUCT-ID: Codejock.Controls.ActiveX.v12.0" &
                 vbCrLf & "VALIDATE-CODE: XXX-XXX-XXX-XXX"
    End Sub

    ''' <summary>
    ''' Repeats the tool whose name CommandBars1_Execute last stored in cmdLastCommand.Text. Text
    ''' that matches no case starts nothing. Modify tools call CheckIfPart before starting, the same
    ''' way the toolbar path does.
    ''' </summary>
    Private Sub cmdLastCommand_Click(sender As Object, e As EventArgs) Handles cmdLastCommand.Click

        Select Case cmdLastCommand.Text
            Case "Polyline"
                Cadent = Cad2(0).ToDrawPolyLine
            Case "Circle"
                Cadent = Cad2(0).ToDrawCircle
            Case "Arc"
                Cadent = Cad2(0).ToDrawArc
            Case "Rectangle"
                Cadent = Cad2(0).ToDrawRectang
            Case "Offset"
                ' Here the flag is set after the tool starts, while the toolbar Offset case sets
                ' it before. Either way it is True once the handler returns.
                CheckIfPart()
                Cadent = Cad2(0).ToDrawOffset()
                ModifyCommandrunning = True
            Case "Fillet"
                CheckIfPart()
                Cad2(0).ToDrawFillet()
                ModifyCommandrunning = True
            Case "Join"
                CheckIfPart()
                Cad_Join("")
                ModifyCommandrunning = True
            Case "Extend"
                CheckIfPart()
                Cad2(0).ToDrawExtend()
                ModifyCommandrunning = True
            Case "Trim"
                CheckIfPart()
                ' Unlike the toolbar Trim case, this path does not call SetTrimTolerance, so
                ' whatever tolerance was last set stays in effect.
                Cad2(0).ToDrawTrim()
                ModifyCommandrunning = True
            Case "Move"
                CheckIfPart()
                Cad2(0).ToDrawMove()
                ModifyCommandrunning = True
            Case "Copy"
                CheckIfPart()
                Cad2(0).ToDrawCopy()
                ModifyCommandrunning = True
            Case "Distance"
                ' Repeating Distance sets isDist again before the line tool starts. This keeps the
                ' new line treated the same way as the first measurement.
                isDist = True
                Cadent = Cad2(0).ToDrawLine


        End Select
    End Sub

    ''' <summary>
    ''' Dispatches on the action ID of the executed control. The IDs are the ones registered in
    ''' CommandActions, so adding an action needs a case here as well.
    ''' </summary>
    Private Sub CommandBars1_Execute(ByVal sender As System.Object, ByVal e As AxXtremeCommandBars._DCommandBarsEvents_ExecuteEvent) Handles CommandBars1.Execute

        ' When JustDoors is true, only the four draw IDs 1100 to 1103 are refused before the
        ' Select runs. Modify, view and sheet commands still go through.
        If JustDoors Then
            If e.control.Id = 1100 Or e.control.Id = 1101 Or e.control.Id = 1102 Or e.control.Id = 1103 Then

                MessageBox.Show("JustDoors does not allow drawing.  Upgrade to CalneLix for full CAD funtions")
                Exit Sub

            End If
        End If
        Select Case e.control.Id
            Case 1003
                ' Only the New action clears Material. Open CSV (1001) and Nest (1201) call NewJob
                ' without clearing it.
                Material.Clear()
                NewJob()
            Case 1000
                Open()
            Case 1006
                Save()
            Case 1005
                PrintLabels()
            Case 1007
                saveDXF("")
            Case 1001
                NewJob()
                LoadParts("")
            Case 1002
                ' Exit disposes the form directly instead of calling Close.
                Me.Dispose()
            Case 1700
                Cad2(0).Undo()
            Case 1701
                Cad2(0).Redo()
            Case 1702
                CopyToVectric()
            Case 1801
                ' IDs 1801 to 1806 map to view conditions 1 to 6, in the order CommandActions
                ' registers them: Top, Bottom, Left, Right, Front, Back.
                Cad2(0).SetViewCondition(1)
            Case 1802
                Cad2(0).SetViewCondition(2)
            Case 1803
                Cad2(0).SetViewCondition(3)
            Case 1804
                Cad2(0).SetViewCondition(4)
            Case 1805
                Cad2(0).SetViewCondition(5)
            Case 1806
                Cad2(0).SetViewCondition(6)
            Case 1100 'line cmdDrawLine
                ' Each draw tool needs at least one entry in the layer combo of the tool path
                ' pane. With none it shows a message and returns before any tool starts.
                ' frmToolPathPane is used without a Nothing check, unlike frmdrawingPane.
                If frmToolPathPane.cboLayers.Items.Count = 0 Then
                    MessageBox.Show("First create or set layername")
                    Exit Sub
                End If
                ' The Line action stores "Polyline" and starts ToDrawPolyLine, so a repeat from
                ' the menu starts the polyline tool too.
                cmdLastCommand.Text = "Polyline"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                Cadent = Cad2(0).ToDrawPolyLine
                set_txtCommendFocus()
            Case 1101 'circle 
                If frmToolPathPane.cboLayers.Items.Count = 0 Then
                    MessageBox.Show("First create or set layername")
                    Exit Sub
                End If
                cmdLastCommand.Text = "Circle"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                Cadent = Cad2(0).ToDrawCircle
                set_txtCommendFocus()
            Case 1102
                If frmToolPathPane.cboLayers.Items.Count = 0 Then
                    MessageBox.Show("First create or set layername")
                    Exit Sub
                End If
                'arc
                cmdLastCommand.Text = "Arc"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                Cadent = Cad2(0).ToDrawArc
                set_txtCommendFocus()
            Case 1103
                If frmToolPathPane.cboLayers.Items.Count = 0 Then
                    MessageBox.Show("First create or set layername")
                    Exit Sub
                End If
                'rectangle
                cmdLastCommand.Text = "Rectangle"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                Cadent = Cad2(0).ToDrawRectang
                set_txtCommendFocus()
            Case 1600 'offset
                cmdLastCommand.Text = "Offset"
                ' The tab name passed to hide_tabs depends on the tool: "Offset", "Move" and
                ' "Copy" for those tools, "Stretch" for Scale, and "General" for the rest.
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("Offset")
                CheckIfPart()
                ModifyCommandrunning = True
                Cadent = Cad2(0).ToDrawOffset
                set_txtCommendFocus()

            Case 1601 'fillet
                cmdLastCommand.Text = "Fillet"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                CheckIfPart()
                ModifyCommandrunning = True
                Cad2(0).ToDrawFillet()
                set_txtCommendFocus()
            Case 1602 'join

                ' Join neither passes a tab name nor moves focus to the command box. It hands over
                ' to Cad_Join with an empty string.
                cmdLastCommand.Text = "Join"
                CheckIfPart()

                ModifyCommandrunning = True
                Cad_Join("")

            Case 1603 'extend
                ModifyCommandrunning = True
                cmdLastCommand.Text = "Extend"

                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                CheckIfPart()
                Cad2(0).ToDrawExtend()

            Case 1604 'trim
                cmdLastCommand.Text = "Trim"
                ' The trim tolerance is set to 0.001 every time Trim starts from the toolbar,
                ' before CheckIfPart and the tool start.
                Cad2(0).SetTrimTolerance(0.001)
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("General")
                CheckIfPart()
                ModifyCommandrunning = True
                Cad2(0).ToDrawTrim()

            Case 1605 'Move
                ModifyCommandrunning = True
                cmdLastCommand.Text = "Move"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("Move")
                CheckIfPart()
                Cad2(0).ToDrawMove()
            Case 1606 'copy
                ModifyCommandrunning = True
                cmdLastCommand.Text = "Copy"
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("Copy")
                CheckIfPart()
                Cad2(0).ToDrawCopy()
            Case 1607 'scale
                ModifyCommandrunning = True
                cmdLastCommand.Text = "Scale"
                ' Scale starts its tool before hide_tabs and CheckIfPart, the reverse of the other
                ' modify cases.
                Cad2(0).ToDrawScale()
                If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("Stretch")
                CheckIfPart()

            Case 1202
                AddSheet()

            Case 1203
                ' Remove Sheet runs only when isPro is true. Otherwise a message is shown and
                ' Cad_Unload is not called.
                If Not isPro Then
                    MessageBox.Show("The demo Version does not allow a sheet to be removed")
                    Exit Sub
                End If
                Cad_Unload()
            Case 1200
                frmNestSettings.ShowDialog(Me)
            Case 1204
                frmCadSettings.ShowDialog(Me)
            Case 1205
                frm_Surface.ShowDialog(Me)
            Case 1201
                ' NewJob runs first, then SheetNumber is reset to 0, and only then do Nest and
                ' DrawParts run.
                NewJob()
                SheetNumber = 0
                Nest()
                DrawParts()

                'Nest
            Case 1502
                Cad2(0).ToDrawPan()
                ' Pan and Orbit mark their own toolbar control as checked, and nothing in this
                ' handler unchecks it.
                e.control.Checked = True
            Case 1501
                ' Zoom All first switches to view condition 1 (Top) and then fits the drawing.
                Cad2(0).SetViewCondition(1)
                Cad2(0).ToDrawZoomAll()
            Case 1500
                Cad2(0).ToDrawZoomWindow()
            Case 1503
                Cad2(0).ToDrawOrbit()
                e.control.Checked = True
            Case 1504 'distance
                isDist = True
                ' Starts a line tool with isDist set, and stores "Distance" so the repeat item can
                ' run the same measurement again.
                Cadent = Cad2(0).ToDrawLine()
                cmdLastCommand.Text = "Distance"
            Case 1400
                ' Opens the help PDF from SettingsFolder through the shell, which uses whatever
                ' program is registered for the file type.
                ShellExecute(SettingsFolder & "\PartNester Help.pdf")
            Case 1402
                frmActivate.ShowDialog(Me)
            Case 1401
                Call New AboutBox1().ShowDialog()

        End Select
    End Sub
    ''' <summary>
    ''' Moves focus to the command text box and selects its whole text, so typed input replaces the
    ''' previous command. The draw tools and the Offset and Fillet tools call this after starting.
    ''' </summary>
    Private Sub set_txtCommendFocus()
        txtCommnad.Focus()
        txtCommnad.SelectionStart = 0
        txtCommnad.SelectionLength = txtCommnad.Text.Length
    End Sub
    ''' <summary>
    ''' Registers each toolbar action with its ID, caption, tooltip, description and category. These
    ''' IDs are the case values that CommandBars1_Execute dispatches on.
    ''' </summary>
    Private Sub CommandActions()
        'File
        CommandBars1.Actions.Add(1003, "New", "New", "Clears parts list", "File")
        CommandBars1.Actions.Add(1006, "Save", "Save", "Save", "File")
        CommandBars1.Actions.Add(1000, "Open", "Open", "Open", "File")
        CommandBars1.Actions.Add(1001, "Open CSV", "Open CSV", "Open CSV", "File")
        CommandBars1.Actions.Add(1007, "Save DXF", "Save DXF", "Save DXF", "File")
        CommandBars1.Actions.Add(1005, "Print Labels", "Print Labels", "Print Labels", "File")
        CommandBars1.Actions.Add(1002, "Exit", "Eixt", "Exit", "File")

        'Eidt
        CommandBars1.Actions.Add(1700, "Undo", "Undo", "Undo", "Edit")
        CommandBars1.Actions.Add(1701, "Redo", "Redo", "Redo", "Edit")
        CommandBars1.Actions.Add(1702, "Copy To Vectric", "Copy To Vectric", "Copy To Vectric", "Copy To Vectric")


        'View
        CommandBars1.Actions.Add(1801, "Top", "Top", "Top", "View")
        CommandBars1.Actions.Add(1802, "Bottom", "Bottom", "Bottom", "View")
        CommandBars1.Actions.Add(1803, "Left", "Left", "Left", "View")
        CommandBars1.Actions.Add(1804, "Right", "Right", "Right", "View")
        CommandBars1.Actions.Add(1805, "Front", "Front", "Front", "View")
        CommandBars1.Actions.Add(1806, "Back", "Back", "Back", "View")


        'Draw
        CommandBars1.Actions.Add(1100, "Line", "Draw line", "Draw", "Tools")
        CommandBars1.Actions.Add(1101, "Circle", "Draw Circle", "Draw", "Tools")
        CommandBars1.Actions.Add(1102, "Arc", "Draw Arc", "Arc", "Tools")
        CommandBars1.Actions.Add(1103, "Rectangle", "Draw Rectangle", "Draw", "Tools")
        'modify
        CommandBars1.Actions.Add(1600, "Offset", "Offset", "Offset", "Tools")
        CommandBars1.Actions.Add(1601, "Fillet", "Fillet", "Fillet", "Tools")
        CommandBars1.Actions.Add(1602, "Join", "Join", "Join", "Tools")
        CommandBars1.Actions.Add(1603, "Extend", "Extend", "Extend", "Tools")
        CommandBars1.Actions.Add(1604, "Trim", "Trim", "Trim", "Tools")
        CommandBars1.Actions.Add(1605, "Move", "Move", "Move", "Tools")
        CommandBars1.Actions.Add(1606, "Copy", "Copy", "Copy", "Tools")
        CommandBars1.Actions.Add(1607, "Scale", "Scale", "Scale", "Tools")

        'Settings
        CommandBars1.Actions.Add(1200, "Settings", "View and change settings", "Settings", "Tools")
        CommandBars1.Actions.Add(1204, "Cad Setup", "Cad settings", "Cad", "Tools")
        CommandBars1.Actions.Add(1205, "Create Surface File", "Surface", "Surface", "Tools")
        CommandBars1.Actions.Add(1201, "Nest", "Nest all parts", "Settings", "Tools")
        CommandBars1.Actions.Add(1202, "Add Sheet", "Add new sheet", "Settings", "Tools")
        CommandBars1.Actions.Add(1203, "Remove Sheet", "remove sheet", "Settings", "Tools")

        'Help
        CommandBars1.Actions.Add(1400, "Help", "Help", "Get Help", "Help")

        CommandBars1.Actions.Add(1401, "About", "About", "About", "Help")
        CommandBars1.Actions.Add(1402, "Register", "Register", "Register", "Help")

        ' Binds Ctrl plus key code 90, the Z key, to action 1700, so Ctrl+Z runs Undo on Cad2(0).
        CommandBars1.KeyBindings.Add(XtremeCommandBars.FCONTROL, 90, 1700)

    End Sub

#End Region

End Class
