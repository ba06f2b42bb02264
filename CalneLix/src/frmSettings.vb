''' <summary>
''' Settings per cabinet type: construction type, door/drawer styles, units, each feature and each
''' part's material, loaded with their getSettings/LoadSettings/GetMaterial and saved with their
''' SavesUB into Cabinets.xml.
''' </summary>
Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Friend cb As clsCabinet
    Friend WithEvents cboType As New ComboBox
    Friend cboConstruction As New ComboBox
    Friend txtMDFDoor As New TextBox
    Friend txtMDFDrawer As New TextBox
    Friend txtUnits As New TextBox
    Friend WithEvents lstItems As New ListBox
    Friend grid As New PropertyGrid
    Friend WithEvents btnSave As New Button

    Public Sub New()
        Dim top As New FlowLayoutPanel
        Me.Text = "Settings"
        Me.Size = New Size(900, 600)
        top.Dock = DockStyle.Top
        top.Height = 60
        cboType.DropDownStyle = ComboBoxStyle.DropDownList
        cboConstruction.DropDownStyle = ComboBoxStyle.DropDownList
        cboConstruction.Width = 420
        cboConstruction.Items.AddRange(New clsConstructionOptions().Options.ToArray)
        For Each ctl As Control In {New Label With {.Text = "Cabinet type", .AutoSize = True}, cboType, cboConstruction,
                                    New Label With {.Text = "MDF door", .AutoSize = True}, txtMDFDoor,
                                    New Label With {.Text = "MDF drawer", .AutoSize = True}, txtMDFDrawer,
                                    New Label With {.Text = "Units", .AutoSize = True}, txtUnits, btnSave}
            top.Controls.Add(ctl)
        Next
        btnSave.Text = "Save"
        lstItems.Dock = DockStyle.Left
        lstItems.Width = 220
        grid.Dock = DockStyle.Fill
        Me.Controls.Add(grid)
        Me.Controls.Add(lstItems)
        Me.Controls.Add(top)
        Dim types As New clsCabinet
        types.Load_Features()
        cboType.Items.AddRange(types.lstCabinetTypes.ToArray)
        cboType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads the selected cabinet type's settings the way a cabinet is built for the job list.
    ''' </summary>
    Private Sub cboType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboType.SelectedIndexChanged
        cb = New clsCabinet
        cb.CabinetType = cboType.SelectedIndex
        cb.Load_Features()
        cb.LoadSettings(cboType.Text)
        cb.GetUnits()
        For Each key As String In cb.FetureList.Keys
            cb.FetureList(key).getSettings(cboType.Text)
        Next
        cboConstruction.SelectedIndex = cb.constructionType
        txtMDFDoor.Text = cb.MDFDoor
        txtMDFDrawer.Text = cb.MDFDrawer
        txtUnits.Text = cb.Units
        lstItems.Items.Clear()
        lstItems.Items.AddRange(cb.FetureList.Keys.ToArray)
        lstItems.Items.AddRange(cb.Partlist)
        grid.SelectedObject = Nothing
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstItems.SelectedIndexChanged
        If lstItems.SelectedItem Is Nothing Then Exit Sub
        If cb.FetureList.ContainsKey(lstItems.SelectedItem) Then
            grid.SelectedObject = cb.FetureList(lstItems.SelectedItem)
        Else
            grid.SelectedObject = cb.Parts(lstItems.SelectedItem)
        End If
    End Sub

    Friend Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim typeName As String = cboType.Text
        cb.constructionType = cboConstruction.SelectedIndex
        cb.MDFDoor = txtMDFDoor.Text
        cb.MDFDrawer = txtMDFDrawer.Text
        cb.Units = txtUnits.Text
        cb.SavesUB(typeName)
        cb.SaveUnits()
        For Each key As String In cb.FetureList.Keys
            cb.FetureList(key).SavesUB(typeName)
        Next
        For Each name As String In cb.Partlist
            cb.Parts(name).SavesUB(typeName, name.Replace(" ", ""))
        Next
    End Sub

End Class
