' Edits post-processor definitions. On load it fills the combo boxes from files in the post folder
' and its label-template subfolder, builds a context menu of bracketed placeholder tokens, and
' attaches that menu to every control in Panel1. Picking a post name loads a clsPost into the text
' boxes and selects the matching drill, script and label entries. Save copies the fields back into
' a new clsPost and saves it under the combo's text. The shared TB field holds the last text box
' pressed with the mouse, and menu clicks act on that box.
Imports System.IO

Public Class frmPost
    ''' <summary>
    ''' TB starts as a TextBox that is never placed on the form, so a menu action taken before any
    ''' box is clicked acts on that hidden box.
    ''' </summary>
    Public TB As New System.Windows.Forms.TextBox


    Private Sub frmPost_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    End Sub

    ''' <summary>
    ''' The load routines only append items, so the lists are emptied here when the form closes.
    ''' </summary>
    Private Sub frmPost_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cboPostName.Items.Clear()
        cboScript.Items.Clear()
        cboDrill.Items.Clear()

        Me.Dispose()


    End Sub

    Private Sub frmPost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Setting the width raises Resize, which lays out the two columns before the lists are
        ' filled.
        Me.Width = 900
        loadPost()
        loadScripts()
        loadDrill()
        loadLabels()
        AddtoMenu()

        txtPostFolder.Text = XMLReadSetting("Folders", "PostFolder", PostFolder, "")

        ' Every Panel1 control gets the menu, but only controls whose exact type is TextBox get
        ' the MouseDown hook, so only those can become TB.
        For Each c As Control In Panel1.Controls
            c.ContextMenuStrip = ContextMenuStrip1

            If c.GetType Is GetType(TextBox) Then
                AddHandler c.MouseDown, AddressOf txtMouseClick
            End If
        Next

    End Sub


    ''' <summary>
    ''' MouseDown fires for the right button too, so right-clicking a box to open the menu also
    ''' makes it the insertion target.
    ''' </summary>
    Private Sub txtMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        TB = CType(sender, System.Windows.Forms.TextBox)
    End Sub

    Private Sub AddtoMenu()

        ContextMenuStrip1.Items.Add("open Separately")
        ContextMenuStrip1.Items.Add("[newX]")
        ContextMenuStrip1.Items.Add("[newY]")
        ContextMenuStrip1.Items.Add("[newZ]")
        ContextMenuStrip1.Items.Add("[newI]")
        ContextMenuStrip1.Items.Add("[newJ]")
        ContextMenuStrip1.Items.Add("[AnewI]")
        ContextMenuStrip1.Items.Add("[AnewJ]")
        ContextMenuStrip1.Items.Add("[cenX]")
        ContextMenuStrip1.Items.Add("[cenY]")
        ContextMenuStrip1.Items.Add("[NewR]")
        ContextMenuStrip1.Items.Add("[FeedR]")
        ContextMenuStrip1.Items.Add("[FeedP]")
        ContextMenuStrip1.Items.Add("[ToolName]")
        ContextMenuStrip1.Items.Add("[newT]")
        ContextMenuStrip1.Items.Add("[TDia]")
        ContextMenuStrip1.Items.Add("[RPM]")
        ContextMenuStrip1.Items.Add("[LayerName]")
        ContextMenuStrip1.Items.Add("[homeX]")
        ContextMenuStrip1.Items.Add("[homeY]")
        ContextMenuStrip1.Items.Add("[homeZ]")
        ContextMenuStrip1.Items.Add("[safeZ]")
        ContextMenuStrip1.Items.Add("[MaterialName]")
        ContextMenuStrip1.Items.Add("[Material_X]")
        ContextMenuStrip1.Items.Add("[Material_Y]")
        ContextMenuStrip1.Items.Add("[Material_Z]")
        ContextMenuStrip1.Items.Add("[Zero_Z]")
        ContextMenuStrip1.Items.Add("[Date]")
        ContextMenuStrip1.Items.Add("[Time]")
        ContextMenuStrip1.Items.Add("[CutCount]")
        ContextMenuStrip1.Items.Add("[LineCount]")
        ContextMenuStrip1.Items.Add("[PnewT]")
        ContextMenuStrip1.Items.Add("[ToolsUsed]")

        'file level
        ContextMenuStrip1.Items.Add("[TP_FILENAME]")
        ContextMenuStrip1.Items.Add("[TP_DIR]")
        ContextMenuStrip1.Items.Add("[TP_EXT]")

        ContextMenuStrip1.Items.Add("[Script]")


        ' Every entry, including "open Separately", shares one handler that acts on the clicked
        ' item's text.
        For Each m As ToolStripMenuItem In ContextMenuStrip1.Items
            AddHandler m.Click, AddressOf cMenu_Click
        Next


    End Sub

    Private Sub cMenu_Click(sender As Object, e As EventArgs)

        ' For example, if TB holds "G1 X" with the caret at 4, choosing "[newX]" gives "G1
        ' X[newX]" and moves the caret to 10.
        Dim val As String = CType(sender, ToolStripMenuItem).Text
        Dim pos As Integer
        If val = "open Separately" Then
            ' The box's whole text goes to Transfer.txt in the settings folder, and then the
            ' editor dialog is shown modally.
            Dim OutputFilePath As String = SettingsFolder & "\Transfer.txt"
            System.IO.File.WriteAllText(OutputFilePath, TB.Text)
            frmPostEdit.ShowDialog()
        Else
            pos = TB.SelectionStart
            If Not val = "[Script]" Then
                TB.Text = TB.Text.Insert(pos, val)
                TB.SelectionStart = pos + val.Length
            Else
                ' "[Script]" inserts a three-line StartScript block instead of the token, and the
                ' caret ends after the block's final newline.
                val = "<StartScript>" & vbNewLine & _
                "   GetValue = 2+2" & vbNewLine & _
                "</StartScript>" & vbNewLine
                TB.Text = TB.Text.Insert(pos, val)

                TB.SelectionStart = pos + val.Length
            End If

        End If
    End Sub

    Private Sub frmPost_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim lm As Integer = 10
        ' At a width of 900, o is 450 and newwidth is 430. gpPost sits at 10 and is 430 wide,
        ' cboPostName is 390, gpFile sits at 450 and is 400 wide, and the file fields are 250
        ' wide.
        Dim o As Double = Me.Width / 2
        Dim newwidth As Double = o - 20

        Dim t As Integer = 50
        gpPost.Left = lm
        gpPost.Width = newwidth

        cboPostName.Width = gpPost.Width - 40

        gpFile.Left = o
        gpFile.Width = newwidth - 30
        txtFileExtension.Width = gpFile.Width - 150
        txtBcomment.Width = gpFile.Width - 150
        txtEcomment.Width = gpFile.Width - 150

        Panel1.Width = Me.Width - 20
        Panel1.Height = Me.Height - Panel1.Top - 40

        For Each c As Control In Panel1.Controls
            ' Controls tagged "right" go to the left margin at full column width. All other
            ' controls, including untagged ones, start at the midpoint and are 30 narrower.
            If c.Tag = "right" Then
                c.Left = lm
                c.Left = lm
                c.Width = newwidth
            Else
                c.Left = o
                c.Left = o
                c.Width = newwidth - 30
            End If

        Next

    End Sub
    Public Sub loadLabels()
        ' A missing folder leaves the label list empty. The extension match is case-sensitive, so
        ' ".XML" files are skipped.
        If Not Directory.Exists(PostFolder & "\LabelTemplates") Then Exit Sub

        Dim filePaths() As String = Directory.GetFiles(PostFolder & "\LabelTemplates")
        Dim fileName As String
        Dim ext As String
        For Each filePath As String In filePaths
            ext = Path.GetExtension(filePath)
            If ext = ".xml" Then
                fileName = Path.GetFileNameWithoutExtension(filePath)
                cboLabel.Items.Add(fileName) 'add name to object list
            End If

        Next
    End Sub
    ''' <summary>
    ''' Posts, scripts and drill files share the "post" folder and are told apart only by extension:
    ''' ".pos", ".vbs" and ".xml".
    ''' </summary>
    Public Sub loadDrill()
        If Not Directory.Exists(PostFolder & "\post") Then Exit Sub

        Dim filePaths() As String = Directory.GetFiles(PostFolder & "\post")
        Dim fileName As String
        Dim ext As String
        For Each filePath As String In filePaths
            ext = Path.GetExtension(filePath)
            If ext = ".xml" Then
                fileName = Path.GetFileNameWithoutExtension(filePath)
                cboDrill.Items.Add(fileName) 'add name to object list
            End If

        Next
    End Sub

    Public Sub loadScripts()
        If Not Directory.Exists(PostFolder & "\post") Then Exit Sub

        Dim filePaths() As String = Directory.GetFiles(PostFolder & "\post")
        Dim fileName As String
        Dim ext As String
        For Each filePath As String In filePaths
            ext = Path.GetExtension(filePath)
            If ext = ".vbs" Then
                fileName = Path.GetFileNameWithoutExtension(filePath)
                cboScript.Items.Add(fileName) 'add name to object list
            End If

        Next
    End Sub
    Public Sub loadPost()
        If Not Directory.Exists(PostFolder & "\post") Then Exit Sub

        Dim filePaths() As String = Directory.GetFiles(PostFolder & "\post")
        Dim fileName As String
        Dim ext As String
        For Each filePath As String In filePaths
            ext = Path.GetExtension(filePath)
            If ext = ".pos" Then
                fileName = Path.GetFileNameWithoutExtension(filePath)
                cboPostName.Items.Add(fileName) 'add name to object list
            End If

        Next
    End Sub

    Private Sub cboPostName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles cboPostName.SelectedIndexChanged
        ' Each selection builds a fresh clsPost and fills it from the stored definition named by
        ' the combo text.
        Dim p As New clsPost
        Dim i As Integer = 0

        ' These are cleared first so that a stored name with no match in its list leaves the combo
        ' blank instead of keeping the previous post's text.
        cboDrill.Text = ""
        cboScript.Text = ""
        cboLabel.Text = ""


        p.LoadPostData(cboPostName.Text)

        chkIsMetric.Checked = p.IsMetric
        txtFileExtension.Text = p.FileExtinsion
        txtBcomment.Text = p.BeginningCommet
        txtEcomment.Text = p.EndingComment
        txtHeader.Text = p.BeginningCommands
        txtBeginningLayer.Text = p.BeginningNewLayer
        txtCuttingCommand.Text = p.CuttingCommad
        txtRapid.Text = p.RapidCommand
        txtCCcircle.Text = p.CircleCommand
        txtCWcircle.Text = p.CircleCommandCW
        txtFooter.Text = p.EndingCommands
        txtEndingLayer.Text = p.EndingNewLayer
        txtBeforePlunge.Text = p.MoveBeforePlunge
        txtMoveAfter.Text = p.MoveAfterCut
        txtToolChange.Text = p.ToolChange
        txtAfterMoveBlock.Text = p.AfterMoveBlock
        txtBeginMoveBlock.Text = p.BeginMoveBlock


        ' Each loop compares the stored name with every item, and the last match sets the
        ' selection.
        For i = 0 To cboDrill.Items.Count - 1
            If p.DrillFile = cboDrill.Items(i) Then
                cboDrill.SelectedIndex = i
            End If
        Next

        For i = 0 To cboScript.Items.Count - 1
            If p.Script = cboScript.Items(i) Then
                cboScript.SelectedIndex = i
            End If
        Next

        For i = 0 To cboLabel.Items.Count - 1
            If p.labelTemplate = cboLabel.Items(i) Then
                cboLabel.SelectedIndex = i
            End If
        Next


    End Sub


    ''' <summary>
    ''' The fields are copied into a new object rather than into the one loaded on selection, so
    ''' every saved field must be set here.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles btnSave.Click
        Dim p As New clsPost
        p.IsMetric = chkIsMetric.Checked
        p.FileExtinsion = txtFileExtension.Text
        p.BeginningCommet = txtBcomment.Text
        p.EndingComment = txtEcomment.Text
        p.BeginningCommands = txtHeader.Text
        p.BeginningNewLayer = txtBeginningLayer.Text
        p.CuttingCommad = txtCuttingCommand.Text

        p.RapidCommand = txtRapid.Text
        p.CircleCommand = txtCCcircle.Text
        p.CircleCommandCW = txtCWcircle.Text


        p.EndingCommands = txtFooter.Text
        p.EndingNewLayer = txtEndingLayer.Text
        p.MoveBeforePlunge = txtBeforePlunge.Text
        p.MoveAfterCut = txtMoveAfter.Text
        p.ToolChange = txtToolChange.Text

        ' Drill, script and label names are saved from the combo text, which can be typed as well
        ' as picked.
        p.DrillFile = cboDrill.Text
        p.Script = cboScript.Text
        p.labelTemplate = cboLabel.Text
        ' ChangeDate is stamped with the current time on every save.
        p.ChangeDate = Date.Now
        p.AfterMoveBlock = txtAfterMoveBlock.Text
        p.BeginMoveBlock = txtBeginMoveBlock.Text
        ' The post name also comes from the combo text, so a typed name is passed to SavePostData
        ' as it stands.
        p.SavePostData(cboPostName.Text)
    End Sub

    Private Sub txtPostFolder_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
