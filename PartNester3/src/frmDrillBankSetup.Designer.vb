<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrillBankSetup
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBank = New System.Windows.Forms.Label()
        Me.cboBank = New System.Windows.Forms.ComboBox()
        Me.lblSpacingX = New System.Windows.Forms.Label()
        Me.txtSpacingX = New System.Windows.Forms.TextBox()
        Me.lblSpacingY = New System.Windows.Forms.Label()
        Me.txtSpacingY = New System.Windows.Forms.TextBox()
        Me.lblDrillsX = New System.Windows.Forms.Label()
        Me.dgvDrillsX = New System.Windows.Forms.DataGridView()
        Me.lblDrillsY = New System.Windows.Forms.Label()
        Me.dgvDrillsY = New System.Windows.Forms.DataGridView()
        Me.btnSample = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvDrillsX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDrillsY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.Location = New System.Drawing.Point(12, 15)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.Size = New System.Drawing.Size(58, 13)
        Me.lblBank.TabIndex = 0
        Me.lblBank.Text = "Drill bank"
        '
        'cboBank
        '
        Me.cboBank.FormattingEnabled = True
        Me.cboBank.Location = New System.Drawing.Point(100, 12)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(220, 21)
        Me.cboBank.TabIndex = 1
        '
        'lblSpacingX
        '
        Me.lblSpacingX.AutoSize = True
        Me.lblSpacingX.Location = New System.Drawing.Point(12, 45)
        Me.lblSpacingX.Name = "lblSpacingX"
        Me.lblSpacingX.Size = New System.Drawing.Size(56, 13)
        Me.lblSpacingX.TabIndex = 2
        Me.lblSpacingX.Text = "Spacing X"
        '
        'txtSpacingX
        '
        Me.txtSpacingX.Location = New System.Drawing.Point(100, 42)
        Me.txtSpacingX.Name = "txtSpacingX"
        Me.txtSpacingX.Size = New System.Drawing.Size(70, 20)
        Me.txtSpacingX.TabIndex = 3
        Me.txtSpacingX.Text = "1.25"
        '
        'lblSpacingY
        '
        Me.lblSpacingY.AutoSize = True
        Me.lblSpacingY.Location = New System.Drawing.Point(190, 45)
        Me.lblSpacingY.Name = "lblSpacingY"
        Me.lblSpacingY.Size = New System.Drawing.Size(56, 13)
        Me.lblSpacingY.TabIndex = 4
        Me.lblSpacingY.Text = "Spacing Y"
        '
        'txtSpacingY
        '
        Me.txtSpacingY.Location = New System.Drawing.Point(250, 42)
        Me.txtSpacingY.Name = "txtSpacingY"
        Me.txtSpacingY.Size = New System.Drawing.Size(70, 20)
        Me.txtSpacingY.TabIndex = 5
        Me.txtSpacingY.Text = "1.25"
        '
        'lblDrillsX
        '
        Me.lblDrillsX.AutoSize = True
        Me.lblDrillsX.Location = New System.Drawing.Point(12, 75)
        Me.lblDrillsX.Name = "lblDrillsX"
        Me.lblDrillsX.Size = New System.Drawing.Size(72, 13)
        Me.lblDrillsX.TabIndex = 6
        Me.lblDrillsX.Text = "Drills along X"
        '
        'dgvDrillsX
        '
        Me.dgvDrillsX.Location = New System.Drawing.Point(12, 92)
        Me.dgvDrillsX.Name = "dgvDrillsX"
        Me.dgvDrillsX.Size = New System.Drawing.Size(560, 150)
        Me.dgvDrillsX.TabIndex = 7
        '
        'lblDrillsY
        '
        Me.lblDrillsY.AutoSize = True
        Me.lblDrillsY.Location = New System.Drawing.Point(12, 252)
        Me.lblDrillsY.Name = "lblDrillsY"
        Me.lblDrillsY.Size = New System.Drawing.Size(72, 13)
        Me.lblDrillsY.TabIndex = 8
        Me.lblDrillsY.Text = "Drills along Y"
        '
        'dgvDrillsY
        '
        Me.dgvDrillsY.Location = New System.Drawing.Point(12, 269)
        Me.dgvDrillsY.Name = "dgvDrillsY"
        Me.dgvDrillsY.Size = New System.Drawing.Size(560, 150)
        Me.dgvDrillsY.TabIndex = 9
        '
        'btnSample
        '
        Me.btnSample.Location = New System.Drawing.Point(12, 430)
        Me.btnSample.Name = "btnSample"
        Me.btnSample.Size = New System.Drawing.Size(90, 28)
        Me.btnSample.TabIndex = 10
        Me.btnSample.Text = "Sample"
        Me.btnSample.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(386, 430)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 28)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(482, 430)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmDrillBankSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(584, 470)
        Me.Controls.Add(Me.lblBank)
        Me.Controls.Add(Me.cboBank)
        Me.Controls.Add(Me.lblSpacingX)
        Me.Controls.Add(Me.txtSpacingX)
        Me.Controls.Add(Me.lblSpacingY)
        Me.Controls.Add(Me.txtSpacingY)
        Me.Controls.Add(Me.lblDrillsX)
        Me.Controls.Add(Me.dgvDrillsX)
        Me.Controls.Add(Me.lblDrillsY)
        Me.Controls.Add(Me.dgvDrillsY)
        Me.Controls.Add(Me.btnSample)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDrillBankSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drill Bank Setup"
        CType(Me.dgvDrillsX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDrillsY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblBank As Label
    Friend WithEvents cboBank As ComboBox
    Friend WithEvents lblSpacingX As Label
    Friend WithEvents txtSpacingX As TextBox
    Friend WithEvents lblSpacingY As Label
    Friend WithEvents txtSpacingY As TextBox
    Friend WithEvents lblDrillsX As Label
    Friend WithEvents dgvDrillsX As DataGridView
    Friend WithEvents lblDrillsY As Label
    Friend WithEvents dgvDrillsY As DataGridView
    Friend WithEvents btnSample As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button
End Class
