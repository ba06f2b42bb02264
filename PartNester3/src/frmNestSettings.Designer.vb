<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNestSettings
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
        Me.btnWaste = New System.Windows.Forms.Button()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSheetZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMaterialName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSheetY = New System.Windows.Forms.TextBox()
        Me.txtSheetX = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkLinkParts = New System.Windows.Forms.CheckBox()
        Me.chkBeamSaw = New System.Windows.Forms.CheckBox()
        Me.optFirstX = New System.Windows.Forms.RadioButton()
        Me.optFirstY = New System.Windows.Forms.RadioButton()
        Me.optPanelSaw = New System.Windows.Forms.RadioButton()
        Me.optNested = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.optGrainWidth = New System.Windows.Forms.RadioButton()
        Me.optGrainLength = New System.Windows.Forms.RadioButton()
        Me.chkAllowRotation = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTrimEdge = New System.Windows.Forms.TextBox()
        Me.txtPartSpacing = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnPost = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.optPlungeLR = New System.Windows.Forms.RadioButton()
        Me.optPlungeUR = New System.Windows.Forms.RadioButton()
        Me.optPlungeC = New System.Windows.Forms.RadioButton()
        Me.optPlungeLL = New System.Windows.Forms.RadioButton()
        Me.optPlungeUL = New System.Windows.Forms.RadioButton()
        Me.optPlungeStd = New System.Windows.Forms.RadioButton()
        Me.gbCutOrder = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.optNestingLR = New System.Windows.Forms.RadioButton()
        Me.optNestingLL = New System.Windows.Forms.RadioButton()
        Me.optNestingUR = New System.Windows.Forms.RadioButton()
        Me.optNestingUL = New System.Windows.Forms.RadioButton()
        Me.optBottomTop = New System.Windows.Forms.RadioButton()
        Me.optLeftRight = New System.Windows.Forms.RadioButton()
        Me.optSqrFoot = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOnionSkin = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkMirrorY = New System.Windows.Forms.CheckBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.chkSheetImages = New System.Windows.Forms.CheckBox()
        Me.chkMachineComp = New System.Windows.Forms.CheckBox()
        Me.chkPositvePlunge = New System.Windows.Forms.CheckBox()
        Me.chkDrillFile2 = New System.Windows.Forms.CheckBox()
        Me.chkIsMetric = New System.Windows.Forms.CheckBox()
        Me.chkSingleFile = New System.Windows.Forms.CheckBox()
        Me.chkZZero = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.optMachineLR = New System.Windows.Forms.RadioButton()
        Me.optMachineLL = New System.Windows.Forms.RadioButton()
        Me.optMachineUR = New System.Windows.Forms.RadioButton()
        Me.optMachineUL = New System.Windows.Forms.RadioButton()
        Me.txtOffsetY = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtOffSetX = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtSafeZ = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHomeZ = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtHomeY = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtHomeX = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.gbCutOrder.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnWaste)
        Me.GroupBox1.Controls.Add(Me.btnMaterial)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtSheetZ)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtMaterialName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSheetY)
        Me.GroupBox1.Controls.Add(Me.txtSheetX)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(231, 254)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Material"
        '
        'btnWaste
        '
        Me.btnWaste.Location = New System.Drawing.Point(21, 214)
        Me.btnWaste.Margin = New System.Windows.Forms.Padding(2)
        Me.btnWaste.Name = "btnWaste"
        Me.btnWaste.Size = New System.Drawing.Size(165, 32)
        Me.btnWaste.TabIndex = 16
        Me.btnWaste.Text = "Waste"
        Me.btnWaste.UseVisualStyleBackColor = True
        '
        'btnMaterial
        '
        Me.btnMaterial.Location = New System.Drawing.Point(22, 174)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(164, 35)
        Me.btnMaterial.TabIndex = 10
        Me.btnMaterial.Text = "Material List"
        Me.btnMaterial.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 20)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Depth (Z)"
        '
        'txtSheetZ
        '
        Me.txtSheetZ.Location = New System.Drawing.Point(105, 135)
        Me.txtSheetZ.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSheetZ.Name = "txtSheetZ"
        Me.txtSheetZ.Size = New System.Drawing.Size(80, 26)
        Me.txtSheetZ.TabIndex = 8
        Me.txtSheetZ.Tag = "Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 20)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Name"
        '
        'txtMaterialName
        '
        Me.txtMaterialName.Location = New System.Drawing.Point(105, 34)
        Me.txtMaterialName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMaterialName.Name = "txtMaterialName"
        Me.txtMaterialName.Size = New System.Drawing.Size(80, 26)
        Me.txtMaterialName.TabIndex = 6
        Me.txtMaterialName.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Width (Y)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Length (X)"
        '
        'txtSheetY
        '
        Me.txtSheetY.Location = New System.Drawing.Point(105, 102)
        Me.txtSheetY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSheetY.Name = "txtSheetY"
        Me.txtSheetY.Size = New System.Drawing.Size(80, 26)
        Me.txtSheetY.TabIndex = 3
        Me.txtSheetY.Tag = "Number"
        '
        'txtSheetX
        '
        Me.txtSheetX.Location = New System.Drawing.Point(105, 68)
        Me.txtSheetX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSheetX.Name = "txtSheetX"
        Me.txtSheetX.Size = New System.Drawing.Size(80, 26)
        Me.txtSheetX.TabIndex = 2
        Me.txtSheetX.Tag = "Number"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkLinkParts)
        Me.GroupBox2.Controls.Add(Me.chkBeamSaw)
        Me.GroupBox2.Controls.Add(Me.optFirstX)
        Me.GroupBox2.Controls.Add(Me.optFirstY)
        Me.GroupBox2.Controls.Add(Me.optPanelSaw)
        Me.GroupBox2.Controls.Add(Me.optNested)
        Me.GroupBox2.Location = New System.Drawing.Point(258, 294)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(262, 209)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sort Options"
        '
        'chkLinkParts
        '
        Me.chkLinkParts.AutoSize = True
        Me.chkLinkParts.Location = New System.Drawing.Point(15, 152)
        Me.chkLinkParts.Name = "chkLinkParts"
        Me.chkLinkParts.Size = New System.Drawing.Size(105, 24)
        Me.chkLinkParts.TabIndex = 57
        Me.chkLinkParts.Text = "Link Parts"
        Me.chkLinkParts.UseVisualStyleBackColor = True
        '
        'chkBeamSaw
        '
        Me.chkBeamSaw.AutoSize = True
        Me.chkBeamSaw.Location = New System.Drawing.Point(15, 122)
        Me.chkBeamSaw.Name = "chkBeamSaw"
        Me.chkBeamSaw.Size = New System.Drawing.Size(194, 24)
        Me.chkBeamSaw.TabIndex = 56
        Me.chkBeamSaw.Text = "Collect BeamSaw cuts"
        Me.chkBeamSaw.UseVisualStyleBackColor = True
        '
        'optFirstX
        '
        Me.optFirstX.AutoSize = True
        Me.optFirstX.Location = New System.Drawing.Point(111, 83)
        Me.optFirstX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optFirstX.Name = "optFirstX"
        Me.optFirstX.Size = New System.Drawing.Size(80, 24)
        Me.optFirstX.TabIndex = 3
        Me.optFirstX.TabStop = True
        Me.optFirstX.Text = "First X"
        Me.optFirstX.UseVisualStyleBackColor = True
        '
        'optFirstY
        '
        Me.optFirstY.AutoSize = True
        Me.optFirstY.Location = New System.Drawing.Point(15, 83)
        Me.optFirstY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optFirstY.Name = "optFirstY"
        Me.optFirstY.Size = New System.Drawing.Size(80, 24)
        Me.optFirstY.TabIndex = 2
        Me.optFirstY.TabStop = True
        Me.optFirstY.Text = "First Y"
        Me.optFirstY.UseVisualStyleBackColor = True
        '
        'optPanelSaw
        '
        Me.optPanelSaw.AutoSize = True
        Me.optPanelSaw.Location = New System.Drawing.Point(105, 38)
        Me.optPanelSaw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPanelSaw.Name = "optPanelSaw"
        Me.optPanelSaw.Size = New System.Drawing.Size(109, 24)
        Me.optPanelSaw.TabIndex = 1
        Me.optPanelSaw.TabStop = True
        Me.optPanelSaw.Text = "Panel Saw"
        Me.optPanelSaw.UseVisualStyleBackColor = True
        '
        'optNested
        '
        Me.optNested.AutoSize = True
        Me.optNested.Location = New System.Drawing.Point(15, 38)
        Me.optNested.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optNested.Name = "optNested"
        Me.optNested.Size = New System.Drawing.Size(85, 24)
        Me.optNested.TabIndex = 0
        Me.optNested.TabStop = True
        Me.optNested.Text = "Nested"
        Me.optNested.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox3.Controls.Add(Me.optGrainWidth)
        Me.GroupBox3.Controls.Add(Me.optGrainLength)
        Me.GroupBox3.Controls.Add(Me.chkAllowRotation)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtTrimEdge)
        Me.GroupBox3.Controls.Add(Me.txtPartSpacing)
        Me.GroupBox3.Location = New System.Drawing.Point(258, 15)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(262, 269)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Layout Options"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 232)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(138, 20)
        Me.Label16.TabIndex = 47
        Me.Label16.Text = "Optimization Level"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(158, 230)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(98, 26)
        Me.NumericUpDown1.TabIndex = 46
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optGrainWidth
        '
        Me.optGrainWidth.AutoSize = True
        Me.optGrainWidth.Location = New System.Drawing.Point(36, 192)
        Me.optGrainWidth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optGrainWidth.Name = "optGrainWidth"
        Me.optGrainWidth.Size = New System.Drawing.Size(186, 24)
        Me.optGrainWidth.TabIndex = 9
        Me.optGrainWidth.TabStop = True
        Me.optGrainWidth.Text = "Grain parallel to width"
        Me.optGrainWidth.UseVisualStyleBackColor = True
        '
        'optGrainLength
        '
        Me.optGrainLength.AutoSize = True
        Me.optGrainLength.Location = New System.Drawing.Point(36, 165)
        Me.optGrainLength.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optGrainLength.Name = "optGrainLength"
        Me.optGrainLength.Size = New System.Drawing.Size(193, 24)
        Me.optGrainLength.TabIndex = 8
        Me.optGrainLength.TabStop = True
        Me.optGrainLength.Text = "Grain parallel to length"
        Me.optGrainLength.UseVisualStyleBackColor = True
        '
        'chkAllowRotation
        '
        Me.chkAllowRotation.AutoSize = True
        Me.chkAllowRotation.Location = New System.Drawing.Point(51, 125)
        Me.chkAllowRotation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkAllowRotation.Name = "chkAllowRotation"
        Me.chkAllowRotation.Size = New System.Drawing.Size(137, 24)
        Me.chkAllowRotation.TabIndex = 7
        Me.chkAllowRotation.Text = "Allow Rotation"
        Me.chkAllowRotation.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Edge trim"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Part Spacing"
        '
        'txtTrimEdge
        '
        Me.txtTrimEdge.Location = New System.Drawing.Point(136, 80)
        Me.txtTrimEdge.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTrimEdge.Name = "txtTrimEdge"
        Me.txtTrimEdge.Size = New System.Drawing.Size(92, 26)
        Me.txtTrimEdge.TabIndex = 1
        Me.txtTrimEdge.Tag = "Number"
        '
        'txtPartSpacing
        '
        Me.txtPartSpacing.Location = New System.Drawing.Point(136, 42)
        Me.txtPartSpacing.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPartSpacing.Name = "txtPartSpacing"
        Me.txtPartSpacing.Size = New System.Drawing.Size(92, 26)
        Me.txtPartSpacing.TabIndex = 0
        Me.txtPartSpacing.Tag = "Number"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnPost)
        Me.GroupBox4.Controls.Add(Me.GroupBox9)
        Me.GroupBox4.Controls.Add(Me.gbCutOrder)
        Me.GroupBox4.Controls.Add(Me.GroupBox8)
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Location = New System.Drawing.Point(537, 15)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox4.Size = New System.Drawing.Size(640, 488)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Tool Path"
        '
        'btnPost
        '
        Me.btnPost.Location = New System.Drawing.Point(10, 26)
        Me.btnPost.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(192, 34)
        Me.btnPost.TabIndex = 54
        Me.btnPost.Text = "Setup Post"
        Me.btnPost.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.optPlungeLR)
        Me.GroupBox9.Controls.Add(Me.optPlungeUR)
        Me.GroupBox9.Controls.Add(Me.optPlungeC)
        Me.GroupBox9.Controls.Add(Me.optPlungeLL)
        Me.GroupBox9.Controls.Add(Me.optPlungeUL)
        Me.GroupBox9.Controls.Add(Me.optPlungeStd)
        Me.GroupBox9.Location = New System.Drawing.Point(24, 108)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox9.Size = New System.Drawing.Size(300, 160)
        Me.GroupBox9.TabIndex = 53
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Plunge point"
        '
        'optPlungeLR
        '
        Me.optPlungeLR.AutoSize = True
        Me.optPlungeLR.Location = New System.Drawing.Point(165, 102)
        Me.optPlungeLR.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPlungeLR.Name = "optPlungeLR"
        Me.optPlungeLR.Size = New System.Drawing.Size(119, 24)
        Me.optPlungeLR.TabIndex = 5
        Me.optPlungeLR.TabStop = True
        Me.optPlungeLR.Text = "Lower Right"
        Me.optPlungeLR.UseVisualStyleBackColor = True
        '
        'optPlungeUR
        '
        Me.optPlungeUR.AutoSize = True
        Me.optPlungeUR.Location = New System.Drawing.Point(165, 66)
        Me.optPlungeUR.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPlungeUR.Name = "optPlungeUR"
        Me.optPlungeUR.Size = New System.Drawing.Size(120, 24)
        Me.optPlungeUR.TabIndex = 4
        Me.optPlungeUR.TabStop = True
        Me.optPlungeUR.Text = "Upper Right"
        Me.optPlungeUR.UseVisualStyleBackColor = True
        '
        'optPlungeC
        '
        Me.optPlungeC.AutoSize = True
        Me.optPlungeC.Location = New System.Drawing.Point(163, 26)
        Me.optPlungeC.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPlungeC.Name = "optPlungeC"
        Me.optPlungeC.Size = New System.Drawing.Size(82, 24)
        Me.optPlungeC.TabIndex = 3
        Me.optPlungeC.TabStop = True
        Me.optPlungeC.Text = "Center"
        Me.optPlungeC.UseVisualStyleBackColor = True
        '
        'optPlungeLL
        '
        Me.optPlungeLL.AutoSize = True
        Me.optPlungeLL.Location = New System.Drawing.Point(28, 102)
        Me.optPlungeLL.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPlungeLL.Name = "optPlungeLL"
        Me.optPlungeLL.Size = New System.Drawing.Size(81, 24)
        Me.optPlungeLL.TabIndex = 2
        Me.optPlungeLL.TabStop = True
        Me.optPlungeLL.Text = "Lower "
        Me.optPlungeLL.UseVisualStyleBackColor = True
        '
        'optPlungeUL
        '
        Me.optPlungeUL.AutoSize = True
        Me.optPlungeUL.Location = New System.Drawing.Point(28, 66)
        Me.optPlungeUL.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPlungeUL.Name = "optPlungeUL"
        Me.optPlungeUL.Size = New System.Drawing.Size(110, 24)
        Me.optPlungeUL.TabIndex = 1
        Me.optPlungeUL.TabStop = True
        Me.optPlungeUL.Text = "Upper Left"
        Me.optPlungeUL.UseVisualStyleBackColor = True
        '
        'optPlungeStd
        '
        Me.optPlungeStd.AutoSize = True
        Me.optPlungeStd.Location = New System.Drawing.Point(28, 26)
        Me.optPlungeStd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optPlungeStd.Name = "optPlungeStd"
        Me.optPlungeStd.Size = New System.Drawing.Size(100, 24)
        Me.optPlungeStd.TabIndex = 0
        Me.optPlungeStd.TabStop = True
        Me.optPlungeStd.Text = "Standard"
        Me.optPlungeStd.UseVisualStyleBackColor = True
        '
        'gbCutOrder
        '
        Me.gbCutOrder.Controls.Add(Me.GroupBox10)
        Me.gbCutOrder.Controls.Add(Me.optBottomTop)
        Me.gbCutOrder.Controls.Add(Me.optLeftRight)
        Me.gbCutOrder.Controls.Add(Me.optSqrFoot)
        Me.gbCutOrder.Location = New System.Drawing.Point(330, 105)
        Me.gbCutOrder.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gbCutOrder.Name = "gbCutOrder"
        Me.gbCutOrder.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gbCutOrder.Size = New System.Drawing.Size(294, 163)
        Me.gbCutOrder.TabIndex = 52
        Me.gbCutOrder.TabStop = False
        Me.gbCutOrder.Text = "Cut Order"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label17)
        Me.GroupBox10.Controls.Add(Me.optNestingLR)
        Me.GroupBox10.Controls.Add(Me.optNestingLL)
        Me.GroupBox10.Controls.Add(Me.optNestingUR)
        Me.GroupBox10.Controls.Add(Me.optNestingUL)
        Me.GroupBox10.Location = New System.Drawing.Point(178, 33)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(87, 97)
        Me.GroupBox10.TabIndex = 46
        Me.GroupBox10.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 45)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 20)
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "Nesting"
        '
        'optNestingLR
        '
        Me.optNestingLR.AutoSize = True
        Me.optNestingLR.Location = New System.Drawing.Point(56, 67)
        Me.optNestingLR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optNestingLR.Name = "optNestingLR"
        Me.optNestingLR.Size = New System.Drawing.Size(21, 20)
        Me.optNestingLR.TabIndex = 60
        Me.optNestingLR.TabStop = True
        Me.optNestingLR.UseVisualStyleBackColor = True
        '
        'optNestingLL
        '
        Me.optNestingLL.AutoSize = True
        Me.optNestingLL.Location = New System.Drawing.Point(8, 67)
        Me.optNestingLL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optNestingLL.Name = "optNestingLL"
        Me.optNestingLL.Size = New System.Drawing.Size(21, 20)
        Me.optNestingLL.TabIndex = 59
        Me.optNestingLL.TabStop = True
        Me.optNestingLL.UseVisualStyleBackColor = True
        '
        'optNestingUR
        '
        Me.optNestingUR.AutoSize = True
        Me.optNestingUR.Location = New System.Drawing.Point(56, 21)
        Me.optNestingUR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optNestingUR.Name = "optNestingUR"
        Me.optNestingUR.Size = New System.Drawing.Size(21, 20)
        Me.optNestingUR.TabIndex = 58
        Me.optNestingUR.TabStop = True
        Me.optNestingUR.UseVisualStyleBackColor = True
        '
        'optNestingUL
        '
        Me.optNestingUL.AutoSize = True
        Me.optNestingUL.Location = New System.Drawing.Point(8, 19)
        Me.optNestingUL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optNestingUL.Name = "optNestingUL"
        Me.optNestingUL.Size = New System.Drawing.Size(21, 20)
        Me.optNestingUL.TabIndex = 57
        Me.optNestingUL.TabStop = True
        Me.optNestingUL.UseVisualStyleBackColor = True
        '
        'optBottomTop
        '
        Me.optBottomTop.AutoSize = True
        Me.optBottomTop.Location = New System.Drawing.Point(12, 105)
        Me.optBottomTop.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optBottomTop.Name = "optBottomTop"
        Me.optBottomTop.Size = New System.Drawing.Size(135, 24)
        Me.optBottomTop.TabIndex = 2
        Me.optBottomTop.TabStop = True
        Me.optBottomTop.Text = "Bottom to Top"
        Me.optBottomTop.UseVisualStyleBackColor = True
        '
        'optLeftRight
        '
        Me.optLeftRight.AutoSize = True
        Me.optLeftRight.Location = New System.Drawing.Point(12, 69)
        Me.optLeftRight.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optLeftRight.Name = "optLeftRight"
        Me.optLeftRight.Size = New System.Drawing.Size(122, 24)
        Me.optLeftRight.TabIndex = 1
        Me.optLeftRight.TabStop = True
        Me.optLeftRight.Text = "Left to Right"
        Me.optLeftRight.UseVisualStyleBackColor = True
        '
        'optSqrFoot
        '
        Me.optSqrFoot.AutoSize = True
        Me.optSqrFoot.Location = New System.Drawing.Point(12, 37)
        Me.optSqrFoot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.optSqrFoot.Name = "optSqrFoot"
        Me.optSqrFoot.Size = New System.Drawing.Size(118, 24)
        Me.optSqrFoot.TabIndex = 0
        Me.optSqrFoot.TabStop = True
        Me.optSqrFoot.Text = "Square foot"
        Me.optSqrFoot.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.txtArea)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.txtOnionSkin)
        Me.GroupBox8.Location = New System.Drawing.Point(330, 25)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox8.Size = New System.Drawing.Size(300, 68)
        Me.GroupBox8.TabIndex = 51
        Me.GroupBox8.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(174, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 20)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "Area"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(228, 25)
        Me.txtArea.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(56, 26)
        Me.txtArea.TabIndex = 52
        Me.txtArea.Tag = "Number"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 20)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Onion Skin"
        '
        'txtOnionSkin
        '
        Me.txtOnionSkin.Location = New System.Drawing.Point(105, 25)
        Me.txtOnionSkin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtOnionSkin.Name = "txtOnionSkin"
        Me.txtOnionSkin.Size = New System.Drawing.Size(56, 26)
        Me.txtOnionSkin.TabIndex = 50
        Me.txtOnionSkin.Tag = "Number"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkMirrorY)
        Me.GroupBox7.Controls.Add(Me.txtFileName)
        Me.GroupBox7.Controls.Add(Me.chkSheetImages)
        Me.GroupBox7.Controls.Add(Me.chkMachineComp)
        Me.GroupBox7.Controls.Add(Me.chkPositvePlunge)
        Me.GroupBox7.Controls.Add(Me.chkDrillFile2)
        Me.GroupBox7.Controls.Add(Me.chkIsMetric)
        Me.GroupBox7.Controls.Add(Me.chkSingleFile)
        Me.GroupBox7.Location = New System.Drawing.Point(10, 285)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox7.Size = New System.Drawing.Size(610, 188)
        Me.GroupBox7.TabIndex = 50
        Me.GroupBox7.TabStop = False
        '
        'chkMirrorY
        '
        Me.chkMirrorY.AutoSize = True
        Me.chkMirrorY.Location = New System.Drawing.Point(248, 49)
        Me.chkMirrorY.Name = "chkMirrorY"
        Me.chkMirrorY.Size = New System.Drawing.Size(90, 24)
        Me.chkMirrorY.TabIndex = 56
        Me.chkMirrorY.Text = "Mirror Y"
        Me.chkMirrorY.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(28, 143)
        Me.txtFileName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(511, 26)
        Me.txtFileName.TabIndex = 55
        Me.txtFileName.Text = "Sheet_[sheetNo]_[FileName]_[Material]"
        '
        'chkSheetImages
        '
        Me.chkSheetImages.AutoSize = True
        Me.chkSheetImages.Location = New System.Drawing.Point(248, 111)
        Me.chkSheetImages.Name = "chkSheetImages"
        Me.chkSheetImages.Size = New System.Drawing.Size(173, 24)
        Me.chkSheetImages.TabIndex = 54
        Me.chkSheetImages.Text = "Save Sheet images"
        Me.chkSheetImages.UseVisualStyleBackColor = True
        '
        'chkMachineComp
        '
        Me.chkMachineComp.AutoSize = True
        Me.chkMachineComp.Location = New System.Drawing.Point(248, 82)
        Me.chkMachineComp.Name = "chkMachineComp"
        Me.chkMachineComp.Size = New System.Drawing.Size(202, 24)
        Me.chkMachineComp.TabIndex = 53
        Me.chkMachineComp.Text = "Machine Compensation"
        Me.chkMachineComp.UseVisualStyleBackColor = True
        '
        'chkPositvePlunge
        '
        Me.chkPositvePlunge.AutoSize = True
        Me.chkPositvePlunge.Location = New System.Drawing.Point(248, 22)
        Me.chkPositvePlunge.Name = "chkPositvePlunge"
        Me.chkPositvePlunge.Size = New System.Drawing.Size(142, 24)
        Me.chkPositvePlunge.TabIndex = 52
        Me.chkPositvePlunge.Text = "Positive Plunge"
        Me.chkPositvePlunge.UseVisualStyleBackColor = True
        '
        'chkDrillFile2
        '
        Me.chkDrillFile2.AutoSize = True
        Me.chkDrillFile2.Location = New System.Drawing.Point(33, 82)
        Me.chkDrillFile2.Name = "chkDrillFile2"
        Me.chkDrillFile2.Size = New System.Drawing.Size(90, 24)
        Me.chkDrillFile2.TabIndex = 49
        Me.chkDrillFile2.Text = "Drill File"
        Me.chkDrillFile2.UseVisualStyleBackColor = True
        '
        'chkIsMetric
        '
        Me.chkIsMetric.AutoSize = True
        Me.chkIsMetric.Location = New System.Drawing.Point(33, 51)
        Me.chkIsMetric.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkIsMetric.Name = "chkIsMetric"
        Me.chkIsMetric.Size = New System.Drawing.Size(78, 24)
        Me.chkIsMetric.TabIndex = 48
        Me.chkIsMetric.Text = "Metric"
        Me.chkIsMetric.UseVisualStyleBackColor = True
        '
        'chkSingleFile
        '
        Me.chkSingleFile.AutoSize = True
        Me.chkSingleFile.Location = New System.Drawing.Point(33, 22)
        Me.chkSingleFile.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkSingleFile.Name = "chkSingleFile"
        Me.chkSingleFile.Size = New System.Drawing.Size(174, 24)
        Me.chkSingleFile.TabIndex = 41
        Me.chkSingleFile.Text = "Single file per sheet"
        Me.chkSingleFile.UseVisualStyleBackColor = True
        '
        'chkZZero
        '
        Me.chkZZero.AutoSize = True
        Me.chkZZero.Location = New System.Drawing.Point(24, 102)
        Me.chkZZero.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkZZero.Name = "chkZZero"
        Me.chkZZero.Size = New System.Drawing.Size(185, 24)
        Me.chkZZero.TabIndex = 39
        Me.chkZZero.Text = "Zero Z Table Surface"
        Me.chkZZero.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.optMachineLR)
        Me.GroupBox6.Controls.Add(Me.optMachineLL)
        Me.GroupBox6.Controls.Add(Me.optMachineUR)
        Me.GroupBox6.Controls.Add(Me.optMachineUL)
        Me.GroupBox6.Controls.Add(Me.txtOffsetY)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtOffSetX)
        Me.GroupBox6.Controls.Add(Me.chkZZero)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Location = New System.Drawing.Point(18, 272)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox6.Size = New System.Drawing.Size(237, 131)
        Me.GroupBox6.TabIndex = 45
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Offset and Machine Zero"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(136, 49)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 20)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "Origin"
        '
        'optMachineLR
        '
        Me.optMachineLR.AutoSize = True
        Me.optMachineLR.Location = New System.Drawing.Point(183, 71)
        Me.optMachineLR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optMachineLR.Name = "optMachineLR"
        Me.optMachineLR.Size = New System.Drawing.Size(21, 20)
        Me.optMachineLR.TabIndex = 45
        Me.optMachineLR.TabStop = True
        Me.optMachineLR.UseVisualStyleBackColor = True
        '
        'optMachineLL
        '
        Me.optMachineLL.AutoSize = True
        Me.optMachineLL.Location = New System.Drawing.Point(124, 71)
        Me.optMachineLL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optMachineLL.Name = "optMachineLL"
        Me.optMachineLL.Size = New System.Drawing.Size(21, 20)
        Me.optMachineLL.TabIndex = 44
        Me.optMachineLL.TabStop = True
        Me.optMachineLL.UseVisualStyleBackColor = True
        '
        'optMachineUR
        '
        Me.optMachineUR.AutoSize = True
        Me.optMachineUR.Location = New System.Drawing.Point(183, 31)
        Me.optMachineUR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optMachineUR.Name = "optMachineUR"
        Me.optMachineUR.Size = New System.Drawing.Size(21, 20)
        Me.optMachineUR.TabIndex = 43
        Me.optMachineUR.TabStop = True
        Me.optMachineUR.UseVisualStyleBackColor = True
        '
        'optMachineUL
        '
        Me.optMachineUL.AutoSize = True
        Me.optMachineUL.Location = New System.Drawing.Point(124, 29)
        Me.optMachineUL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optMachineUL.Name = "optMachineUL"
        Me.optMachineUL.Size = New System.Drawing.Size(21, 20)
        Me.optMachineUL.TabIndex = 42
        Me.optMachineUL.TabStop = True
        Me.optMachineUL.UseVisualStyleBackColor = True
        '
        'txtOffsetY
        '
        Me.txtOffsetY.Location = New System.Drawing.Point(39, 60)
        Me.txtOffsetY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtOffsetY.Name = "txtOffsetY"
        Me.txtOffsetY.Size = New System.Drawing.Size(64, 26)
        Me.txtOffsetY.TabIndex = 41
        Me.txtOffsetY.Tag = "Number"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 20)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Y"
        '
        'txtOffSetX
        '
        Me.txtOffSetX.Location = New System.Drawing.Point(39, 25)
        Me.txtOffSetX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtOffSetX.Name = "txtOffSetX"
        Me.txtOffSetX.Size = New System.Drawing.Size(62, 26)
        Me.txtOffSetX.TabIndex = 39
        Me.txtOffSetX.Tag = "Number"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 20)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "X"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtSafeZ)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.txtHomeZ)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtHomeY)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.txtHomeX)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 406)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox5.Size = New System.Drawing.Size(237, 95)
        Me.GroupBox5.TabIndex = 39
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Home"
        '
        'txtSafeZ
        '
        Me.txtSafeZ.Location = New System.Drawing.Point(164, 63)
        Me.txtSafeZ.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSafeZ.Name = "txtSafeZ"
        Me.txtSafeZ.Size = New System.Drawing.Size(64, 26)
        Me.txtSafeZ.TabIndex = 53
        Me.txtSafeZ.Tag = "Number"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(104, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 20)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Safe Z"
        '
        'txtHomeZ
        '
        Me.txtHomeZ.Location = New System.Drawing.Point(36, 62)
        Me.txtHomeZ.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtHomeZ.Name = "txtHomeZ"
        Me.txtHomeZ.Size = New System.Drawing.Size(64, 26)
        Me.txtHomeZ.TabIndex = 44
        Me.txtHomeZ.Tag = "Number"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 20)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Z"
        '
        'txtHomeY
        '
        Me.txtHomeY.Location = New System.Drawing.Point(138, 25)
        Me.txtHomeY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtHomeY.Name = "txtHomeY"
        Me.txtHomeY.Size = New System.Drawing.Size(64, 26)
        Me.txtHomeY.TabIndex = 41
        Me.txtHomeY.Tag = "Number"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(120, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 20)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Y"
        '
        'txtHomeX
        '
        Me.txtHomeX.Location = New System.Drawing.Point(39, 25)
        Me.txtHomeX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtHomeX.Name = "txtHomeX"
        Me.txtHomeX.Size = New System.Drawing.Size(62, 26)
        Me.txtHomeX.TabIndex = 39
        Me.txtHomeX.Tag = "Number"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 20)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "X"
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(21, 529)
        Me.btnRestore.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(386, 38)
        Me.btnRestore.TabIndex = 4
        Me.btnRestore.Text = "View Save / Restore Default Options"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'frmNestSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1755, 842)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "chkDrillFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nesting Setting"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.gbCutOrder.ResumeLayout(False)
        Me.gbCutOrder.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSheetY As System.Windows.Forms.TextBox
    Friend WithEvents txtSheetX As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFirstX As System.Windows.Forms.RadioButton
    Friend WithEvents optFirstY As System.Windows.Forms.RadioButton
    Friend WithEvents optPanelSaw As System.Windows.Forms.RadioButton
    Friend WithEvents optNested As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optGrainWidth As System.Windows.Forms.RadioButton
    Friend WithEvents optGrainLength As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllowRotation As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTrimEdge As System.Windows.Forms.TextBox
    Friend WithEvents txtPartSpacing As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSheetZ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMaterialName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOffsetY As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtOffSetX As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHomeZ As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtHomeY As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtHomeX As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSingleFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkZZero As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOnionSkin As System.Windows.Forms.TextBox
    Friend WithEvents chkDrillFile2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsMetric As System.Windows.Forms.CheckBox
    Friend WithEvents gbCutOrder As System.Windows.Forms.GroupBox
    Friend WithEvents optBottomTop As System.Windows.Forms.RadioButton
    Friend WithEvents optLeftRight As System.Windows.Forms.RadioButton
    Friend WithEvents optSqrFoot As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents optPlungeLR As System.Windows.Forms.RadioButton
    Friend WithEvents optPlungeUR As System.Windows.Forms.RadioButton
    Friend WithEvents optPlungeC As System.Windows.Forms.RadioButton
    Friend WithEvents optPlungeLL As System.Windows.Forms.RadioButton
    Friend WithEvents optPlungeUL As System.Windows.Forms.RadioButton
    Friend WithEvents optPlungeStd As System.Windows.Forms.RadioButton
    Friend WithEvents btnMaterial As System.Windows.Forms.Button
    Friend WithEvents chkPositvePlunge As System.Windows.Forms.CheckBox
    Friend WithEvents txtSafeZ As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnWaste As System.Windows.Forms.Button
    Friend WithEvents chkMachineComp As System.Windows.Forms.CheckBox
    Friend WithEvents chkSheetImages As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeamSaw As System.Windows.Forms.CheckBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents chkLinkParts As System.Windows.Forms.CheckBox
    Friend WithEvents optMachineLR As System.Windows.Forms.RadioButton
    Friend WithEvents optMachineLL As System.Windows.Forms.RadioButton
    Friend WithEvents optMachineUR As System.Windows.Forms.RadioButton
    Friend WithEvents optMachineUL As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkMirrorY As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents optNestingLR As System.Windows.Forms.RadioButton
    Friend WithEvents optNestingLL As System.Windows.Forms.RadioButton
    Friend WithEvents optNestingUR As System.Windows.Forms.RadioButton
    Friend WithEvents optNestingUL As System.Windows.Forms.RadioButton
End Class