Handles txtPostFolder.KeyPress

    End Sub
    Private Sub txtPostFolder_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles txtPostFolder.MouseDown
        ' Holding Ctrl while pressing the mouse unlocks the folder box for editing, and nothing
        ' here sets it back to read-only.
        If Control.ModifierKeys = Keys.Control Then
            txtPostFolder.ReadOnly = False
        End If

    End Sub


    Private Sub txtPostFolder_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
Handles txtPostFolder.KeyDown
        ' Enter writes the folder to the XML settings and updates the global PostFolder. The lists
        ' are not reloaded, so files in the new folder show only after the form loads again.
        If e.KeyCode = Keys.Enter Then
            XMLWriteSettings("Folders", "PostFolder", txtPostFolder.Text, "")
            PostFolder = txtPostFolder.Text
        End If
    End Sub

    Private Sub btnDrillBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrillBank.Click
        ' The drill bank setup opens modally. The drill list is not refreshed afterwards.
        frmDrillBankSetup.ShowDialog()

    End Sub

    Private Sub btnlblDesigner_Click(sender As System.Object, e As System.EventArgs) Handles btnlblDesigner.Click
        ' The label designer also opens modally. New label templates appear in cboLabel only on
        ' the next load.
        frmlblDesiner.ShowDialog()
    End Sub
End Class
