Imports AxEWDRAWLib
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class frmToolPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The passes the last setTooLpath call made on a main tool path layer, kept so that the onion
    ''' call that follows for the same entity can leave only the last (full depth) pass there.
    ''' </summary>
    Private _lastPasses As New List(Of Integer)
    Private _lastPassLayer As String = ""
    ''' <summary>
    ''' Sheet that SaveToolPaths writes when called through SaveToolPaths1; -1 means every sheet.
    ''' </summary>
    Private _oneSheet As Integer = -1
    ''' <summary>
    ''' Post read by ReplacePostData for the rounding and the extension, kept until RefreshSettings.
    ''' </summary>
    Private _replPost As clsPost
    Private _replPostName As String

#Region "Pane setup"
    ''' <summary>
    ''' Fills the post list with the .pos files of PostFolder\post, as frmPost.loadPost does.
    ''' </summary>
    Public Sub loadPost()
        ErrorSub = "loadPost"
        cboPost.Items.Clear()
        If Not Directory.Exists(PostFolder & "\post") Then Exit Sub

        For Each filePath As String In Directory.GetFiles(PostFolder & "\post")
            If Path.GetExtension(filePath) = ".pos" Then
                cboPost.Items.Add(Path.GetFileNameWithoutExtension(filePath))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the tool name list from the templates and shows the template of the selected (or
    ''' first) layer.
    ''' </summary>
    Public Sub set_controls()
        ErrorSub = "set_controls"
        txtToolName.Items.Clear()
        For Each key As String In LayerTemps.Keys
            If LayerTemps(key).ToolName > "" AndAlso Not txtToolName.Items.Contains(LayerTemps(key).ToolName) Then
                txtToolName.Items.Add(LayerTemps(key).ToolName)
            End If
        Next
        If cboLayers.Items.Count > 0 And cboLayers.SelectedIndex < 0 Then
            cboLayers.SelectedIndex = 0
        ElseIf cboLayers.SelectedIndex >= 0 Then
            ShowTemplate(cboLayers.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Puts a layer's template into the cutter, offset, direction and post boxes. A layer without a
    ''' template leaves the boxes as they are, ready to be saved as its template.
    ''' </summary>
    Private Sub ShowTemplate(layerName As String)
        If layerName Is Nothing OrElse Not LayerTemps.ContainsKey(layerName) Then Exit Sub
        Dim t As clsLayerTemp = LayerTemps(layerName)
        txtToolDiameter.Text = t.ToolDiameter
        txtDepthPerPass.Text = t.DepthPerPass
        txtStepOver.Text = t.StepOver
        txtToolNumber.Text = t.ToolNumber
        txtRPM.Text = t.RPM
        txtFeedXY.Text = t.FeedRate
        txtFeedPlunge.Text = t.Plungerate
        txtAddToDepth.Text = t.AddToDepth
        txtRampDist.Text = t.RampDistance
        txtVbit.Text = t.VBit
        txtLeadIn.Text = t.LeadIn
        txtAllowance.Text = t.Allowance
        txtToolName.Text = t.ToolName
        txtCutOrder.Text = t.CutOrder
        chkOnionSkin.Checked = (t.OinonSkin <> 0)
        chkPocket.Checked = (t.Pocket = 1)
        Select Case t.ToolOffset
            Case clsLayerTemp.ToolOffsets.inside
                optInside.Checked = True
            Case clsLayerTemp.ToolOffsets.online
                optOnLine.Checked = True
            Case clsLayerTemp.ToolOffsets.drill
                optDrill.Checked = True
            Case clsLayerTemp.ToolOffsets.drillbank
                optDrillBank.Checked = True
            Case Else
                optOutSide.Checked = True
        End Select
        If t.CutDirection = clsLayerTemp.Direction.Climb Then
            optClimb.Checked = True
        Else
            optConventional.Checked = True
        End If
        cboPost.SelectedIndex = cboPost.Items.IndexOf(t.PostProcessor)
    End Sub

    Private Sub cboLayers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLayers.SelectedIndexChanged
        If cboLayers.SelectedIndex < 0 Then Exit Sub
        ShowTemplate(cboLayers.SelectedItem)
    End Sub

    ''' <summary>
    ''' Another machine: its name is kept in MachineSettings.xml and its templates are loaded. While
    ''' loadMachines or LoadParts fill or set the list, the pane's boxes are left as they are.
    ''' </summary>
    Private Sub cboLayerTools_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLayerTools.SelectedIndexChanged
        If cboLayerTools.SelectedIndex < 0 Then Exit Sub
        XMLWriteSettings("Machine", "LayerTools", cboLayerTools.SelectedItem, SettingsFolder & "\MachineSettings.xml")
        LoadLayers()
        If frmMain.ismachinecboloaded = False Then Exit Sub
        set_controls()
        ToolsUsed()
    End Sub

    ''' <summary>
    ''' New machine: the templates of the machine in use are copied under the new name, which is
    ''' then selected.
    ''' </summary>
    Private Sub btnNewMachine_Click(sender As Object, e As EventArgs) Handles btnNewMachine.Click
        Dim machineName As String = InputBox("Name of the new machine", "New machine")
        If machineName.Trim = "" Then Exit Sub
        NewMachine(machineName.Trim)
    End Sub

    Private Sub NewMachine(machineName As String)
        ErrorSub = "NewMachine"
        Dim current As String = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")
        Dim newFile As String = SettingsFolder & "\MachineSettings\" & machineName & ".dat"
        If Not File.Exists(newFile) Then
            Dim currentFile As String = SettingsFolder & "\MachineSettings\" & current & ".dat"
            If File.Exists(currentFile) Then
                File.Copy(currentFile, newFile)
            Else
                File.WriteAllText(newFile, "")
            End If
        End If
        If Not cboLayerTools.Items.Contains(machineName) Then cboLayerTools.Items.Add(machineName)
        frmMain.ismachinecboloaded = True
        cboLayerTools.SelectedIndex = cboLayerTools.Items.IndexOf(machineName)
    End Sub

    ''' <summary>
    ''' Use for all: every template of the machine gets the chosen post.
    ''' </summary>
    Private Sub btnPostAll_Click(sender As Object, e As EventArgs) Handles btnPostAll.Click
        ErrorSub = "btnPostAll_Click"
        If cboPost.Text = "" Then
            MessageBox.Show("A post must be selected")
            Exit Sub
        End If
        For Each key As String In LayerTemps.Keys
            LayerTemps(key).PostProcessor = cboPost.Text
        Next
        WriteLayerFile()
    End Sub

    ''' <summary>
    ''' Keeps the pane in step with the job: the layers of the nested parts and of the sheet in
    ''' view join the cutting list, and a tool number clash shows in red while the cutter boxes are
    ''' edited. Nothing is listed while the splash shows (nesting, a calculation or a save runs).
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Application.OpenForms.OfType(Of frmSplash).Any Then Exit Sub
        ListJobLayers()
        If IsNumeric(txtToolDiameter.Text) And IsNumeric(txtToolNumber.Text) Then
            CheckToolNumbers(False)
        End If
    End Sub

    ''' <summary>
    ''' Adds the layers not yet listed (not the CAD default layer 0 nor the ToolPath_ layers), ticked
    ''' as their template's CutLayer says, or ticked when they have no template yet.
    ''' </summary>
    Public Sub ListJobLayers()
        Dim names As New List(Of String)
        For Each mat As clsMaterial In frmMain.Material.Values
            For Each part As clsParts In mat.Parts
                If part.DidFit AndAlso part.DXFGoe IsNot Nothing Then
                    For Each pl As clsPolyLines In part.DXFGoe.lstPolyLines
                        names.Add("" & pl._LayerName)
                    Next
                    For Each c As clsCircles In part.DXFGoe.lstCircles
                        names.Add("" & c._LayerName)
                    Next
                End If
            Next
        Next
        If frmMain.Cad2.Count > 0 Then
            For i As Integer = 0 To frmMain.Cad2(0).GetLayerSize - 1
                names.Add(frmMain.Cad2(0).GetLayerName(i))
            Next
        End If
        For Each layerName As String In names
            If layerName = "" Or layerName = "0" Or layerName.StartsWith("ToolPath_") Or cboLayers.Items.Contains(layerName) Then Continue For
            cboLayers.Items.Add(layerName, Not LayerTemps.ContainsKey(layerName) OrElse LayerTemps(layerName).CutLayer <> 0)
        Next
    End Sub
