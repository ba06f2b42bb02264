<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintLabels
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintLabels))
        Me.cboInfoStyle = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtInfoFontSize = New System.Windows.Forms.TextBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.cboInfoFontName = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboTitlStyle = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnSavelbl = New System.Windows.Forms.Button()
        Me.cboTiltFontName = New System.Windows.Forms.ComboBox()
        Me.txtTitleFontSize = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNoDown = New System.Windows.Forms.TextBox()
        Me.txtNoAcross = New System.Windows.Forms.TextBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVertPitch = New System.Windows.Forms.TextBox()
        Me.txtHorizPitch = New System.Windows.Forms.TextBox()
        Me.txtSideMargin = New System.Windows.Forms.TextBox()
        Me.txtTopMargin = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbolblName = New System.Windows.Forms.ComboBox()
        Me.cboBarcodeType = New System.Windows.Forms.ComboBox()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboInfoStyle
        '
        Me.cboInfoStyle.FormattingEnabled = True
        Me.cboInfoStyle.Location = New System.Drawing.Point(585, 459)
        Me.cboInfoStyle.Margin = New System.Windows.Forms.Padding(5)
        Me.cboInfoStyle.Name = "cboInfoStyle"
        Me.cboInfoStyle.Size = New System.Drawing.Size(324, 39)
        Me.cboInfoStyle.TabIndex = 38
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(496, 463)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 32)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Style"
        '
        'txtInfoFontSize
        '
        Me.txtInfoFontSize.Location = New System.Drawing.Point(258, 459)
        Me.txtInfoFontSize.Margin = New System.Windows.Forms.Padding(5)
        Me.txtInfoFontSize.Name = "txtInfoFontSize"
        Me.txtInfoFontSize.Size = New System.Drawing.Size(171, 38)
        Me.txtInfoFontSize.TabIndex = 35
        Me.txtInfoFontSize.Text = "12"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(31, 7)
        Me.Picture1.Margin = New System.Windows.Forms.Padding(5)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(978, 360)
        Me.Picture1.TabIndex = 18
        Me.Picture1.TabStop = False
        '
        'cboInfoFontName
        '
        Me.cboInfoFontName.FormattingEnabled = True
        Me.cboInfoFontName.Location = New System.Drawing.Point(258, 405)
        Me.cboInfoFontName.Margin = New System.Windows.Forms.Padding(5)
        Me.cboInfoFontName.Name = "cboInfoFontName"
        Me.cboInfoFontName.Size = New System.Drawing.Size(651, 39)
        Me.cboInfoFontName.TabIndex = 36
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(36, 463)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(188, 32)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Info Font Size"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(749, 1051)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(224, 73)
        Me.btnPrint.TabIndex = 21
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(36, 405)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(207, 32)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Info Font Name"
        '
        'cboTitlStyle
        '
        Me.cboTitlStyle.FormattingEnabled = True
        Me.cboTitlStyle.Location = New System.Drawing.Point(585, 329)
        Me.cboTitlStyle.Margin = New System.Windows.Forms.Padding(5)
        Me.cboTitlStyle.Name = "cboTitlStyle"
        Me.cboTitlStyle.Size = New System.Drawing.Size(324, 39)
        Me.cboTitlStyle.TabIndex = 32
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(496, 333)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 32)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Style"
        '
        'btnSavelbl
        '
        Me.btnSavelbl.Location = New System.Drawing.Point(55, 1064)
        Me.btnSavelbl.Name = "btnSavelbl"
        Me.btnSavelbl.Size = New System.Drawing.Size(119, 46)
        Me.btnSavelbl.TabIndex = 22
        Me.btnSavelbl.Text = "Save"
        Me.btnSavelbl.UseVisualStyleBackColor = True
        '
        'cboTiltFontName
        '
        Me.cboTiltFontName.FormattingEnabled = True
        Me.cboTiltFontName.Location = New System.Drawing.Point(258, 274)
        Me.cboTiltFontName.Margin = New System.Windows.Forms.Padding(5)
        Me.cboTiltFontName.Name = "cboTiltFontName"
        Me.cboTiltFontName.Size = New System.Drawing.Size(651, 39)
        Me.cboTiltFontName.TabIndex = 30
        '
        'txtTitleFontSize
        '
        Me.txtTitleFontSize.Location = New System.Drawing.Point(258, 329)
        Me.txtTitleFontSize.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTitleFontSize.Name = "txtTitleFontSize"
        Me.txtTitleFontSize.Size = New System.Drawing.Size(171, 38)
        Me.txtTitleFontSize.TabIndex = 29
        Me.txtTitleFontSize.Text = "14"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(36, 333)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(196, 32)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Title Font Size"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(471, 1051)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(224, 73)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Preview"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(36, 274)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(215, 32)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Title Font Name"
        '
        'txtNoDown
        '
        Me.txtNoDown.Location = New System.Drawing.Point(718, 184)
        Me.txtNoDown.Margin = New System.Windows.Forms.Padding(5)
        Me.txtNoDown.Name = "txtNoDown"
        Me.txtNoDown.Size = New System.Drawing.Size(171, 38)
        Me.txtNoDown.TabIndex = 25
        Me.txtNoDown.Text = "5"
        '
        'txtNoAcross
        '
        Me.txtNoAcross.Location = New System.Drawing.Point(718, 135)
        Me.txtNoAcross.Margin = New System.Windows.Forms.Padding(5)
        Me.txtNoAcross.Name = "txtNoAcross"
        Me.txtNoAcross.Size = New System.Drawing.Size(171, 38)
        Me.txtNoAcross.TabIndex = 24
        Me.txtNoAcross.Text = "2"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(718, 82)
        Me.txtHeight.Margin = New System.Windows.Forms.Padding(5)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(171, 38)
        Me.txtHeight.TabIndex = 23
        Me.txtHeight.Text = "2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboInfoStyle)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboInfoFontName)
        Me.GroupBox1.Controls.Add(Me.txtInfoFontSize)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cboTitlStyle)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboTiltFontName)
        Me.GroupBox1.Controls.Add(Me.txtTitleFontSize)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtNoDown)
        Me.GroupBox1.Controls.Add(Me.txtNoAcross)
        Me.GroupBox1.Controls.Add(Me.txtHeight)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtVertPitch)
        Me.GroupBox1.Controls.Add(Me.txtHorizPitch)
        Me.GroupBox1.Controls.Add(Me.txtSideMargin)
        Me.GroupBox1.Controls.Add(Me.txtTopMargin)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(31, 490)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Size = New System.Drawing.Size(953, 541)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(718, 29)
        Me.txtWidth.Margin = New System.Windows.Forms.Padding(5)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(171, 38)
        Me.txtWidth.TabIndex = 22
        Me.txtWidth.Text = "4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(496, 189)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(201, 32)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Number Down:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(496, 139)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(207, 32)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Number Across"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(496, 87)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(183, 32)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Label Height:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(496, 34)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(165, 32)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Label Width"
        '
        'txtVertPitch
        '
        Me.txtVertPitch.Location = New System.Drawing.Point(258, 184)
        Me.txtVertPitch.Margin = New System.Windows.Forms.Padding(5)
        Me.txtVertPitch.Name = "txtVertPitch"
        Me.txtVertPitch.Size = New System.Drawing.Size(171, 38)
        Me.txtVertPitch.TabIndex = 17
        Me.txtVertPitch.Text = "2"
        '
        'txtHorizPitch
        '
        Me.txtHorizPitch.Location = New System.Drawing.Point(258, 130)
        Me.txtHorizPitch.Margin = New System.Windows.Forms.Padding(5)
        Me.txtHorizPitch.Name = "txtHorizPitch"
        Me.txtHorizPitch.Size = New System.Drawing.Size(171, 38)
        Me.txtHorizPitch.TabIndex = 16
        Me.txtHorizPitch.Text = "4.14"
        '
        'txtSideMargin
        '
        Me.txtSideMargin.Location = New System.Drawing.Point(258, 82)
        Me.txtSideMargin.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSideMargin.Name = "txtSideMargin"
        Me.txtSideMargin.Size = New System.Drawing.Size(171, 38)
        Me.txtSideMargin.TabIndex = 15
        Me.txtSideMargin.Text = ".18"
        '
        'txtTopMargin
        '
        Me.txtTopMargin.Location = New System.Drawing.Point(258, 29)
        Me.txtTopMargin.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTopMargin.Name = "txtTopMargin"
        Me.txtTopMargin.Size = New System.Drawing.Size(171, 38)
        Me.txtTopMargin.TabIndex = 14
        Me.txtTopMargin.Text = ".5"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 189)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(181, 32)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Vertical Pitch"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 139)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(214, 32)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Horizontal Pitch"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 87)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 32)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Side Margin"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 32)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Top Margin"
        '
        'cbolblName
        '
        Me.cbolblName.FormattingEnabled = True
        Me.cbolblName.Location = New System.Drawing.Point(63, 417)
        Me.cbolblName.Name = "cbolblName"
        Me.cbolblName.Size = New System.Drawing.Size(437, 39)
        Me.cbolblName.TabIndex = 23
        '
        'cboBarcodeType
        '
        Me.cboBarcodeType.FormattingEnabled = True
        Me.cboBarcodeType.Location = New System.Drawing.Point(533, 417)
        Me.cboBarcodeType.Name = "cboBarcodeType"
        Me.cboBarcodeType.Size = New System.Drawing.Size(437, 39)
        Me.cboBarcodeType.TabIndex = 24
        '
        'frmPrintLabels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1032, 1155)
        Me.Controls.Add(Me.cboBarcodeType)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSavelbl)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbolblName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrintLabels"
        Me.Text = "frmPrintLabels"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboInfoStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtInfoFontSize As System.Windows.Forms.TextBox
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents cboInfoFontName As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboTitlStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnSavelbl As System.Windows.Forms.Button
    Friend WithEvents cboTiltFontName As System.Windows.Forms.ComboBox
    Friend WithEvents txtTitleFontSize As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNoDown As System.Windows.Forms.TextBox
    Friend WithEvents txtNoAcross As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVertPitch As System.Windows.Forms.TextBox
    Friend WithEvents txtHorizPitch As System.Windows.Forms.TextBox
    Friend WithEvents txtSideMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbolblName As System.Windows.Forms.ComboBox
    Friend WithEvents cboBarcodeType As System.Windows.Forms.ComboBox
End Class
