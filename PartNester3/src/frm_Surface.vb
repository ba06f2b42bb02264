''' <summary>
''' Generates a G-code program that faces a rectangular table area with a flat bit, using a post
''' definition chosen from the .pos files in the post folder. On load the form fills its fields from
''' saved settings, and the table size defaults to the nesting sheet size. The make-file click
''' builds a list of XYZ points: an optional ramp, one perimeter pass, then a back-and-forth raster.
''' SaveSurfaceFile turns those points into text through the post's command templates and writes the
''' file. ReplacePostData fills the remaining bracketed placeholders from the form fields and
''' settings, and numbers [LineCount] tags from a counter kept in the form.
''' </summary>
Public Class frm_Surface
    ''' <summary>
    ''' The counter is only ever incremented, so line numbering carries on across every
    ''' ReplacePostData call made by this form instance.
    ''' </summary>
    Dim _LineCount As Integer
    ''' <summary>
    ''' This text is appended to the output right after the ToolChange script runs, so whatever it
    ''' holds at that moment becomes part of the file.
    ''' </summary>
    Public fromscript As String

    Private Sub frm_Surface_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sx As Double
        Dim sy As Double
        ' The nesting sheet size is used only as the default when no table size has been saved.
        sx = CDbl(XMLReadSetting("Nesting", "SheetX", "96", ""))
        sy = CDbl(XMLReadSetting("Nesting", "SheetY", "48", ""))
        ' The post list must be filled before the saved post name is matched against it at the end
        ' of this method.
        loadPost()
        txtTableX.Text = XMLReadSetting("Surface", "TableX", CStr(sx), "")
        txtTableY.Text = XMLReadSetting("Surface", "TableY", CStr(sy), "")
        txtToolDiameter.Text = XMLReadSetting("Surface", "SurfaceBit", "2.5", "")
        txtStepOver.Text = XMLReadSetting("Surface", "StepOver", "80", "")
        txtCutDepth.Text = XMLReadSetting("Surface", "CutDepth", ".03", "")
        txtToolNumber.Text = XMLReadSetting("Surface", "ToolNumber", "1", "")
        txtRampDist.Text = XMLReadSetting("Surface", "RampDist", "3", "")
        txtRPM.Text = XMLReadSetting("Surface", "RPM", "12000", "")
        txtFeedXY.Text = XMLReadSetting("Surface", "FeedXY", "600", "")
        txtFeedPlunge.Text = XMLReadSetting("Surface", "PlungeRate", "60", "")
        ' A stored corner outside 1 to 4 leaves every corner option unchecked.
        Select Case CInt(XMLReadSetting("Surface", "corner", "1", ""))
            Case 1
                optLL.Checked = True
            Case 2
                optLR.Checked = True
            Case 3
                optUR.Checked = True
            Case 4
                optUL.Checked = True
        End Select
        Dim i As Integer
        Dim s As String
        s = XMLReadSetting("Surface", "PostName", "NotSet", "")
        ' If the saved name is not among the loaded posts, no post is selected.
        For i = 0 To cboPostName.Items.Count - 1
            If cboPostName.Items(i) = s Then
                cboPostName.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    Private Sub SaveSettings()
        XMLWriteSettings("Surface", "TableX", txtTableX.Text, "")
        XMLWriteSettings("Surface", "TableY", txtTableY.Text, "")
        XMLWriteSettings("Surface", "SurfaceBit", txtToolDiameter.Text, "")
        XMLWriteSettings("Surface", "StepOver", txtStepOver.Text, "")
        XMLWriteSettings("Surface", "CutDepth", txtCutDepth.Text, "")
        XMLWriteSettings("Surface", "ToolNumber", txtToolNumber.Text, "")
        XMLWriteSettings("Surface", "RampDist", txtRampDist.Text, "")
        XMLWriteSettings("Surface", "RPM", txtRPM.Text, "")
        XMLWriteSettings("Surface", "FeedXY", txtFeedXY.Text, "")
        XMLWriteSettings("Surface", "PlungeRate", txtFeedPlunge.Text, "")
        ' When no corner option is checked, the previously stored corner value stays in the
        ' settings.
        If optLL.Checked = True Then
            XMLWriteSettings("Surface", "corner", "1", "")
        ElseIf optLR.Checked = True Then
            XMLWriteSettings("Surface", "corner", "2", "")
        ElseIf optUR.Checked = True Then
            XMLWriteSettings("Surface", "corner", "3", "")
        ElseIf optUL.Checked = True Then
            XMLWriteSettings("Surface", "corner", "4", "")
        End If
        XMLWriteSettings("Surface", "PostName", cboPostName.Text, "")
    End Sub

    Private Sub btnMakeFile_Click(sender As Object, e As EventArgs) Handles btnMakeFile.Click
        Dim y As Double
        Dim xx As Integer
        Dim x As Double
        Dim tx As Double
        Dim ty As Double
        Dim oldx As Double
        Dim oldy As Double
        Dim Tstep As Double
        Dim stepOver As Double
        Dim depth As Double
        Dim yustep As Double
        Dim xustep As Double
        Dim mov As New XYZ
        Dim plst As New List(Of XYZ)
        tx = CDbl(txtTableX.Text)
        ty = CDbl(txtTableY.Text)
        Tstep = CDbl(txtToolDiameter.Text)
        ' Step over is a percent of the tool diameter, so Tstep becomes the distance between
        ' passes: a 2.5 bit at 80 gives 2.0.
        stepOver = CDbl(txtStepOver.Text) / 100
        depth = CDbl(txtCutDepth.Text)
        Dim rampDist As Double
        rampDist = CDbl(txtRampDist.Text)
        Tstep = Tstep * stepOver
        ' Depth is negated so that cutting moves go below Z zero.
        depth = -1.0 * depth

        ' This bounds the raster loop. With a 48 table and Tstep 2.0 it is 24, so xx may run to
        ' 48, which is more than needed because the loop exits once a row reaches the inner edge.
        y = Math.Ceiling(ty / Tstep)

        ' oldx and oldy are still zero here, so the offsets are minus the table width and/or
        ' height. They shift the whole pattern so the chosen corner sits at the origin and the cut
        ' lies in negative X and/or Y.
        If optLL.Checked = True Then
            xustep = 0
            yustep = 0
        ElseIf optLR.Checked = True Then
            xustep = -1.0 * tx - oldx
            yustep = 0
        ElseIf optUR.Checked = True Then
            xustep = -1.0 * tx - oldx
            yustep = -1.0 * ty - oldy
        ElseIf optUL.Checked = True Then
            xustep = 0
            yustep = -1.0 * ty - oldy
        End If

        ' The ramp starts at the origin corner at Z 0 and feeds down to full depth over rampDist
        ' along X, before the first perimeter point.
        If rampDist > 0 Then
            mov.X = oldx + xustep
            mov.Y = oldy + yustep
            mov.Z = 0
            plst.Add(mov)
            mov = New XYZ()
            mov.X = rampDist + xustep
            mov.Y = oldy + yustep
            mov.Z = depth
            plst.Add(mov)
            mov = New XYZ()
        End If
        ' The perimeter rectangle is inset by one Tstep on every side. For 96 by 48 with Tstep 2,
        ' it runs (2,2), (94,2), (94,46), (2,46) and back to (2,2).
        tx = tx - (Tstep)
        ty = ty - (Tstep)
        oldx = (Tstep)
        oldy = (Tstep)
        mov = New XYZ
        mov.X = oldx + xustep
        mov.Y = oldy + yustep
        mov.Z = depth
        plst.Add(mov)
        mov = New XYZ()
        mov.X = tx + xustep
        mov.Y = oldy + yustep
        mov.Z = depth
        plst.Add(mov)
        mov = New XYZ()
        mov.X = tx + xustep
        mov.Y = ty + yustep
        mov.Z = depth
        plst.Add(mov)
        mov = New XYZ()
        mov.X = oldx + xustep
        mov.Y = ty + yustep
        mov.Z = depth
        plst.Add(mov)
        mov = New XYZ()
        mov.X = oldx + xustep
        mov.Y = oldy + yustep
        mov.Z = depth
        plst.Add(mov)
        ' For the raster, the right and top limits move in by one more Tstep, to 92 and 44 in the
        ' example, while the left and bottom limits stay at Tstep.
        tx = tx - (Tstep)
        ty = ty - (Tstep)
        oldx = (Tstep)
        oldy = (Tstep)
        ' Each iteration cuts two rows: row xx*Tstep left to right, then row (xx+1)*Tstep right to
        ' left. A row that would reach or pass ty is replaced by a final row at ty, and the loop
        ' ends. In the example the rows run at 2, 4, up to 42, and the last row is at 44.
        For xx = 1 To y * 2 Step 2
            If ((xx) * Tstep < ty) Then
                mov = New XYZ()
                mov.X = oldx + xustep
                mov.Y = xx * Tstep + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ
                mov.X = tx + xustep
                mov.Y = xx * Tstep + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ
            Else
                mov.X = oldx + xustep
                mov.Y = ty + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ
                mov.X = tx + xustep
                mov.Y = ty + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ
                Exit For
            End If
            If (xx + 1) * Tstep < ty Then
                mov.X = tx + xustep
                mov.Y = (xx + 1) * Tstep + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ
                mov.X = oldx + xustep
                mov.Y = (xx + 1) * Tstep + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ

            Else
                mov.X = tx + xustep
                mov.Y = ty + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ
                mov.X = oldx + xustep
                mov.Y = ty + yustep
                mov.Z = depth
                plst.Add(mov)
                mov = New XYZ

                Exit For
            End If
        Next
        ' Settings are saved after SaveSurfaceFile returns, so they are saved even when the save
        ' dialog was cancelled.
        SaveSurfaceFile(plst)
        SaveSettings()
    End Sub
    Private Sub SaveSurfaceFile(ByVal lstXYZ As List(Of XYZ))
        Dim scrPost As clsPost
        scrPost = New clsPost()
        ' The post supplies the command templates, the file extension and RoundTo, which is the
        ' number of decimals used for every coordinate.
        Call scrPost.LoadPostData(cboPostName.Text)
        Dim outFile As String
        Dim iceil As Integer
        Dim i As Integer
        Dim sSafeZ As String
        iceil = scrPost.RoundTo
        sSafeZ = XMLReadSetting("ToolPath", "safeZ", ".26", "")
        Dim fi As String = ""

        ' SaveDia returns False on cancel and a path string otherwise, so this type test decides
        ' whether to go on.
        Dim dlgResult As Object = SaveDia(scrPost.FileExtinsion, "")
        If TypeOf dlgResult Is Boolean Then Exit Sub
        fi = CStr(dlgResult)


        ' The tool-path pane receives this post and file name. Its isSurfacing flag stays raised
        ' from the ToolChange script run until the file is written.
        frmMain.frmToolPathPane.scrPost = scrPost
        frmMain.frmToolPathPane.scrPost.FileName = fi


        outFile = ReplacePostData(scrPost.BeginningCommands) & ControlChars.NewLine


        outFile += ReplacePostData(scrPost.ToolChange) & ControlChars.NewLine
        frmMain.frmToolPathPane.isSurfacing = True
        ' The tool number is passed as the script's argument, and fromscript is read on the very
        ' next line.
        frmMain.frmToolPathPane.runScript(scrPost.Script, "ToolChange", New Object() {txtToolNumber.Text})
        outFile = outFile + Me.fromscript
        outFile = outFile & scrPost.RapidCommand & ControlChars.NewLine

        ' Replace works on all the text built so far, so the rapid to the first point also fills
        ' any [newX], [newY], [newZ] or [safeZ] left in the header.
        outFile = outFile.Replace("[newX]", FormatNumber(lstXYZ.Item(0).X, iceil).Replace(",", ""))
        outFile = outFile.Replace("[newY]", FormatNumber(lstXYZ.Item(0).Y, iceil).Replace(",", ""))
        outFile = outFile.Replace("[newZ]", FormatNumber(lstXYZ.Item(0).Z, iceil).Replace(",", ""))
        outFile = outFile.Replace("[safeZ]", FormatNumber(sSafeZ, iceil).Replace(",", "")) & ControlChars.NewLine


        ' Each cutting line is filled right after it is appended. Earlier tags are already
        ' replaced by then, so only the new line's placeholders take this point's values. Numbers
        ' are rounded to RoundTo decimals and thousands separators are removed: 1234.5 at 4
        ' decimals becomes 1234.5000.
        For i = 0 To lstXYZ.Count - 1

            outFile = outFile & scrPost.CuttingCommad & ControlChars.NewLine
            outFile = outFile.Replace("[newX]", FormatNumber(lstXYZ.Item(i).X, iceil).Replace(",", ""))
            outFile = outFile.Replace("[newY]", FormatNumber(lstXYZ.Item(i).Y, iceil).Replace(",", ""))
            outFile = outFile.Replace("[newZ]", FormatNumber(lstXYZ.Item(i).Z, iceil).Replace(",", ""))

        Next
        ' The closing rapid reuses the last point's coordinates, with [safeZ] taken from the
        ' tool-path settings.
        outFile = outFile & scrPost.RapidCommand & ControlChars.NewLine
        outFile = outFile.Replace("[newX]", FormatNumber(lstXYZ(lstXYZ.Count - 1).X, iceil).Replace(",", ""))
        outFile = outFile.Replace("[newY]", FormatNumber(lstXYZ(lstXYZ.Count - 1).Y, iceil).Replace(",", ""))
        outFile = outFile.Replace("[newZ]", FormatNumber(lstXYZ(lstXYZ.Count - 1).Z, iceil).Replace(",", ""))

        outFile = outFile.Replace("[safeZ]", FormatNumber(sSafeZ, iceil).Replace(",", "")) & ControlChars.NewLine
        outFile = outFile & scrPost.EndingCommands & ControlChars.NewLine

        ' This second pass over the whole file fills tags in the cutting, rapid and ending
        ' templates. [LineCount] numbering continues from where the header's earlier passes left
        ' it.
        outFile = ReplacePostData(outFile)
        System.IO.File.WriteAllText(fi, outFile)
        frmMain.frmToolPathPane.isSurfacing = False

    End Sub
    ''' <summary>
    ''' Fills post placeholders from the form fields, the tool-path home settings and fixed names.
    ''' The post is loaded again here only to get its RoundTo decimals.
    ''' </summary>
    Private Function ReplacePostData(ByVal repl As String)

        Dim scrPost As clsPost
        scrPost = New clsPost()
        Call scrPost.LoadPostData(cboPostName.Text)
        Dim RetStr As String
        Dim layerName As String = "Material Surface"
        Dim isPositivePlunge As Boolean = CBool(XMLReadSetting("ToolPath", "PositivePlunge", frmMain.enumToolPathPlungeRapid.ZAxis, ""))

        Dim i As Integer

        Dim homeX As Double = CDbl(XMLReadSetting("ToolPath", "homeX", "0.0", ""))
        Dim homeY As Double = CDbl(XMLReadSetting("ToolPath", "homeY", "0.0", ""))
        Dim homeZ As Double = CDbl(XMLReadSetting("ToolPath", "homeZ", "1.5", ""))

        i = scrPost.RoundTo
        RetStr = repl.Replace("[FeedR]", CStr(txtFeedXY.Text))


        RetStr = RetStr.Replace("[FeedP]", CStr(txtFeedPlunge.Text))
        RetStr = RetStr.Replace("[newT]", txtToolNumber.Text)
        RetStr = RetStr.Replace("[RPM]", txtRPM.Text)
        RetStr = RetStr.Replace("[TDia]", txtToolDiameter.Text)

        RetStr = RetStr.Replace("[LayerName]", layerName)
        RetStr = RetStr.Replace("[homeX]", FormatNumber(homeX, i).Replace(",", ""))
        RetStr = RetStr.Replace("[homeY]", FormatNumber(homeY, i).Replace(",", ""))
        RetStr = RetStr.Replace("[homeZ]", FormatNumber(homeZ, i).Replace(",", ""))
        RetStr = RetStr.Replace("[MaterialName]", "Table")
        RetStr = RetStr.Replace("[Material_X]", txtTableX.Text)
        RetStr = RetStr.Replace("[Material_Y]", txtTableY.Text)
        RetStr = RetStr.Replace("[Date]", Now.Date.ToString)
        RetStr = RetStr.Replace("[Time]", Now.TimeOfDay.ToString)
        ' Tags are replaced one at a time from the start, so each one gets the next counter value:
        ' two tags with the counter at 0 become 1 and 2.
        If RetStr.Contains("[LineCount]") Then
            Do While RetStr.Contains("[LineCount]")
                _LineCount += 1
                RetStr = Replace(RetStr, "[LineCount]", CStr(_LineCount), 1, 1)

            Loop
        End If
        Return RetStr
    End Function
    ''' <summary>
    ''' Adds the name, without extension, of each .pos file in the post subfolder. The extension
    ''' test is case sensitive, items are appended without clearing the list, and a missing folder
    ''' leaves the list unchanged.
    ''' </summary>
    Public Sub loadPost()
        Dim fi As String
        Dim f As String


        If System.IO.Directory.Exists(PostFolder & "\post") = False Then
            Exit Sub
        End If


        Dim filePaths As String() = System.IO.Directory.GetFiles(PostFolder & "\post")

        For Each fi In filePaths
            f = System.IO.Path.GetExtension(fi)
            If f = ".pos" Then
                Dim s As String
                s = System.IO.Path.GetFileNameWithoutExtension(fi)
                cboPostName.Items.Add(s)

            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns False when the dialog is cancelled or gives no name; otherwise it returns the chosen
    ''' path rebuilt from its folder, name and extension. A non-empty FileName skips the dialog.
    ''' When set, the last imported file supplies the starting folder and name.
    ''' </summary>
    Private Function SaveDia(ByVal filter As String, Optional ByVal FileName As String = "") As Object
        Dim SD As New SaveFileDialog
        Dim dirname As String
        Dim extension As String
        If FileName = "" Then
            With SD
                If frmMain.importFile > "" Then
                    .InitialDirectory = IO.Path.GetDirectoryName(frmMain.importFile)
                    .FileName = IO.Path.GetFileNameWithoutExtension(frmMain.importFile)
                End If
                .Filter = "NC  (*." & filter & ")|*." & filter
                If .ShowDialog() <> DialogResult.OK OrElse Len(.FileName) = 0 Then
                    FileName = ""
                    Return False
                End If
                FileName = .FileName
            End With
        End If
        dirname = IO.Path.GetDirectoryName(FileName)
        extension = IO.Path.GetExtension(FileName)
        FileName = IO.Path.GetFileNameWithoutExtension(FileName)
        Return dirname & "\" & FileName & extension

    End Function
End Class