#End Region

#Region "Calculate and clear"
    Private Sub btnCalulateTP_Click(sender As Object, e As EventArgs) Handles btnCalulateTP.Click
        ErrorSub = "btnCalulateTP_Click"
        CalulateSave = False
        OffsetToolPahts()
        frmSplash.Dispose()
    End Sub

    ''' <summary>
    ''' Clear Toolpath: the tool path entities are removed from every sheet.
    ''' </summary>
    Private Sub btnLayerOrder_Click(sender As Object, e As EventArgs) Handles btnLayerOrder.Click
        ErrorSub = "btnLayerOrder_Click"
        Dim current As Integer = frmMain.trkSheet.Value
        frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & current)
        frmMain.Cad2(0).DeleteAll()
        For SheetNo As Integer = 0 To frmMain.CadKey.Count - 1
            frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & SheetNo)
            RemoveToolPathLayers()
            frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & SheetNo)
            frmMain.Cad2(0).DeleteAll()
        Next
        frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & current)
        frmMain.Cad2(0).Refresh()
        ToolPathCleared = True
    End Sub

    ''' <summary>
    ''' Deletes every entity on a ToolPath_ layer of the drawing in the sheet view.
    ''' </summary>
    Private Sub RemoveToolPathLayers()
        ErrorSub = "RemoveToolPathLayers"
        Dim cad As AxEWdraw = frmMain.Cad2(0)
        Dim ids As New List(Of Integer)
        For i As Integer = 1 To cad.GetEntSize()
            Dim id As Integer = cad.GetEntID(i)
            If ("" & cad.GetEntLayer(id)).StartsWith("ToolPath_") Then ids.Add(id)
        Next
        For Each id As Integer In ids
            cad.Delete(id)
        Next
    End Sub

    ''' <summary>
    ''' Deletes a file, waiting while another process still holds it (about 5 seconds at most).
    ''' </summary>
    Private Sub WaitForFileAndDelete(fileName As String)
        For tries As Integer = 1 To 50
            Try
                If File.Exists(fileName) Then File.Delete(fileName)
                Exit Sub
            Catch ex As IOException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Makes the cutting passes of one tool path outline on the current layer: copies of the
    ''' outline lowered step by step (Depth Per pass) down to its depth plus Add to Depth. The
    ''' outline's own Z is its depth below the top of the sheet; an outline at Z 0 is cut through the
    ''' material. On an _Onion layer the passes stop Onion_Skin above that depth, and the main layer
    ''' passes just made for the same outline are cut back to the last one.
    ''' </summary>
    Public Sub setTooLpath(ByVal ent As Integer, ByVal layer As String, ByVal cad As AxEWdraw)
        ErrorSub = "setTooLpath"
        Dim t As clsLayerTemp = LayerTemps(layer)
        Dim bx As New minMax
        cad.GetEntBoundingBox(ent, bx.minx, bx.miny, bx.minz, bx.maxx, bx.maxy, bx.maxz)
        Dim userData As String = cad.GetEntityUserData(ent)

        Dim bottom As Double = bx.minz
        If bottom >= 0 And frmMain.Material.ContainsKey("" & offsetMaterialKey) Then
            bottom = -frmMain.Material(offsetMaterialKey)._Thicknes
        End If
        bottom = bottom - t.AddToDepth

        ' A pass is an offset by next to nothing (as MachineComp keeps the outline), which the CAD
        ' control makes on the current layer; the first one tells which layer that is.
        Dim passes As New List(Of Integer)
        Dim pass As Integer = PassCopy(cad, ent, bx)
        If pass = 0 Then Exit Sub
        Dim isOnion As Boolean = ("" & cad.GetEntLayer(pass)).EndsWith("_Onion")

        If isOnion Then
            bottom = bottom + CDbl(XMLReadSetting("ToolPath", "Onion_Skin", "0.03", ""))
            If _lastPassLayer = layer Then
                For i As Integer = 0 To _lastPasses.Count - 2
                    cad.Delete(_lastPasses(i))
                Next
            End If
            _lastPasses.Clear()
            _lastPassLayer = ""
            If bottom >= 0 Then
                cad.Delete(pass)
                Exit Sub
            End If
        End If

        Dim perPass As Double = t.DepthPerPass
        If perPass <= 0 Then perPass = -bottom
        Dim z As Double = 0
        Do
            z = z - perPass
            If z < bottom Then z = bottom
            If passes.Count > 0 Then pass = PassCopy(cad, ent, bx)
            cad.MoveTo(pass, New Object() {0, 0, bx.minz}, New Object() {0, 0, z})
            cad.SetEntityUserData(pass, userData)
            passes.Add(pass)
        Loop While z > bottom

        If Not isOnion Then
            _lastPasses = passes
            _lastPassLayer = layer
        End If
    End Sub

    Private Function PassCopy(cad As AxEWdraw, ent As Integer, bx As minMax) As Integer
        Return cad.Offset(0.000000001, ent, New Object() {bx.MidX, bx.MidY, bx.minz})
    End Function

    ''' <summary>
    ''' Clears the inside of an inside outline: offsets of it, one Step Over further in each time,
    ''' until the offset closes up. Each ring gets its passes through setTooLpath, from the centre
    ''' out, and is then deleted; the outline itself is cut by the caller.
    ''' </summary>
    Public Sub Pocket(ByVal cad As AxEWdraw, ByVal ent As Integer, ByVal layer As String)
        ErrorSub = "Pocket"
        Dim stepOver As Double = LayerTemps(layer).StepOver
        If stepOver <= 0 Then Exit Sub
        Dim userData As String = cad.GetEntityUserData(ent)
        Dim rings As New List(Of Integer)
        Dim ring As Integer = ent
        Dim bx As New minMax
        cad.GetEntBoundingBox(ring, bx.minx, bx.miny, bx.minz, bx.maxx, bx.maxy, bx.maxz)
        Do
            Dim entCount As Integer = cad.GetEntSize()
            Dim nextRing As Integer = cad.Offset(stepOver, ring, New Object() {bx.MidX, bx.MidY, bx.minz})
            If cad.GetEntSize() = entCount Or nextRing <= 0 Then Exit Do
            Dim nx As New minMax
            cad.GetEntBoundingBox(nextRing, nx.minx, nx.miny, nx.minz, nx.maxx, nx.maxy, nx.maxz)
            ' An offset that does not shrink went the wrong way.
            If nx.GetArea >= bx.GetArea Then
                cad.Delete(nextRing)
                Exit Do
            End If
            cad.SetEntityUserData(nextRing, userData)
            rings.Add(nextRing)
            ring = nextRing
            bx = nx
        Loop
        For i As Integer = rings.Count - 1 To 0 Step -1
            setTooLpath(rings(i), layer, cad)
            cad.Delete(rings(i))
        Next
    End Sub
#End Region

#Region "Posting"
    ''' <summary>
    ''' Reads again the settings this pane keeps from its start (home, safe Z, arc segments) and
    ''' drops the post kept by ReplacePostData, so a save uses what the settings say now.
    ''' </summary>
    Private Sub RefreshSettings()
        _homeX = XMLReadSetting("ToolPath", "homeX", "0.0", "")
        _homeY = XMLReadSetting("ToolPath", "homeY", "0.0", "")
        _homeZ = XMLReadSetting("ToolPath", "homeZ", "1.5", "")
        _safeZ = XMLReadSetting("ToolPath", "safeZ", ".26", "")
        _CirSegments = XMLReadSetting("ToolPath", "CircleSegments", "240", "")
        _replPost = Nothing
        _replPostName = Nothing
    End Sub

    ''' <summary>
    ''' Asks where the tool path file goes. A name already given (command line) is used as it is.
    ''' Returns "False" when the dialog is cancelled.
    ''' </summary>
    Public Function SaveDia(ByVal FileName As String) As String
        If FileName > "" Then Return FileName
        Dim post As New clsPost
        post.LoadPostData(LayerTemps(cboLayers.Items(0)).PostProcessor)
        Dim ext As String = ("" & post.FileExtinsion).Trim.TrimStart(".")
        Using SD As New SaveFileDialog
            If frmMain.importFile > "" Then
                SD.InitialDirectory = Path.GetDirectoryName(frmMain.importFile)
                SD.FileName = Path.GetFileNameWithoutExtension(frmMain.importFile)
            Else
                Dim last As String = XMLReadSetting("ToolPath", "LastDirectory", "", "")
                If last > "" AndAlso last <> "False" Then SD.InitialDirectory = Path.GetDirectoryName(last)
            End If
            SD.Filter = "NC  (*." & ext & ")|*." & ext
            If SD.ShowDialog() <> DialogResult.OK OrElse SD.FileName = "" Then Return "False"
            Return SD.FileName
        End Using
    End Function

    ''' <summary>
    ''' The per-sheet writer OffsetToolPahts calls once a sheet's tool paths are made: the existing
    ''' SaveToolPaths, kept to that one sheet and to the path chosen in cmdSaveToolPaths2.
    ''' </summary>
    Private Sub SaveToolPaths1(ByVal sheetNo As Integer)
        CNCFile = CNCFileNameMaster
        _oneSheet = sheetNo
        Try
            SaveToolPaths()
        Finally
            _oneSheet = -1
        End Try
    End Sub

    ''' <summary>
    ''' Adds text to the CNC buffer, with the post placeholders of its layer and material filled.
    ''' </summary>
    Public Sub AddToCNC(ByVal text As String, ByVal layerName As String, ByVal materialKey As String)
        CNCFile = CNCFile & ReplacePostData(text, layerName, materialKey)
    End Sub

    ''' <summary>
    ''' Runs the inline &lt;StartScript&gt; ... &lt;/StartScript&gt; parts of one post block: each
    ''' is the body of a VBScript function GetValue, and its value takes the part's place.
    ''' </summary>
    Public Function BasicScript(ByVal template As String, ByVal blockName As String) As String
        If template Is Nothing Then Return ""
        If Not template.Contains("<StartScript>") Then Return template
        Dim rx As New Regex("<StartScript>(.*?)</StartScript>", RegexOptions.Singleline)
        Return rx.Replace(template, Function(m As Match) InlineScript(m.Groups(1).Value, blockName))
    End Function

    Private Function InlineScript(code As String, blockName As String) As String
        Dim sc As MSScriptControl.ScriptControl = NewScriptHost()
        Dim result As Object = Nothing
        Try
            sc.AddCode("Function GetValue()" & vbCrLf & code & vbCrLf & "End Function")
            result = sc.Run("GetValue")
        Catch ex As Exception
            MessageBox.Show(blockName & ": " & ex.Message)
        End Try
        sc.Reset()
        If result Is Nothing Then Return ""
        Return CStr(result)
    End Function

    ''' <summary>
    ''' Runs one procedure (event) of the post's script, PostFolder\post\&lt;script&gt;.vbs, with
    ''' the pane's script objects. No script named, or no such file: nothing runs.
    ''' </summary>
    Public Sub runScript(ByVal scriptName As String, ByVal procName As String, ByVal ParamArray args() As Object)
        If scriptName Is Nothing OrElse scriptName.Trim = "" Then Exit Sub
        Dim scriptFile As String = PostFolder & "\post\" & scriptName.Trim & ".vbs"
        If Not File.Exists(scriptFile) Then Exit Sub
        ErrorSub = "runScript"
        Dim sc As MSScriptControl.ScriptControl = NewScriptHost()
        Try
            sc.AddCode(File.ReadAllText(scriptFile))
            sc.Run(procName, args)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        sc.Reset()
    End Sub

    ''' <summary>
    ''' A script engine holding the objects post scripts work with, under the names of the pane's
    ''' fields.
    ''' </summary>
    Private Function NewScriptHost() As MSScriptControl.ScriptControl
        Dim sc As New MSScriptControl.ScriptControl
        sc.Language = "VBScript"
        sc.AddObject("ScriptCNC", ScriptCNC, True)
        sc.AddObject("MyObjScript", MyObjScript, True)
        sc.AddObject("Bank_Holes2", Bank_Holes2, True)
        sc.AddObject("sxyz", sxyz, True)
        sc.AddObject("SCRLayerTemp", SCRLayerTemp, True)
        sc.AddObject("scrPost", scrPost, True)
        sc.AddObject("scrSaw", New scrSaw, True)
        sc.AddObject("XMLParts", XMLParts, True)
        sc.Timeout = 40000
        Return sc
    End Function

    ''' <summary>
    ''' Fills the post placeholders of a piece of CNC text (the frmPost menu's list) from the
    ''' layer's template, the material, the settings and the run. Lengths (home, safe Z, material
    ''' sizes, tool diameter) are turned into the post's units with Scale2 and rounded to its
    ''' roundto; feeds and speeds are written as typed.
    ''' </summary>
    Public Function ReplacePostData(ByVal cnc As String, ByVal layerName As String, ByVal materialKey As String) As String
        ErrorSub = "ReplacePostData"
        If cnc Is Nothing Then Return ""
        If Not cnc.Contains("[") Then Return cnc
        Dim RetStr As String = cnc
        Dim r As Integer = 4
        Dim t As clsLayerTemp = Nothing
        If layerName IsNot Nothing AndAlso LayerTemps.ContainsKey(layerName) Then t = LayerTemps(layerName)
        If t IsNot Nothing Then
            If _replPost Is Nothing OrElse _replPostName <> t.PostProcessor Then
                _replPost = New clsPost
                _replPost.LoadPostData(t.PostProcessor)
                _replPostName = t.PostProcessor
            End If
            r = _replPost.RoundTo
            RetStr = RetStr.Replace("[FeedR]", t.FeedRate)
            RetStr = RetStr.Replace("[FeedP]", t.Plungerate)
            RetStr = RetStr.Replace("[ToolName]", t.ToolName)
            RetStr = RetStr.Replace("[PnewT]", _pToolNumber)
            If RetStr.Contains("[newT]") Then
                RetStr = RetStr.Replace("[newT]", t.ToolNumber)
                _pToolNumber = t.ToolNumber
            End If
            RetStr = RetStr.Replace("[TDia]", Num(t.ToolDiameter * Scale2, r))
            RetStr = RetStr.Replace("[RPM]", t.RPM)
            RetStr = RetStr.Replace("[TP_EXT]", ("" & _replPost.FileExtinsion).Trim)
        End If
        RetStr = RetStr.Replace("[LayerName]", layerName)
        RetStr = RetStr.Replace("[homeX]", Num(Val(_homeX) * Scale2, r))
        RetStr = RetStr.Replace("[homeY]", Num(Val(_homeY) * Scale2, r))
        RetStr = RetStr.Replace("[homeZ]", Num(Val(_homeZ) * Scale2, r))

        ' Safe Z is a height above the top of the sheet, so it is written the way PolyLine writes
        ' the Z of a cut: shifted by the material thickness when Zero_Z (table) is set, and with its
        ' sign turned for PositivePlunge.
        Dim zeroZ As Double = 0
        Dim zSign As Double = 1
        If CBool(XMLReadSetting("ToolPath", "PositivePlunge", 0, "")) Then zSign = -1
        If materialKey IsNot Nothing AndAlso frmMain.Material.ContainsKey(materialKey) Then
            If CBool(XMLReadSetting("ToolPath", "Zero_Z", "True", "")) Then
                zeroZ = zSign * Math.Round(frmMain.Material(materialKey)._Thicknes * Scale2, r)
            End If
        End If
        RetStr = RetStr.Replace("[safeZ]", Num(zeroZ + zSign * Val(_safeZ) * Scale2, r))
        RetStr = RetStr.Replace("[Zero_Z]", Num(zeroZ, r))

        If materialKey IsNot Nothing AndAlso frmMain.Material.ContainsKey(materialKey) Then
            Dim mat As clsMaterial = frmMain.Material(materialKey)
            Dim sizeX As Double = 0
            Dim sizeY As Double = 0
            If mat.Sheets.Count > 0 Then
                sizeX = mat.Sheets(0)._SizeX
                sizeY = mat.Sheets(0)._SizeY
            End If
            RetStr = RetStr.Replace("[MaterialName]", mat._Name)
            RetStr = RetStr.Replace("[Material_X]", Num(sizeX * Scale2, r))
            RetStr = RetStr.Replace("[Material_Y]", Num(sizeY * Scale2, r))
            RetStr = RetStr.Replace("[Material_Z]", Num(mat._Thicknes * Scale2, r))
        End If

        RetStr = RetStr.Replace("[Date]", Now.Date.ToString)
        RetStr = RetStr.Replace("[Time]", Now.TimeOfDay.ToString)
        RetStr = RetStr.Replace("[CutCount]", _CutSegmentCount)
        RetStr = RetStr.Replace("[TP_FILENAME]", CNCFileName)
        RetStr = RetStr.Replace("[TP_DIR]", CNCDir)
        If RetStr.Contains("[ToolsUsed]") Then
            ToolsUsed()
            Dim tools As New List(Of String)
            For Each key As String In usedTools.Keys
                Dim tool As String = "T" & usedTools(key).ToolNumber & " " & usedTools(key).ToolName
                If Not tools.Contains(tool) Then tools.Add(tool)
            Next
            RetStr = RetStr.Replace("[ToolsUsed]", String.Join(", ", tools))
        End If
        ' Markers are numbered one at a time from the left, so three become 1, 2, 3.
        Do While RetStr.Contains("[LineCount]")
            _LineCount += 1
            RetStr = Replace(RetStr, "[LineCount]", CStr(_LineCount), 1, 1)
        Loop
        Return RetStr
    End Function

    Private Function Num(value As Double, r As Integer) As String
        Return FormatNumber(value, r, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
    End Function

    ''' <summary>
    ''' Drill file: one Panel per nested part (DrillPartHeader) with a Machining entry for each hole
    ''' of the part on a drill or drill bank layer, in the part's own coordinates, written to
    ''' &lt;path&gt;_Drill.xml.
    ''' </summary>
    Private Sub XML_Drill_File(ByVal pathWithoutExt As String)
        ErrorSub = "XML_Drill_File"
        Dim settings As New Xml.XmlWriterSettings
        settings.Indent = True
        Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(pathWithoutExt & "_Drill.xml", settings)
            writer.WriteStartDocument()
            writer.WriteStartElement("Root")
            For Each key As String In frmMain.Material.Keys
                For i As Integer = 0 To frmMain.Material(key).Parts.Count - 1
                    Dim part As clsParts = frmMain.Material(key).Parts(i)
                    If Not part.DidFit Then Continue For
                    DrillPartHeader(writer, key, i)
                    If part.DXFGoe IsNot Nothing Then
                        For Each c As clsCircles In part.DXFGoe.lstCircles
                            Dim layerName As String = "" & c._LayerName
                            If Not LayerTemps.ContainsKey(layerName) Then Continue For
                            If LayerTemps(layerName).ToolOffset <> clsLayerTemp.ToolOffsets.drill And LayerTemps(layerName).ToolOffset <> clsLayerTemp.ToolOffsets.drillbank Then Continue For
                            Dim face As Integer = 5
                            If c.CircleXYZ.vX = -1 Then face = 4
                            If c.CircleXYZ.vX = 1 Then face = 3
                            writer.WriteStartElement("Machining")
                            writer.WriteAttributeString("Type", "2")
                            writer.WriteAttributeString("Face", face)
                            writer.WriteAttributeString("X", c.CircleXYZ.X)
                            writer.WriteAttributeString("Y", c.CircleXYZ.Y)
                            writer.WriteAttributeString("Z", c.CircleXYZ.Z)
                            writer.WriteAttributeString("Diameter", c.CircleXYZ.radius * 2)
                            writer.WriteAttributeString("Depth", Math.Abs(c.CircleXYZ.Z))
                            writer.WriteAttributeString("Layer", layerName)
                            writer.WriteEndElement()
                        Next
                    End If
                    writer.WriteEndElement() ' Machines
                    writer.WriteEndElement() ' Panel
                Next
            Next
            writer.WriteEndElement()
            writer.WriteEndDocument()
        End Using
    End Sub
#End Region

End Class
