Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaste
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTrimAllowance = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTrimLayer = New System.Windows.Forms.TextBox()
        Me.chkTrim = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLineSpacing = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtlinesLayer = New System.Windows.Forms.TextBox()
        Me.chkCutOff = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWasteLayer = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCutOffWider = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtScrpsqin = New System.Windows.Forms.TextBox()
        Me.chkDrawScrap = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtTrimAllowance)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtTrimLayer)
        Me.GroupBox1.Controls.Add(Me.chkTrim)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtLineSpacing)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtlinesLayer)
        Me.GroupBox1.Controls.Add(Me.chkCutOff)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtWasteLayer)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtCutOffWider)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtScrpsqin)
        Me.GroupBox1.Controls.Add(Me.chkDrawScrap)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 762)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(29, 542)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(318, 43)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Trim allowance"
        '
        'txtTrimAllowance
        '
        Me.txtTrimAllowance.Location = New System.Drawing.Point(357, 542)
        Me.txtTrimAllowance.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTrimAllowance.Name = "txtTrimAllowance"
        Me.txtTrimAllowance.Size = New System.Drawing.Size(182, 38)
        Me.txtTrimAllowance.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 596)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(271, 32)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Layer Name for Trim"
        '
        'txtTrimLayer
        '
        Me.txtTrimLayer.Location = New System.Drawing.Point(357, 596)
        Me.txtTrimLayer.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTrimLayer.Name = "txtTrimLayer"
        Me.txtTrimLayer.Size = New System.Drawing.Size(182, 38)
        Me.txtTrimLayer.TabIndex = 34
        '
        'chkTrim
        '
        Me.chkTrim.AutoSize = True
        Me.chkTrim.Location = New System.Drawing.Point(35, 488)
        Me.chkTrim.Margin = New System.Windows.Forms.Padding(5)
        Me.chkTrim.Name = "chkTrim"
        Me.chkTrim.Size = New System.Drawing.Size(186, 36)
        Me.chkTrim.TabIndex = 33
        Me.chkTrim.Text = "Trim sheet"
        Me.chkTrim.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(360, 683)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(179, 61)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(29, 344)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(318, 43)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Line spacing"
        '
        'txtLineSpacing
        '
        Me.txtLineSpacing.Location = New System.Drawing.Point(357, 344)
        Me.txtLineSpacing.Margin = New System.Windows.Forms.Padding(5)
        Me.txtLineSpacing.Name = "txtLineSpacing"
        Me.txtLineSpacing.Size = New System.Drawing.Size(182, 38)
        Me.txtLineSpacing.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 398)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(275, 32)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Layer Name for lines"
        '
        'txtlinesLayer
        '
        Me.txtlinesLayer.Location = New System.Drawing.Point(357, 398)
        Me.txtlinesLayer.Margin = New System.Windows.Forms.Padding(5)
        Me.txtlinesLayer.Name = "txtlinesLayer"
        Me.txtlinesLayer.Size = New System.Drawing.Size(182, 38)
        Me.txtlinesLayer.TabIndex = 28
        '
        'chkCutOff
        '
        Me.chkCutOff.AutoSize = True
        Me.chkCutOff.Location = New System.Drawing.Point(35, 243)
        Me.chkCutOff.Margin = New System.Windows.Forms.Padding(5)
        Me.chkCutOff.Name = "chkCutOff"
        Me.chkCutOff.Size = New System.Drawing.Size(255, 36)
        Me.chkCutOff.TabIndex = 27
        Me.chkCutOff.Text = "Add cut off lines"
        Me.chkCutOff.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 148)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(289, 32)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Layer Name for waste"
        '
        'txtWasteLayer
        '
        Me.txtWasteLayer.Location = New System.Drawing.Point(357, 148)
        Me.txtWasteLayer.Margin = New System.Windows.Forms.Padding(5)
        Me.txtWasteLayer.Name = "txtWasteLayer"
        Me.txtWasteLayer.Size = New System.Drawing.Size(182, 38)
        Me.txtWasteLayer.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(29, 296)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(318, 43)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "Waste wider than"
        '
        'txtCutOffWider
        '
        Me.txtCutOffWider.Location = New System.Drawing.Point(357, 296)
        Me.txtCutOffWider.Margin = New System.Windows.Forms.Padding(5)
        Me.txtCutOffWider.Name = "txtCutOffWider"
        Me.txtCutOffWider.Size = New System.Drawing.Size(182, 38)
        Me.txtCutOffWider.TabIndex = 23
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(29, 100)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(318, 32)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Draw if over square inch"
        '
        'txtScrpsqin
        '
        Me.txtScrpsqin.Location = New System.Drawing.Point(357, 100)
        Me.txtScrpsqin.Margin = New System.Windows.Forms.Padding(5)
        Me.txtScrpsqin.Name = "txtScrpsqin"
        Me.txtScrpsqin.Size = New System.Drawing.Size(182, 38)
        Me.txtScrpsqin.TabIndex = 21
        '
        'chkDrawScrap
        '
        Me.chkDrawScrap.AutoSize = True
        Me.chkDrawScrap.Location = New System.Drawing.Point(35, 39)
        Me.chkDrawScrap.Margin = New System.Windows.Forms.Padding(5)
        Me.chkDrawScrap.Name = "chkDrawScrap"
        Me.chkDrawScrap.Size = New System.Drawing.Size(199, 36)
        Me.chkDrawScrap.TabIndex = 17
        Me.chkDrawScrap.Text = "Draw Scrap"
        Me.chkDrawScrap.UseVisualStyleBackColor = True
        '
        'frmWaste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 786)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmWaste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Waste"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtCutOffWider As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtScrpsqin As TextBox
    Friend WithEvents chkDrawScrap As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtWasteLayer As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtLineSpacing As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtlinesLayer As TextBox
    Friend WithEvents chkCutOff As CheckBox
    Friend WithEvents btnSave As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTrimAllowance As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTrimLayer As TextBox
    Friend WithEvents chkTrim As CheckBox
End Class
