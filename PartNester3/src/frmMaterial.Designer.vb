<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterial))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkAllowRotaion = New System.Windows.Forms.CheckBox()
        Me.txtPartSpace = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnAddSheet = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMaterialName = New System.Windows.Forms.ComboBox()
        Me.txtPriority = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lvMaterial = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextOverlay = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAllowRotaion)
        Me.GroupBox1.Controls.Add(Me.txtPartSpace)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btnAddSheet)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboMaterialName)
        Me.GroupBox1.Controls.Add(Me.txtPriority)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtY)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtX)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtQty)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(567, 176)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'chkAllowRotaion
        '
        Me.chkAllowRotaion.AutoSize = True
        Me.chkAllowRotaion.Location = New System.Drawing.Point(23, 131)
        Me.chkAllowRotaion.Name = "chkAllowRotaion"
        Me.chkAllowRotaion.Size = New System.Drawing.Size(137, 24)
        Me.chkAllowRotaion.TabIndex = 15
        Me.chkAllowRotaion.Text = "Allow Rotation"
        Me.chkAllowRotaion.UseVisualStyleBackColor = True
        '
        'txtPartSpace
        '
        Me.txtPartSpace.Location = New System.Drawing.Point(337, 99)
        Me.txtPartSpace.Name = "txtPartSpace"
        Me.txtPartSpace.Size = New System.Drawing.Size(98, 26)
        Me.txtPartSpace.TabIndex = 14
        Me.txtPartSpace.Text = "0.5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(343, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Part Spacing"
        '
        'btnAddSheet
        '
        Me.btnAddSheet.Location = New System.Drawing.Point(471, 94)
        Me.btnAddSheet.Name = "btnAddSheet"
        Me.btnAddSheet.Size = New System.Drawing.Size(90, 33)
        Me.btnAddSheet.TabIndex = 12
        Me.btnAddSheet.Text = "Add"
        Me.btnAddSheet.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Material Name"
        '
        'cboMaterialName
        '
        Me.cboMaterialName.FormattingEnabled = True
        Me.cboMaterialName.Location = New System.Drawing.Point(136, 29)
        Me.cboMaterialName.Name = "cboMaterialName"
        Me.cboMaterialName.Size = New System.Drawing.Size(299, 28)
        Me.cboMaterialName.TabIndex = 10
        '
        'txtPriority
        '
        Me.txtPriority.Location = New System.Drawing.Point(255, 99)
        Me.txtPriority.Name = "txtPriority"
        Me.txtPriority.Size = New System.Drawing.Size(73, 26)
        Me.txtPriority.TabIndex = 9
        Me.txtPriority.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(256, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Priority"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(176, 99)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(73, 26)
        Me.txtY.TabIndex = 7
        Me.txtY.Text = "48"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(177, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Y"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(97, 99)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(73, 26)
        Me.txtX.TabIndex = 5
        Me.txtX.Text = "96"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(98, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "X"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(18, 99)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(73, 26)
        Me.txtQty.TabIndex = 3
        Me.txtQty.Text = "1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Quantity "
        '
        'lvMaterial
        '
        Me.lvMaterial.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvMaterial.HideSelection = False
        Me.lvMaterial.Location = New System.Drawing.Point(12, 223)
        Me.lvMaterial.Margin = New System.Windows.Forms.Padding(2)
        Me.lvMaterial.MultiSelect = False
        Me.lvMaterial.Name = "lvMaterial"
        Me.lvMaterial.Size = New System.Drawing.Size(567, 329)
        Me.lvMaterial.TabIndex = 8
        Me.lvMaterial.TabStop = False
        Me.lvMaterial.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveSheetToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(198, 36)
        '
        'RemoveSheetToolStripMenuItem
        '
        Me.RemoveSheetToolStripMenuItem.Name = "RemoveSheetToolStripMenuItem"
        Me.RemoveSheetToolStripMenuItem.Size = New System.Drawing.Size(197, 32)
        Me.RemoveSheetToolStripMenuItem.Text = "Remove Sheet"
        '
        'TextOverlay
        '
        Me.TextOverlay.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TextOverlay.Location = New System.Drawing.Point(497, 193)
        Me.TextOverlay.Margin = New System.Windows.Forms.Padding(2)
        Me.TextOverlay.Name = "TextOverlay"
        Me.TextOverlay.ShortcutsEnabled = False
        Me.TextOverlay.Size = New System.Drawing.Size(82, 26)
        Me.TextOverlay.TabIndex = 10
        Me.TextOverlay.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(470, 572)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(98, 32)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(30, 572)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(98, 32)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 620)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.TextOverlay)
        Me.Controls.Add(Me.lvMaterial)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaterial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Material"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtQty As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnAddSheet As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cboMaterialName As ComboBox
    Friend WithEvents txtPriority As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtY As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtX As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lvMaterial As ListView
    Friend WithEvents TextOverlay As TextBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents RemoveSheetToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnSave As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents txtPartSpace As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkAllowRotaion As CheckBox
End Class
