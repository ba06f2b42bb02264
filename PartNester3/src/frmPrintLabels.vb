' Builds and prints sheets of part labels from the nested parts in frmMain.Material, and edits the
' named label layouts those labels use. Layout names come from clsLabels, and picking one fills
' the margin, pitch, size, count, font and barcode fields; Savelbl writes those fields back under
' the chosen name. PrintLabels walks each material's sheets and parts, queues three text rows per
' part into one clsLabels, then copies the layout fields onto it and prints or previews. The
' chosen layout index is stored when the form is disposed and restored on load.
Imports System.Drawing.Text
Imports System.IO

Public Class frmPrintLabels


    ''' <summary>
    ''' Same walk as PrintLabels, but with fixed font sizes, a CAD-number first row and an extra
    ''' file-name row.
    ''' </summary>
    Private Sub PrintLabels2(ByRef Preview As Boolean)
        Dim x As Integer
        Dim Part As Integer
        Dim s As Integer
        Dim MyFont As Font
        Dim IFont As Font
        Dim MyLabel As New clsLabels
        MyFont = New Font("Arial", 24, FontStyle.Bold)
        IFont = New Font("Arial", 20)

        'loop through materials and parts
        For x = 0 To frmMain.Material.Count - 1


            Dim MyMaterial As String = frmMain.Material.Keys(x)
            For s = 0 To frmMain.Material(MyMaterial).Sheets.Count - 1
                For Part = 0 To frmMain.Material(MyMaterial).Parts.Count - 1
                    Dim p As New clsParts
                    p = frmMain.Material(MyMaterial).Parts.Item(Part)
                    ' Matches against the material's own sheet index s, without the running sheet
                    ' offset that PrintLabels adds.
                    If p.SheetNumber = s Then
                        MyFont = New Font("Arial", 10, FontStyle.Bold)
                        IFont = New Font("Arial", 10)

                        Dim LBLeft As String = "Number: "
                        Dim LBRight As String = p.CadNumber & " Sheet #: " & p.SheetNumber
                        Dim barcodestr As String = p.CadNumber & "|" & Path.GetFileNameWithoutExtension(p.File_Name)
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, barcodestr, 5, "")

                        MyFont = New Font("Arial", 14, FontStyle.Bold)
                        IFont = New Font("Arial", 12)
                        LBLeft = "Part Name: "
                        LBRight = p.Part_Name
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, "", 5, "")

                        MyFont = New Font("Arial", 10, FontStyle.Bold)
                        IFont = New Font("Arial", 10)
                        LBLeft = "Size: "
                        LBRight = p.Width & " X " & p.Length
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, "", 5, "")

                        MyFont = New Font("Arial", 10, FontStyle.Bold)
                        IFont = New Font("Arial", 10)
                        LBLeft = "File Name: "
                        LBRight = Path.GetFileNameWithoutExtension(p.File_Name)
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, "", 5, "")

                        ' AddLabel closes the rows queued by the LabelInfo calls above into one
                        ' label, so each matching part gives one label.
                        MyLabel.AddLabel()
                    End If
                Next
            Next


        Next

        ' The layout fields are copied only after every label is queued, so they apply to the
        ' whole print run.
        MyLabel.Font = txtHeight.Font
        MyLabel.Height = txtHeight.Text

        MyLabel.HorizontalPicth = txtHorizPitch.Text
        MyLabel.NumberAcross = txtNoAcross.Text
        MyLabel.NumberDown = txtNoDown.Text
        MyLabel.SideMargin = txtSideMargin.Text
        MyLabel.TopMargin = txtTopMargin.Text
        MyLabel.VerticalPicth = txtVertPitch.Text
        MyLabel.Width = txtWidth.Text

        MyLabel.Print(Preview)
    End Sub

    Private Sub PrintLabels(ByRef Preview As Boolean)
        Dim x As Integer
        Dim Part As Integer
        Dim s As Integer
        Dim MyFont As Font
        Dim IFont As Font
        ' A single clsLabels collects every part's label across all materials before Print is
        ' called once at the end.
        Dim MyLabel As New clsLabels
        MyFont = New Font("Arial", 24, FontStyle.Bold)
        IFont = New Font("Arial", 20)

        Dim NumberOfMaterials As Integer = frmMain.Material.Count
        Dim MyMaterial As String

        ' Non-numeric text in either font-size box makes Convert.ToSingle throw before any label
        ' is built.
        Dim LabelFontSize As Single = Convert.ToSingle(txtTitleFontSize.Text)
        Dim InfoFontSize As Single = Convert.ToSingle(txtInfoFontSize.Text)

        'loop through materials and parts
        For x = 0 To NumberOfMaterials - 1
            MyMaterial = frmMain.Material.Keys(x)

            Dim NumberOFParts As Integer = frmMain.Material(MyMaterial).Parts.Count
            ' A material with no parts ends the whole method here, so nothing prints even for
            ' materials already walked.
            If NumberOFParts = 0 Then
                MessageBox.Show("There are no Parts to print labels")
                Exit Sub
            End If

            ' Parts are rescanned once per sheet, so labels come out grouped by sheet in sheet
            ' order rather than in part-list order.
            For s = 0 To frmMain.Material(MyMaterial).Sheets.Count - 1
                For Part = 0 To NumberOFParts - 1


                    Dim p As New clsParts
                    ' With two materials of 3 and 2 sheets, the second material's pass with s = 0
                    ' matches parts whose SheetNumber is 3.
                    p = frmMain.Material(MyMaterial).Parts.Item(Part)
                    ' Sheet numbers run on across the materials, so sheet s of material x is
                    ' s plus the sheets of the materials before it.
                    If p.SheetNumber = s + frmMain.Material.Values.Take(x).Sum(Function(m) m.Sheets.Count) Then
                        MyFont = New Font("Arial", LabelFontSize, FontStyle.Bold)
                        IFont = New Font("Arial", InfoFontSize)

                        Dim LBLeft As String = "UN: "
                        ' The addition binds tighter than &, so a zero-based SheetNumber of 0
                        ' prints as "Sheet #: 1".
                        Dim LBRight As String = p.Unit_Number & " Sheet #: " & p.SheetNumber + 1
                        ' For CadNumber 12 and File_Name "C:\jobs\door.dxf" the barcode text is
                        ' "12|door".
                        Dim barcodestr As String = p.CadNumber & "|" & Path.GetFileNameWithoutExtension(p.File_Name)
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, barcodestr, 5, "")


                        MyFont = New Font("Arial", LabelFontSize, FontStyle.Bold)
                        IFont = New Font("Arial", InfoFontSize)
                        LBLeft = "Part Name: "
                        LBRight = p.Part_Name
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, "", 5, "")

                        MyFont = New Font("Arial", LabelFontSize, FontStyle.Bold)
                        IFont = New Font("Arial", InfoFontSize)
                        LBLeft = "Size: "
                        LBRight = p.Width & " X " & p.Length
                        MyLabel.LabelInfo(LBLeft, LBRight, MyFont, IFont, "", 5, "")

                        MyLabel.AddLabel()
                    End If
                Next
            Next


        Next

        ' These values are whatever the text boxes hold, either typed by the user or loaded by
        ' cbolblName_SelectedIndexChanged.
        MyLabel.Font = txtHeight.Font
        MyLabel.Height = txtHeight.Text

        MyLabel.HorizontalPicth = txtHorizPitch.Text
        MyLabel.NumberAcross = txtNoAcross.Text
        MyLabel.NumberDown = txtNoDown.Text
        MyLabel.SideMargin = txtSideMargin.Text
        MyLabel.TopMargin = txtTopMargin.Text
        MyLabel.VerticalPicth = txtVertPitch.Text
        MyLabel.Width = txtWidth.Text

        ' Preview is True from Button1 and False from btnPrint.
        MyLabel.Print(Preview)
    End Sub


    ''' <summary>
    ''' Hands the folder, barcode type, label type, name suffix and frmMain.PostedFileName to
    ''' clsLabels.SaveLabels2, which does the writing.
    ''' </summary>
    Public Sub SaveLabels(ByVal Folder As String, ByVal AddtoName As String, ByVal BarCodeType As Integer, align As String, lblType As String)
        Dim x As Integer
        Dim Part As Integer
        Dim s As Integer
        Dim MyFont As Font
        Dim IFont As Font
        Dim MyLabel As New clsLabels
        Dim FileNFolder(10) As String
        MyFont = New Font("Arial", 24, FontStyle.Bold)
        IFont = New Font("Arial", 20)

        Dim NumberOfMaterials As Integer = frmMain.Material.Count
        Dim MyMaterial As String

        Dim cut As Integer = 0

        'call class to save labels and write the file to .xml
        MyLabel.SaveLabels2(Folder, BarCodeType, lblType, AddtoName, frmMain.PostedFileName)

        Dim CopNumber As Integer 'these are for the names of the file
        Dim OrderCounter As Integer
        Dim data2 As clsListofParts

        Dim ws As List(Of clsWaste)

    End Sub

    ''' <summary>
    ''' The "{0,len}" format right-aligns the value in len characters and the padding spaces become
    ''' zeros, so value 42 with len 5 gives "   42" and then "00042"; a value already len characters
    ''' or longer is returned unchanged.
    ''' </summary>
    Private Function AddZeros(value As Double, len As Integer)
        Dim i As Integer = 0
        Dim str As String
        Dim FieldSize As Integer = value.ToString.Length
        i = (len) - FieldSize
        str = String.Format("{0," & len & "}", value)
        str = str.Replace(" ", "0")
        Return str
    End Function


    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim b As Boolean = False
        PrintLabels(b)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim b As Boolean = True
        PrintLabels(b)
    End Sub

    Private Sub frmPrintLabels_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Stores the selected layout index so frmPrintLabel_Load can reselect it next time; -1 is
        ' stored when nothing is selected.
        XMLWriteSettings("Labels", "LabelSet", cbolblName.SelectedIndex, "")
    End Sub

    Private Sub frmPrintLabels_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here raises the Disposed event, which is where the layout choice gets saved.
        MyBase.Dispose()
    End Sub

    Private Sub frmPrintLabel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim installedFonts As New InstalledFontCollection()
        Dim families As FontFamily() = installedFonts.Families
        Dim MyFont As Font

        Dim Labels As String()
        Dim Labs As New clsLabels
        Labels = Labs.GetLabelNames

        If Not Labels Is Nothing Then
            For x = 0 To Labels.Length - 1
                cbolblName.Items.Add(Labels(x))
            Next
        End If
        ' The order Bold, Italic, Regular matters because the style is saved and restored as a
        ' SelectedIndex, not as text; title defaults to Bold (0) and info to Regular (2).
        cboTitlStyle.Items.Add("Bold")
        cboTitlStyle.Items.Add("Italic")
        cboTitlStyle.Items.Add("Regular")

        cboInfoStyle.Items.Add("Bold")
        cboInfoStyle.Items.Add("Italic")
        cboInfoStyle.Items.Add("Regular")

        cboTitlStyle.SelectedIndex = 0
        cboInfoStyle.SelectedIndex = 2


        For Each MyFamily As FontFamily In families
            cboTiltFontName.Items.Add(MyFamily.Name)
            cboInfoFontName.Items.Add(MyFamily.Name)
            ' If Microsoft Sans Serif is not installed, neither font list gets a selection; both
            ' lists receive the same names in the same order, so one count serves both.
            If MyFamily.Name = "Microsoft Sans Serif" Then
                cboTiltFontName.SelectedIndex = cboTiltFontName.Items.Count - 1
                cboInfoFontName.SelectedIndex = cboTiltFontName.Items.Count - 1
            End If
        Next

        ' The barcode type is saved as this index, so 0 none, 1 QR, 2 Code 128 and 3 DataMatrix
        ' must keep this order.
        cboBarcodeType.Items.Add("none")
        cboBarcodeType.Items.Add("QR")
        cboBarcodeType.Items.Add("Code 128")
        cboBarcodeType.Items.Add("DataMatrix")
        cboBarcodeType.SelectedIndex = 0


        If cbolblName.Items.Count > 0 Then
            ' Setting the index fires cbolblName_SelectedIndexChanged, which needs the font, style
            ' and barcode lists filled above; the default -1 leaves no layout selected.
            cbolblName.SelectedIndex = XMLReadSetting("Labels", "LabelSet", -1, "")
        End If

        ' Shrinks the form so it ends 50 pixels below the print button.
        Me.Height = btnPrint.Top + btnPrint.Height + 50

    End Sub

    Private Sub btnTitleFont_Click(sender As Object, e As EventArgs)
        Dim FontTitle As New FontDialog
        If FontTitle.ShowDialog() <> DialogResult.Cancel Then
            Dim fon As Font
            fon = FontTitle.Font



        End If
    End Sub

    Private Sub btnSavelbl_Click(sender As Object, e As EventArgs) Handles btnSavelbl.Click
        Savelbl()
    End Sub

    Private Sub Savelbl()
        Dim MyLabel As New clsLabels
        ' Saves under whatever text is in cbolblName, with the two font styles and the barcode
        ' type passed as list indexes.
        MyLabel.SaveLabel(cbolblName.Text, txtTopMargin.Text, txtSideMargin.Text, txtHorizPitch.Text, txtVertPitch.Text, txtWidth.Text,
                         txtHeight.Text, txtNoAcross.Text, txtNoDown.Text,
                         cboTiltFontName.Text, txtTitleFontSize.Text, cboTitlStyle.SelectedIndex,
                         cboInfoFontName.Text, txtInfoFontSize.Text, cboInfoStyle.SelectedIndex, cboBarcodeType.SelectedIndex)

    End Sub

    Private Sub cbolblName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolblName.SelectedIndexChanged
        Dim MyLblData As New clsLabelDems
        Dim MyLabels As New clsLabels
        MyLblData = MyLabels.GetLabelDim(cbolblName.Text)

        txtTopMargin.Text = MyLblData.TopMargin
        txtSideMargin.Text = MyLblData.SideMargin
        txtHorizPitch.Text = MyLblData.HorzPitch
        txtVertPitch.Text = MyLblData.VertPitch
        txtWidth.Text = MyLblData.width
        txtHeight.Text = MyLblData.Height
        txtNoAcross.Text = MyLblData.NoAcross
        txtNoDown.Text = MyLblData.NoDown
        Dim i As Integer
        'cboTiltFontName
        For i = 0 To cboTiltFontName.Items.Count - 1
            ' If the stored font name is not in the list, the current selection is left as it was.
            If cboTiltFontName.Items(i) = MyLblData.TFontName Then
                cboTiltFontName.SelectedIndex = i
                Exit For
            End If
        Next
        txtTitleFontSize.Text = MyLblData.TFontHeight


        ' The stored style is an index into the Bold, Italic, Regular list filled on load.
        cboTitlStyle.SelectedIndex = MyLblData.TFontStyle


        For i = 0 To cboInfoFontName.Items.Count - 1
            If cboInfoFontName.Items(i) = MyLblData.IfontNmae Then

                cboInfoFontName.SelectedIndex = i
                Exit For
            End If
        Next
        txtInfoFontSize.Text = MyLblData.IFontHeight


        cboInfoStyle.SelectedIndex = MyLblData.IFontStyle

        cboBarcodeType.SelectedIndex = MyLblData.BarCodeType

    End Sub

End Class
