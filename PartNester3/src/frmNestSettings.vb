''' <summary>
''' Lets the user edit nesting and toolpath settings, loading them when the form opens and saving
''' them when it closes. On load, each text box, option button, checkbox and the numeric control is
''' filled from XMLReadSetting, using the same section and key names that FormClosing later passes
''' to XMLWriteSetting. Each group of option buttons is stored as one integer code, and the Select
''' Case blocks in load_Settings map those codes back to buttons. On close, CheckSettings runs
''' first: if any text box tagged as a number fails to parse, the close is cancelled and nothing is
''' written. The beam saw checkbox limits which nest options can be chosen, and several buttons open
''' other dialogs modally.
''' </summary>
Public Class frmNestSettings

    Private Sub frmNestSettings_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' Only text boxes that sit directly inside a GroupBox on the form are checked; boxes placed on
    ''' the form itself or nested deeper are not scanned. Empty text fails Double.TryParse, so an
    ''' empty "Number" box counts as an error. The loop does not stop at the first failure, so every
    ''' bad box turns red, and focus ends on the last one found.
    ''' </summary>
    Private Sub CheckSettings(ByRef cancel As Boolean)
        Dim hasError As Boolean = False

        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is GroupBox Then

                For Each subctrl As Control In ctl.Controls
                    If TypeOf subctrl Is TextBox Then
                        Dim s As TextBox = subctrl
                        If s.Tag IsNot Nothing Then
                            If s.Tag.ToString = "Number" Then
                                Dim num As Double
                                If Not Double.TryParse(s.Text, num) Then
                                    s.BackColor = Color.Red
                                    s.Focus()
                                    ' The handler is attached here rather than in the designer, so
                                    ' only boxes that have failed validation react to later edits.
                                    AddHandler CType(subctrl, TextBox).TextChanged, AddressOf TextBox_TextChanged
                                    hasError = True
                                End If

                            End If
                        End If
                    End If
                Next
            End If
        Next

        If hasError Then
            MessageBox.Show("The value(s) in the red settings are not numbers.")
        End If

        ' This overwrites whatever the caller passed in, so cancel comes back True only when at
        ' least one box failed.
        cancel = hasError

    End Sub

    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs)
        ' Clear the error highlight once the text is edited
        Dim textBox As TextBox = CType(sender, TextBox)
        ' The highlight is reset to White, not to the box's earlier colour.
        textBox.BackColor = Color.White

    End Sub

    Private Sub frmNestSettings_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim cancel As Boolean = False
        CheckSettings(cancel)

        ' Setting e.Cancel keeps the form open, and the writes below are skipped. Nothing is
        ' saved when the close is refused.
        If cancel Then
            e.Cancel = True
            Exit Sub
        End If

        ' The window position is keyed by the form's Name, for example "frmNestSettings_Top",
        ' under the section spelled "Placments".
        XMLWriteSettings("Placments", Me.Name & "_Top", Me.Top, "")
        XMLWriteSettings("Placments", Me.Name & "_Left", Me.Left, "")


        XMLWriteSettings("Nesting", "MaterialName", txtMaterialName.Text, "")
        XMLWriteSettings("Nesting", "SheetX", txtSheetX.Text, "")
        XMLWriteSettings("Nesting", "SheetY", txtSheetY.Text, "")
        XMLWriteSettings("Nesting", "SheetZ", txtSheetZ.Text, "")
        XMLWriteSettings("Nesting", "Part_Spacing", txtPartSpacing.Text, "")
        XMLWriteSettings("Nesting", "Edge_Spacing", txtTrimEdge.Text, "")

        ' Only the checked button writes a code. If none is checked, no write happens for this
        ' key. Codes 0 to 3 must match the Select Case in load_Settings.
        If optNested.Checked Then XMLWriteSettings("Nesting", "Nest_Option", "0", "")
        If optPanelSaw.Checked Then XMLWriteSettings("Nesting", "Nest_Option", "1", "")
        If optFirstX.Checked Then XMLWriteSettings("Nesting", "Nest_Option", "2", "")
        If optFirstY.Checked Then XMLWriteSettings("Nesting", "Nest_Option", "3", "")

        ' Cut order codes 0 to 2, Plunge_Point codes 0 to 5 and Grain_Direction codes 0 to 1
        ' follow the same pattern and must stay in step with load_Settings.
        If optSqrFoot.Checked Then XMLWriteSettings("Nesting", "Cut_Order", "0", "")
        If optLeftRight.Checked Then XMLWriteSettings("Nesting", "Cut_Order", "1", "")
        If optBottomTop.Checked Then XMLWriteSettings("Nesting", "Cut_Order", "2", "")

        If optPlungeStd.Checked Then XMLWriteSettings("ToolPath", "Plunge_Point", "0", "")
        If optPlungeUL.Checked Then XMLWriteSettings("ToolPath", "Plunge_Point", "1", "")
        If optPlungeLL.Checked Then XMLWriteSettings("ToolPath", "Plunge_Point", "2", "")
        If optPlungeC.Checked Then XMLWriteSettings("ToolPath", "Plunge_Point", "3", "")
        If optPlungeUR.Checked Then XMLWriteSettings("ToolPath", "Plunge_Point", "4", "")
        If optPlungeLR.Checked Then XMLWriteSettings("ToolPath", "Plunge_Point", "5", "")

        If optGrainLength.Checked Then XMLWriteSettings("Nesting", "Grain_Direction", "0", "")
        If optGrainWidth.Checked Then XMLWriteSettings("Nesting", "Grain_Direction", "1", "")
        ' The key is spelled "Allow_Rotaion" here and in load_Settings, so both must change
        ' together. The Boolean Checked value is passed as it is.
        XMLWriteSettings("Nesting", "Allow_Rotaion", chkAllowRotation.Checked, "")

        XMLWriteSettings("ToolPath", "Zero_Z", chkZZero.Checked, "")

        XMLWriteSettings("ToolPath", "Single_File", chkSingleFile.Checked, "")

        XMLWriteSettings("ToolPath", "Onion_Skin", txtOnionSkin.Text, "")
        XMLWriteSettings("ToolPath", "Onion_Area", txtArea.Text, "")


        XMLWriteSettings("ToolPath", "homeX", txtHomeX.Text, "")
        XMLWriteSettings("ToolPath", "homeY", txtHomeY.Text, "")
        XMLWriteSettings("ToolPath", "homeZ", txtHomeZ.Text, "")
        XMLWriteSettings("ToolPath", "safeZ", txtSafeZ.Text, "")

        XMLWriteSettings("ToolPath", "Offset_X", txtOffSetX.Text, "")
        XMLWriteSettings("ToolPath", "Offset_Y", txtOffsetY.Text, "")

        XMLWriteSettings("ToolPath", "DrillFile", chkDrillFile2.Checked, "")
        XMLWriteSettings("ToolPath", "Metric", chkIsMetric.Checked, "")
        XMLWriteSettings("ToolPath", "PositivePlunge", chkPositvePlunge.Checked, "")
        XMLWriteSettings("ToolPath", "MirrorY", chkMirrorY.Checked, "")
        XMLWriteSettings("ToolPath", "MachineComp", chkMachineComp.Checked, "")
        XMLWriteSettings("ToolPath", "SheetImages", chkSheetImages.Checked, "")
        XMLWriteSettings("ToolPath", "BeamSaw", chkBeamSaw.Checked, "")
        XMLWriteSettings("ToolPath", "FileName", txtFileName.Text, "")
        ' NumericUpDown1.Value is a Decimal, and load_Settings reads it back through the same key.
        XMLWriteSettings("Nesting", "OptimizationLevel", NumericUpDown1.Value, "")
        XMLWriteSettings("Nesting", "LinkParts", chkLinkParts.Checked, "")

        ' Origin codes start at 1, not 0, which matches the default "1" used when loading.
        If optMachineLL.Checked Then XMLWriteSettings("ToolPath", "Machine_Origin", "1", "")
        If optMachineLR.Checked Then XMLWriteSettings("ToolPath", "Machine_Origin", "2", "")
        If optMachineUR.Checked Then XMLWriteSettings("ToolPath", "Machine_Origin", "3", "")
        If optMachineUL.Checked Then XMLWriteSettings("ToolPath", "Machine_Origin", "4", "")

        If optNestingLL.Checked Then XMLWriteSettings("ToolPath", "Nesting_Origin", "1", "")
        If optNestingLR.Checked Then XMLWriteSettings("ToolPath", "Nesting_Origin", "2", "")
        If optNestingUR.Checked Then XMLWriteSettings("ToolPath", "Nesting_Origin", "3", "")
        If optNestingUL.Checked Then XMLWriteSettings("ToolPath", "Nesting_Origin", "4", "")

    End Sub

    Private Sub frmNestSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        load_Settings()
    End Sub

    ''' <summary>
    ''' The order matters here: later assignments, such as chkBeamSaw.Checked, fire change handlers
    ''' that can override controls set earlier.
    ''' </summary>
    Private Sub load_Settings()

        ' The Maximum is raised before Value is assigned, because NumericUpDown throws when Value
        ' is set above Maximum.
        NumericUpDown1.Maximum = 1000000

        ' The form is sized from GroupBox4's right and bottom edges, with margins of 20 and 100
        ' pixels.
        Me.Width = GroupBox4.Left + GroupBox4.Width + 20
        Me.Height = GroupBox4.Top + GroupBox4.Height + 100

        txtMaterialName.Text = XMLReadSetting("Nesting", "MaterialName", "Plywood", "")
        txtSheetX.Text = XMLReadSetting("Nesting", "SheetX", "96", "")
        txtSheetY.Text = XMLReadSetting("Nesting", "SheetY", "48", "")
        txtSheetZ.Text = XMLReadSetting("Nesting", "SheetZ", ".75", "")
        txtPartSpacing.Text = XMLReadSetting("Nesting", "Part_Spacing", ".5", "")
        txtTrimEdge.Text = XMLReadSetting("Nesting", "Edge_Spacing", ".25", "")
        ' The setting is read twice, once for the comparison and once for the assignment. A stored
        ' value below the control's Minimum is raised to Minimum instead of being assigned.
        If XMLReadSetting("Nesting", "OptimizationLevel", "1000", "") < NumericUpDown1.Minimum Then
            NumericUpDown1.Value = NumericUpDown1.Minimum
        Else
            NumericUpDown1.Value = XMLReadSetting("Nesting", "OptimizationLevel", "1000", "")
        End If

        ' CInt turns the stored text into a code. A code outside 0 to 3 matches no Case, so the
        ' buttons keep their designer state.
        Select Case CInt(XMLReadSetting("Nesting", "Nest_Option", "0", ""))
            Case 0
                optNested.Checked = True
            Case 1
                optPanelSaw.Checked = True
            Case 2
                optFirstX.Checked = True
            Case 3
                optFirstY.Checked = True
        End Select

        ' With no CInt here, the stored string is compared with the integer Case values through
        ' implicit conversion.
        Select Case XMLReadSetting("Nesting", "Grain_Direction", "0", "")
            Case 0
                optGrainLength.Checked = True
            Case 1
                optGrainWidth.Checked = True
        End Select

        Select Case XMLReadSetting("Nesting", "Cut_Order", "0", "")
            Case 0
                optSqrFoot.Checked = True
            Case 1
                optLeftRight.Checked = True
            Case 2
                optBottomTop.Checked = True
        End Select

        Select Case XMLReadSetting("ToolPath", "Plunge_Point", "0", "")
            Case 0
                optPlungeStd.Checked = True
            Case 1
                optPlungeUL.Checked = True
            Case 2
                optPlungeLL.Checked = True
            Case 3
                optPlungeC.Checked = True
            Case 4
                optPlungeUR.Checked = True
            Case 5
                optPlungeLR.Checked = True
        End Select


        ' Stored strings become Booleans by implicit conversion, so "0" gives False and "True"
        ' gives True.
        chkAllowRotation.Checked = XMLReadSetting("Nesting", "Allow_Rotaion", "0", "")

        chkZZero.Checked = XMLReadSetting("ToolPath", "Zero_Z", "True", "")

        chkSingleFile.Checked = XMLReadSetting("ToolPath", "Single_File", "True", "")

        txtOnionSkin.Text = XMLReadSetting("ToolPath", "Onion_Skin", "0.03", "")
        txtArea.Text = XMLReadSetting("ToolPath", "Onion_Area", "400", "")

        txtHomeX.Text = XMLReadSetting("ToolPath", "homeX", "0.0", "")
        txtHomeY.Text = XMLReadSetting("ToolPath", "homeY", "0.0", "")
        txtHomeZ.Text = XMLReadSetting("ToolPath", "homeZ", "1.5", "")
        txtSafeZ.Text = XMLReadSetting("ToolPath", "safeZ", ".25", "")

        txtOffSetX.Text = XMLReadSetting("ToolPath", "Offset_X", "0", "")
        txtOffsetY.Text = XMLReadSetting("ToolPath", "Offset_Y", "0", "")

        chkDrillFile2.Checked = XMLReadSetting("ToolPath", "DrillFile", "0", "")
        chkIsMetric.Checked = XMLReadSetting("ToolPath", "Metric", "0", "")

        ' These defaults are passed as the integer 0 instead of the string "0", but they convert
        ' to False the same way.
        chkPositvePlunge.Checked = XMLReadSetting("ToolPath", "PositivePlunge", 0, "")
        chkMirrorY.Checked = XMLReadSetting("ToolPath", "MirrorY", 0, "")
        chkMachineComp.Checked = XMLReadSetting("ToolPath", "MachineComp", 0, "")
        chkSheetImages.Checked = XMLReadSetting("ToolPath", "SheetImages", 0, "")
        ' Setting this fires chkBeamSaw_CheckedChanged. A stored True therefore forces First X and
        ' overrides the Nest_Option read earlier.
        chkBeamSaw.Checked = XMLReadSetting("ToolPath", "BeamSaw", 0, "")
        ' The default is a template with bracketed tokens, and it is stored and reloaded as plain
        ' text.
        txtFileName.Text = XMLReadSetting("ToolPath", "FileName", "Sheet_[sheetNo]_[FileName]_[Material]", "")

        chkLinkParts.Checked = XMLReadSetting("Nesting", "LinkParts", "0", "")

        ' Codes 1 to 4 select the machine origin corner, and the Nesting_Origin block below uses
        ' the same codes. Any other value leaves the buttons as they are.
        Select Case CInt(XMLReadSetting("ToolPath", "Machine_Origin", "1", ""))
            Case 1
                optMachineLL.Checked = True
            Case 2
                optMachineLR.Checked = True
            Case 3
                optMachineUR.Checked = True
            Case 4
                optMachineUL.Checked = True
        End Select

        Select Case CInt(XMLReadSetting("ToolPath", "Nesting_Origin", "1", ""))
            Case 1
                optNestingLL.Checked = True
            Case 2
                optNestingLR.Checked = True
            Case 3
                optNestingUR.Checked = True
            Case 4
                optNestingUL.Checked = True
        End Select

        Dim onScreen = IsOnScreen(Me)

    End Sub

    Private Sub frmNestSettings_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
    End Sub

    ''' <summary>
    ''' Each button opens another form's default instance with ShowDialog, so this form waits until
    ''' that dialog closes.
    ''' </summary>
    Private Sub btnPost_Click(sender As Object, e As EventArgs) Handles btnPost.Click
        frmPost.ShowDialog()
    End Sub

    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        frmBackupRestore.ShowDialog()
    End Sub

    Private Sub btnMaterial_Click(sender As Object, e As EventArgs) Handles btnMaterial.Click
        frmMaterial.ShowDialog()
    End Sub

    Private Sub btnWaste_Click(sender As Object, e As EventArgs) Handles btnWaste.Click
        frmWaste.ShowDialog()
    End Sub

    ''' <summary>
    ''' When beam saw is on, First X is the only nest option allowed. It is checked, and the other
    ''' three are unchecked and disabled.
    ''' </summary>
    Private Sub chkBeamSaw_CheckedChanged(sender As Object, e As EventArgs) Handles chkBeamSaw.CheckedChanged
        If chkBeamSaw.Checked Then
            If optPanelSaw.Checked Then
                optPanelSaw.Checked = False
                optFirstY.Checked = False
                optFirstX.Checked = True
            End If

            optNested.Checked = False
            optFirstX.Checked = True

            optPanelSaw.Enabled = False
            optNested.Enabled = False
            optFirstY.Enabled = False
        Else
            optPanelSaw.Enabled = True
            optNested.Enabled = True
            optFirstY.Enabled = True
        End If


    End Sub

    Private Sub txtFileName_TextChanged(sender As Object, e As EventArgs) Handles txtFileName.TextChanged

    End Sub

    Private Sub btnPost_Click_1(sender As Object, e As EventArgs)

    End Sub
End Class
