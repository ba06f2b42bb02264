' Manages per-machine layer tool templates and drives toolpath output for the form. Templates are
' read from a .dat file named by the LayerTools setting into LayerTemps, edited through the form's
' controls, validated and saved back by SaveTemplate, which rewrites the whole file and then
' rechecks tool-number conflicts across the layers in cboLayers. cmdSaveToolPaths2 takes the post
' processor from the first layer's template and asks for an output file. It then either offsets
' toolpaths and runs the post script, or, for a beam saw, renders each sheet to bitmaps before
' running it. DrillPartHeader opens a Panel element for drill XML output.
Imports System.Xml
Partial Public Class frmToolPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds LayerTemps from the template file of the machine chosen in MachineSettings.xml;
    ''' each line is one template parsed by clsLayerTemp.FromCSV and keyed by its layer name, the
    ''' same format WriteLayerFile produces.
    ''' </summary>
    Public Sub LoadLayers()
        ErrorSub = "LoadLayers"
        Dim i As Integer
        ' The setting value is the file's base name, so a value of X reads
        ' SettingsFolder\MachineSettings\X.dat.
        Dim selectcutabbrv As String = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")
        Dim LayerFile As String = SettingsFolder & "\MachineSettings\" & selectcutabbrv & ".dat"
        ' Replaces, not merges. If the file is missing, LayerTemps stays empty. Of two lines with
        ' the same layer name the last is kept.
        LayerTemps.Clear()
        If System.IO.File.Exists(LayerFile) Then
            Dim templates() = System.IO.File.ReadAllLines(LayerFile)
            For i = 0 To UBound(templates)
                Dim newLayer As New clsLayerTemp
                newLayer.FromCSV(templates(i))
                LayerTemps(newLayer.LayerName) = newLayer
            Next


            ' Console output is diagnostic only.
            For Each s In LayerTemps.Keys
                Console.WriteLine(LayerTemps(s).LayerName)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills cboLayerTools with one entry per .dat file in PostFolder\MachineSettings and selects
    ''' the entry matching the LayerTools setting; items are appended without clearing, and nothing
    ''' happens if the folder is missing.
    ''' </summary>
    Public Sub loadMachines()
        ErrorSub = "loadMachines"
        Dim selectcut As String
        Dim selectcutabbrv As String = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")
        Dim extn As String
        Dim folders() As String
        Dim defaultset As Boolean = False
        If IO.Directory.Exists(PostFolder & "\MachineSettings") Then
            folders = IO.Directory.GetFiles(PostFolder & "\MachineSettings")
            ' The flag stays False while items are added and the selection changes, and is set
            ' True only after the loop.
            frmMain.ismachinecboloaded = False
            ' When no Default.dat exists it is created from layertools.dfl, and the file list is
            ' read again so the new file is listed.
            If Not IO.File.Exists(PostFolder & "\MachineSettings\Default.dat") Then
                Console.WriteLine("Default")
                System.IO.File.Copy(SettingsFolder & "\layertools.dfl", PostFolder & "\MachineSettings\Default.dat")
                defaultset = True
                folders = IO.Directory.GetFiles(PostFolder & "\MachineSettings")
            End If
            For Each foldr In folders
                extn = System.IO.Path.GetExtension(foldr)
                If extn = ".dat" Then
                    selectcut = System.IO.Path.GetFileNameWithoutExtension(foldr)
                    ' After Default.dat is created, the selection is forced to Default instead of
                    ' the saved setting.
                    If defaultset Then
                        selectcutabbrv = "Default"
                    End If
                    cboLayerTools.Items.Add(selectcut)
                    ' Items.Count - 1 is the item just added; with A.dat then B.dat listed and a
                    ' setting of B, index 1 is selected.
                    If selectcut = selectcutabbrv Then cboLayerTools.SelectedIndex = cboLayerTools.Items.Count - 1
                End If
            Next
            frmMain.ismachinecboloaded = True

        End If

    End Sub

    ''' <summary>
    ''' Walks GroupBox2's controls and reports the first control tagged IsNumeric whose text is not
    ''' a number, or the first tagged String that is empty, stopping there. The result is True on
    ''' every path, so SaveTemplate's test of it never ends the save; the IsNumeric tests there do
    ''' the stopping.
    ''' </summary>
    Private Function Check_values()
        ErrorSub = "Check_values"
        Dim txtb As TextBox
        For Each c As Control In GroupBox2.Controls
            If c.Tag = "IsNumeric" Then
                ' Controls tagged IsNumeric must be TextBoxes, since this assignment converts the
                ' control to one.
                txtb = c
                Dim lngValue As Double
                ' A lone "-", "." or empty text counts as partial input and passes, and a box
                ' already red is not reported again; in that case flow goes on to the line that
                ' sets it back to white.
                If Not Double.TryParse(c.Text, lngValue) And c.Text <> "-" And c.Text <> "." And c.Text <> "" And txtb.BackColor <> Color.Red Then
                    MessageBox.Show("This Value need to be a number")
                    txtb.Focus()
                    txtb.BackColor = Color.Red
                    txtb.SelectionStart = 0 ' set the starting point of selection at 0 (beginning)
                    txtb.SelectionLength = c.Text.Length

                    Exit For
                End If
                ' Reached for each accepted numeric box, clearing a red mark from an earlier pass.
                txtb.BackColor = Color.White
            ElseIf c.Tag = "String" Then
                If c.Text = "" Then
                    MessageBox.Show("This setting needs a value")
                    c.Focus()
                    txtb = TryCast(c, TextBox)
                    If txtb IsNot Nothing Then
                        txtb.SelectionStart = 0 ' set the starting point of selection at 0 (beginning)
                        txtb.SelectionLength = c.Text.Length
                    End If
                    Exit For
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds usedTools with the template of each layer in cboLayers that has one, keyed by layer
    ''' name in combo order; layers without a template are skipped and the result is always True.
    ''' </summary>
    Public Function ToolsUsed() As Boolean
        Dim layerName As String
        usedTools.Clear()
        For i = 0 To cboLayers.Items.Count - 1
            layerName = cboLayers.Items(i)
            If LayerTemps.ContainsKey(layerName) Then
                usedTools.Add(LayerTemps(layerName).LayerName, LayerTemps(layerName))

            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Flags layers whose template uses the tool number in txtToolNumber with a different diameter
    ''' from txtToolDiameter. Example: the boxes hold 6 and tool 2; a template with diameter 3 and
    ''' tool 2 turns red and the result is False, while one with diameter 6 and tool 2 passes.
    ''' </summary>
    Public Function CheckToolNumbers(ShowMessage As Boolean) As Boolean
        ErrorSub = "CheckToolNumbers"
        Dim check As Boolean = True
        Dim count As Integer = cboLayers.Items.Count - 1
        ' Both text boxes are converted implicitly, so non-numeric text raises a conversion error
        ' here.
        Dim tooldiameter As Double = txtToolDiameter.Text
        Dim toolnumber As Integer = (txtToolNumber.Text)
        For i = 0 To count
            If LayerTemps.ContainsKey(cboLayers.Items(i)) Then
                If tooldiameter <> LayerTemps(cboLayers.Items(i)).ToolDiameter Then
                    If toolnumber = LayerTemps(cboLayers.Items(i)).ToolNumber Then
                        cboLayers.SetItemColor(i, Color.Red)
                        check = False
                    End If
                End If
            End If
        Next
        If check = False Then
            If ShowMessage Then MessageBox.Show("Tool number is already used for tool Diameter in operations listed in Red")
        End If
        ' Items are reset to black only when no conflict is found; on a conflict, colors already
        ' set stay as they were apart from the new reds.
        If check = True Then
            For i = 0 To cboLayers.Items.Count
                cboLayers.SetItemColor(i, Color.Black)
            Next
        End If
        Return check
    End Function

    Private Sub btnSaveTemplate_Click(sender As Object, e As EventArgs) Handles btnSaveTemplate.Click
        SaveTemplate()
    End Sub
    ''' <summary>
    ''' Validates the form, builds a clsLayerTemp from the controls for the selected layer, adds or
    ''' replaces it in LayerTemps, rewrites the template file, then rebuilds usedTools and reruns
    ''' the tool-number check with its message.
    ''' </summary>
    Private Sub SaveTemplate()
        ErrorSub = "SaveTemplate"
        Dim newTemp As New clsLayerTemp
        Dim i As Integer
        Dim test As Boolean = False
        If Check_values() = False Then Exit Sub
        If cboLayers.Text = "" Then
            MessageBox.Show("A layer name must be selected")
            Exit Sub
        End If
        If cboPost.Text = "" Then
            MessageBox.Show("A post must be selected")
            Exit Sub
        End If
        If IsNumeric(txtAddToDepth.Text) = False Then
            MessageBox.Show("Add to Depth needs to be a number")
            Exit Sub
        End If
        If IsNumeric(txtDepthPerPass.Text) = False Then
            MessageBox.Show("Depth per pass has to be a number")
            Exit Sub
        End If

        ' The text is known numeric here, so comparing it with 0 converts it to a number; zero or
        ' negative is rejected.
        If txtDepthPerPass.Text <= 0 Then
            MessageBox.Show("Depth Per pass can not be 0 or less")
            Exit Sub
        End If
        If IsNumeric(txtRampDist.Text) = False Then
            MessageBox.Show("Ramp Distances has to be has to be a number")
            Exit Sub
        End If
        If IsNumeric(txtStepOver.Text) = False Then
            MessageBox.Show("Stepover has to be has to be a number")
            Exit Sub
        End If
        ' Runs before the diameter's own number test, so IsNumeric guards CDbl; diameter 6 with
        ' stepover 7 is rejected, stepover 6 passes.
        If IsNumeric(txtToolDiameter.Text) AndAlso CDbl(txtStepOver.Text) > CDbl(txtToolDiameter.Text) Then
            MessageBox.Show("The step over should be less than the tool diameter")
            Exit Sub
        End If
        If IsNumeric(txtToolDiameter.Text) = False Then
            MessageBox.Show("Tool Diameter has to be has to be a number")
            Exit Sub
        End If
        If txtToolDiameter.Text <= 0 Then
            MessageBox.Show("Tool diameter can not be 0 or less")
            Exit Sub
        End If
        If IsNumeric(txtVbit.Text) = False Then
            MessageBox.Show("Vbit has to be has to be a number")
            Exit Sub
        End If
        If IsNumeric(txtAllowance.Text) = False Then
            MessageBox.Show("Vbit has to be has to be a number")
            Exit Sub
        End If
        ' Each control value is assigned through implicit conversion to the template's property
        ' type.
        newTemp.LayerName = cboLayers.SelectedItem
        newTemp.AddToDepth = txtAddToDepth.Text
        newTemp.DepthPerPass = txtDepthPerPass.Text
        newTemp.Plungerate = txtFeedPlunge.Text
        newTemp.FeedRate = txtFeedXY.Text
        newTemp.RampDistance = txtRampDist.Text
        newTemp.RPM = txtRPM.Text
        newTemp.StepOver = txtStepOver.Text
        newTemp.ToolDiameter = txtToolDiameter.Text
        newTemp.ToolName = txtToolName.Text
        newTemp.ToolNumber = txtToolNumber.Text
        newTemp.VBit = txtVbit.Text
        newTemp.LeadIn = txtLeadIn.Text
        newTemp.OinonSkin = chkOnionSkin.Checked
        newTemp.CutOrder = txtCutOrder.Text
        newTemp.Allowance = txtAllowance.Text
        ' Pocket is stored as 1 or 0 rather than as a Boolean.
        If chkPocket.Checked Then newTemp.Pocket = 1
        If chkPocket.Checked = False Then newTemp.Pocket = 0

        ' Only a checked option sets ToolOffset or CutDirection; if none in a group is checked,
        ' the new template keeps that property's default.
        If optOutSide.Checked Then newTemp.ToolOffset = clsLayerTemp.ToolOffsets.outside
        If optInside.Checked Then newTemp.ToolOffset = clsLayerTemp.ToolOffsets.inside
        If optOnLine.Checked Then newTemp.ToolOffset = clsLayerTemp.ToolOffsets.online
        If optDrill.Checked Then newTemp.ToolOffset = clsLayerTemp.ToolOffsets.drill
        If optDrillBank.Checked Then newTemp.ToolOffset = clsLayerTemp.ToolOffsets.drillbank
        If optConventional.Checked Then newTemp.CutDirection = clsLayerTemp.Direction.Conventional
        If optClimb.Checked Then newTemp.CutDirection = clsLayerTemp.Direction.Climb
        ' CutLayer comes from whether the selected layer is ticked in the checked list.
        newTemp.CutLayer = cboLayers.GetItemChecked(cboLayers.SelectedIndex)
        newTemp.PostProcessor = cboPost.SelectedItem
        ' The scan sets test when the layer name already has a template; either way the entry ends
        ' up holding newTemp, by Add for a new name or by assignment for an existing one.
        For i = 0 To LayerTemps.Keys.Count
            If LayerTemps.Keys(i) = newTemp.LayerName Then
                test = True
                Exit For
            End If

        Next
        If test = False Then
            LayerTemps.Add(newTemp.LayerName, newTemp)
        Else
            LayerTemps(newTemp.LayerName) = newTemp
        End If
        ' The write must follow the dictionary update, since WriteLayerFile serializes LayerTemps
        ' as it stands; ToolsUsed runs before CheckToolNumbers so usedTools matches the saved
        ' templates.
        WriteLayerFile()
        ToolsUsed()
        CheckToolNumbers(True)

    End Sub

    ''' <summary>
    ''' Writes every template of LayerTemps, one CSV line each, to the template file of the machine
    ''' in use.
    ''' </summary>
    Private Sub WriteLayerFile()
        ' Uses the same path as LoadLayers and ends every line with vbCrLf; ReadAllLines drops the
        ' final break, so loading yields one template per line. The file is overwritten whole, so
        ' templates no longer in LayerTemps disappear from it.
        Dim newString As String = ""
        Dim selectcutabbrv As String = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")
        Dim LayerFile As String = SettingsFolder & "\MachineSettings\" & selectcutabbrv & ".dat"
        For Each key As String In LayerTemps.Keys
            Console.WriteLine(LayerTemps(key).LayerName)
            newString = newString & LayerTemps(key).CSV & vbCrLf
        Next
        IO.File.WriteAllText(LayerFile, newString)
    End Sub
    ''' <summary>
    ''' Across every CAD control in frmMain.Cad2, clears the current selection and selects each
    ''' entity whose layer equals thisLayer, relying on AddOrRemoveSelect to flip an entity's
    ''' selected state.
    ''' </summary>
    Public Sub selectallonLayer(thisLayer As Object)
        ErrorSub = "selectallonLayer"
        'Deselect every thing in the work space
        Dim j, i As Integer
        Dim mM As New minMax
        Dim useit As Boolean
        Dim serial As Integer
        Dim laynme As String
        For j = 0 To frmMain.Cad2.Count - 1

            Dim CAD3 As New AxEWDRAWLib.AxEWdraw
            CAD3 = frmMain.Cad2(j)
            CAD3.SetSelectionColor(318)
            For i = 0 To CAD3.GetEntSize()
                serial = CAD3.GetEntID(i)
                laynme = CAD3.GetEntLayer(serial)
                useit = CAD3.IsSelected(serial)
                ' A selected entity is flipped off first, so that after the next line entities on
                ' thisLayer end selected and the others unselected.
                If useit Then useit = CAD3.AddOrRemoveSelect(serial) 'is it selcted already
                ' thisLayer is an Object, so this comparison with the layer name is late bound.
                If laynme = thisLayer Then useit = CAD3.AddOrRemoveSelect(serial)
            Next
        Next j
    End Sub
    ''' <summary>
    ''' Resets the segment and line counters and sets CalulateSave before a save with no preset file
    ''' name.
    ''' </summary>
    Private Sub cmdSaveToolPaths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveToolPaths.Click
        ErrorSub = "cmdSaveToolPaths_Click"
        _CutSegmentCount = 0
        _LineCount = 0
        CalulateSave = True

        cmdSaveToolPaths2()
    End Sub

    ''' <summary>
    ''' Produces the CNC output. The first layer in cboLayers must have a template because it
    ''' decides the post processor; a cancelled file dialog ends the run before settings are written
    ''' or the splash is shown.
    ''' </summary>
    Public Sub cmdSaveToolPaths2(Optional ByVal FileName As String = "")
        ErrorSub = "cmdSaveToolPaths2"
        Dim i As Integer
        Dim thisPost As New clsPost
        Dim isMetric As Boolean = XMLReadSetting("ToolPath", "Metric", "0", "")
        Dim isSingleFile As Boolean = XMLReadSetting("ToolPath", "Single_File", "True", "")
        Dim isBeamSaw As Boolean = XMLReadSetting("ToolPath", "BeamSaw", 0, "")
        Dim thismachineorigin As Integer = XMLReadSetting("ToolPath", "Machine_Origin", "1", "")

        If cboLayers.Items.Count = 0 Then
            MessageBox.Show("There are no cutting layers to create toolpaths for")
            Exit Sub
        End If
        If LayerTemps.ContainsKey(cboLayers.Items(0)) = False Then
            MessageBox.Show("Toolpath layer templates need to be created before saving toolpaths")
            Exit Sub
        End If
        ' Switches to the last sheet before posting.
        frmMain.changeSheet(frmMain.trkSheet.Maximum)

        ' Only the first layer's template picks the post for the whole job.
        thisPost.LoadPostData(LayerTemps(cboLayers.Items(0)).PostProcessor)


        LabelFile = thisPost.labelTemplate


        thisPost.FileName = "What"
        ' Scale2 converts drawing units to post units: a metric post with an inch drawing gives
        ' 25.4, so 2 in becomes 50.8 mm; an inch post with a metric drawing gives 1/25.4, so 50.8
        ' mm becomes 2 in. When units agree Scale2 is left unchanged.
        If thisPost.IsMetric And isMetric = False Then
            Scale2 = 25.4
        ElseIf thisPost.IsMetric = False And isMetric = True Then
            Scale2 = 0.03937007874015748
        End If

        OffSetX = XMLReadSetting("ToolPath", "Offset_X", "0", "")
        OffsetY = XMLReadSetting("ToolPath", "Offset_Y", "0", "")

        ' Both branches store the dialog result in CNCFile and CNCFileNameMaster; only the
        ' argument given to SaveDia differs.
        If FileName > "" Then
            CNCFile = SaveDia(FileName)
            CNCFileNameMaster = CNCFile
        Else
            CNCFile = SaveDia("")
            CNCFileNameMaster = CNCFile
        End If

        'the next change may not be needed.  Kept seeing the name saved in settings without extension.  Thought this maybe the only place.
        CNCFileName = System.IO.Path.GetFileNameWithoutExtension(CNCFile)
        CNCDir = System.IO.Path.GetDirectoryName(CNCFile)
        ' SaveDia returns the text False on cancel, so the name and folder derived above go
        ' unused.
        If CNCFile = "False" Then Exit Sub ' user bailed out

        _PostedFileName = CNCFile
        frmMain.PostedFileName = CNCFile
        XMLWriteSettings("ToolPath", "LastDirectory", CNCFile, "")

        If frmMain.isSilent = True Then
            frmSplash.Show()
            frmSplash.lblInfo.Text = "Start Saving toolpaths"
        Else
            frmSplash.Show(frmMain)
            frmSplash.lblInfo.Text = "Start Saving toolpaths"
        End If
        ' DoEvents lets the splash paint before the long work starts.
        Application.DoEvents()


        ' save settings
        RefreshSettings()

        'save stuff
        If isBeamSaw = False Then

            ' Non-beam-saw path: the parts XML is refreshed, WrittenFiles is cleared, toolpaths
            ' are offset and the script's All_File routine runs once; then each CAD control's
            ' current layer is set to the first cutting layer.
            XMLParts = frmMain.saveXML("")
            WrittenFiles.Clear()
            Dim test As Boolean = OffsetToolPahts()
            runScript(thisPost.Script, "All_File", New Object() {"test"})
            For i = 0 To frmMain.Cad2.Count - 1

                frmMain.Cad2(i).SetCurLayer(cboLayers.Items(0))
            Next
        Else
            ' Beam-saw path: the sheet on display is saved to its numbered file, then each
            ' material's sheet file is opened in Cad2(0), rendered to two bitmaps and saved back.
            Dim cadCount As Integer = frmMain.CadKey.Count - 1
            frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & frmMain.trkSheet.Value)
            frmMain.Cad2(0).DeleteAll()
            For i = 0 To cadCount
                ' Bitmap size is 20 pixels per sheet unit, so a 96 by 48 sheet gives 1920 by 960;
                ' with isMetric set it is divided by 25.4, so 2440 gives 48800 / 25.4, stored as
                ' 1921.
                Dim width As Integer = frmMain.Material(frmMain.CadKey(i)._Key).Sheets(0)._SizeX * 20
                Dim height As Integer = frmMain.Material(frmMain.CadKey(i)._Key).Sheets(0)._SizeY * 20
                If isMetric Then
                    width = width / 25.4
                    height = height / 25.4
                End If
                ' Sheet files are opened by index i, matching them to CadKey order.
                frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & i)
                Try

                    frmMain.Cad2(0).SaveViewToBMP(SettingsFolder & "\temp\Sheet_" & i + 1 & ".bmp", width, height, frmMain.Cad2(0).RGBToIndex(255, 255, 255))
                    frmMain.Cad2(0).SaveViewToBMP(SettingsFolder & "\Sheets\Sheet_" & i + 1 & ".bmp", width, height, frmMain.Cad2(0).RGBToIndex(255, 255, 255))
                Catch ex As Exception
                    ' A failed render is reported and the loop still saves and clears that sheet.
                    MessageBox.Show("We can not offset.  May be a metric file and the unit button is not checked")
                End Try

                frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & i)
                frmMain.Cad2(0).DeleteAll()
            Next
            ' open up singles sheet
            frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & frmMain.preSheet)
            ' The first cutting layer is made current and scrPost points at the chosen folder and
            ' base name before the script runs.
            frmMain.Cad2(0).SetCurLayer(cboLayers.Items(0))
            scrPost.DirectoryName = CNCDir
            scrPost.FileName = CNCFileName
            thisPost.LoadPostData(LayerTemps(cboLayers.Items(0)).PostProcessor)

            frmSplash.lblInfo.Text = "Saving "
            'One file for the entire machine
            ScriptCNC._LayerName = cboLayers.Items(0)

            ' The script context takes the first material key, alongside the first cutting layer
            ' set above.
            ScriptCNC._MaterialKey = frmMain.CadKey(0)._Key
            XMLParts = frmMain.saveXML("")
            runScript(thisPost.Script, "All_File", New Object() {"test"})
        End If

        ' When SheetImages is set, the HTML page in the temp folder is copied beside the output as
        ' <name>_Images.html, replacing any older copy; the FileName parameter is reused to hold
        ' that path.
        Dim CreateHTML As Boolean = XMLReadSetting("ToolPath", "SheetImages", 0, "")
        If CNCFileName <> "False" And CreateHTML = True Then
            FileName = CNCDir & "\" & CNCFileName & "_Images.html"
            If IO.File.Exists(FileName) Then
                IO.File.Delete(FileName)
            End If
            IO.File.Copy(SettingsFolder & "\temp\Sheet_.html", FileName)
        End If
        ' The drill setting is compared as the text True; drill output needs single-file mode and
        ' writes the drill file and the parts XML under the output's base path.
        If XMLReadSetting("ToolPath", "DrillFile", "0", "") = "True" Then
            If isSingleFile = True Then
                XML_Drill_File(CNCDir & "\" & CNCFileName)
                XMLParts = frmMain.saveXML(CNCDir & "\" & CNCFileName)
            Else
                MessageBox.Show("To output drill set write single file in the settings")
            End If
        End If
        ' The splash is disposed after either path; the early exits above return before it is
        ' shown.
        frmSplash.Dispose()

    End Sub

    Private Sub XML_Write_Panel(ByRef writer As System.Xml.XmlTextWriter)
    End Sub

    ''' <summary>
    ''' Opens a Panel element for part i of material key with its attributes, then opens a Machines
    ''' child and returns the same writer. Both elements stay open, so the caller must write the
    ''' machining entries and then close Machines and Panel in that order.
    ''' </summary>
    Private Function DrillPartHeader(writer As XmlWriter, key As String, i As Integer) As XmlWriter
        Dim height As Double = frmMain.Material(key).Parts(i).Width
        Dim CadNumber As Integer = frmMain.Material(key).Parts(i).CadNumber
        writer.WriteStartElement("Panel")
        writer.WriteAttributeString("IsProduce", "True")
        writer.WriteAttributeString("Thickness", frmMain.Material(key).Parts(i).Depth)
        writer.WriteAttributeString("ID", frmMain.Material(key).Parts(i).LabelID)
        writer.WriteAttributeString("Name", frmMain.Material(key).Parts(i).Part_Name) 'twoD
        writer.WriteAttributeString("Material", frmMain.Material(key).Parts(i).Material_Type)

        writer.WriteAttributeString("Type", "1") 'twoD
        ' The Length attribute takes the part's Width and the Width attribute takes its Length.
        writer.WriteAttributeString("Length", frmMain.Material(key).Parts(i).Width) 'twoD
        writer.WriteAttributeString("Width", frmMain.Material(key).Parts(i).Length) 'twoD
        writer.WriteAttributeString("Qty", "1") 'twoD
        writer.WriteAttributeString("MachiningPoint", "5")
        ' Layer
        writer.WriteAttributeString("Memo", "|CNC")
        writer.WriteAttributeString("Grain", "L") 'Always for this version

        ' The part index serves as both BatchNo and PanelNo.
        writer.WriteAttributeString("BatchNo", i)
        writer.WriteAttributeString("BatchIndex", "1-1")
        writer.WriteAttributeString("OrderNo", "FileName")
        writer.WriteAttributeString("Dealer", "notNeeded")
        writer.WriteAttributeString("ProdutionNo", "notNeeded")
        writer.WriteAttributeString("ProductionName", "notNeeded")
        writer.WriteAttributeString("OrderDescription", "notNeeded")
        writer.WriteAttributeString("ContractNo", "notNeeded")

        ' Now is converted to text in the current culture's date format.
        writer.WriteAttributeString("DeliveryDate", Now)
        writer.WriteAttributeString("Customer", "NotNeeded")
        writer.WriteAttributeString("Contact", "NotNeeded")
        writer.WriteAttributeString("AssembleNo", "NotNeeded")
        writer.WriteAttributeString("AssembleAdress", "NotNeeded")
        writer.WriteAttributeString("Designer", "notNeeded")

        writer.WriteAttributeString("clerk", "notNeeded")
        writer.WriteAttributeString("EBL1", "notNeeded")
        writer.WriteAttributeString("EBL2", "notNeeded")
        writer.WriteAttributeString("EBW1", "notNeeded")
        writer.WriteAttributeString("EBW2", "notNeeded")

        writer.WriteAttributeString("PanelNo", i)

        writer.WriteStartElement("Machines")
        Return writer

    End Function



End Class
