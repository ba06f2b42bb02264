''' <summary>
''' Asked by clsImport.readFile for an import code not yet in its table: which cabinet type (or
''' "Skip This"), drawer style, drawer count and part it stands for. OK remembers the answer, Cancel
''' stops the import.
''' </summary>
Public Class frmImport
    Inherits System.Windows.Forms.Form

    Public lookingfor As String
    Public CabType As String
    Public DrawerType As String
    Public DrawerCount As Integer
    Public PartName As String

    Friend cboCabType As New ComboBox
    Friend cboDrawerType As New ComboBox
    Friend cboDrawerCount As New ComboBox
    Friend cboPartName As New ComboBox
    Friend lblCode As New Label
    Friend WithEvents btnOK As New Button
    Friend btnCancel As New Button

    Public Sub New()
        Dim panel As New FlowLayoutPanel
        Me.Text = "Import"
        Me.Size = New Size(360, 300)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        panel.Dock = DockStyle.Fill
        panel.FlowDirection = FlowDirection.TopDown
        lblCode.AutoSize = True
        panel.Controls.Add(lblCode)
        For Each cbo As ComboBox In {cboCabType, cboDrawerType, cboDrawerCount, cboPartName}
            cbo.DropDownStyle = ComboBoxStyle.DropDownList
            cbo.Width = 300
            panel.Controls.Add(cbo)
        Next
        btnOK.Text = "OK"
        btnOK.DialogResult = DialogResult.OK
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        panel.Controls.Add(btnOK)
        panel.Controls.Add(btnCancel)
        Me.Controls.Add(panel)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The same lists as the main form's entry controls.
        lblCode.Text = "Cabinet code """ & lookingfor & """ is new. It is:"
        For Each item As Object In frmMain.cboCabinetType.Items
            cboCabType.Items.Add(item)
        Next
        cboCabType.Items.Add("Skip This")
        For Each item As Object In frmMain.cboStyles.Items
            cboDrawerType.Items.Add(item)
        Next
        For Each item As Object In frmMain.cboDrawerCount.Items
            cboDrawerCount.Items.Add(item)
        Next
        For Each item As Object In frmMain.cboParts.Items
            cboPartName.Items.Add(item)
        Next
        For Each cbo As ComboBox In {cboCabType, cboDrawerType, cboDrawerCount, cboPartName}
            If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        CabType = cboCabType.Text
        DrawerType = cboDrawerType.Text
        DrawerCount = Val(cboDrawerCount.Text)
        PartName = cboPartName.Text
    End Sub

End Class
