''' <summary>
''' The main form: the cabinet list, the entry controls clsImport fills, and the jobs (add, import,
''' make DXF, settings, about).
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Cabinets As New List(Of clsCabinet)
    ''' <summary>
    ''' makeDXF queues a cabinet of type DrawerBox here for each drawer; Make DXF runs them after the
    ''' cabinets.
    ''' </summary>
    Public DrawerBoxes As New List(Of clsCabinet)

    Friend WithEvents cboCabinetType As New ComboBox
    Friend WithEvents cboStyles As New ComboBox
    Friend WithEvents cboDrawerCount As New ComboBox
    Friend WithEvents cboParts As New ComboBox
    ' Width, Height, Depth, Qty.
    Friend txtEntry(3) As MyTextBox
    Friend WithEvents btnAdd As New Button
    Friend WithEvents btnImport As New Button
    Friend WithEvents btnMakeDXF As New Button
    Friend WithEvents btnSettings As New Button
    Friend WithEvents btnAbout As New Button
    Friend lvCabinets As New ListView
    Friend lblStatus As New Label

    Public Sub New()
        Dim entry As New FlowLayoutPanel
        Dim buttons As New FlowLayoutPanel
        Dim captions() As String = {"Width", "Height", "Depth", "Qty"}
        Dim i As Integer

        Me.Text = "CalneLix"
        Me.Size = New Size(1000, 600)
        entry.Dock = DockStyle.Top
        entry.Height = 56
        buttons.Dock = DockStyle.Top
        buttons.Height = 36
        For Each cbo As ComboBox In {cboCabinetType, cboStyles, cboDrawerCount, cboParts}
            cbo.DropDownStyle = ComboBoxStyle.DropDownList
        Next
        cboDrawerCount.Width = 50
        AddEntry(entry, "Cabinet type", cboCabinetType)
        AddEntry(entry, "Drawer style", cboStyles)
        AddEntry(entry, "Drawers", cboDrawerCount)
        AddEntry(entry, "Part", cboParts)
        For i = 0 To 3
            txtEntry(i) = New MyTextBox
            txtEntry(i).Width = 60
            AddEntry(entry, captions(i), txtEntry(i))
        Next
        btnAdd.Text = "Add"
        btnImport.Text = "Import CSV..."
        btnMakeDXF.Text = "Make DXF"
        btnSettings.Text = "Settings..."
        btnAbout.Text = "About"
        For Each btn As Button In {btnAdd, btnImport, btnMakeDXF, btnSettings, btnAbout}
            btn.AutoSize = True
            buttons.Controls.Add(btn)
        Next
        lblStatus.AutoSize = True
        buttons.Controls.Add(lblStatus)
        lvCabinets.View = View.Details
        lvCabinets.FullRowSelect = True
        lvCabinets.Dock = DockStyle.Fill
        For Each col As String In {"#", "Type", "Width", "Height", "Depth", "Qty", "Drawer style", "Drawers", "Part"}
            lvCabinets.Columns.Add(col, 90)
        Next
        Me.Controls.Add(lvCabinets)
        Me.Controls.Add(buttons)
        Me.Controls.Add(entry)
        Me.AcceptButton = btnAdd
    End Sub

    Private Sub AddEntry(ByVal panel As FlowLayoutPanel, ByVal caption As String, ByVal ctl As Control)
        Dim box As New FlowLayoutPanel
        Dim lbl As New Label
        box.FlowDirection = FlowDirection.TopDown
        box.AutoSize = True
        lbl.Text = caption
        lbl.AutoSize = True
        box.Controls.Add(lbl)
        box.Controls.Add(ctl)
        panel.Controls.Add(box)
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim cb As New clsCabinet
        Dim i As Integer

        MakeSettingsFolders()
        cb.Load_Features()
        cboCabinetType.Items.AddRange(cb.lstCabinetTypes.ToArray)
        cboParts.Items.AddRange(cb.Partlist)
        For i = 1 To 4
            cboDrawerCount.Items.Add(i)
        Next
        For Each f As String In IO.Directory.GetFiles(SettingsFolder & "\Drawers\Styles", "*.xml")
            cboStyles.Items.Add(IO.Path.GetFileNameWithoutExtension(f))
        Next
        For Each cbo As ComboBox In {cboCabinetType, cboStyles, cboDrawerCount, cboParts}
            If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
        Next
    End Sub

    ''' <summary>
    ''' Makes the settings subfolders the code writes into, and a drawer style and glide brand for a
    ''' new user (makeDXF reads both for every cabinet). Doors default to "Slab", which needs no file.
    ''' </summary>
    Friend Sub MakeSettingsFolders()
        Dim i, j As Integer
        For Each sub1 As String In {"DXF", "Drawers\Styles", "Drawers\Brands", "Doors", "Scripts"}
            IO.Directory.CreateDirectory(SettingsFolder & "\" & sub1)
        Next
        If IO.Directory.GetFiles(SettingsFolder & "\Drawers\Styles", "*.xml").Length = 0 Then
            ' Style "Base" with glide "Blum" (the class defaults): one layout per drawer count 1 to 4.
            Dim style As New clsDrawerStyle
            For i = 1 To 4
                Dim layout As New clsListType
                For j = 1 To i
                    Dim drw As New clsDrawerType
                    drw.DrawerCount = i
                    drw.DrawerPostion = j
                    layout.addType(drw)
                Next
                style.addType(layout, i & "DBase")
            Next
            style.Save(style)
        End If
        If IO.Directory.GetFiles(SettingsFolder & "\Drawers\Brands", "*.xml").Length = 0 Then
            ' Glides sorted by length, as the sizing code expects.
            Dim brand As New clsDrawers
            brand.BrandName = (New clsDrawerStyle).GlideName
            For Each length As Double In {12, 15, 18, 21}
                Dim glide As New clsGlide
                glide.Length = length
                glide.FrontHole = 1.5
                glide.RearHole = length - 2
                brand.addGlide(glide)
            Next
            brand.Save(brand)
        End If
    End Sub

    ''' <summary>
    ''' Builds a cabinet from the entry controls the way DrawerBoxs builds a drawer box. Like
    ''' DrawerBoxs, a cabinet with a size of zero or less (an empty or non-numeric entry) is not added.
    ''' </summary>
    Public Sub Cabinet_Add()
        Dim cb As New clsCabinet
        Dim typeName As String = cboCabinetType.Text

        cb.Width = Val(txtEntry(0).Text)
        cb.Height = Val(txtEntry(1).Text)
        cb.Depth = Val(txtEntry(2).Text)
        cb.Qty = Val(txtEntry(3).Text)
        If cb.Width <= 0 Or cb.Height <= 0 Or cb.Depth <= 0 Or cb.Qty <= 0 Then
            lblStatus.Text = "Not added: width, height, depth and qty must be numbers above 0."
            Exit Sub
        End If
        cb.CabinetType = cboCabinetType.SelectedIndex
        cb.Load_Features()
        cb.LoadSettings(typeName)
        For Each key As String In cb.FetureList.Keys
            cb.FetureList(key).getSettings(typeName)
        Next
        cb.PartName = cboParts.Text
        cb.DrawerStyle = getDrawerStyleControl(cboStyles.Text)
        cb.DrawerStyle.DrawerCount = cboDrawerCount.Text
        cb.DrawerBrand = getDrawerBrandControl(cb.DrawerStyle.GlideName)
        Cabinets.Add(cb)
        lvCabinets.Items.Add(New ListViewItem(New String() {Cabinets.Count, typeName, cb.Width, cb.Height, cb.Depth, cb.Qty, cboStyles.Text, cboDrawerCount.Text, cb.PartName}))
        lblStatus.Text = ""
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Cabinet_Add()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "comma separated values (*.csv)|*.csv|All files|*.*"
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim imp As New clsImport
        imp.readFile(ofd.FileName)
    End Sub

    ''' <summary>
    ''' Runs makeDXF over every cabinet, then over the drawer boxes it queues (a box may queue more),
    ''' numbering them on, and writes the cut-list lines it returns to DXF\CutList.csv.
    ''' </summary>
    Friend Sub btnMakeDXF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMakeDXF.Click
        Dim csv As String = ""
        Dim n As Integer = 0
        Dim i As Integer = 0

        DrawerBoxes.Clear()
        For Each cb As clsCabinet In Cabinets
            n += 1
            csv &= makeDXF(cb, n)
        Next
        Do While i < DrawerBoxes.Count
            n += 1
            csv &= makeDXF(DrawerBoxes(i), n)
            i += 1
        Loop
        IO.File.WriteAllText(SettingsFolder & "\DXF\CutList.csv", csv)
        lblStatus.Text = "Wrote " & SettingsFolder & "\DXF\CutList.csv"
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSettings.Click
        Dim frm As New frmSettings
        frm.ShowDialog(Me)
    End Sub

    Friend Sub btnAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbout.Click
        AboutBox1.ShowDialog(Me)
    End Sub

End Class
