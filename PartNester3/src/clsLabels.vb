' Collects label lines in memory and prints them as a grid of labels through a PrintDocument. It
' also renders one image file per nested part and per offcut from an XML label template, and keeps
' named sheet layouts in a pipe-delimited text file. LabelInfo queues lines and AddLabel turns the
' queue into one label in the lblInfo array. Print sets the page margins and starts the job;
' PrintPage then draws the labels, using Static row and item counters that newPrint resets.
' SaveLabels2 loads the template and starts a background STA thread that calls CreateLabel for
' each part and CreateWasteLabel for each offcut, material by material, reporting progress back to
' frmMain. Barcode images come from getBarcode, which wraps the MessagingToolkit BarcodeEncoder.
Imports System.Xml.Serialization
Imports MessagingToolkit.Barcode

Public Class clsLabels

    ''' <summary>
    ''' The dialogs and the document are created once per instance and reused by every Print call,
    ''' so printer choices carry over from one job to the next.
    ''' </summary>
    Dim PrintDialog As New PrintDialog
    Dim PrintDoc As New Printing.PrintDocument
    Dim PrintPreviewDialog As New PrintPreviewDialog
    ''' <summary>
    ''' Each element is one label, a list of title/info lines. AddLabel keeps one empty slot at the
    ''' end, so Count is the number of labels plus one. The array is Nothing before the first
    ''' AddLabel and after Print.
    ''' </summary>
    Dim lblInfo() As List(Of clsLabelInfo)
    Dim test() As String
    Dim _font As Font
    ''' <summary>
    ''' Print and PrintPage multiply these by 100 to get the print system's hundredths of an inch,
    ''' so they are read as inches. For example, a width of 2.5 gives a label 250 units wide.
    ''' </summary>
    Dim _width As Double, _height As Double, _TopMargin As Double, _SideMargin As Double, _VerticalPitch As Double, _HorizontalPicth As Double, _NumberAcross As Double, _NumberDown As Double
    ''' <summary>
    ''' When True, the next PrintPage call resets its Static row and item counters. Print sets it
    ''' before each job, and PrintPage sets it again once a job has no more pages.
    ''' </summary>
    Public newPrint As Boolean = True
    ''' <summary>
    ''' Lines of the label still being built. LabelInfo appends to this list, and AddLabel moves its
    ''' contents into lblInfo and then empties it.
    ''' </summary>
    Dim _lblinfol As New List(Of clsLabelInfo)
    Dim SettingsFolder = Application.CommonAppDataPath
    ''' <summary>
    ''' Holds one saved sheet layout per line, as 16 fields separated by "|", in the order that
    ''' SaveLabel writes and GetLabelDim reads.
    ''' </summary>
    Dim lblFile As String = SettingsFolder & "\Labellist.txt"

    ''' <summary>
    ''' Appends one line to the pending label; nothing reaches lblInfo until AddLabel runs.
    ''' BcodeJustify defaults to 5, which SaveLabels2_Old reads to place the barcode below the text.
    ''' </summary>
    Public Sub LabelInfo(title As String, info As String, TFont As Font, iFont As Font, BarCode As String, Optional ByVal BcodeJustify As Integer = 5, Optional ByVal LabelName As String = "")
        Dim lblinfo As New clsLabelInfo
        lblinfo = New clsLabelInfo
        lblinfo._Title = title
        lblinfo._Info = info
        lblinfo._TitleFont = TFont
        lblinfo._InfoFont = iFont
        lblinfo._barCode = BarCode
        lblinfo._BcodeJustify = BcodeJustify
        lblinfo._LabelName = LabelName
        _lblinfol.Add(lblinfo)
    End Sub

    ''' <summary>
    ''' Turns the pending lines into one label. Trace: on the first call lblInfo is Nothing, so it
    ''' is sized to one slot, cnt is 1, slot 0 gets the lines, and the array grows to two slots. On
    ''' the second call cnt is 2, slot 1 is filled, and the array grows to three slots. The last
    ''' slot is left empty on every call, and a call with no pending lines still adds an empty
    ''' label.
    ''' </summary>
    Public Sub AddLabel()
        If lblInfo Is Nothing Then
            ReDim lblInfo(0)
            ReDim test(0)
        End If
        Dim cnt = lblInfo.Count
        ' The new list is built from the entries themselves, not from the pending list, so the
        ' Clear below does not empty the label just stored.
        lblInfo(cnt - 1) = New List(Of clsLabelInfo)
        For i = 0 To _lblinfol.Count - 1
            lblInfo(cnt - 1).Add(_lblinfol(i))
        Next
        ReDim Preserve lblInfo(cnt)
        ' Emptying the queue here lets the next LabelInfo calls start a fresh label.
        _lblinfol.Clear()
    End Sub

    ''' <summary>
    ''' The handler is removed before it is added, so repeated Print calls attach PrintPage only
    ''' once and each page is drawn once per job. Removing a handler that is not attached does
    ''' nothing.
    ''' </summary>
    Private Sub setHandlers()
        RemoveHandler PrintDoc.PrintPage, AddressOf PrintPage
        AddHandler PrintDoc.PrintPage, AddressOf PrintPage
    End Sub

    ''' <summary>
    ''' PrintPage uses this only as its starting font; each line then uses its own title and info
    ''' fonts.
    ''' </summary>
    Public Property Font() As Font
        Get
            Return _font
        End Get
        Set(ByVal Value As Font)
            _font = Value
        End Set
    End Property

    ''' <summary>
    ''' These layout values are read while pages print, so they must be set before Print is called.
    ''' NumberDown limits the rows on a page, and NumberAcross sets the labels in a row and the row
    ''' count.
    ''' </summary>
    Public Property NumberDown() As Double
        Get
            Return _NumberDown
        End Get
        Set(ByVal Value As Double)
            _NumberDown = Value
        End Set
    End Property
    Public Property NumberAcross() As Double
        Get
            Return _NumberAcross
        End Get
        Set(ByVal Value As Double)
            _NumberAcross = Value
        End Set
    End Property
    Public Property HorizontalPicth() As Double
        Get
            Return _HorizontalPicth
        End Get
        Set(ByVal Value As Double)
            _HorizontalPicth = Value
        End Set
    End Property
    ''' <summary>
    ''' This property reads and writes _VerticalPitch, the row-to-row spacing PrintPage adds for
    ''' each row on a page.
    ''' </summary>
    Public Property VerticalPicth() As Double
        Get
            Return _VerticalPitch
        End Get
        Set(ByVal Value As Double)
            _VerticalPitch = Value
        End Set
    End Property
    Public Property SideMargin() As Double
        Get
            Return _SideMargin
        End Get
        Set(ByVal Value As Double)
            _SideMargin = Value
        End Set
    End Property
    Public Property TopMargin() As Double
        Get
            Return _TopMargin
        End Get
        Set(ByVal Value As Double)
            _TopMargin = Value
        End Set
    End Property
    Public Property Width() As Double
        Get
            Return _width
        End Get
        Set(ByVal Value As Double)
            _width = Value
        End Set
    End Property
    Public Property Height() As Double
        Get
            Return _height
        End Get
        Set(ByVal Value As Double)
            _height = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the layout whose first field matches LabelName exactly, taking the first matching
    ''' line. If the file does not exist or no line matches, it returns a new clsLabelDems with its
    ''' default values. Each field is a string, and VB converts it to the property's type on
    ''' assignment. A matching line with fewer than 16 fields makes the indexing throw.
    ''' </summary>
    Public Function GetLabelDim(ByVal LabelName As String)
        Dim lblInfo As New clsLabelDems
        If System.IO.File.Exists(lblFile) Then
            Dim rawInfo() As String = System.IO.File.ReadAllLines(lblFile)
            Dim test(rawInfo.Length - 1) As String
            For i = 0 To rawInfo.Length - 1
                Dim aInfo As String() = rawInfo(i).Split("|")
                If aInfo(0) = LabelName Then
                    lblInfo.Name = aInfo(0)
                    lblInfo.TopMargin = aInfo(1)
                    lblInfo.SideMargin = aInfo(2)
                    lblInfo.HorzPitch = aInfo(3)
                    lblInfo.VertPitch = aInfo(4)
                    lblInfo.width = aInfo(5)
                    lblInfo.Height = aInfo(6)
                    lblInfo.NoAcross = aInfo(7)
                    lblInfo.NoDown = aInfo(8)
                    lblInfo.TFontName = aInfo(9)
                    lblInfo.TFontHeight = aInfo(10)
                    lblInfo.TFontStyle = aInfo(11)
                    lblInfo.IfontNmae = aInfo(12)
                    lblInfo.IFontHeight = aInfo(13)
                    lblInfo.IFontStyle = aInfo(14)
                    lblInfo.BarCodeType = aInfo(15)
                    Exit For
                End If
            Next
        End If
        Return lblInfo
    End Function


    ''' <summary>
    ''' Returns the first field of every line in file order, including an empty name for each blank
    ''' line. If the file does not exist, the array is never sized and the result is Nothing, so
    ''' callers must handle that.
    ''' </summary>
    Public Function GetLabelNames()
        Dim test() As String
        If System.IO.File.Exists(lblFile) Then
            Dim rawInfo() As String = System.IO.File.ReadAllLines(lblFile)
            ReDim test(rawInfo.Length - 1)
            For i = 0 To rawInfo.Length - 1
                Dim aInfo As String() = rawInfo(i).Split("|")
                test(i) = aInfo(0)
            Next
        End If
        Return test
    End Function

    ''' <summary>
    ''' Inserts or replaces the named layout, then rewrites the whole file. An existing line with
    ''' the same first field is overwritten in place; otherwise the new line is added at the end.
    ''' For example, with three lines and no match, the array grows to four and the new line becomes
    ''' the last one. An empty name shows a message and changes nothing.
    ''' </summary>
    Public Sub SaveLabel(ByVal Name As String, ByVal TopMargin As Double, ByVal SideMargin As Double, ByVal HorzPitch As Double, ByVal VertPitch As Double, ByVal lblWidth As Double, ByVal lblHeight As Double, ByVal lblNoAcross As Double, ByVal lblNoDown As Double, ByVal tFontName As String, ByVal tFontHeight As Integer, ByVal tFontStyle As Integer, ByVal IfontName As String, ByVal IFontHeight As Integer, ByVal IFontStyle As Integer, BarCodeType As Integer)
        If Name = "" Then
            MessageBox.Show("The label set needs a name")
            Exit Sub
        End If
        Dim lblExists As String
        Dim lblExistsAs As Boolean = System.IO.File.Exists(lblFile)
        Dim labelFound As Boolean = False
        ' The field order must match the indexes GetLabelDim reads, from 0 (name) to 15 (barcode
        ' type). Numbers become text in the current culture's format.
        Dim saveStr As String = Name & "|" & TopMargin & "|" & SideMargin & "|" & HorzPitch & "|" & VertPitch & "|" & lblWidth & "|" & lblHeight & "|" & lblNoAcross & "|" & lblNoDown & "|" & tFontName & "|" & tFontHeight & "|" & tFontStyle & "|" & IfontName & "|" & IFontHeight & "|" & IFontStyle & "|" & BarCodeType
        ' A single slot is enough when the file is absent, because the new line is then the only
        ' content.
        Dim rawInfo(0) As String
        If lblExistsAs Then
            rawInfo = System.IO.File.ReadAllLines(lblFile)
            For i = 0 To rawInfo.Length - 1
                Dim aInfo As String() = rawInfo(i).Split("|")
                If aInfo(0) = Name Then
                    rawInfo(i) = saveStr
                    labelFound = True
                    Exit For
                End If
            Next
        End If
        If Not labelFound And lblExistsAs Then
            ReDim Preserve rawInfo(rawInfo.Length)
            rawInfo(rawInfo.Length - 1) = saveStr
        End If
        If Not lblExistsAs Then
            rawInfo(0) = saveStr
        End If
        ' The first write passes False, which replaces the old file, and the later writes pass
        ' True, which append. Together they rebuild the file from rawInfo, one line per element,
        ' each ending in CRLF.
        For j = 0 To rawInfo.Length - 1
            If j = 0 Then
                My.Computer.FileSystem.WriteAllText(lblFile, rawInfo(j) & vbCrLf, False)
            Else
                My.Computer.FileSystem.WriteAllText(lblFile, rawInfo(j) & vbCrLf, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Encodes data as a barcode bitmap. If barcodeType is left at -1, the type comes from the
    ''' print form's combo box, minus one: combo index 1 gives QR (0), 2 gives Code 39 (1) and 3
    ''' gives Data Matrix (2). Any other type leaves the result Nothing.
    ''' </summary>
    Private Function getBarcode(ByVal data As String, Optional barcodeType As Integer = -1)
        Dim encoder As New BarcodeEncoder
        Dim dic As New Dictionary(Of String, MessagingToolkit.Barcode.QRCode.Decoder.ErrorCorrectionLevel)

        Dim barcodeBitmap As Image
        Dim charSet = dic.Keys(1)
        encoder.CharacterSet = "ISO-8859-1"
        encoder.ErrorCorrectionLevel = MessagingToolkit.Barcode.QRCode.Decoder.ErrorCorrectionLevel.L
        encoder.ForeColor = Color.Black
        encoder.BackColor = Color.White
        ' Sets a quiet margin of 4 around the symbol, so barcodes drawn next to label text keep a
        ' clear border.
        encoder.QuietZone = Int(4)
        If barcodeType = -1 Then
            barcodeType = frmPrintLabels.cboBarcodeType.SelectedIndex - 1
        End If
        Select Case barcodeType
            Case Is = 0
                ' The QR image has a fixed 1600 by 1600 size. Callers stretch it into their own
                ' box, so this size only sets the image's resolution.
                encoder.Width = 1600
                encoder.Height = 1600
                barcodeBitmap = encoder.Encode(BarcodeFormat.QR_CODE, data)
            Case Is = 1
                ' The Code 39 size follows the label size. A label 2.5 wide and 1 high gives a 200
                ' by 50 image.
                encoder.Width = _width * 80
                encoder.Height = _height * 50
                barcodeBitmap = encoder.Encode(BarcodeFormat.Code39, data)
            Case Is = 2
                encoder.Width = _width * 150
                encoder.Height = _height * 150
                Console.WriteLine(data)
                barcodeBitmap = encoder.Encode(BarcodeFormat.DATA_MATRIX, data)

        End Select
        Return barcodeBitmap
    End Function

    ''' <summary>
    ''' Shows the printer dialog and then either a maximized preview or a direct print; both run
    ''' PrintPage once per page. Setting newPrint first makes the first PrintPage call restart at
    ''' row 0 and label 0. The queued labels are dropped afterwards in both cases, so each job
    ''' starts from a new set of AddLabel calls.
    ''' </summary>
    Public Sub Print(ispreview As Boolean)
        setHandlers()
        newPrint = True
        ' Giving the dialog the document's settings makes it open on the printer chosen for the
        ' last job.
        PrintDialog.PrinterSettings = PrintDoc.PrinterSettings
        If PrintDialog.ShowDialog = DialogResult.OK Then
            PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
            Dim pageSettings As New Printing.PageSettings
            With pageSettings
                ' Margins are in hundredths of an inch: a side margin of 0.25 becomes 25 on both
                ' sides. The bottom margin is 0, so rows depend only on NumberDown and the
                ' pitches.
                .Margins.Left = _SideMargin * 100
                .Margins.Right = _SideMargin * 100
                .Margins.Top = _TopMargin * 100
                .Margins.Bottom = 0
                .Landscape = False
            End With
            PrintDoc.DefaultPageSettings = pageSettings
            PrintDoc.DocumentName = "Nester Labels"
        Else
            ' Cancel ends the job unprinted, and its queued labels are dropped as after a print.
            lblInfo = Nothing
            Exit Sub
        End If
        If ispreview Then
            PrintPreviewDialog.Document = PrintDoc
            PrintPreviewDialog.WindowState = FormWindowState.Maximized
            ' The preview dialog renders the pages itself through PrintPage, so no separate Print
            ' call is made in this branch.
            PrintPreviewDialog.ShowDialog()
        Else
            PrintDialog.Document = PrintDoc
            PrintDoc.Print()
        End If
        ReDim lblInfo(0)
        lblInfo = Nothing
    End Sub

    ''' <summary>
    ''' Printing Methods
    ''' </summary>
    Private Sub PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        ' These counters keep their values between calls. currentRow is the first row for the next
        ' page and _currentItemIndex is the next label to draw, and both are reset only when
        ' newPrint is True.
        Static currentRow As Integer
        Static _currentItemIndex As Integer
        Dim myPrintDoc As Printing.PrintDocument = CType(sender, Printing.PrintDocument)
        Dim myPrintFont As Font = _font
        ' Later columns are placed from this margin value, but the first column of each row starts
        ' at e.MarginBounds.Left.
        Dim leftMargin As Integer = Me.PrintDoc.DefaultPageSettings.Margins.Left

        Dim topMargin As Integer = Me.PrintDoc.DefaultPageSettings.Margins.Top
        Dim yPos As Double = 0.0
        Dim thisRow As Double
        Dim repeatNum As Integer = _NumberDown
        Dim configVicinity As Double
        Dim nvert As Integer
        Dim repeatrect As Integer
        Dim myBrush As Brush
        Dim tHeight As Double, iHeight As Double
        Dim Xpos As Double

        Dim tTitle As String
        Dim qIsPreview As Boolean = myPrintDoc.PrintController.IsPreview

        Console.WriteLine(currentRow)

        If newPrint Then
            newPrint = False
            _currentItemIndex = 0
            currentRow = 0
        End If
        Dim labelRect As Rectangle
        ' Label size in hundredths of an inch. labelRect.Y starts at the top margin on every page,
        ' because rows are counted from this page's first row.
        labelRect.Width = _width * 100
        labelRect.Height = _height * 100
        labelRect.Y = topMargin
        If lblInfo.Count = 0 Then Exit Sub
        For i = 0 To lblInfo.Count - 2
            Console.WriteLine(lblInfo(i)(0)._Title)
        Next
        Dim rowLoop1 As Integer = 0
        ' Count includes the trailing empty slot, so the labels are Count - 1, and a part-filled
        ' row counts: six labels across 4 give 2 rows, one label across 4 gives 1.
        Dim numbere As Integer = Math.Ceiling((lblInfo.Count - 1) / _NumberAcross)
        Dim rnum = 0

        ' Paging example with 3 rows down, 2 labels across and 10 labels: there are 5 rows in all.
        ' Page 1 draws rows 0 to 2, then sets currentRow to 3 and HasMorePages. Page 2 draws rows
        ' 3 and 4, after which the loop ends.
        For rowLoop1 = currentRow To numbere - 1
            rnum = rnum + 1
            labelRect.X = e.MarginBounds.Left
            For vertLoop1 = 1 To _NumberAcross
                ' Indexes above Count - 2 point at the trailing empty slot, so the row stops once
                ' every label has been drawn.
                If _currentItemIndex > lblInfo.Count - 2 Then Exit For
                tHeight = 0.0
                yPos = 0
                For j = 0 To lblInfo(_currentItemIndex).Count - 1
                    myPrintFont = lblInfo(_currentItemIndex)(j)._TitleFont
                    ' Each line after the first moves down by the previous line's info font height
                    ' plus 3. With an info font 15 high, the second line starts at 18.
                    If j <> 0 Then yPos = yPos + tHeight + 3
                    e.Graphics.DrawString(lblInfo(_currentItemIndex)(j)._Title, myPrintFont, Brushes.Black, labelRect.X, labelRect.Y + yPos)
                    tTitle = lblInfo(_currentItemIndex)(j)._Title
                    ' The info text starts right after the measured title width, so it reads as a
                    ' continuation of the title on the same line.
                    Xpos = e.Graphics.MeasureString(tTitle, myPrintFont).Width
                    ' Half the difference between the title and info font heights lowers the
                    ' smaller info text to centre it on the title. For example, heights 20 and 14
                    ' give an offset of 3. When the title is empty, the offset from the previous
                    ' line is kept.
                    If lblInfo(_currentItemIndex)(j)._Title > "" Then
                        configVicinity = lblInfo(_currentItemIndex)(j)._TitleFont.Height - lblInfo(_currentItemIndex)(j)._InfoFont.Height
                        configVicinity = configVicinity / 2
                    End If
                    myPrintFont = lblInfo(_currentItemIndex)(j)._InfoFont
                    e.Graphics.DrawString(lblInfo(_currentItemIndex)(j)._Info, myPrintFont, Brushes.Black, labelRect.X + Xpos, labelRect.Y + yPos + configVicinity)
                    tHeight = myPrintFont.Height
                Next

                ' The green outline is drawn only in preview, so the printed labels carry no
                ' frame.
                If qIsPreview Then e.Graphics.DrawRectangle(Pens.Green, labelRect)
                ' The barcode is chosen by the same combo box getBarcode reads: 0 draws none, 1
                ' and 3 draw a 105-unit square 120 units in from the label's left edge, and 2
                ' draws a strip across the label width minus 5. Each one sits on the label's
                ' bottom edge. The data is the first line's barcode text, upper-cased.
                Select Case frmPrintLabels.cboBarcodeType.SelectedIndex
                    Case Is = 0
                    Case Is = 1
                        e.Graphics.DrawImage(getBarcode(UCase(lblInfo(_currentItemIndex)(0)._barCode)), labelRect.X + 120, labelRect.Y + labelRect.Height - 105, 105, 105)
                    Case Is = 2
                        e.Graphics.DrawImage(getBarcode(UCase(lblInfo(_currentItemIndex)(0)._barCode)), labelRect.X + 5, labelRect.Y + labelRect.Height - 105, labelRect.Width - 5, 105)
                    Case Is = 3
                        e.Graphics.DrawImage(getBarcode(UCase(lblInfo(_currentItemIndex)(0)._barCode)), labelRect.X + 120, labelRect.Y + labelRect.Height - 105, 105, 105)
                End Select

                ' The next column is placed at its pitch from the margin: with a pitch of 2.5 and
                ' a margin of 25, column 2 starts at 275 and column 3 at 525.
                labelRect.X = (_HorizontalPicth * 100 * vertLoop1) + leftMargin
                _currentItemIndex += 1
            Next
            ' rnum counts the rows drawn on this page, starting at 1, so the next row sits one
            ' vertical pitch lower on the same page.
            labelRect.Y = (_VerticalPitch * 100 * rnum) + topMargin
            ' A full page ends this call. The next row is kept in the Static, and HasMorePages
            ' makes the print system call PrintPage again.
            If rnum >= _NumberDown Then
                currentRow = rowLoop1 + 1
                e.HasMorePages = True
                Exit For
            End If
        Next
        ' When the job ends, newPrint is set back to True so the next job's first page resets the
        ' counters.
        If Not e.HasMorePages Then
            newPrint = True
        End If
    End Sub
    ''' <summary>
    ''' Draws each queued label on its own 300 by 300 bitmap and saves it into the FileName folder,
    ''' which is created if it is absent. Label lines are stacked by the title font and then by the
    ''' info font height plus 3. The barcode is redrawn for every line of the label, using the first
    ''' line's data.
    ''' </summary>
    Public Sub SaveLabels2_Old(ByVal FileName As String, barcodeType As Integer, lblType As String)
        Dim bitmap As Image
        bitmap = New Bitmap(300, 300)
        Dim graphic As Graphics
        graphic = Graphics.FromImage(bitmap)
        Dim myPrintFont As Font = _font
        Dim tHeight As Double, yPos As Double = 0.0, iHeight As Double
        Dim labelRect As Rectangle
        Dim Xpos As Double
        Dim BcodeJustify = 5
        Dim bcodeLocation As New Point
        Dim tTitle As String
        tHeight = 0.0
        yPos = 0
        graphic.Clear(Color.White)
        Dim lblName As String
        Dim textHeight As Integer

        For rowLoop1 = 0 To lblInfo.Count - 2
            BcodeJustify = lblInfo(rowLoop1)(0)._BcodeJustify
            lblName = lblInfo(rowLoop1)(0)._LabelName
            ' BcodeJustify 1 to 3 start the text at y 200 with the barcode at the top; 4 to 6
            ' start the text at the top with the barcode at y 105. The barcode's x is 0, 50 or 195
            ' in each group. Only barcode type 2 uses this position.
            Select Case BcodeJustify
                Case Is = 1
                    yPos = 200
                    bcodeLocation = New Point(0, 0)
                Case Is = 2
                    yPos = 200
                    bcodeLocation = New Point(50, 0)
                Case Is = 3
                    yPos = 200
                    bcodeLocation = New Point(195, 0)

                Case Is = 4
                    yPos = 0
                    bcodeLocation = New Point(0, 105)
                Case Is = 5
                    yPos = 0
                    bcodeLocation = New Point(50, 105)
                Case Is = 6
                    yPos = 0
                    bcodeLocation = New Point(195, 105)
            End Select

            For j = 0 To lblInfo(rowLoop1).Count - 1
                myPrintFont = lblInfo(rowLoop1)(j)._TitleFont
                textHeight = textHeight + myPrintFont.Height
            Next
            For j = 0 To lblInfo(rowLoop1).Count - 1
                myPrintFont = lblInfo(rowLoop1)(j)._TitleFont
                yPos = yPos + tHeight + 3
                graphic.DrawString(lblInfo(rowLoop1)(j)._Title, myPrintFont, Brushes.Black, 0, yPos)
                tTitle = lblInfo(rowLoop1)(j)._Title
                Xpos = graphic.MeasureString(tTitle, myPrintFont).Width
                myPrintFont = lblInfo(rowLoop1)(j)._InfoFont

                graphic.DrawString(lblInfo(rowLoop1)(j)._Info, myPrintFont, Brushes.Black, 0 + Xpos, yPos + iHeight)
                tHeight = myPrintFont.Height
                Select Case barcodeType
                    Case Is = 0
                        graphic.DrawImage(getBarcode(UCase(lblInfo(rowLoop1)(0)._barCode), barcodeType), 120, 105, 105, 105)
                    Case Is = 1
                        graphic.DrawImage(getBarcode(UCase(lblInfo(rowLoop1)(0)._barCode), barcodeType), 5, 105, bitmap.Width - 5, 105)
                    Case Is = 2
                        textHeight = 150
                        graphic.DrawImage(getBarcode(UCase(lblInfo(rowLoop1)(0)._barCode), barcodeType), bcodeLocation.X, bcodeLocation.Y, 200, 200)

                End Select
            Next
            If IO.Directory.Exists(FileName) = False Then
                IO.Directory.CreateDirectory(FileName)
            End If
            ' Only JPEG file names carry the label index, so two labels with the same name
            ' overwrite each other in the other formats. A lblType outside the four names saves
            ' nothing.
            If lblType = "Jpeg" Then
                bitmap.Save(FileName & "\" & lblName & "---" & rowLoop1 & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            ElseIf lblType = "Bmp" Then
                bitmap.Save(FileName & "\" & lblName & ".bmp", System.Drawing.Imaging.ImageFormat.Bmp)
            ElseIf lblType = "Emf" Then
                bitmap.Save(FileName & "\" & lblName & ".emf", System.Drawing.Imaging.ImageFormat.Emf)
            ElseIf lblType = "Png" Then
                bitmap.Save(FileName & "\" & lblName & ".png", System.Drawing.Imaging.ImageFormat.Png)
            End If
            ' Clearing after the save lets the same bitmap be reused for the next label.
            graphic.Clear(Color.White)
        Next

    End Sub

    ''' <summary>
    ''' Loads the template named by frmToolPathPane.LabelFile from LabelTemplates, then returns at
    ''' once while a background thread writes the files. If the template is missing, the function
    ''' exits before any thread starts and no labels or progress calls happen. Completion is
    ''' reported through frmMain.ThreadCompleted, not through the return value.
    ''' </summary>
    Public Function SaveLabels2(ByVal FileName As String, barcodeType As Integer, lblType As String, AddtoName As String, PostedFileName As String)
        Dim part As Integer = 0
        Dim valMaterial As New Dictionary(Of String, clsMaterial)
        Dim x As New XmlSerializer(GetType(clsLabelSet))
        Dim scriptpath As String = SettingsFolder & "\LabelTemplates\" & frmMain.frmToolPathPane.LabelFile & ".xml"
        If Not IO.File.Exists(scriptpath) Then
            Exit Function
        End If
        Dim newLableFile As New clsLabelSet
        Using fs As New IO.FileStream(scriptpath, IO.FileMode.Open)
            ' The deserialized clsLabelSet supplies the label size, output format and positioned
            ' items for every label written by this run.
            newLableFile = x.Deserialize(fs)
            fs.Close()
        End Using

        valMaterial = frmMain.Material
        Dim lst As New List(Of Threading.Thread)
        Dim thread As System.Threading.Thread
        If Not System.IO.Directory.Exists(FileName) Then
            System.IO.Directory.CreateDirectory(FileName)
        End If
        ' UI updates go through frmMain.Invoke because this runs off the UI thread; the form is
        ' taken here, as a default instance is per thread. c is the material index, reported after
        ' each material.
        Dim MainForm As frmMain = frmMain
        thread = New System.Threading.Thread(Sub()
                                                 ' Materials are handled in key order. For each one,
                                                 ' a label is written for each part, named by its
                                                 ' LabelName, and then one for each offcut, named by
                                                 ' its Name. Progress is reported after each
                                                 ' material, whether or not it has parts.
                                                 For c = 0 To valMaterial.Count - 1
                                                     Dim key As String = valMaterial.Keys(c)
                                                     If valMaterial(valMaterial.Keys(c)).Parts.Count > 0 Then
                                                         For i = 0 To valMaterial(valMaterial.Keys(c)).Parts.Count - 1
                                                             CreateLabel(FileName & IO.Path.DirectorySeparatorChar & valMaterial(key).Parts(i).LabelName, i, valMaterial, newLableFile, key, PostedFileName)
                                                             part = part + 1
                                                         Next
                                                     End If
                                                     If valMaterial(valMaterial.Keys(c)).Waste.Count > 0 Then
                                                         For w = 0 To valMaterial(valMaterial.Keys(c)).Waste.Count - 1
                                                             CreateWasteLabel(FileName & IO.Path.DirectorySeparatorChar & valMaterial(key).Waste(w).Name, w, valMaterial, newLableFile, key)
                                                         Next
                                                     End If
                                                     MainForm.Invoke(New frmMain.UpdateUIDelegate1(AddressOf MainForm.ThreadProgress), c)
                                                 Next
                                                 ' Copies temp\_PartsInfo.xml next to the labels,
                                                 ' replacing any older copy, before completion is
                                                 ' reported with the copied file's path.
                                                 System.IO.File.Copy(SettingsFolder & "\temp\_PartsInfo.xml", FileName & "\_PartsInfo.xml", True)
                                                 MainForm.Invoke(New frmMain.UpdateUIDelegate(AddressOf MainForm.ThreadCompleted), FileName & IO.Path.DirectorySeparatorChar & "_PartsInfo.xml")
                                             End Sub)
        ' The apartment state must be set before Start, or the call throws. STA is the model
        ' WinForms expects for the MessageBox calls that the label methods may make on this
        ' thread.
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()

    End Function
    ''' <summary>
    ''' Renders one offcut label from the template items and saves it as FileName plus the extension
    ''' for LabelType. PartID is the index into Material(key).Waste. temp\Sheet_N.bmp must exist,
    ''' where N is the sheet number plus 1, so sheet 0 reads Sheet_1.bmp; New Bitmap throws if it is
    ''' missing.
    ''' </summary>
    Public Sub CreateWasteLabel(ByVal FileName As String, ByVal PartID As Integer, Material As Dictionary(Of String, clsMaterial), newLabelF As clsLabelSet, ByVal key As String)
        ' The template's label size in pixels becomes the size of the output bitmap.
        Dim labelX As Integer = newLabelF.labeSize.X
        Dim labelY As Integer = newLabelF.labeSize.Y
        Dim bitmap As Image
        bitmap = New Bitmap(labelX, labelY)
        ' Sheet numbers are zero-based in the data, but the sheet images are numbered from 1.
        Dim sheetNum As Integer = Val(Material(key).Waste(PartID).sheetNumber) + 1
        Dim path As String = SettingsFolder & "\temp\Sheet_" & sheetNum & ".bmp"
        Dim bmpFile As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
        Dim graphic As Graphics
        graphic = Graphics.FromImage(bitmap)
        Dim scaleSheet As Double = bmpFile.Size.Width / (Material(key).Sheets(0)._SizeX)
        graphic.Clear(Color.White)
        Dim pen3 As New Pen(Color.Black, 3)
        Dim rRectY As New Rectangle(0, 0, labelX, labelY)
        graphic.DrawRectangle(pen3, rRectY)
        ' The part list is loaded so GetID("Waste") can supply the offcut ID drawn by the WasteID
        ' item.
        Dim listParts As New clsListofParts
        listParts.LoadList()
        Dim cnt = PartID
        ' The offcut extent is the difference between its end and start corners. For example, a
        ' start of (100,200) and an end of (700,500) give 600 by 300. WasteLength draws the X
        ' extent and WasteWidth draws the Y extent.
        Dim width = Material(key).Waste(cnt).WasteEnd.X - Material(key).Waste(cnt).WasteStart.X
        Dim height = Material(key).Waste(cnt).WasteEnd.Y - Material(key).Waste(cnt).WasteStart.Y

        ' Each template item is drawn by its _info keyword at its own position and font. An item
        ' whose keyword matches no case draws nothing.
        For i = 0 To newLabelF.lstLabelPos.Count - 1
            Select Case newLabelF.lstLabelPos(i)._info
                Case Is = "WasteID"
                    graphic.DrawString(listParts.GetID("Waste"), New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "WasteSheetNumber"
                    ' Adding 1 shows the sheet number counting from 1, matching the Sheet_N image
                    ' names.
                    graphic.DrawString(Material(key).Waste(cnt).sheetNumber + 1, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "WasteStart_X"
                    graphic.DrawString(Material(key).Waste(cnt).WasteStart.X, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "WasteStart_Y"
                    graphic.DrawString(Material(key).Waste(cnt).WasteStart.Y, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Material_Type"
                    graphic.DrawString(Material(key)._Name, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "WDepth"
                    graphic.DrawString(Material(key)._Thicknes, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "WasteLength"
                    graphic.DrawString(width, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "WasteWidth"
                    graphic.DrawString(height, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "WUserData"
                    graphic.DrawString(newLabelF.lstLabelPos(i)._Discription, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "WAddSheet"
                    ' The sheet image is read again here because bmpFile is disposed after every
                    ' template item. The offcut is outlined on this copy before it is placed on
                    ' the label.
                    bmpFile = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
                    Dim grp As Graphics = Graphics.FromImage(bmpFile)
                    Dim thisX As Single, thisY As Single, thisW As Single, thisH As Single
                    thisX = newLabelF.lstLabelPos(i)._X_pos
                    thisY = newLabelF.lstLabelPos(i)._Y_pos
                    thisW = newLabelF.lstLabelPos(i)._XL
                    If thisW > newLabelF.labeSize.X Then
                        thisW = newLabelF.labeSize.X - 20
                    End If
                    ' The sheet is drawn at the item's width, clamped to the label width minus 20,
                    ' with its height keeping the sheet's aspect. Only Sheets(0) sizes are used.
                    scaleSheet = thisW / Material(key).Sheets(0)._SizeX
                    thisH = Material(key).Sheets(0)._SizeY * scaleSheet
                    Dim scaleNew As Double = bmpFile.Width / Material(key).Sheets(0)._SizeX
                    Dim pX As Single = Material(key).Waste(cnt).WasteStart.X * scaleNew
                    ' Y is flipped because sheet coordinates grow upward while image rows grow
                    ' downward. On a 2440 by 1220 sheet shown 1220 px wide, the scale is 0.5; an
                    ' offcut starting at Y 200 and 300 high gives (1220 - 200 - 300) * 0.5 = 360.
                    Dim pY As Single = (Material(key).Sheets(0)._SizeY - Material(key).Waste(cnt).WasteStart.Y - height) * scaleNew
                    Dim length As Single = width * scaleNew
                    Dim widthW As Single = height * scaleNew
                    pen3 = New Pen(Color.Black, 4)
                    rRectY = New Rectangle(pX + 2, pY, length, widthW + 10)
                    grp.DrawRectangle(pen3, rRectY)
                    ' If the sheet would run past the label's bottom, both sides shrink so it ends
                    ' 20 px above the edge. With a label 400 high, an item at y 200 and a sheet
                    ' 300 high, the factor is 180 / 300 = 0.6.
                    If thisY + thisH > newLabelF.labeSize.Y Then
                        scaleNew = (newLabelF.labeSize.Y - thisY - 20) / thisH
                        thisW = thisW * scaleNew
                        thisH = newLabelF.labeSize.Y - thisY - 20
                        graphic.DrawImage(bmpFile, thisX, thisY, thisW, thisH)

                    Else
                        graphic.DrawImage(bmpFile, thisX, thisY, thisW, thisH)


                    End If
                    grp.Dispose()
                Case Is = "AddWasteBarCode"
                    Dim bcodeNew As String
                    ' A description containing "UseScript" uses the fixed-field string from
                    ' SCMWasteBarCodeInfo. Otherwise the description is a pattern whose Part_Name
                    ' and WasteSheetNumber words are replaced with this offcut's values.
                    If newLabelF.lstLabelPos(i)._Discription.Contains("UseScript") Then
                        bcodeNew = SCMWasteBarCodeInfo(Material(key).Waste(cnt), key, cnt)
                    Else
                        bcodeNew = newLabelF.lstLabelPos(i)._Discription.Replace("Part_Name", Material(key).Waste(cnt).PartId)
                        bcodeNew = bcodeNew.Replace("WasteSheetNumber", Material(key).Waste(cnt).sheetNumber)

                    End If

                    ' Offcut barcodes are encoded as Data Matrix (type 2) and stretched to the
                    ' item's _XL by _YL box.
                    graphic.DrawImage(getBarcode(bcodeNew, 2), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos, newLabelF.lstLabelPos(i)._XL, newLabelF.lstLabelPos(i)._YL)
            End Select
            ' Disposing after each item is why the sheet-drawing cases read the image file again.
            bmpFile.Dispose()
        Next
        Try


            ' The extension follows the template's LabelType. Any other value writes no file, and
            ' a failed save only shows a message, so the run moves on to the next label.
            If newLabelF.LabelType = "Jpeg" Then
                bitmap.Save(FileName & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            ElseIf newLabelF.LabelType = "Bmp" Then
                bitmap.Save(FileName & ".bmp", System.Drawing.Imaging.ImageFormat.Bmp)
            ElseIf newLabelF.LabelType = "Emf" Then
                bitmap.Save(FileName & ".emf", System.Drawing.Imaging.ImageFormat.Emf)
            ElseIf newLabelF.LabelType = "Png" Then
                bitmap.Save(FileName & ".png", System.Drawing.Imaging.ImageFormat.Png)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        bitmap.Dispose()

    End Sub

    ''' <summary>
    ''' Renders one part label from the template items and saves it as FileName plus the extension
    ''' for LabelType. PartID indexes Material(key).Parts, and temp\Sheet_N.bmp must exist for that
    ''' part's sheet number plus 1.
    ''' </summary>
    Public Sub CreateLabel(ByVal FileName As String, ByVal PartID As Integer, Material As Dictionary(Of String, clsMaterial), newLabelF As clsLabelSet, ByVal key As String, ByVal PostedFileName As String)
        Dim polyPoints() As Point
        Dim labelX As Integer = newLabelF.labeSize.X
        Dim labelY As Integer = newLabelF.labeSize.Y
        Dim bitmap As Image
        bitmap = New Bitmap(labelX, labelY)
        Dim sheetNum As Integer = Val(Material(key).Parts(PartID).SheetNumber) + 1
        Dim path As String = SettingsFolder & "\temp\Sheet_" & sheetNum & ".bmp"
        Dim bmpFile As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
        Dim graphic As Graphics
        graphic = Graphics.FromImage(bitmap)
        Dim scaleSheet As Double = bmpFile.Size.Width / (Material(key).Sheets(0)._SizeX)
        Dim xScale As Double = 0
        graphic.Clear(Color.White)
        Dim cnt As Integer
        Dim pen3 As New Pen(Color.Black, 3)
        Dim rRectY As New Rectangle(0, 0, labelX, labelY)

        graphic.DrawRectangle(pen3, rRectY)
        cnt = PartID
        For i = 0 To newLabelF.lstLabelPos.Count - 1
            Select Case newLabelF.lstLabelPos(i)._info
                Case Is = "Cut_Order"
                    ' Cut order is zero-based in the data, so 1 is added to show the first cut as
                    ' 1.
                    graphic.DrawString(Material(key).Parts(cnt).CutOrder + 1, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "Job_Number"
                    graphic.DrawString(Material(key).Parts(cnt).JobNumber, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "Job_Name"
                    Dim buf As String = ""
                    ' Job_Name shows the posted job file's name without folder or extension, while
                    ' File_Name below shows the part's own file name.
                    buf = System.IO.Path.GetFileNameWithoutExtension(PostedFileName)
                    graphic.DrawString(buf, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Part_Name"
                    graphic.DrawString(Material(key).Parts(cnt).Part_Name, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "SheetNumber"
                    graphic.DrawString(Material(key).Parts(cnt).SheetNumber + 1, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "PartRefEdge"
                    graphic.DrawString(Material(key).Parts(cnt).PartRefEdge, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "PartID"
                    graphic.DrawString(Material(key).Parts(cnt).PartID, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "Start_X"
                    graphic.DrawString(Material(key).Parts(cnt).Start_X, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "Start_Y"
                    graphic.DrawString(Material(key).Parts(cnt).Start_Y, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Quantity"
                    graphic.DrawString(Material(key).Parts(cnt).Quantity, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Unit_Number"
                    graphic.DrawString(Material(key).Parts(cnt).Unit_Number, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Material_Type"
                    graphic.DrawString(Material(key).Parts(cnt).Material_Type, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Depth"
                    graphic.DrawString(Material(key).Parts(cnt).Depth, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "Length"
                    graphic.DrawString(Material(key).Parts(cnt).Length, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "Width"
                    graphic.DrawString(Material(key).Parts(cnt).Width, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "File_Name"
                    Dim buf As String
                    buf = System.IO.Path.GetFileNameWithoutExtension(Material(key).Parts(cnt).File_Name)
                    graphic.DrawString(buf, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                Case Is = "UserData"
                    graphic.DrawString(newLabelF.lstLabelPos(i)._Discription, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                Case Is = "UserData_XML_Value"
                    ' Reads UserXML.xml from the part file's folder. It looks for records whose
                    ' FileName value equals the part's trimmed file name, and in each such record
                    ' draws the Value of the entry whose Name equals the item's description. If
                    ' several records match, they are all drawn at the same spot.
                    Dim PartFolder As String = IO.Path.GetDirectoryName(Material(key).Parts(cnt).File_Name)
                    Dim UserXMLPath As String = PartFolder & "\UserXML.xml"

                    If IO.File.Exists(UserXMLPath) Then
                        Dim lstData As New ListInformation
                        Dim x8 As New XmlSerializer(GetType(ListInformation))
                        Using ji As New IO.FileStream(UserXMLPath, IO.FileMode.Open)
                            lstData = x8.Deserialize(ji)
                        End Using
                        For l = 0 To lstData.PartData.Count - 1
                            For c = 0 To lstData.PartData(l).Count - 1
                                If lstData.PartData(l)(c).Name = "FileName" Then
                                    Console.WriteLine(lstData.PartData(l)(c).Value)
                                    Console.WriteLine(IO.Path.GetFileName(Material(key).Parts(cnt).File_Name))
                                    Console.WriteLine(lstData.PartData(l)(c).Value = IO.Path.GetFileName(Material(key).Parts(cnt).File_Name.Trim))
                                    If lstData.PartData(l)(c).Value = IO.Path.GetFileName(Material(key).Parts(cnt).File_Name.Trim) Then
                                        For x = 0 To lstData.PartData(l).Length - 1
                                            If lstData.PartData(l)(x).Name = newLabelF.lstLabelPos(i)._Discription Then
                                                graphic.DrawString(lstData.PartData(l)(x).Value, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        Next
                    End If
                ' Works like UserData_XML_Value, but draws the matching entry's Caption instead of
                ' its Value.
                Case Is = "UserData_XML_Caption"
                    Dim PartFolder As String = IO.Path.GetDirectoryName(Material(key).Parts(cnt).File_Name)
                    Dim UserXMLPath As String = PartFolder & "\UserXML.xml"

                    If IO.File.Exists(UserXMLPath) Then
                        Dim lstData As New ListInformation
                        Dim x8 As New XmlSerializer(GetType(ListInformation))
                        Using ji As New IO.FileStream(UserXMLPath, IO.FileMode.Open)
                            lstData = x8.Deserialize(ji)
                        End Using
                        For l = 0 To lstData.PartData.Count - 1
                            For c = 0 To lstData.PartData(l).Count - 1
                                If lstData.PartData(l)(c).Name = "FileName" Then
                                    Console.WriteLine(lstData.PartData(l)(c).Name)
                                    If lstData.PartData(l)(c).Value = IO.Path.GetFileName(Material(key).Parts(cnt).File_Name.Trim) Then
                                        For x = 0 To lstData.PartData(l).Length - 1
                                            If lstData.PartData(l)(x).Name = newLabelF.lstLabelPos(i)._Discription Then
                                                graphic.DrawString(lstData.PartData(l)(x).Caption, New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        Next
                    End If
                Case Is = "HasMachining"
                    ' The flag is stored as a number, and only 1 is shown as True.
                    If Material(key).Parts(cnt).HasMachining = 1 Then
                        graphic.DrawString("True", New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                    Else
                        graphic.DrawString("False", New Font(newLabelF.lstLabelPos(i)._fontName, newLabelF.lstLabelPos(i)._fontSize), New SolidBrush(Drawing.Color.Black), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos)

                    End If
                Case Is = "AddPart"
                    ' The part drawing is built on a separate bitmap sized from rRectY, which is
                    ' the label rectangle unless an earlier AddPart or AddSheet item has
                    ' reassigned it. The drawing is then copied onto the label.
                    bmpFile = New Bitmap(rRectY.Width, rRectY.Height)
                    Dim grp As Graphics = Graphics.FromImage(bmpFile)
                    Dim thisX As Single, thisY As Single, thisW As Single, thisH As Single
                    thisX = newLabelF.lstLabelPos(i)._X_pos
                    thisY = newLabelF.lstLabelPos(i)._Y_pos
                    thisW = newLabelF.lstLabelPos(i)._XL
                    If thisW > newLabelF.labeSize.X Then thisW = newLabelF.labeSize.X - 20
                    scaleSheet = newLabelF.lstLabelPos(i)._YL / Material(key).Sheets(0)._SizeX
                    thisH = Material(key).Sheets(0)._SizeY * scaleSheet
                    ' The scale fits the part's width to the item width. For example, with an item
                    ' width of 200 and a part 400 wide the scale is 0.5, so a part 600 long is
                    ' drawn 300 high. If the item's y plus that height plus 30 passes the label
                    ' bottom, the scale becomes _YL divided by the part length.
                    xScale = thisW / Material(key).Parts(cnt).Width
                    Dim initSize As Integer = Material(key).Parts(cnt).Length * xScale
                    If thisY + initSize + 30 > newLabelF.labeSize.Y Then
                        xScale = newLabelF.lstLabelPos(i)._YL / Material(key).Parts(cnt).Length
                    End If
                    Dim pX As Single = 0
                    Dim pY As Single = 0
                    Dim length As Single = Material(key).Parts(cnt).Length * xScale
                    Dim widthW As Single = Material(key).Parts(cnt).Width * xScale
                    pen3 = New Pen(Color.Black, 1)
                    rRectY = New Rectangle(-10, -10, widthW + 20, length + 20)
                    If Material(key).Parts(cnt).Is_rotated = 1 Then
                        rRectY = New Rectangle(-10, -10, length + 20, widthW + 20)
                    Else
                        rRectY = New Rectangle(-10, -10, widthW + 20, length + 20)
                    End If
                    Dim FontHeight As Single = newLabelF.BandingFH

                    Dim greenpen As New Pen(Color.Green, 3)
                    Dim blackpen As New Pen(Color.Black, 2)
                    Dim bannding As New Rectangle(pX - 10, pY - 10, widthW + 20, length + 20)
                    ' The banding string's characters 3, 1, 2 and 0 mark the top, bottom, left and
                    ' right edges of the drawing. This code reads all four, so the string must
                    ' have at least four characters.
                    Dim charArray As Char() = trig.GetMyBits(Material(key).Parts(cnt).BandedEdge, Material(key).Parts(cnt).Is_rotated)

                    Dim thick1 As Double
                    Dim cnt1 As Integer, polylineY As Double
                    ' Any exception while drawing geometry ends the geometry drawing for this part
                    ' without a message; the banding marks and the rest of the label are still
                    ' drawn.
                    Try
                        For i1 = 0 To Material(key).Parts(cnt).DXFGoe.lstPolyLines.Count - 1
                            ReDim Preserve polyPoints(Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ.Count - 1)
                            polylineY = Material(key).Parts(cnt).Length
                            For c = 0 To Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ.Count - 1
                                Dim minMax As New minMax
                                ' Points are made relative to the part's start corner. Y is then
                                ' flipped against the part length, so the part's far edge lands at
                                ' image row 0.
                                minMax.minx = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).X - Material(key).Parts(cnt).Start_X
                                minMax.miny = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).Y - Material(key).Parts(cnt).Start_Y
                                minMax.maxx = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).X2 - Material(key).Parts(cnt).Start_X
                                minMax.maxy = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).Y2 - Material(key).Parts(cnt).Start_Y
                                minMax.Radius = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).Radius
                                minMax.Vx = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).vX - Material(key).Parts(cnt).Start_X
                                minMax.Vy = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).vY - Material(key).Parts(cnt).Start_Y
                                Dim x1 As Integer = (minMax.minx) * xScale
                                Dim x2 As Integer = (minMax.maxx) * xScale
                                Dim y1 As Integer = (-1 * minMax.miny + polylineY) * xScale
                                Dim y2 As Integer = (-1 * minMax.maxy + polylineY) * xScale
                                ' The arc centre used below is taken from the CenterX and CenterY
                                ' that Circumcenter2 returns for this segment.
                                minMax = trig.Circumcenter2(minMax)
                                If Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).isArc Then
                                    Console.WriteLine("Test")
                                    Dim X1s, Y1s, X2s, Y2s, xCenter, yCenter, Radius As Double
                                    X1s = x1
                                    Y1s = y1
                                    X2s = x2
                                    Y2s = y2
                                    xCenter = (minMax.CenterX) * xScale
                                    yCenter = (-1 * minMax.CenterY + polylineY) * xScale
                                    Radius = Material(key).Parts(cnt).DXFGoe.lstPolyLines(i1).lineXYZ(c).Radius * xScale
                                    Dim startAngle As Double = 0, direction As Boolean = False, thickness2 As Double = 0

                                    Dim startAng As Double = Math.Atan2(Y1s - yCenter, X1s - xCenter)
                                    Dim endAng As Double = Math.Atan2(Y2s - yCenter, X2s - xCenter)

                                    ' Calculate the sweep angle, taken between -pi and pi so the
                                    ' shorter way round is drawn even across the negative x axis
                                    Dim sweepAngle As Double = endAng - startAng
                                    ' If the start angle is 0 and the end angle is 3π/2, the raw
                                    ' sweep is 3π/2; it becomes -π/2, so the quarter arc is drawn
                                    ' instead of three quarters.
                                    If sweepAngle > Math.PI Then sweepAngle -= 2 * Math.PI
                                    If sweepAngle <= -Math.PI Then sweepAngle += 2 * Math.PI

                                    Dim arcLength As Double = Radius * sweepAngle

                                    Dim tolerance As Double = 0.01
                                    Dim numSegments As Integer = 10

                                    Dim deltaAngle As Double = sweepAngle / numSegments

                                    Dim currentX As Integer = x1
                                    Dim currentY As Integer = y1
                                    ' The arc is approximated by 10 straight segments. Points are
                                    ' rounded to whole pixels, so a closing line to the exact end
                                    ' point keeps the outline joined to the next segment.
                                    For j = 1 To numSegments
                                        Dim angle As Double = startAng + j * deltaAngle
                                        Dim nextX As Integer = xCenter + Radius * Math.Cos(angle)
                                        Dim nextY As Integer = yCenter + Radius * Math.Sin(angle)

                                        ' Draw the line segment
                                        grp.DrawLine(blackpen, currentX, currentY, nextX, nextY)

                                        ' Update the current point
                                        currentX = nextX
                                        currentY = nextY
                                    Next

                                    ' Draw the final line segment to ensure connectivity
                                    grp.DrawLine(blackpen, currentX, currentY, x2, y2)
                                Else
                                    grp.DrawLine(blackpen, x1, y1, x2, y2)
                                End If
                            Next
                            Dim prevx As Double, prevy As Double, prevangle As Double, prevVect As Integer
                            For c = 0 To Material(key).Parts(cnt).DXFGoe.lstCircles.Count - 1
                                Dim radius As Integer = (Material(key).Parts(cnt).DXFGoe.lstCircles(c).CircleXYZ.Radius * xScale)
                                ' A circle whose scaled radius rounds to 0 is drawn with radius 3 px
                                ' so small holes stay visible.
                                If radius = 0 Then radius = 3
                                ' The circle centre gets the same start offset, Y flip and scale
                                ' as the polyline points.
                                polylineY = (-1 * (Material(key).Parts(cnt).DXFGoe.lstCircles(c).CircleXYZ.Y - Material(key).Parts(cnt).Start_Y) + Material(key).Parts(cnt).Length) * xScale
                                Dim DrawX As Double = (Material(key).Parts(cnt).DXFGoe.lstCircles(c).CircleXYZ.X - Material(key).Parts(cnt).Start_X) * xScale
                                bannding = New Rectangle(DrawX - radius, polylineY - radius, radius * 2, radius * 2)
                                grp.DrawEllipse(blackpen, bannding)
                            Next
                        Next
                    Catch ex As Exception
                    End Try
                    If charArray(3) = "1" Then
                        bannding = New Rectangle(widthW / 2 - FontHeight / 2, 6, FontHeight + 6, FontHeight + 6)
                        grp.DrawEllipse(blackpen, bannding)
                        grp.DrawString("E", New Font("Arial", FontHeight), New SolidBrush(Drawing.Color.Black), widthW / 2 - FontHeight / 2 + 2, 6)
                        grp.DrawLine(greenpen, 10, 5, widthW - 10, 5)
                    End If
                    If charArray(1) = "1" Then
                        bannding = New Rectangle(widthW / 2 - FontHeight / 2, length - FontHeight - 12, FontHeight + 6, FontHeight + 6)
                        grp.DrawEllipse(blackpen, bannding)
                        grp.DrawString("E", New Font("Arial", FontHeight), New SolidBrush(Drawing.Color.Black), widthW / 2 - FontHeight / 2 + 2, length - FontHeight - 12)
                        grp.DrawLine(greenpen, 10, length - 5, widthW - 10, length - 5)
                    End If
                    If charArray(2) = "1" Then
                        bannding = New Rectangle(6, length / 2 - FontHeight / 2, FontHeight + 6, FontHeight + 6)
                        grp.DrawEllipse(blackpen, bannding)
                        grp.DrawString("E", New Font("Arial", FontHeight), New SolidBrush(Drawing.Color.Black), 7, length / 2 - FontHeight / 2)
                        grp.DrawLine(greenpen, 5, 10, 5, length - 10)
                    End If
                    If charArray(0) = "1" Then
                        bannding = New Rectangle(widthW - FontHeight - 11, length / 2 - FontHeight / 2, FontHeight + 6, FontHeight + 6)
                        grp.DrawEllipse(blackpen, bannding)
                        grp.DrawString("E", New Font("Arial", FontHeight), New SolidBrush(Drawing.Color.Black), widthW - FontHeight - 11, length / 2 - FontHeight / 2)
                        grp.DrawLine(greenpen, widthW - 5, 10, widthW - 5, length - 10)

                    End If


                    Dim scaleNew As Single = thisW / rRectY.Width
                    Dim maxBmp1 As New Bitmap(rRectY.Width, rRectY.Height)
                    ' The part bitmap is placed at the item position without stretching it to the
                    ' item width.
                    graphic.DrawImage(bmpFile, New Point(thisX, thisY))
                    grp.Dispose()
                Case Is = "AddSheet"
                    ' Same sheet placement as WAddSheet: the image is read again, the part is
                    ' outlined at its start corner with Y flipped, and the sheet is fitted to the
                    ' item width and to the label height.
                    bmpFile = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
                    Dim grp As Graphics = Graphics.FromImage(bmpFile)
                    Dim thisX As Single, thisY As Single, thisW As Single, thisH As Single
                    thisX = newLabelF.lstLabelPos(i)._X_pos
                    thisY = newLabelF.lstLabelPos(i)._Y_pos
                    thisW = newLabelF.lstLabelPos(i)._XL
                    If thisW > newLabelF.labeSize.X Then
                        thisW = newLabelF.labeSize.X - 20
                    End If
                    scaleSheet = thisW / Material(key).Sheets(0)._SizeX
                    thisH = Material(key).Sheets(0)._SizeY * scaleSheet
                    Dim scaleNew As Double = bmpFile.Width / Material(key).Sheets(0)._SizeX
                    Dim pX As Single = Material(key).Parts(cnt).Start_X * scaleNew
                    ' The part's top edge in image rows is the sheet height minus its start Y and
                    ' its length, times the scale. With a 1220-high sheet at scale 0.5, a part at
                    ' Y 100 and 400 long gives 360.
                    Dim pY As Single = (Material(key).Sheets(0)._SizeY - Material(key).Parts(cnt).Start_Y - Material(key).Parts(cnt).Length) * scaleNew
                    Dim length As Single = Material(key).Parts(cnt).Length * scaleNew
                    Dim widthW As Single = Material(key).Parts(cnt).Width * scaleNew
                    pen3 = New Pen(Color.Black, 4)
                    rRectY = New Rectangle(pX + 2, pY, widthW, length + 10)

                    grp.DrawRectangle(pen3, rRectY)
                    If thisY + thisH > newLabelF.labeSize.Y Then
                        scaleNew = (newLabelF.labeSize.Y - thisY - 20) / thisH
                        thisW = thisW * scaleNew
                        thisH = newLabelF.labeSize.Y - thisY - 20
                        graphic.DrawImage(bmpFile, thisX, thisY, thisW, thisH)

                    Else
                        graphic.DrawImage(bmpFile, thisX, thisY, thisW, thisH)


                    End If

                    grp.Dispose()
                Case Is = "AddBarCode"
                    Dim bcodeNew As String
                    ' Each Replace works on the result of the one before it, so a value inserted
                    ' earlier that contains a later keyword, such as a part name containing
                    ' "Depth", is replaced again.
                    If newLabelF.lstLabelPos(i)._Discription.Contains("UseScript") Then
                        bcodeNew = SCMBarCodeInfo(Material(key).Parts(cnt))
                    Else
                        bcodeNew = newLabelF.lstLabelPos(i)._Discription.Replace("Part_Name", Material(key).Parts(cnt).Part_Name)
                        bcodeNew = bcodeNew.Replace("SheetNumber", Material(key).Parts(cnt).SheetNumber)
                        bcodeNew = bcodeNew.Replace("PartRefEdge", Material(key).Parts(cnt).PartRefEdge)
                        bcodeNew = bcodeNew.Replace("PartID", Material(key).Parts(cnt).PartID)
                        bcodeNew = bcodeNew.Replace("Start_X", Material(key).Parts(cnt).Start_X)
                        bcodeNew = bcodeNew.Replace("Start_Y", Material(key).Parts(cnt).Start_Y)
                        bcodeNew = bcodeNew.Replace("Quantity", Material(key).Parts(cnt).Quantity)
                        bcodeNew = bcodeNew.Replace("Unit_Number", Material(key).Parts(cnt).Unit_Number)
                        bcodeNew = bcodeNew.Replace("Material_Type", Material(key).Parts(cnt).Material_Type)
                        bcodeNew = bcodeNew.Replace("Depth", Material(key).Parts(cnt).Depth)
                        bcodeNew = bcodeNew.Replace("Width", Material(key).Parts(cnt).Width)
                        bcodeNew = bcodeNew.Replace("File_Name", System.IO.Path.GetFileNameWithoutExtension(PostedFileName))
                        bcodeNew = bcodeNew.Replace("LabelID", Material(key).Parts(cnt).LabelID)
                    End If

                    ' Part barcodes are encoded as Data Matrix (type 2) and stretched to the
                    ' item's _XL by _YL box.
                    graphic.DrawImage(getBarcode(bcodeNew, 2), newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos, newLabelF.lstLabelPos(i)._XL, newLabelF.lstLabelPos(i)._YL)
                Case Is = "AddLogo"
                    ' The logo file is looked up in LabelTemplates by the item's description and
                    ' stretched to the item box; a missing file is skipped without a message.
                    Dim path1 As String = SettingsFolder & "\LabelTemplates\" & newLabelF.lstLabelPos(i)._Discription
                    If IO.File.Exists(path1) Then
                        Dim logoBitmap As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(path1)))
                        graphic.DrawImage(logoBitmap, newLabelF.lstLabelPos(i)._X_pos, newLabelF.lstLabelPos(i)._Y_pos, newLabelF.lstLabelPos(i)._XL, newLabelF.lstLabelPos(i)._YL)
                    End If
            End Select

            bmpFile.Dispose()
        Next

        Try


            If newLabelF.LabelType = "Jpeg" Then
                bitmap.Save(FileName & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            ElseIf newLabelF.LabelType = "Bmp" Then
                bitmap.Save(FileName & ".bmp", System.Drawing.Imaging.ImageFormat.Bmp)
            ElseIf newLabelF.LabelType = "Emf" Then
                bitmap.Save(FileName & ".emf", System.Drawing.Imaging.ImageFormat.Emf)
            ElseIf newLabelF.LabelType = "Png" Then
                bitmap.Save(FileName & ".png", System.Drawing.Imaging.ImageFormat.Png)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        bitmap.Dispose()
    End Sub
    ''' <summary>
    ''' The image is stretched to 64 by 64 pixels without keeping its aspect ratio.
    ''' </summary>
    Public Shared Function ResizeImage(InputImage As Image) As Image
        Return New Bitmap(InputImage, New Size(64, 64))
    End Function

    ''' <summary>
    ''' Builds the fixed-field barcode string by joining fields 0 to 9 in order; field 3 is never
    ''' set and adds nothing. For example, cut order 4 becomes "05". With the Metric setting on, a
    ''' length of 600 becomes "0600.00"; with it off, a width of 12.5 becomes "012.500".
    ''' </summary>
    Private Function SCMBarCodeInfo(part As clsParts)

        Dim LabelParam(10) As String
        LabelParam(0) = AddZeros(part.CutOrder + 1, 2) 'seq
        LabelParam(1) = Math.Round(CDbl(AddZeros(part.Depth, 3)), 2) 'THK
        ' The Metric setting defaults to "0", which CBool reads as False, giving the three-decimal
        ' formats. Both branches overwrite the thickness set just above.
        If Not CBool(XMLReadSetting("ToolPath", "Metric", "0", "")) Then
            LabelParam(1) = part.Depth.ToString("0.00")
            LabelParam(2) = part.Length.ToString("000.000") 'LGT
            LabelParam(4) = part.Width.ToString("000.000") 'WID
        Else
            LabelParam(1) = part.Depth.ToString("00.0")
            LabelParam(2) = part.Length.ToString("0000.00") 'LGT
            LabelParam(4) = part.Width.ToString("0000.00") 'WID
        End If
        LabelParam(5) = part.PartID 'PartID
        LabelParam(6) = part.PartRefEdge 'Ref Edge
        LabelParam(7) = AddZeros(part.Unit_Number, 3)  'Unit #
        LabelParam(8) = "1234" 'WO
        LabelParam(9) = AddZeros(part.Unit_Number, 4) 'Control#
        LabelParam(10) = ""
        ' The loop stops at Length - 2 so that slot 10, which collects the result, is not appended
        ' to itself.
        For ia = 0 To LabelParam.Length - 2
            LabelParam(10) = LabelParam(10) & LabelParam(ia)
        Next
        ' Removing CRLF keeps any line break from a field value out of the encoded barcode.
        LabelParam(10) = LabelParam(10).Replace(vbCrLf, "")
        Return LabelParam(10)
    End Function

    ''' <summary>
    ''' Builds the offcut barcode string with the same field layout as SCMBarCodeInfo. The sequence
    ''' number is cnt plus 81, so the first offcut gets "81". The unit and control fields are fixed
    ''' zeros, and the ID comes from the part list's "Waste" entry.
    ''' </summary>
    Private Function SCMWasteBarCodeInfo(wastes As clsWaste, key As String, cnt As Integer)

        Dim LabelParam(10) As String
        Dim plist As New clsListofParts
        plist.LoadList()
        LabelParam(0) = AddZeros(cnt + 81, 2) 'seq
        If Not CBool(XMLReadSetting("ToolPath", "Metric", "0", "")) Then
            LabelParam(1) = wastes.MaterialThickness.ToString("0.00")
            LabelParam(2) = wastes.GetWaste_X().ToString("000.000") 'LGT
            LabelParam(4) = wastes.GetWaste_Y().ToString("000.000") 'WID
        Else
            LabelParam(1) = wastes.MaterialThickness.ToString("00.0")
            LabelParam(2) = wastes.GetWaste_X().ToString("0000.00") 'LGT
            LabelParam(4) = wastes.GetWaste_Y().ToString("0000.00") 'WID
        End If
        LabelParam(5) = plist.GetID("Waste") 'PartID
        LabelParam(6) = "01" 'Ref Edge
        LabelParam(7) = AddZeros("000", 3)  'Unit #
        LabelParam(8) = "1234" 'WO
        LabelParam(9) = AddZeros("0000", 4) 'Control#
        LabelParam(10) = ""
        For ia = 0 To LabelParam.Length - 2
            LabelParam(10) = LabelParam(10) & LabelParam(ia)
        Next
        LabelParam(10) = LabelParam(10).Replace(vbCrLf, "")
        Return LabelParam(10)
    End Function
    ''' <summary>
    ''' Right-aligns value in a field len characters wide, then turns the padding spaces into zeros:
    ''' 5 with len 2 becomes " 5", then "05". A value already len or more characters long, such as
    ''' 123 with len 2, is returned unchanged.
    ''' </summary>
    Private Function AddZeros(value As Double, len As Integer)
        Dim vStr As String
        Dim vCnt As Integer = 0
        Dim vVal As String = value.ToString()
        Dim vLen As Integer = vVal.Length
        vCnt = len - vLen
        vStr = String.Format("{0," & len & "}", value)
        vStr = vStr.Replace(" ", "0")
        Return vStr
    End Function
End Class
