Imports PartNester3
Imports ZXing

''' <summary>
''' Labels: printing them on label stock, the label files a post asks for, and the label
''' designer, each through the form or call the program joins them by. clsLabels keeps the stock
''' list, the label templates and the temp pictures in Application.CommonAppDataPath (its own
''' field, not SettingsFolder), so those tests put their files there and take them away again.
''' </summary>
Public Class LabelTests

    <Fact>
    Public Shared Sub PrintLabels_PreviewsEveryNestedPartWithAReadableBarcode_SaveAddsAStock()
        If Outside(AddressOf PrintLabels_PreviewsEveryNestedPartWithAReadableBarcode_SaveAddsAStock) Then Exit Sub
        NewSettings()
        Dim stockFile As String = Path.Combine(Application.CommonAppDataPath, "Labellist.txt")
        Dim kept As Byte() = If(File.Exists(stockFile), File.ReadAllBytes(stockFile), Nothing)
        Try
            ' The stock list the program ships (4 x 2 labels, QR barcode).
            File.Copy(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Seed", "Labellist.txt"), stockFile, True)
            Dim frm = StartMain()
            ' Maple nested on sheets 0 and 1, Birch on sheet 2: sheet numbers run on across materials.
            Dim maple As New clsMaterial With {._Name = "Maple"}
            maple.Sheets.Add(New clsSheets With {._SizeX = 96, ._SizeY = 48})
            maple.Sheets.Add(New clsSheets With {._SizeX = 96, ._SizeY = 48})
            maple.Parts.Add(New clsParts With {.CadNumber = 7, .File_Name = "/parts/side_1.dxf", .Part_Name = "Side", .Width = 12, .Length = 30, .SheetNumber = 0, .DidFit = True})
            maple.Parts.Add(New clsParts With {.CadNumber = 8, .File_Name = "/parts/top_1.dxf", .Part_Name = "Top", .Width = 12, .Length = 30, .SheetNumber = 1, .DidFit = True})
            Dim birch As New clsMaterial With {._Name = "Birch"}
            birch.Sheets.Add(New clsSheets With {._SizeX = 96, ._SizeY = 48})
            birch.Parts.Add(New clsParts With {.CadNumber = 9, .File_Name = "/parts/door_2.dxf", .Part_Name = "Door", .Width = 15, .Length = 28, .SheetNumber = 2, .DidFit = True})
            frm.Material.Add("Maple", maple)
            frm.Material.Add("Birch", birch)

            Dim read As New List(Of Result), oneAcrossFour As New List(Of Result), oneDown As New List(Of Result)
            Dim previewedAfterCancel As Func(Of Boolean) = Nothing
            AnswerPrint("OK")
            Answer(Function(f) TypeOf f Is PrintPreviewDialog, Sub(f) ReadPreview(f, read))
            Answer(Function(f) TypeOf f Is frmPrintLabels,
                   Sub(f)
                       Dim dlg = CType(f, frmPrintLabels)
                       dlg.cbolblName.SelectedIndex = 0
                       dlg.Button1.PerformClick()
                       dlg.cbolblName.Text = "4 x 2 copy"
                       dlg.btnSavelbl.PerformClick()
                       ' One part, four across: its row is still printed.
                       frm.Material.Remove("Birch")
                       maple.Parts.RemoveAt(1)
                       dlg.txtNoAcross.Text = "4"
                       AnswerPrint("OK")
                       Answer(Function(p) TypeOf p Is PrintPreviewDialog, Sub(p) ReadPreview(p, oneAcrossFour))
                       dlg.Button1.PerformClick()
                       ' One across, one down: a page per label, and the run ends.
                       dlg.txtNoAcross.Text = "1"
                       dlg.txtNoDown.Text = "1"
                       AnswerPrint("OK")
                       Answer(Function(p) TypeOf p Is PrintPreviewDialog, Sub(p) ReadPreview(p, oneDown))
                       dlg.Button1.PerformClick()
                       ' Cancel in the Print dialog: no preview.
                       AnswerPrint("Cancel")
                       previewedAfterCancel = Answer(Function(p) TypeOf p Is PrintPreviewDialog, Sub(p) p.Close())
                       dlg.Button1.PerformClick()
                       dlg.Close()
                   End Sub)
            MenuItem(frm, "&File", "Print Labels").PerformClick()

            ' One label per part, its barcode the CAD number and file name (upper case), as QR.
            Assert.Equal({"7|SIDE_1", "8|TOP_1", "9|DOOR_2"}, read.Select(Function(r) r.Text).OrderBy(Function(t) t).ToArray)
            Assert.All(read, Sub(r) Assert.Equal(BarcodeFormat.QR_CODE, r.BarcodeFormat))
            Assert.Equal({"7|SIDE_1"}, oneAcrossFour.Select(Function(r) r.Text).ToArray)
            Assert.Equal({"7|SIDE_1"}, oneDown.Select(Function(r) r.Text).ToArray)
            Assert.False(previewedAfterCancel())
            Dim stocks = File.ReadAllLines(stockFile)
            Assert.Equal(2, stocks.Length)
            Assert.StartsWith("4 x 2 copy|0.5|0.18|4.14|2|4|2|2|5|", stocks(1))
        Finally
            If kept Is Nothing Then File.Delete(stockFile) Else File.WriteAllBytes(stockFile, kept)
        End Try
    End Sub

    <Fact>
    Public Shared Sub LabelFiles_PerPartAndWastePiece_GatheredIntoThePartsInfoLabelFile()
        If Outside(AddressOf LabelFiles_PerPartAndWastePiece_GatheredIntoThePartsInfoLabelFile) Then Exit Sub
        NewSettings()
        Dim data As String = Application.CommonAppDataPath
        Dim made = {data & "/temp/Sheet_1.bmp", data & "/temp/_PartsInfo.XML", data & "/LabelTemplates/LabelTest.xml"}
        Try
            ' The post's label template.
            Directory.CreateDirectory(data & "/LabelTemplates")
            Dim template As New clsLabelSet With {.labeSize = New Point(400, 200), .LabelType = "Bmp", .BandingFH = "10"}
            template.lstLabelPos.Add(New clsLabelPos With {._info = "Part_Name", ._fontName = "Arial", ._fontSize = 14, ._X_pos = 10, ._Y_pos = 10})
            template.lstLabelPos.Add(New clsLabelPos With {._info = "AddBarCode", ._Discription = "Part_Name/SheetNumber", ._X_pos = 220, ._Y_pos = 20, ._XL = 160, ._YL = 160})
            template.lstLabelPos.Add(New clsLabelPos With {._info = "WasteLength", ._fontName = "Arial", ._fontSize = 14, ._X_pos = 10, ._Y_pos = 10})
            ' The part's outline at 10,40, 5 px to the inch (its 30 inch length in 150 px).
            template.lstLabelPos.Add(New clsLabelPos With {._info = "AddPart", ._X_pos = 10, ._Y_pos = 40, ._XL = 120, ._YL = 150})
            Using fs As New FileStream(made(2), FileMode.Create)
                Call New Xml.Serialization.XmlSerializer(GetType(clsLabelSet)).Serialize(fs, template)
            End Using
            Dim folder As String = LabelRun("LabelTest")
            Dim labelFile As String = folder & "/_PartsInfo_PartsInfo.pnlbl"

            ' The part's label (its barcode, read where the template puts it) and the waste
            ' piece's (unnamed: ".bmp").
            Using label As New Bitmap(folder & "/lbl_7.bmp"), box = label.Clone(New Rectangle(210, 10, 180, 180), label.PixelFormat)
                Assert.Equal(New Size(400, 200), label.Size)
                Dim code = New BarcodeReader With {.Options = New Common.DecodingOptions With {.TryHarder = True}}.Decode(box)
                Assert.Equal("Side/0", code.Text)
                Assert.Equal(BarcodeFormat.DATA_MATRIX, code.BarcodeFormat)
                ' The arc round 6,22 on the left (through 2,22: label 20,80), not the long way
                ' round its right (label 60,80).
                Dim dark = Function(x As Integer, y As Integer) Enumerable.Range(-1, 3).Any(Function(dx) Enumerable.Range(-1, 3).Any(Function(dy) label.GetPixel(x + dx, y + dy).R < 128))
                Assert.True(dark(20, 80))
                Assert.False(dark(60, 80))
                ' The hole of radius 2 at 6,8: a ring of radius 10 round label 40,150.
                Assert.True({dark(30, 150), dark(50, 150), dark(40, 140), dark(40, 160)}.All(Function(d) d))
                Assert.False(dark(40, 150))
            End Using
            Assert.True(File.Exists(folder & "/.bmp"))
            ' The label file: the parts list with each part's label picture.
            Dim gathered As clsPartsXML
            Using fs As New FileStream(labelFile, FileMode.Open)
                gathered = New Xml.Serialization.XmlSerializer(GetType(clsPartsXML)).Deserialize(fs)
            End Using
            Assert.Equal("Side", gathered.lstParts.Single.PartInfo.Part_Name)
            Assert.Equal(New Size(400, 200), gathered.lstParts.Single.PartInfo.lblImage.Size)
        Finally
            For Each f In made
                File.Delete(f)
            Next
        End Try
    End Sub

    <Fact>
    Public Shared Sub Designer_PlacesAndMovesFields_SavesAndOpensTheTemplate_TheNextLabelRunUsesIt()
        If Outside(AddressOf Designer_PlacesAndMovesFields_SavesAndOpensTheTemplate_TheNextLabelRunUsesIt) Then Exit Sub
        Dim dir = NewSettings()
        ' In the program the settings folder is Application.CommonAppDataPath, where clsLabels
        ' reads the templates: the designer saves there, as it does in the program.
        Dim data As String = Application.CommonAppDataPath
        Dim made = {data & "/temp/Sheet_1.bmp", data & "/temp/_PartsInfo.XML", data & "/LabelTemplates/Shelf.xml"}
        modMyini.SettingsFolder = data
        Try
            Dim reopened As New List(Of clsLabelInfoButton)
            Dim labelSize As Size
            Dim cleared As Boolean
            Dim designed = Answer(Function(f) TypeOf f Is frmlblDesiner,
                                  Sub(f)
                                      Dim dlg = CType(f, frmlblDesiner)
                                      dlg.cboTemplate.Text = "Shelf"
                                      dlg.txtLabelX.Text = "300"
                                      dlg.txtLabelY.Text = "150"
                                      dlg.cboLabelType.SelectedItem = "Png"
                                      dlg.cboInfo.SelectedItem = "Part_Name"
                                      dlg.txtFontSize.Text = "16"
                                      dlg.btnAdd.PerformClick()
                                      dlg.cboInfo.SelectedItem = "AddBarCode"
                                      dlg.txtDiscription.Text = "Part_Name|PartID"
                                      dlg.txtX.Text = "10" : dlg.txtY.Text = "40" : dlg.txtXL.Text = "80" : dlg.txtYL.Text = "80"
                                      dlg.btnAdd.PerformClick()
                                      ' The barcode dragged 50 right and 20 down.
                                      Dim code = dlg.pnlLabel.Controls.OfType(Of clsLabelInfoButton).Last
                                      Mouse(code, "OnMouseDown", 5, 5, MouseButtons.Left)
                                      Mouse(code, "OnMouseMove", 55, 25, MouseButtons.Left)
                                      Mouse(code, "OnMouseUp", 55, 25, MouseButtons.Left)
                                      dlg.btnSave.PerformClick()
                                      dlg.btnNew.PerformClick()
                                      cleared = dlg.pnlLabel.Controls.Count = 0
                                      dlg.cboTemplate.SelectedItem = "Shelf"
                                      reopened.AddRange(dlg.pnlLabel.Controls.OfType(Of clsLabelInfoButton))
                                      labelSize = dlg.pnlLabel.Size
                                      dlg.Close()
                                  End Sub)
            ' frmPost's Label Designer button.
            Dim post As New frmPost
            post.Show()
            post.btnlblDesigner.PerformClick()
            modMyini.SettingsFolder = dir
            Assert.True(designed())
            Assert.True(cleared)
            Assert.Equal(New Size(300, 150), labelSize)
            Assert.Equal({"Part_Name", "AddBarCode"}, reopened.Select(Function(b) b.lbl_Info).ToArray)
            Assert.Equal(New Point(60, 60), New Point(reopened(1).lbl_X_Pos, reopened(1).lbl_Y_Pos))
            Assert.Equal(New Point(60, 60), reopened(1).Location)
            Dim template As clsLabelSet
            Using fs As New FileStream(made(2), FileMode.Open)
                template = New Xml.Serialization.XmlSerializer(GetType(clsLabelSet)).Deserialize(fs)
            End Using
            Assert.Equal(16, template.lstLabelPos(0)._fontSize)

            ' The next label run with this template: a Png label of its size, the barcode where
            ' it was dragged to, of the part's name and ID.
            Dim folder As String = LabelRun("Shelf")
            Using label As New Bitmap(folder & "/lbl_7.png"), box = label.Clone(New Rectangle(55, 55, 90, 90), label.PixelFormat)
                Assert.Equal(New Size(300, 150), label.Size)
                Dim code = New BarcodeReader With {.Options = New Common.DecodingOptions With {.TryHarder = True}}.Decode(box)
                Assert.Equal("Side|12", code.Text)
            End Using
        Finally
            For Each f In made
                File.Delete(f)
            Next
        End Try
    End Sub

    ''' <summary>Answers the next Print dialog with its button of this text.</summary>
    Private Shared Sub AnswerPrint(ByVal button As String)
        Answer(Function(f) f.GetType.Name = "DialogForm" And f.Text = "Print", Sub(f) AllControls(f).OfType(Of Button).First(Function(b) b.Text = button).PerformClick())
    End Sub

    ''' <summary>
    ''' The preview's document drawn again into page pictures, their barcodes read into read, and
    ''' the preview closed.
    ''' </summary>
    Private Shared Sub ReadPreview(ByVal preview As Form, ByVal read As List(Of Result))
        Dim doc = CType(preview, PrintPreviewDialog).Document
        Dim pages As New Printing.PreviewPrintController
        doc.PrintController = pages
        doc.Print()
        For Each page In pages.GetPreviewPageInfo()
            ' A page with no barcode reads as Nothing.
            read.AddRange(If(New BarcodeReader With {.Options = New Common.DecodingOptions With {.TryHarder = True}}.DecodeMultiple(CType(page.Image, Bitmap)), {}))
        Next
        preview.Close()
    End Sub

    ''' <summary>
    ''' A post's label run (clsScriptCNC.PrintLabels, as a post script asks) with the post's label
    ''' template named template, for one Maple sheet holding part 7 ("Side", label lbl_7, 12 x 30
    ''' with an arc and a hole in its geometry) and one waste piece; what the posting leaves in temp
    ''' (the sheet picture, the parts list) is put there first. Returns the labels' folder once the
    ''' label file is written.
    ''' </summary>
    Private Shared Function LabelRun(ByVal template As String) As String
        Dim data As String = Application.CommonAppDataPath
        Dim frm = StartMain()
        Dim maple As New clsMaterial With {._Name = "Maple", ._Thicknes = 0.75}
        maple.Sheets.Add(New clsSheets With {._SizeX = 96, ._SizeY = 48})
        maple.Parts.Add(New clsParts With {.CadNumber = 7, .File_Name = "/parts/side_1.dxf", .Part_Name = "Side", .PartID = "12", .Width = 12, .Length = 30, .SheetNumber = 0, .DidFit = True, .LabelName = "lbl_7", .DXFGoe = New clsDXF_Read})
        ' An arc of radius 4 round 6,22 from 150 to 210 degrees.
        Dim outline As New clsPolyLines
        outline.lineXYZ.Add(New CalneLix.XYZ With {.X = 6 - 2 * Math.Sqrt(3), .Y = 24, .vX = 2, .vY = 22, .X2 = 6 - 2 * Math.Sqrt(3), .Y2 = 20, .radius = 4, .isArc = True})
        maple.Parts(0).DXFGoe.lstPolyLines.Add(outline)
        maple.Parts(0).DXFGoe.lstCircles.Add(New clsCircles With {.CircleXYZ = New CalneLix.XYZ With {.X = 6, .Y = 8, .radius = 2}})
        maple.Waste.Add(New clsWaste With {.sheetNumber = 0, .WasteStart = New CalneLix.XYZ With {.X = 20, .Y = 0.25}, .WasteEnd = New CalneLix.XYZ With {.X = 95.75, .Y = 47.75}})
        frm.Material.Add("Maple", maple)
        Directory.CreateDirectory(data & "/temp")
        Using sheet As New Bitmap(1920, 960), fs As New FileStream(data & "/temp/Sheet_1.bmp", FileMode.Create)
            sheet.Save(fs, Imaging.ImageFormat.Bmp)
        End Using
        Dim parts As New clsPartsXML
        frm.saveXMLNew("Maple", parts, 0)
        Using fs As New FileStream(data & "/temp/_PartsInfo.XML", FileMode.Create)
            Call New Xml.Serialization.XmlSerializer(GetType(clsPartsXML)).Serialize(fs, parts)
        End Using
        frm.frmToolPathPane.LabelFile = template

        Dim folder As String = Path.Combine(Path.GetTempPath(), "pn3lbl_" & Guid.NewGuid.ToString("N"))
        Call New clsScriptCNC().PrintLabels(folder, "", 2, "", "Bmp")
        Dim sw = Stopwatch.StartNew
        While Not File.Exists(folder & "/_PartsInfo_PartsInfo.pnlbl") And sw.ElapsedMilliseconds < 20000
            Pump()
        End While
        Return folder
    End Function

    ''' <summary>
    ''' A mouse event raised on a control, as the mouse would.
    ''' </summary>
    Private Shared Sub Mouse(ByVal c As Control, ByVal raise As String, ByVal x As Integer, ByVal y As Integer, ByVal button As MouseButtons)
        GetType(Control).GetMethod(raise, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

End Class
