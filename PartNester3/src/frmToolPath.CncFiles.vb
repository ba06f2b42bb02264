' Writes the nested sheets' tool paths as CNC text files, either one file per sheet or one file
' per sheet and tool. SaveToolPaths opens each sheet drawing in turn in the shared Cad2(0)
' control. It emits post-processor header, layer and tool-change blocks through AddToCNC and
' runScript, and hands each entity to Savetheents, which reads the entity's geometry into minMax
' records for PolyLine or Circle. CNCFile first holds the chosen output path, then serves as the
' text buffer that those calls fill and the save steps write to disk. In per-tool mode
' WrittenFiles makes later layers append to a file written earlier in the run, and the final pass
' uses WrittenThisRun to wrap only those files with header and footer.
Imports AxEWDRAWLib
Imports EWDRAWLib
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text


Partial Public Class frmToolPath
    Inherits System.Windows.Forms.Form

#Region "Saving/Loading"
    ' The files SaveToolPaths wrote in this save run; cmdSaveToolPaths2 empties it at the start.
    Private WrittenFiles As New List(Of String)

    ''' <summary>
    ''' True for a file of the output folder that this save run wrote, with the post's extension
    ''' (a leading dot or spaces in the post's extension are ignored).
    ''' </summary>
    Private Function WrittenThisRun(ByVal file As String, ByVal extension As String) As Boolean
        ' File names are matched by name only, ignoring case, so a path from Directory.GetFiles
        ' matches the path stored when the file was written. Example: extension " .nc" becomes
        ' ".nc".
        Return Path.GetExtension(file) = "." & extension.Trim.TrimStart("."c) AndAlso WrittenFiles.Exists(Function(f) String.Equals(Path.GetFileName(f), Path.GetFileName(file), StringComparison.OrdinalIgnoreCase))
    End Function
    Sub SaveToolPaths()

        Dim Part As List(Of clsParts)
        ErrorSub = "SaveToolPaths"

        'temparary storage for boundingbox
        Dim mm As minMax = New minMax
        Dim bDummy As Boolean
        Dim ii, j, jj, sheet, mmm As Integer
        Dim Layers() As String
        Dim userData As String
        Dim i, entNo As Integer
        Dim MaterialName As String = "" 'stores last material name to keep track of how many sheets of the same material there is
        Dim MaterialKey As String = ""
        Dim a, b As Integer
        Dim layerName As String
        Dim toolNumber As Integer
        Dim pstProcess As String
        Dim cApps As AxEWDRAWLib.AxEWdraw
        Dim entType As Integer
        Dim ScriptCommand As String
        Dim FinalCNC As String
        Dim cncPath As String
        Dim cncFileName As String
        Dim FileExtinsion As String
        Dim ent As Integer
        Dim SpltdFileName() As String
        Dim PolyLinePnts As List(Of minMax) = New List(Of minMax)
        Dim toolFilePath As String
        Dim Post As clsPost = New clsPost
        Dim Repl1, Repl2 As String
        Dim str As Object
        Dim Matches() As String
        Dim LayerCnt As Integer
        Dim singleFile As Boolean = CBool(XMLReadSetting("ToolPath", "Single_File", "True")) 'being used for G_Code ShopFloor Editor
        Dim FirstPass As Boolean = True
        ' The string "False" in CNCFile stops the save before any sheet or file is touched.
        If CNCFile = "False" Then Exit Sub

        MaterialSheetCnt = 0
        cncPath = Path.GetDirectoryName(CNCFile)
        ' Dots are removed from the base name, so "job.v2.nc" gives "jobv2" for every output name
        ' built below.
        cncFileName = Replace(Path.GetFileNameWithoutExtension(CNCFile), ".", "")
        scrPost.DirectoryName = cncPath
        scrPost.FileName = cncPath
        ' The first combo layer's post supplies the run-wide header, footer, file extension and
        ' script.
        Post.LoadPostData(LayerTemps(cboLayers.Items(0)).PostProcessor)
        frmSplash.lblInfo.Text = "Saving "
        ScriptCNC._LayerName = cboLayers.Items(0)
        ScriptCNC._MaterialKey = frmMain.CadKey(0)._Key
        'Get Material and Part Info ready
        XMLParts = frmMain.saveXML("")

        '************************************************************************************************************
        'Running beginNesting Command
        If _oneSheet < 0 Then runScript(Post.Script, "All_File", "test")

        '************************************************************************************************************

        'first we get a list of all layers
        'Open each sheet and save out all layers
        entNo = frmMain.CadKey.Count - 1

        ReDim Layers(cboLayers.Items.Count - 1)

        ' Every combo layer needs a LayerTemps entry; the first missing one ends the save before
        ' any sheet is opened.
        For ii = 0 To UBound(Layers)
            Layers(ii) = cboLayers.Items(ii)
            If LayerTemps.ContainsKey(Layers(ii)) = True Then
                pstProcess = LayerTemps(Layers(ii)).LayerName
            Else
                'No post exist
                Exit Sub
            End If
        Next
        mmm = frmMain.Cad2(0).GetLayerSize

        ReDim Layers(0)

        For j = 0 To mmm - 1
            layerName = frmMain.Cad2(0).GetLayerName(j)
            If InStr(layerName, "ToolPath_") Then
                Layers(Layers.Count - 1) = frmMain.Cad2(0).GetLayerName(j)
                ReDim Preserve Layers(Layers.Count)
            End If
        Next

        ReDim Preserve Layers(0)

        ' Builds the ordered toolpath layer list, with an onion layer before its main layer. Each
        ' write fills the trailing empty slot, then grows the array by one. Combo layers A (onion)
        ' and B give ToolPath_A_Onion, ToolPath_A, ToolPath_B plus one empty slot, which the ReDim
        ' below drops.
        For jj = 0 To cboLayers.Items.Count - 1
            If LayerTemps(cboLayers.Items(jj)).OinonSkin = -1 Then
                Layers(Layers.Count - 1) = "ToolPath_" & cboLayers.Items(jj) & "_Onion"
                ReDim Preserve Layers(Layers.Count)
                Layers(Layers.Count - 1) = "ToolPath_" & cboLayers.Items(jj)
                ReDim Preserve Layers(Layers.Count)
            Else
                Layers(Layers.Count - 1) = "ToolPath_" & cboLayers.Items(jj)
                ReDim Preserve Layers(Layers.Count)
            End If
        Next

        ReDim Preserve Layers(Layers.Count - 2)

        ' Every sheet is loaded into the same control, so the sheet on screen is saved first and
        ' reopened after the loop.
        frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & frmMain.trkSheet.Value) 'Save current sheet so redraw sheet works.

        frmMain.Cad2(0).DeleteAll()

        ' A negative _oneSheet saves sheets 0 to CadKey.Count - 1; otherwise only sheet _oneSheet.
        For sheet = If(_oneSheet < 0, 0, _oneSheet) To If(_oneSheet < 0, entNo, _oneSheet) 'Loops for all sheet in the cad file

            Me._LineCount = 0

            frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & sheet)

            'checks to see if it is a new material
            MaterialKey = frmMain.CadKey(sheet)._Key
            ScriptCNC._MaterialKey = MaterialKey

            Dim Cads As AxEWdraw = New AxEWdraw 'updates the cad file so sheet placement is correct.
            Dim OrgX As Double = CDbl(XMLReadSetting("ToolPath", "Offset_X", "0"))
            Dim OrgY As Double = CDbl(XMLReadSetting("ToolPath", "Offset_Y", "0"))

            ' Machine_Origin picks the corner the offsets refer to. Example: a 2440 x 1220 sheet
            ' with origin 3 and zero offsets gives OffSetX = -2440 and OffsetY = -1220. Values
            ' other than 1 to 4 keep the previous sheet's offsets.
            If CDbl(XMLReadSetting("ToolPath", "Machine_Origin", "1")) = 1 Then
                OffSetX = OrgX
                OffsetY = OrgY
            ElseIf CDbl(XMLReadSetting("ToolPath", "Machine_Origin", "1")) = 2 Then
                OffSetX = OrgX - frmMain.CadKey(sheet)._SizeX
                OffsetY = OrgY
            ElseIf CDbl(XMLReadSetting("ToolPath", "Machine_Origin", "1")) = 3 Then
                OffSetX = OrgX - frmMain.CadKey(sheet)._SizeX
                OffsetY = OrgY - frmMain.CadKey(sheet)._SizeY

            ElseIf CDbl(XMLReadSetting("ToolPath", "Machine_Origin", "1")) = 4 Then
                OffSetX = OrgX
                OffsetY = OrgY - frmMain.CadKey(sheet)._SizeY
            End If

            ' Cads is pointed at the shared control that now holds this sheet's drawing.
            Cads = frmMain.Cad2(0)


            If isPro Then

            Else
                ' Outside Pro builds, the save ends with a message once the sheet index passes
                ' these limits; JustDoors jumps past both checks.
                If JustDoors = True Then GoTo GOD078

                If isLite And sheet > 6 Then
                    MessageBox.Show("The Lite version saves the first 5 nested sheets")
                    Exit Sub
                End If

                If sheet > 1 Then 'not realy sure what i ment by this one must be a FC, free cut.
                    MessageBox.Show("The Demo version just saves the first nested sheet")
                    Exit Sub
                End If
            End If

