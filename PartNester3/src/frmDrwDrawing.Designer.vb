<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmdrwDrawing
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Move = New System.Windows.Forms.TabPage()
        Me.grpMove = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMoveZ = New System.Windows.Forms.TextBox()
        Me.txtMoveY = New System.Windows.Forms.TextBox()
        Me.txtMoveX = New System.Windows.Forms.TextBox()
        Me.btnMove = New System.Windows.Forms.Button()
        Me.optRelitive = New System.Windows.Forms.RadioButton()
        Me.optAbsolute = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Copy = New System.Windows.Forms.TabPage()
        Me.grpCopy = New System.Windows.Forms.GroupBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCopyZ = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCopyY = New System.Windows.Forms.TextBox()
        Me.txtCopyX = New System.Windows.Forms.TextBox()
        Me.optCopyRelitive = New System.Windows.Forms.RadioButton()
        Me.optCopyAbsolute = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Offset = New System.Windows.Forms.TabPage()
        Me.grpOffset = New System.Windows.Forms.GroupBox()
        Me.btnOffset = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOffsetDistance = New System.Windows.Forms.TextBox()
        Me.optoffsetBoth = New System.Windows.Forms.RadioButton()
        Me.optoffsetInside = New System.Windows.Forms.RadioButton()
        Me.optoffsetOut = New System.Windows.Forms.RadioButton()
        Me.General = New System.Windows.Forms.TabPage()
        Me.grpGeneral = New System.Windows.Forms.GroupBox()
        Me.lblHelp = New System.Windows.Forms.TextBox()
        Me.btnGeneralOK = New System.Windows.Forms.Button()
        Me.txtGeneral = New System.Windows.Forms.TextBox()
        Me.lblGeneralInfo = New System.Windows.Forms.Label()
        Me.Stretch = New System.Windows.Forms.TabPage()
        Me.grpStretch = New System.Windows.Forms.GroupBox()
        Me.btnStretch = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtStretchZ = New System.Windows.Forms.TextBox()
        Me.txtStretchY = New System.Windows.Forms.TextBox()
        Me.txtStretchX = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.Move.SuspendLayout()
        Me.grpMove.SuspendLayout()
        Me.Copy.SuspendLayout()
        Me.grpCopy.SuspendLayout()
        Me.Offset.SuspendLayout()
        Me.grpOffset.SuspendLayout()
        Me.General.SuspendLayout()
        Me.grpGeneral.SuspendLayout()
        Me.Stretch.SuspendLayout()
        Me.grpStretch.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Move)
        Me.TabControl1.Controls.Add(Me.Copy)
        Me.TabControl1.Controls.Add(Me.Offset)
        Me.TabControl1.Controls.Add(Me.General)
        Me.TabControl1.Controls.Add(Me.Stretch)
        Me.TabControl1.Location = New System.Drawing.Point(16, 17)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(381, 706)
        Me.TabControl1.TabIndex = 2
        '
        'Move
        '
        Me.Move.AutoScroll = True
        Me.Move.Controls.Add(Me.grpMove)
        Me.Move.Location = New System.Drawing.Point(4, 29)
        Me.Move.Name = "Move"
        Me.Move.Padding = New System.Windows.Forms.Padding(3)
        Me.Move.Size = New System.Drawing.Size(373, 673)
        Me.Move.TabIndex = 0
        Me.Move.Text = "Move"
        Me.Move.UseVisualStyleBackColor = True
        '
        'grpMove
        '
        Me.grpMove.Controls.Add(Me.Label4)
        Me.grpMove.Controls.Add(Me.Label3)
        Me.grpMove.Controls.Add(Me.Label1)
        Me.grpMove.Controls.Add(Me.txtMoveZ)
        Me.grpMove.Controls.Add(Me.txtMoveY)
        Me.grpMove.Controls.Add(Me.txtMoveX)
        Me.grpMove.Controls.Add(Me.btnMove)
        Me.grpMove.Controls.Add(Me.optRelitive)
        Me.grpMove.Controls.Add(Me.optAbsolute)
        Me.grpMove.Controls.Add(Me.Label2)
        Me.grpMove.Location = New System.Drawing.Point(15, 12)
        Me.grpMove.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpMove.Name = "grpMove"
        Me.grpMove.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpMove.Size = New System.Drawing.Size(336, 298)
        Me.grpMove.TabIndex = 1
        Me.grpMove.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(213, 110)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Z"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(110, 109)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Y"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 109)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "X"
        '
        'txtMoveZ
        '
        Me.txtMoveZ.Location = New System.Drawing.Point(235, 106)
        Me.txtMoveZ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMoveZ.Name = "txtMoveZ"
        Me.txtMoveZ.Size = New System.Drawing.Size(64, 26)
        Me.txtMoveZ.TabIndex = 11
        '
        'txtMoveY
        '
        Me.txtMoveY.Location = New System.Drawing.Point(136, 105)
        Me.txtMoveY.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMoveY.Name = "txtMoveY"
        Me.txtMoveY.Size = New System.Drawing.Size(64, 26)
        Me.txtMoveY.TabIndex = 10
        '
        'txtMoveX
        '
        Me.txtMoveX.Location = New System.Drawing.Point(34, 105)
        Me.txtMoveX.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMoveX.Name = "txtMoveX"
        Me.txtMoveX.Size = New System.Drawing.Size(64, 26)
        Me.txtMoveX.TabIndex = 9
        '
        'btnMove
        '
        Me.btnMove.Location = New System.Drawing.Point(216, 171)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(102, 46)
        Me.btnMove.TabIndex = 8
        Me.btnMove.Text = "Move"
        Me.btnMove.UseVisualStyleBackColor = True
        '
        'optRelitive
        '
        Me.optRelitive.AutoSize = True
        Me.optRelitive.Checked = True
        Me.optRelitive.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optRelitive.Location = New System.Drawing.Point(122, 49)
        Me.optRelitive.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optRelitive.Name = "optRelitive"
        Me.optRelitive.Size = New System.Drawing.Size(85, 24)
        Me.optRelitive.TabIndex = 7
        Me.optRelitive.TabStop = True
        Me.optRelitive.Text = "Relitive"
        Me.optRelitive.UseVisualStyleBackColor = True
        '
        'optAbsolute
        '
        Me.optAbsolute.AutoSize = True
        Me.optAbsolute.Location = New System.Drawing.Point(14, 49)
        Me.optAbsolute.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optAbsolute.Name = "optAbsolute"
        Me.optAbsolute.Size = New System.Drawing.Size(97, 24)
        Me.optAbsolute.TabIndex = 6
        Me.optAbsolute.Text = "Absolute"
        Me.optAbsolute.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Move Type"
        '
        'Copy
        '
        Me.Copy.AutoScroll = True
        Me.Copy.Controls.Add(Me.grpCopy)
        Me.Copy.Location = New System.Drawing.Point(4, 29)
        Me.Copy.Name = "Copy"
        Me.Copy.Padding = New System.Windows.Forms.Padding(3)
        Me.Copy.Size = New System.Drawing.Size(373, 673)
        Me.Copy.TabIndex = 1
        Me.Copy.Text = "Copy"
        Me.Copy.UseVisualStyleBackColor = True
        '
        'grpCopy
        '
        Me.grpCopy.Controls.Add(Me.btnCopy)
        Me.grpCopy.Controls.Add(Me.Label10)
        Me.grpCopy.Controls.Add(Me.txtCopyZ)
        Me.grpCopy.Controls.Add(Me.Label6)
        Me.grpCopy.Controls.Add(Me.Label7)
        Me.grpCopy.Controls.Add(Me.txtCopyY)
        Me.grpCopy.Controls.Add(Me.txtCopyX)
        Me.grpCopy.Controls.Add(Me.optCopyRelitive)
        Me.grpCopy.Controls.Add(Me.optCopyAbsolute)
        Me.grpCopy.Controls.Add(Me.Label8)
        Me.grpCopy.Location = New System.Drawing.Point(6, 6)
        Me.grpCopy.Name = "grpCopy"
        Me.grpCopy.Size = New System.Drawing.Size(361, 390)
        Me.grpCopy.TabIndex = 27
        Me.grpCopy.TabStop = False
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(201, 299)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(102, 46)
        Me.btnCopy.TabIndex = 30
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(231, 101)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 20)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Z"
        '
        'txtCopyZ
        '
        Me.txtCopyZ.Location = New System.Drawing.Point(253, 97)
        Me.txtCopyZ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCopyZ.Name = "txtCopyZ"
        Me.txtCopyZ.Size = New System.Drawing.Size(64, 26)
        Me.txtCopyZ.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(124, 103)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 20)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Y"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 103)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 20)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "X"
        '
        'txtCopyY
        '
        Me.txtCopyY.Location = New System.Drawing.Point(150, 99)
        Me.txtCopyY.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCopyY.Name = "txtCopyY"
        Me.txtCopyY.Size = New System.Drawing.Size(64, 26)
        Me.txtCopyY.TabIndex = 25
        '
        'txtCopyX
        '
        Me.txtCopyX.Location = New System.Drawing.Point(48, 99)
        Me.txtCopyX.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCopyX.Name = "txtCopyX"
        Me.txtCopyX.Size = New System.Drawing.Size(64, 26)
        Me.txtCopyX.TabIndex = 24
        '
        'optCopyRelitive
        '
        Me.optCopyRelitive.AutoSize = True
        Me.optCopyRelitive.Checked = True
        Me.optCopyRelitive.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optCopyRelitive.Location = New System.Drawing.Point(123, 56)
        Me.optCopyRelitive.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optCopyRelitive.Name = "optCopyRelitive"
        Me.optCopyRelitive.Size = New System.Drawing.Size(85, 24)
        Me.optCopyRelitive.TabIndex = 19
        Me.optCopyRelitive.TabStop = True
        Me.optCopyRelitive.Text = "Relitive"
        Me.optCopyRelitive.UseVisualStyleBackColor = True
        '
        'optCopyAbsolute
        '
        Me.optCopyAbsolute.AutoSize = True
        Me.optCopyAbsolute.Location = New System.Drawing.Point(15, 56)
        Me.optCopyAbsolute.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optCopyAbsolute.Name = "optCopyAbsolute"
        Me.optCopyAbsolute.Size = New System.Drawing.Size(97, 24)
        Me.optCopyAbsolute.TabIndex = 18
        Me.optCopyAbsolute.Text = "Absolute"
        Me.optCopyAbsolute.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 22)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 20)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Copy Type"
        '
        'Offset
        '
        Me.Offset.Controls.Add(Me.grpOffset)
        Me.Offset.Location = New System.Drawing.Point(4, 29)
        Me.Offset.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Offset.Name = "Offset"
        Me.Offset.Size = New System.Drawing.Size(373, 673)
        Me.Offset.TabIndex = 2
        Me.Offset.Text = "Offset"
        Me.Offset.UseVisualStyleBackColor = True
        '
        'grpOffset
        '
        Me.grpOffset.Controls.Add(Me.btnOffset)
        Me.grpOffset.Controls.Add(Me.Label5)
        Me.grpOffset.Controls.Add(Me.txtOffsetDistance)
        Me.grpOffset.Controls.Add(Me.optoffsetBoth)
        Me.grpOffset.Controls.Add(Me.optoffsetInside)
        Me.grpOffset.Controls.Add(Me.optoffsetOut)
        Me.grpOffset.Location = New System.Drawing.Point(11, 22)
        Me.grpOffset.Name = "grpOffset"
        Me.grpOffset.Size = New System.Drawing.Size(347, 321)
        Me.grpOffset.TabIndex = 0
        Me.grpOffset.TabStop = False
        '
        'btnOffset
        '
        Me.btnOffset.Location = New System.Drawing.Point(228, 261)
        Me.btnOffset.Name = "btnOffset"
        Me.btnOffset.Size = New System.Drawing.Size(83, 43)
        Me.btnOffset.TabIndex = 5
        Me.btnOffset.Text = "Offset"
        Me.btnOffset.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Distance"
        '
        'txtOffsetDistance
        '
        Me.txtOffsetDistance.Location = New System.Drawing.Point(107, 131)
        Me.txtOffsetDistance.Name = "txtOffsetDistance"
        Me.txtOffsetDistance.Size = New System.Drawing.Size(95, 26)
        Me.txtOffsetDistance.TabIndex = 3
        '
        'optoffsetBoth
        '
        Me.optoffsetBoth.AutoSize = True
        Me.optoffsetBoth.Location = New System.Drawing.Point(33, 94)
        Me.optoffsetBoth.Name = "optoffsetBoth"
        Me.optoffsetBoth.Size = New System.Drawing.Size(68, 24)
        Me.optoffsetBoth.TabIndex = 2
        Me.optoffsetBoth.TabStop = True
        Me.optoffsetBoth.Text = "Both"
        Me.optoffsetBoth.UseVisualStyleBackColor = True
        '
        'optoffsetInside
        '
        Me.optoffsetInside.AutoSize = True
        Me.optoffsetInside.Location = New System.Drawing.Point(33, 64)
        Me.optoffsetInside.Name = "optoffsetInside"
        Me.optoffsetInside.Size = New System.Drawing.Size(77, 24)
        Me.optoffsetInside.TabIndex = 1
        Me.optoffsetInside.TabStop = True
        Me.optoffsetInside.Text = "Inside"
        Me.optoffsetInside.UseVisualStyleBackColor = True
        '
        'optoffsetOut
        '
        Me.optoffsetOut.AutoSize = True
        Me.optoffsetOut.Location = New System.Drawing.Point(33, 34)
        Me.optoffsetOut.Name = "optoffsetOut"
        Me.optoffsetOut.Size = New System.Drawing.Size(89, 24)
        Me.optoffsetOut.TabIndex = 0
        Me.optoffsetOut.TabStop = True
        Me.optoffsetOut.Text = "Outside"
        Me.optoffsetOut.UseVisualStyleBackColor = True
        '
        'General
        '
        Me.General.Controls.Add(Me.grpGeneral)
        Me.General.Location = New System.Drawing.Point(4, 29)
        Me.General.Name = "General"
        Me.General.Size = New System.Drawing.Size(373, 673)
        Me.General.TabIndex = 3
        Me.General.Text = "General"
        Me.General.UseVisualStyleBackColor = True
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.lblHelp)
        Me.grpGeneral.Controls.Add(Me.btnGeneralOK)
        Me.grpGeneral.Controls.Add(Me.txtGeneral)
        Me.grpGeneral.Controls.Add(Me.lblGeneralInfo)
        Me.grpGeneral.Location = New System.Drawing.Point(9, 14)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(353, 450)
        Me.grpGeneral.TabIndex = 0
        Me.grpGeneral.TabStop = False
        '
        'lblHelp
        '
        Me.lblHelp.Enabled = False
        Me.lblHelp.Location = New System.Drawing.Point(27, 225)
        Me.lblHelp.Multiline = True
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(311, 162)
        Me.lblHelp.TabIndex = 4
        '
        'btnGeneralOK
        '
        Me.btnGeneralOK.Location = New System.Drawing.Point(215, 183)
        Me.btnGeneralOK.Name = "btnGeneralOK"
        Me.btnGeneralOK.Size = New System.Drawing.Size(70, 31)
        Me.btnGeneralOK.TabIndex = 2
        Me.btnGeneralOK.Text = "OK"
        Me.btnGeneralOK.UseVisualStyleBackColor = True
        '
        'txtGeneral
        '
        Me.txtGeneral.Location = New System.Drawing.Point(40, 122)
        Me.txtGeneral.Name = "txtGeneral"
        Me.txtGeneral.Size = New System.Drawing.Size(246, 26)
        Me.txtGeneral.TabIndex = 1
        '
        'lblGeneralInfo
        '
        Me.lblGeneralInfo.AutoSize = True
        Me.lblGeneralInfo.Location = New System.Drawing.Point(21, 22)
        Me.lblGeneralInfo.Name = "lblGeneralInfo"
        Me.lblGeneralInfo.Size = New System.Drawing.Size(57, 20)
        Me.lblGeneralInfo.TabIndex = 0
        Me.lblGeneralInfo.Text = "Label9"
        '
        'Stretch
        '
        Me.Stretch.Controls.Add(Me.grpStretch)
        Me.Stretch.Location = New System.Drawing.Point(4, 29)
        Me.Stretch.Name = "Stretch"
        Me.Stretch.Size = New System.Drawing.Size(373, 673)
        Me.Stretch.TabIndex = 4
        Me.Stretch.Text = "Stretch"
        Me.Stretch.UseVisualStyleBackColor = True
        '
        'grpStretch
        '
        Me.grpStretch.Controls.Add(Me.btnStretch)
        Me.grpStretch.Controls.Add(Me.Label9)
        Me.grpStretch.Controls.Add(Me.Label11)
        Me.grpStretch.Controls.Add(Me.Label12)
        Me.grpStretch.Controls.Add(Me.txtStretchZ)
        Me.grpStretch.Controls.Add(Me.txtStretchY)
        Me.grpStretch.Controls.Add(Me.txtStretchX)
        Me.grpStretch.Location = New System.Drawing.Point(17, 17)
        Me.grpStretch.Name = "grpStretch"
        Me.grpStretch.Size = New System.Drawing.Size(338, 323)
        Me.grpStretch.TabIndex = 0
        Me.grpStretch.TabStop = False
        '
        'btnStretch
        '
        Me.btnStretch.Location = New System.Drawing.Point(210, 101)
        Me.btnStretch.Name = "btnStretch"
        Me.btnStretch.Size = New System.Drawing.Size(94, 38)
        Me.btnStretch.TabIndex = 21
        Me.btnStretch.Text = "Stretch"
        Me.btnStretch.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(219, 45)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 20)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Z"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(116, 44)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 20)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Y"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 44)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 20)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "X"
        '
        'txtStretchZ
        '
        Me.txtStretchZ.Location = New System.Drawing.Point(241, 41)
        Me.txtStretchZ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtStretchZ.Name = "txtStretchZ"
        Me.txtStretchZ.Size = New System.Drawing.Size(64, 26)
        Me.txtStretchZ.TabIndex = 17
        '
        'txtStretchY
        '
        Me.txtStretchY.Location = New System.Drawing.Point(142, 40)
        Me.txtStretchY.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtStretchY.Name = "txtStretchY"
        Me.txtStretchY.Size = New System.Drawing.Size(64, 26)
        Me.txtStretchY.TabIndex = 16
        '
        'txtStretchX
        '
        Me.txtStretchX.Location = New System.Drawing.Point(40, 40)
        Me.txtStretchX.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtStretchX.Name = "txtStretchX"
        Me.txtStretchX.Size = New System.Drawing.Size(64, 26)
        Me.txtStretchX.TabIndex = 15
        '
        'frmdrwDrawing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 1460)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmdrwDrawing"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.Text = "frmdrwMove"
        Me.TabControl1.ResumeLayout(False)
        Me.Move.ResumeLayout(False)
        Me.grpMove.ResumeLayout(False)
        Me.grpMove.PerformLayout()
        Me.Copy.ResumeLayout(False)
        Me.grpCopy.ResumeLayout(False)
        Me.grpCopy.PerformLayout()
        Me.Offset.ResumeLayout(False)
        Me.grpOffset.ResumeLayout(False)
        Me.grpOffset.PerformLayout()
        Me.General.ResumeLayout(False)
        Me.grpGeneral.ResumeLayout(False)
        Me.grpGeneral.PerformLayout()
        Me.Stretch.ResumeLayout(False)
        Me.grpStretch.ResumeLayout(False)
        Me.grpStretch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents Move As TabPage
    Friend WithEvents Offset As TabPage
    Friend WithEvents grpMove As GroupBox
    Friend WithEvents btnMove As Button
    Friend WithEvents optRelitive As RadioButton
    Friend WithEvents optAbsolute As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMoveZ As TextBox
    Friend WithEvents txtMoveY As TextBox
    Friend WithEvents txtMoveX As TextBox
    Friend WithEvents Copy As TabPage
    Friend WithEvents grpCopy As GroupBox
    Friend WithEvents btnCopy As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents txtCopyZ As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCopyY As TextBox
    Friend WithEvents txtCopyX As TextBox
    Friend WithEvents optCopyRelitive As RadioButton
    Friend WithEvents optCopyAbsolute As RadioButton
    Friend WithEvents Label8 As Label
    Friend WithEvents grpOffset As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtOffsetDistance As TextBox
    Friend WithEvents optoffsetBoth As RadioButton
    Friend WithEvents optoffsetInside As RadioButton
    Friend WithEvents optoffsetOut As RadioButton
    Friend WithEvents btnOffset As Button
    Friend WithEvents General As TabPage
    Friend WithEvents grpGeneral As GroupBox
    Friend WithEvents lblGeneralInfo As Label
    Friend WithEvents Stretch As TabPage
    Friend WithEvents txtGeneral As TextBox
    Friend WithEvents btnGeneralOK As Button
    Friend WithEvents lblHelp As TextBox
    Friend WithEvents grpStretch As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtStretchZ As TextBox
    Friend WithEvents txtStretchY As TextBox
    Friend WithEvents txtStretchX As TextBox
    Friend WithEvents btnStretch As Button
End Class
