Imports System.Drawing.Text
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The label-layout designer (frmPost's "Label Designer" button): lays out a clsLabelSet - label
''' size and type and the fields (clsLabelInfoButton) placed on it with the mouse - and keeps it as
''' LabelTemplates\&lt;name&gt;.xml in the settings folder, where clsLabels.SaveLabels2 reads the
''' post's label template. The label is shown at its pixel size, as the label images are drawn.
''' </summary>
Public Class frmlblDesiner

    Dim SelectedField As clsLabelInfoButton
    Dim Dragging As Boolean = False
    Dim DragStart As Point

    Private Function TemplateFolder() As String
        Return SettingsFolder & "\LabelTemplates"
    End Function

    Private Sub frmlblDesiner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The _info keys clsLabels.CreateLabel (parts) and CreateWasteLabel (offcuts) draw.
        cboInfo.Items.AddRange(New Object() {"Cut_Order", "Job_Number", "Job_Name", "Part_Name", "SheetNumber", "PartRefEdge", "PartID",
                               "Start_X", "Start_Y", "Quantity", "Unit_Number", "Material_Type", "Depth", "Length", "Width", "File_Name",
                               "UserData", "UserData_XML_Value", "UserData_XML_Caption", "HasMachining", "AddPart", "AddSheet", "AddBarCode", "AddLogo",
                               "WasteID", "WasteSheetNumber", "WasteStart_X", "WasteStart_Y", "WDepth", "WasteLength", "WasteWidth", "WUserData",
                               "WAddSheet", "AddWasteBarCode"})
        cboInfo.SelectedIndex = 0
        cboLabelType.Items.AddRange(New Object() {"Jpeg", "Bmp", "Emf", "Png"})
        ' frmMain.ThreadCompleted puts only .bmp labels into the label file.
        cboLabelType.SelectedIndex = 1
        For Each MyFamily As FontFamily In New InstalledFontCollection().Families
            cboFontName.Items.Add(MyFamily.Name)
        Next
        cboFontName.Text = "Arial"
        loadTemplates()
        SizeLabel()
    End Sub

    Private Sub loadTemplates()
        cboTemplate.Items.Clear()
        If Not Directory.Exists(TemplateFolder) Then Exit Sub
        For Each filePath As String In Directory.GetFiles(TemplateFolder)
            If Path.GetExtension(filePath) = ".xml" Then cboTemplate.Items.Add(Path.GetFileNameWithoutExtension(filePath))
        Next
    End Sub

    Private Sub SizeLabel()
        pnlLabel.Size = New Size(Val(txtLabelX.Text), Val(txtLabelY.Text))
    End Sub

    Private Sub txtLabelSize_TextChanged(sender As Object, e As EventArgs) Handles txtLabelX.TextChanged, txtLabelY.TextChanged
        SizeLabel()
    End Sub

    ''' <summary>
    ''' Choosing a template opens it.
    ''' </summary>
    Private Sub cboTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTemplate.SelectedIndexChanged
        If cboTemplate.SelectedIndex < 0 Then Exit Sub
        Dim LabelSet As clsLabelSet
        Dim x As New XmlSerializer(GetType(clsLabelSet))
        Using fs As New FileStream(TemplateFolder() & "\" & cboTemplate.Text & ".xml", FileMode.Open)
            LabelSet = x.Deserialize(fs)
        End Using
        ClearFields()
        txtLabelX.Text = LabelSet.labeSize.X
        txtLabelY.Text = LabelSet.labeSize.Y
        cboLabelType.SelectedItem = LabelSet.LabelType
        txtBandingFH.Text = LabelSet.BandingFH
        For Each pos As clsLabelPos In LabelSet.lstLabelPos
            AddField(pos._info, pos._fontName, pos._fontSize, pos._X_pos, pos._Y_pos, pos._Discription, pos._XL, pos._YL)
        Next
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ClearFields()
        cboTemplate.SelectedIndex = -1
        cboTemplate.Text = ""
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If cboTemplate.Text = "" Then
            MessageBox.Show("The label set needs a name")
            Exit Sub
        End If
        Dim LabelSet As New clsLabelSet
        LabelSet.labeSize = New Point(Val(txtLabelX.Text), Val(txtLabelY.Text))
        LabelSet.LabelType = cboLabelType.Text
        LabelSet.BandingFH = txtBandingFH.Text
        ' Fields are kept in the order they were placed; later ones are drawn over earlier ones.
        For Each fld As clsLabelInfoButton In pnlLabel.Controls.OfType(Of clsLabelInfoButton)()
            Dim pos As New clsLabelPos
            pos._info = fld.lbl_Info
            pos._fontName = fld.lbl_FontName
            pos._fontSize = fld.lbl_FontSize
            pos._X_pos = fld.lbl_X_Pos
            pos._Y_pos = fld.lbl_Y_Pos
            pos._Discription = fld.lbl_Discription
            pos._XL = fld.lbl_XL
            pos._YL = fld.LBL_YL
            LabelSet.lstLabelPos.Add(pos)
        Next
        Directory.CreateDirectory(TemplateFolder)
        Dim x As New XmlSerializer(GetType(clsLabelSet))
        Using fs As New FileStream(TemplateFolder() & "\" & cboTemplate.Text & ".xml", FileMode.Create)
            x.Serialize(fs, LabelSet)
        End Using
        If Not cboTemplate.Items.Contains(cboTemplate.Text) Then cboTemplate.Items.Add(cboTemplate.Text)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        SelectField(AddField(cboInfo.Text, cboFontName.Text, Val(txtFontSize.Text), Val(txtX.Text), Val(txtY.Text), txtDiscription.Text, Val(txtXL.Text), Val(txtYL.Text)))
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If SelectedField Is Nothing Then Exit Sub
        With SelectedField
            .lbl_Info = cboInfo.Text
            .lbl_FontName = cboFontName.Text
            .lbl_FontSize = Val(txtFontSize.Text)
            .lbl_X_Pos = Val(txtX.Text)
            .lbl_Y_Pos = Val(txtY.Text)
            .lbl_Discription = txtDiscription.Text
            .lbl_XL = Val(txtXL.Text)
            .LBL_YL = Val(txtYL.Text)
        End With
        ShowField(SelectedField)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If SelectedField Is Nothing Then Exit Sub
        pnlLabel.Controls.Remove(SelectedField)
        SelectedField.Dispose()
        SelectedField = Nothing
    End Sub

    Private Sub ClearFields()
        For Each fld As clsLabelInfoButton In pnlLabel.Controls.OfType(Of clsLabelInfoButton)().ToList()
            pnlLabel.Controls.Remove(fld)
            fld.Dispose()
        Next
        SelectedField = Nothing
    End Sub

    Private Function AddField(info As String, fontName As String, fontSize As Integer, x As Integer, y As Integer, discription As String, xl As Integer, yl As Integer) As clsLabelInfoButton
        Dim fld As New clsLabelInfoButton
        fld.lbl_Info = info
        fld.lbl_FontName = fontName
        fld.lbl_FontSize = fontSize
        fld.lbl_X_Pos = x
        fld.lbl_Y_Pos = y
        fld.lbl_Discription = discription
        fld.lbl_XL = xl
        fld.LBL_YL = yl
        AddHandler fld.MouseDown, AddressOf Field_MouseDown
        AddHandler fld.MouseMove, AddressOf Field_MouseMove
        AddHandler fld.MouseUp, AddressOf Field_MouseUp
        ShowField(fld)
        pnlLabel.Controls.Add(fld)
        Return fld
    End Function

    ''' <summary>
    ''' A field shows its key (and text) in its font at its place; a picture field (part, sheet,
    ''' barcode, logo) fills its width and height.
    ''' </summary>
    Private Sub ShowField(fld As clsLabelInfoButton)
        fld.Text = fld.lbl_Info
        If fld.lbl_Discription > "" Then fld.Text &= ": " & fld.lbl_Discription
        If fld.lbl_FontSize > 0 Then fld.Font = New Font(fld.lbl_FontName, fld.lbl_FontSize)
        fld.Location = New Point(fld.lbl_X_Pos, fld.lbl_Y_Pos)
        fld.AutoSize = Not (fld.lbl_XL > 0 And fld.LBL_YL > 0)
        ' A text field is as big as its text; a border would leave its text no room here.
        fld.BorderStyle = If(fld.AutoSize, BorderStyle.None, BorderStyle.FixedSingle)
        If Not fld.AutoSize Then fld.Size = New Size(fld.lbl_XL, fld.LBL_YL)
    End Sub

    Private Sub SelectField(fld As clsLabelInfoButton)
        If SelectedField IsNot Nothing Then SelectedField.BackColor = Color.Transparent
        SelectedField = fld
        fld.BackColor = Color.LightBlue
        cboInfo.SelectedItem = fld.lbl_Info
        cboFontName.Text = fld.lbl_FontName
        txtFontSize.Text = fld.lbl_FontSize
        txtX.Text = fld.lbl_X_Pos
        txtY.Text = fld.lbl_Y_Pos
        txtDiscription.Text = fld.lbl_Discription
        txtXL.Text = fld.lbl_XL
        txtYL.Text = fld.LBL_YL
    End Sub

    Private Sub Field_MouseDown(sender As Object, e As MouseEventArgs)
        SelectField(sender)
        Dragging = True
        DragStart = e.Location
    End Sub

    ''' <summary>
    ''' Over a field the pointer shows it can be moved (clsLabelInfoButton sets it back on leave);
    ''' with the button held the field follows the mouse.
    ''' </summary>
    Private Sub Field_MouseMove(sender As Object, e As MouseEventArgs)
        Me.Cursor = Cursors.SizeAll
        If Not Dragging Then Exit Sub
        Dim fld As clsLabelInfoButton = sender
        fld.lbl_X_Pos = fld.Left + e.X - DragStart.X
        fld.lbl_Y_Pos = fld.Top + e.Y - DragStart.Y
        fld.Location = New Point(fld.lbl_X_Pos, fld.lbl_Y_Pos)
        txtX.Text = fld.lbl_X_Pos
        txtY.Text = fld.lbl_Y_Pos
    End Sub

    Private Sub Field_MouseUp(sender As Object, e As MouseEventArgs)
        Dragging = False
    End Sub

End Class