GOD078:

            ' Counts sheets within a material from 0. The first sheet is incremented to 1 and then
            ' reset because the name changed; the next sheet of the same material gets 1.
            MaterialSheetCnt += 1

            If MaterialName <> frmMain.Material(MaterialKey)._Name Then
                MaterialName = frmMain.Material(MaterialKey)._Name
                MaterialSheetCnt = 0
            Else

            End If

            toolNumber = 0

            'Do main labeled layers first, these are other layers like WasteCutOff.
            frmSplash.lblInfo.Text = "Saving sheet " & sheet + 1
            Application.DoEvents()
            PolyLinePnts.Clear()

            ' Part is assigned only when the sheet's material key exists in frmMain.Material.
            If frmMain.Material.ContainsKey(MaterialKey) Then
                Part = trig.getPartsOnSheet(frmMain.Material(MaterialKey).Parts, sheet) 'getting parts on sheet in order of placement
            Else
                Console.WriteLine("May need to do somthing here")
            End If

            ent = Cads.GetEntSize

            Post.LoadPostData(LayerTemps(cboLayers.Items(0)).PostProcessor)
            ' From here on CNCFile holds this sheet's CNC text, not the path.
            CNCFile = "" ' Clear out cnc string space for CNC string.

            ' In single-file mode the header is emitted once per sheet. In per-tool mode it is
            ' added to each file after the loop.
            If singleFile Then
                AddToCNC(BasicScript(Post.BeginningCommands, "BeginningCommands"), cboLayers.Items(0), MaterialKey)
                runScript(Post.Script, "BeginningCommands", sheet, MaterialSheetCnt)
            End If


            ' Loops thur all ents and Saves out layers not layed out by parts.
            '  Eg . Waste & CutOff layers.
            Dim cutOffLayer = XMLReadSetting("Nesting", "CutOff_Layer", "0CutOfflines")
            Dim trimLayer = XMLReadSetting("Nesting", "Trim_Layer", "0Waste")

            ' Cut-off and trim layers get their new-layer block before any part layer, and only
            ' when that layer's CutLayer is -1.
            If frmInfo.VectorsOnLayer(Cads, cutOffLayer) = True Or frmInfo.VectorsOnLayer(Cads, trimLayer) = True Then
                If LayerTemps(cutOffLayer).CutLayer = -1 Then
                    AddToCNC(BasicScript(Post.BeginningNewLayer, "BeginningNewLayer"), cutOffLayer, MaterialKey)
                    runScript(Post.Script, "NewLayer", cutOffLayer, sheet)
                End If

                If LayerTemps.ContainsKey(trimLayer) AndAlso LayerTemps(trimLayer).CutLayer = -1 _
                    Then
                    AddToCNC(BasicScript(Post.BeginningNewLayer, "BeginningNewLayer"), trimLayer, MaterialKey)
                    runScript(Post.Script, "NewLayer", trimLayer, sheet)
                End If
            End If

            'Loops though all the ents.
            For ii = 0 To ent
                entNo = Cads.GetEntID(ii)
                userData = Cads.GetEntityUserData(entNo)
                layerName = Cads.GetEntLayer(entNo)

                ' Entities without user data belong to no part. In this pass only those on the
                ' trim or cut-off toolpath layers are written.
                If userData = "" Then
                    'Checks that layer is not drop down try clause
                    If layerName.Contains("ToolPath_" & trimLayer) Or layerName.Contains("ToolPath_" & cutOffLayer) Then
                        Matches = layerName.Split("_")
                        Matches(1) = layerName.Replace("ToolPath_", "")
                        Matches(1) = Matches(1).Replace("_Onion", "")


                        ' Reads as (toolNumber = ToolNumber) = False, so a tool change is emitted
                        ' only when the layer's tool differs from the current one and the layer is
                        ' not a drill bank. Two layers on tool 3 in a row give one change.
                        If toolNumber = LayerTemps(Matches(1)).ToolNumber = False And LayerTemps(Matches(1)).ToolOffset <> clsLayerTemp.ToolOffsets.drillbank Then
                            If frmInfo.VectorsOnLayer(Cads, Matches(1)) = True Then
                                toolNumber = LayerTemps(Matches(1)).ToolNumber
                                AddToCNC(BasicScript(Post.ToolChange, "ToolChange"), Matches(1), MaterialKey)
                                runScript(Post.Script, "ToolChange", toolNumber)
                            End If

                        End If

                        SpltdFileName = layerName.Split("_")
                        bDummy = Cads.GetEntBoundingBox(entNo, mm.minx, mm.miny, mm.minz, mm.maxx, mm.maxy, mm.maxz)
                        entType = Cads.GetEntType(entNo)

                        ' Matches(1) is the LayerTemps key: the layer name without "ToolPath_" and
                        ' "_Onion".
                        Savetheents(entNo, entType, Cads, Matches(1), sheet)
                    End If

                End If

            Next

            'Go thur all the parts on the sheet and save out the ents that belong to them
            'i.e on all the tool paths on the part.
            For jj = 0 To Layers.Count - 1 'This loop is for all the ToolPaths on he sheet.
                ' Layers are processed in list order, so an onion pass comes before the main pass
                ' of the same layer.
                Matches = Layers(jj).Split("_")

                Matches(1) = Layers(jj).Replace("ToolPath_", "")
                Matches(1) = Matches(1).Replace("_Onion", "")
                ScriptCNC._LayerName = Matches(1)
                ScriptCNC._MaterialKey = MaterialKey

                'Updating Post files variables.
                If frmInfo.VectorsOnLayer(Cads, Matches(1)) = True Then
                    If LayerTemps(Matches(1)).CutLayer = -1 And Matches(1) <> trimLayer And Matches(1) _
                        <> cutOffLayer Then
                        AddToCNC(BasicScript(Post.BeginningNewLayer, "BeginningNewLayer"), Matches(1), MaterialKey)
                        runScript(Post.Script, "NewLayer", Matches(1), sheet)
                    End If
                End If


                If toolNumber = LayerTemps(Matches(1)).ToolNumber = False And LayerTemps(Matches(1)).ToolOffset <> clsLayerTemp.ToolOffsets.drillbank Then
                    If frmInfo.VectorsOnLayer(Cads, Matches(1)) = True Then

                        toolNumber = LayerTemps(Matches(1)).ToolNumber
                        AddToCNC(BasicScript(Post.ToolChange, "ToolChange"), Matches(1), MaterialKey)
                        runScript(Post.Script, "ToolChange", toolNumber)
                    End If
                End If

                For i = 0 To Part.Count - 1

                    frmSplash.lblInfo.Text = "Saving sheet " & sheet + 1 & " Part: " & Part(i).Part_Name
                    Application.DoEvents()

                    For ii = 0 To ent
                        entNo = Cads.GetEntID(ii)
                        userData = Cads.GetEntityUserData(entNo)
                        layerName = Cads.GetEntLayer(entNo)

                        ' Only entities tagged with this part's CadNumber and lying on exactly
                        ' this layer are written. Output is therefore ordered by layer, then by
                        ' part placement, then by entity index.
                        If userData = Part(i).CadNumber.ToString Then 'assumes all ents with a userData = part name was created by part (Do not change the name)
                            If layerName = Layers(jj) Then
                                bDummy = Cads.GetEntBoundingBox(entNo, mm.minx, mm.miny, mm.minz, mm.maxx, mm.maxy, mm.maxz)

                                entType = Cads.GetEntType(entNo)

                                Savetheents(entNo, entType, Cads, Matches(1), sheet)



                            End If
                        End If

                    Next
                Next i

                ' Drill-bank layers get their DrillBank script after all parts; Savetheents writes
                ' no points for them.
                If LayerTemps(Matches(1)).ToolOffset = clsLayerTemp.ToolOffsets.drillbank Then
                    runScript(Post.Script, "DrillBank", Matches(1), sheet)
                End If

                If singleFile = False Then


                    ' Example: base name "job", sheet index 0, tool 5 and extension "nc" give
                    ' "job[Sheet]1[Tool]5.nc". Layers sharing a tool on the same sheet land in the
                    ' same file.
                    toolFilePath = cncPath & "\" & cncFileName & "[Sheet]" & sheet + 1 & "[Tool]" & LayerTemps(Matches(1)).ToolNumber & "." & Post.FileExtinsion.Trim
                    If CNCFile > "" Then

                        ' Each file is overwritten on its first write in this run. Later writes to
                        ' the same file append.
                        If Not WrittenFiles.Contains(toolFilePath) Then
                            My.Computer.FileSystem.WriteAllText(toolFilePath, CNCFile, False)
                            WrittenFiles.Add(toolFilePath)
                        Else
                            My.Computer.FileSystem.WriteAllText(toolFilePath, CNCFile & vbNewLine, True)
                        End If


                        frmMain.CadKey(sheet).FileName = toolFilePath
                    End If
                    ' Emptied after each layer so the next layer's text starts fresh.
                    CNCFile = ""


                End If

            Next
            ' Checks for any other entitys on any "ToolPath" layer, thse should be all labeled layers.

            For ii = 0 To ent
                entNo = Cads.GetEntID(ii)
                userData = Cads.GetEntityUserData(entNo)
                layerName = Cads.GetEntLayer(entNo)

                If userData = "" Then


                    ' Remaining unowned entities on other toolpath layers go last. The layer
                    ' key is the name without the prefix and the onion suffix.
                    If layerName.Contains("ToolPath_") = True And layerName.Contains("ToolPath_" & trimLayer) = False And layerName.Contains("ToolPath_" & cutOffLayer) = False Then
                        Dim layerNameNumb() As String = layerName.Split("_")
                        bDummy = Cads.GetEntBoundingBox(entNo, mm.minx, mm.miny, mm.minz, mm.maxx, mm.maxy, mm.maxz)

                        entType = Cads.GetEntType(entNo)
                        Savetheents(entNo, entType, Cads, layerName.Replace("ToolPath_", "").Replace("_Onion", ""), sheet)
                    End If
                End If
            Next

            ' Single-file mode ends the sheet with the footer and writes one file named from the
            ' FileName template.
            If singleFile Then
                AddToCNC(Post.EndingCommands, cboLayers.Items(0), MaterialKey)
                ' The extension is given a leading dot here because FName appends it directly.
                If Not Post.FileExtinsion.Contains(".") Then Post.FileExtinsion = "." & Post.FileExtinsion

                Dim matName As String = frmMain.CadKey(sheet)._Key

                ' Characters not allowed in Windows file names become underscores; a double quote
                ' becomes the letters "in", and dots become underscores too.
                matName = matName.Replace("<", "_")
                matName = matName.Replace(">", "_")
                matName = matName.Replace(":", "_")
                matName = matName.Replace("""", "in")
                matName = matName.Replace("/", "_")
                matName = matName.Replace("\", "_")
                matName = matName.Replace("|", "_")
                matName = matName.Replace("?", "_")
                matName = matName.Replace("*", "_")
                matName = matName.Replace(".", "_")

                Dim FName As String = CStr(XMLReadSetting("ToolPath", "FileName", "Sheet_[sheetNo]_[FileName]_[Material]"))
                ' Without a [sheetNo] token the sheet number is prepended. Example: template
                ' "[FileName]_[Material]", sheet index 2, base "job", material "MDF" gives
                ' "job_MDF" after the tokens, then "3job_MDF" plus the extension.
                If Not FName.Contains("[sheetNo]") Then FName = sheet + 1 & FName
                FName = FName.Replace("[sheetNo]", sheet + 1)
                FName = FName.Replace("[Material]", matName)
                FName = FName.Replace("[FileName]", cncFileName)
                FName = FName + Post.FileExtinsion.Trim
                ' Each line of SpecialCharacters.txt is deleted from the name, extension included.
                If File.Exists(SettingsFolder & "\SpecialCharacters.txt") Then
                    Dim SpecialChars() = File.ReadAllLines(SettingsFolder & "\SpecialCharacters.txt")
                    For i = 0 To SpecialChars.Count - 1
                        FName = FName.Replace(SpecialChars(i), "")
                    Next

                End If


                Dim CNCText As String
                ' A sheet whose text is only line breaks writes no file and leaves the sheet's
                ' FileName unchanged.
                CNCText = CNCFile.Replace(vbNewLine, "")
                If CNCText > "" Then
                    File.WriteAllText(cncPath & "\" & FName, CNCFile)
                    frmMain.CadKey(sheet).FileName = cncPath & "\" & FName
                End If
            End If

            runScript(Post.Script, "EndSheet", sheet, MaterialKey)

            ' The sheet is saved back to its own sheet file before the control is cleared for the
            ' next one.
            frmMain.Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & sheet)

            frmMain.Cad2(0).DeleteAll()
        Next
        frmMain.Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & frmMain.trkSheet.Value)

        ' Per-tool files get their header and footer only here, on a full run over all sheets.
        If singleFile = False And _oneSheet < 0 Then 'Doing the stuf

            Dim rec As String() = Directory.GetFiles(cncPath)


            ' Lazily matches "[Sheet]n[Tool]" in the path, so the sheet number can be recovered
            ' from the file name.
            Dim rgx As New Regex("\[Sheet\].*?\[Tool\]", RegexOptions.Singleline)

            ' Only files written in this run with this extension and the marker are rewritten.
            For i = 0 To rec.Count - 1 'Searching through all sheet files to order parts.

                Console.WriteLine(Path.GetExtension(rec(i)))
                ' Files in the folder from earlier runs or with another extension are left as they
                ' are.
                If WrittenThisRun(rec(i), Post.FileExtinsion) Then
                    Dim OutPut As Object
                    ' "job[Sheet]1[Tool]5.nc" yields "1", and sheet index 0 is then used for the
                    ' material key.
                    OutPut = rgx.Match(rec(i)).Value
                    OutPut = Replace(OutPut, "[Sheet]", "")
                    OutPut = Replace(OutPut, "[Tool]", "")
                    Console.WriteLine(OutPut)
                    If OutPut > "" Then
                        CNCFile = File.ReadAllText(rec(i))
                        ' The file text is wrapped in the header and footer of the first layer's
                        ' post.
                        CNCFile = BasicScript(Post.BeginningCommands, "BeginningCommands") + CNCFile + BasicScript(Post.EndingCommands, "EndingCommands")
                        CNCFile = ReplacePostData(CNCFile, cboLayers.Items(0), frmMain.CadKey(OutPut - 1)._Key)
                        ' Overwrites the file in ASCII encoding.
                        My.Computer.FileSystem.WriteAllText(rec(i), CNCFile, False, Encoding.ASCII)
                    End If
                End If
            Next
        Else
        End If
    End Sub
    ''' <summary>
    ''' Reads one entity's geometry into minMax records and passes it to PolyLine or Circle, using
    ''' the material of the given sheet. Text, rectangle and 3D polyline entities, and types not
    ''' listed, write nothing.
    ''' </summary>
    Private Sub Savetheents(ByVal sEnt As Integer, ByVal entType As Integer, ByVal Cad As AxEWdraw, ByVal LayerName _
        As String, ByVal SheetNo As Integer)
        ErrorSub = "Savetheents"
        Dim pline As List(Of minMax) = New List(Of minMax)
        Dim segSize As Integer
        Dim LayerNo, tries As Integer

        Dim scr As clsPost = New clsPost
        Dim MatKey As String
        MatKey = frmMain.CadKey(SheetNo)._Key
        scr.LoadPostData(LayerTemps(LayerName).PostProcessor)
        Select Case entType

            ' A point becomes a single zero-length record, with max equal to min.
            Case 0 'Point
                Dim mms As New minMax
                pline.Clear()
                Cad.GetPointCoordinate(sEnt, mms.minx, mms.miny, mms.minz)
                mms.maxx = mms.minx
                mms.maxy = mms.miny
                mms.maxz = mms.minz

                mms.UserData = Cad.GetEntityUserData(sEnt)
                pline.Add(mms)

                ' Points on drill-bank layers are skipped here because SaveToolPaths runs the
                ' DrillBank script for those layers.
                If LayerTemps(LayerName).ToolOffset = clsLayerTemp.ToolOffsets.drillbank Then

                Else

                    PolyLine(pline, LayerName, MatKey, SheetNo)
                End If
            Case 1 'Text


            ' The three arc points go into the min, V and max fields in the order GetArc3P returns
            ' them, flagged isArc.
            Case 2 'Arc
                pline.Clear()
                Dim mms1 As New minMax
                Dim flg As Boolean = Cad.GetArc3P(sEnt, mms1.minx, mms1.miny, mms1.minz, mms1.Vx, mms1.Vy, mms1.Vz, mms1.maxx, mms1.maxy, mms1.maxz)
                mms1.isArc = True
                pline.Add(mms1)

                PolyLine(pline, LayerName, MatKey, SheetNo)

                Console.WriteLine("Arc")


            Case 3 'Rectangle


                Console.WriteLine("Rectangle")

            ' The circle data fill the min fields, Radius and the V fields, and the record goes to
            ' Circle rather than PolyLine.
            Case 6 'Circle
                Dim cr As New minMax
                Cad.GetCircle(sEnt, cr.minx, cr.miny, cr.minz, cr.Radius, cr.Vx, cr.Vy, cr.Vz)
                Circle(cr, LayerName, MatKey, SheetNo)
                Console.WriteLine("Circle")

            ' Open and closed polylines are handled the same way: one record per segment, each
            ' tagged with the entity's user data.
            Case 7, 9 'Polyline, Closed Poly Line
                pline.Clear()
                segSize = Cad.GetPolyLineSegmentSize(sEnt)
                If LayerName = "Pen" Then Console.Write("Pen")
                ' Each segment gives its start and end in the min and max fields, plus its V
                ' values and isArc flag, so arcs and straight runs stay in segment order.
                For i As Integer = 0 To segSize - 1
                    Dim mm1 As New minMax
                    Cad.GetPolyLineSegment(sEnt, i, mm1.minx, mm1.miny, mm1.minz, mm1.maxx, mm1.maxy, mm1.maxz, mm1.Vx, _
                        mm1.Vy, mm1.Vz, mm1.isArc)
                    If LayerName = "Pen" Then Console.Write("Pen")


                    mm1.UserData = Cad.GetEntityUserData(sEnt)
                    pline.Add(mm1)
                Next
                PolyLine(pline, LayerName, MatKey, SheetNo)

                Console.WriteLine("polyLine")

            Case 8 '3d Polyline

                Console.WriteLine("3D polyLine")

        End Select
    End Sub


#End Region

End Class
