Partial Class frmToolPath
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnNewMachine = New System.Windows.Forms.Button()
        Me.cboLayerTools = New System.Windows.Forms.ComboBox()
        Me.cmdSaveToolPaths = New System.Windows.Forms.Button()
        Me.btnSaveTemplate = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnPostAll = New System.Windows.Forms.Button()
        Me.cboPost = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optClimb = New System.Windows.Forms.RadioButton()
        Me.optConventional = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkOnionSkin = New System.Windows.Forms.CheckBox()
        Me.optDrillBank = New System.Windows.Forms.RadioButton()
        Me.chkPocket = New System.Windows.Forms.CheckBox()
        Me.optDrill = New System.Windows.Forms.RadioButton()
        Me.optOnLine = New System.Windows.Forms.RadioButton()
        Me.optInside = New System.Windows.Forms.RadioButton()
        Me.optOutSide = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtAllowance = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtToolName = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLeadIn = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtVbit = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAddToDepth = New System.Windows.Forms.TextBox()
        Me.txtFeedPlunge = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRampDist = New System.Windows.Forms.TextBox()
        Me.txtFeedXY = New System.Windows.Forms.TextBox()
        Me.txtRPM = New System.Windows.Forms.TextBox()
        Me.txtToolNumber = New System.Windows.Forms.TextBox()
        Me.txtStepOver = New System.Windows.Forms.TextBox()
        Me.txtDepthPerPass = New System.Windows.Forms.TextBox()
        Me.txtToolDiameter = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCutOrder = New System.Windows.Forms.TextBox()
        Me.btnCalulateTP = New System.Windows.Forms.Button()
        Me.cboLayers = New PartNester3.CustomCheckedListBox()
        Me.btnLayerOrder = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.cmdSaveToolPaths)
        Me.Panel1.Controls.Add(Me.btnSaveTemplate)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(496, 1094)
        Me.Panel1.TabIndex = 24
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnNewMachine)
        Me.GroupBox6.Controls.Add(Me.cboLayerTools)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 983)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox6.Size = New System.Drawing.Size(460, 89)
        Me.GroupBox6.TabIndex = 36
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Machines"
        '
        'btnNewMachine
        '
        Me.btnNewMachine.Location = New System.Drawing.Point(14, 28)
        Me.btnNewMachine.Name = "btnNewMachine"
        Me.btnNewMachine.Size = New System.Drawing.Size(126, 32)
        Me.btnNewMachine.TabIndex = 37
        Me.btnNewMachine.Text = "New"
        Me.btnNewMachine.UseVisualStyleBackColor = True
        '
        'cboLayerTools
        '
        Me.cboLayerTools.FormattingEnabled = True
        Me.cboLayerTools.Location = New System.Drawing.Point(159, 28)
        Me.cboLayerTools.Name = "cboLayerTools"
        Me.cboLayerTools.Size = New System.Drawing.Size(276, 28)
        Me.cboLayerTools.TabIndex = 36
        '
        'cmdSaveToolPaths
        '
        Me.cmdSaveToolPaths.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveToolPaths.Location = New System.Drawing.Point(27, 915)
        Me.cmdSaveToolPaths.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdSaveToolPaths.Name = "cmdSaveToolPaths"
        Me.cmdSaveToolPaths.Size = New System.Drawing.Size(435, 58)
        Me.cmdSaveToolPaths.TabIndex = 33
        Me.cmdSaveToolPaths.Text = "Save Tool Paths"
        Me.cmdSaveToolPaths.UseVisualStyleBackColor = True
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveTemplate.Location = New System.Drawing.Point(68, 865)
        Me.btnSaveTemplate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(342, 40)
        Me.btnSaveTemplate.TabIndex = 32
        Me.btnSaveTemplate.Text = "Save as Template"
        Me.btnSaveTemplate.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnPostAll)
        Me.GroupBox5.Controls.Add(Me.cboPost)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 749)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox5.Size = New System.Drawing.Size(442, 89)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Post Processor"
        '
        'btnPostAll
        '
        Me.btnPostAll.Location = New System.Drawing.Point(290, 35)
        Me.btnPostAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPostAll.Name = "btnPostAll"
        Me.btnPostAll.Size = New System.Drawing.Size(130, 42)
        Me.btnPostAll.TabIndex = 1
        Me.btnPostAll.Text = "Use for all"
        Me.btnPostAll.UseVisualStyleBackColor = True
        '
        'cboPost
        '
        Me.cboPost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPost.FormattingEnabled = True
        Me.cboPost.Location = New System.Drawing.Point(30, 45)
        Me.cboPost.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboPost.Name = "cboPost"
        Me.cboPost.Size = New System.Drawing.Size(230, 28)
        Me.cboPost.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optClimb)
        Me.GroupBox4.Controls.Add(Me.optConventional)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 652)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox4.Size = New System.Drawing.Size(446, 88)
        Me.GroupBox4.TabIndex = 29
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Direction"
        '
        'optClimb
        '
        Me.optClimb.AutoSize = True
        Me.optClimb.Location = New System.Drawing.Point(256, 38)
        Me.optClimb.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optClimb.Name = "optClimb"
        Me.optClimb.Size = New System.Drawing.Size(73, 24)
        Me.optClimb.TabIndex = 1
        Me.optClimb.Text = "Climb"
        Me.optClimb.UseVisualStyleBackColor = True
        '
        'optConventional
        '
        Me.optConventional.AutoSize = True
        Me.optConventional.Checked = True
        Me.optConventional.Location = New System.Drawing.Point(60, 38)
        Me.optConventional.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optConventional.Name = "optConventional"
        Me.optConventional.Size = New System.Drawing.Size(126, 24)
        Me.optConventional.TabIndex = 0
        Me.optConventional.TabStop = True
        Me.optConventional.Text = "Conventional"
        Me.optConventional.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkOnionSkin)
        Me.GroupBox3.Controls.Add(Me.optDrillBank)
        Me.GroupBox3.Controls.Add(Me.chkPocket)
        Me.GroupBox3.Controls.Add(Me.optDrill)
        Me.GroupBox3.Controls.Add(Me.optOnLine)
        Me.GroupBox3.Controls.Add(Me.optInside)
        Me.GroupBox3.Controls.Add(Me.optOutSide)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 472)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(446, 169)
        Me.GroupBox3.TabIndex = 28
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tool Offsets"
        '
        'chkOnionSkin
        '
        Me.chkOnionSkin.AutoSize = True
        Me.chkOnionSkin.Location = New System.Drawing.Point(33, 122)
        Me.chkOnionSkin.Margin = New System.Windows.Forms.Padding(2)
        Me.chkOnionSkin.Name = "chkOnionSkin"
        Me.chkOnionSkin.Size = New System.Drawing.Size(112, 24)
        Me.chkOnionSkin.TabIndex = 6
        Me.chkOnionSkin.Text = "Onion Skin"
        Me.chkOnionSkin.UseVisualStyleBackColor = True
        '
        'optDrillBank
        '
        Me.optDrillBank.AutoSize = True
        Me.optDrillBank.Location = New System.Drawing.Point(267, 78)
        Me.optDrillBank.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optDrillBank.Name = "optDrillBank"
        Me.optDrillBank.Size = New System.Drawing.Size(101, 24)
        Me.optDrillBank.TabIndex = 5
        Me.optDrillBank.Text = "Drill Bank"
        Me.optDrillBank.UseVisualStyleBackColor = True
        '
        'chkPocket
        '
        Me.chkPocket.AutoSize = True
        Me.chkPocket.Location = New System.Drawing.Point(267, 43)
        Me.chkPocket.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkPocket.Name = "chkPocket"
        Me.chkPocket.Size = New System.Drawing.Size(84, 24)
        Me.chkPocket.TabIndex = 4
        Me.chkPocket.Text = "Pocket"
        Me.chkPocket.UseVisualStyleBackColor = True
        Me.chkPocket.Visible = False
        '
        'optDrill
        '
        Me.optDrill.AutoSize = True
        Me.optDrill.Location = New System.Drawing.Point(158, 78)
        Me.optDrill.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optDrill.Name = "optDrill"
        Me.optDrill.Size = New System.Drawing.Size(60, 24)
        Me.optDrill.TabIndex = 3
        Me.optDrill.Text = "Drill"
        Me.optDrill.UseVisualStyleBackColor = True
        '
        'optOnLine
        '
        Me.optOnLine.AutoSize = True
        Me.optOnLine.Location = New System.Drawing.Point(33, 78)
        Me.optOnLine.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optOnLine.Name = "optOnLine"
        Me.optOnLine.Size = New System.Drawing.Size(89, 24)
        Me.optOnLine.TabIndex = 2
        Me.optOnLine.Text = "On Line"
        Me.optOnLine.UseVisualStyleBackColor = True
        '
        'optInside
        '
        Me.optInside.AutoSize = True
        Me.optInside.Location = New System.Drawing.Point(158, 43)
        Me.optInside.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optInside.Name = "optInside"
        Me.optInside.Size = New System.Drawing.Size(77, 24)
        Me.optInside.TabIndex = 1
        Me.optInside.Text = "Inside"
        Me.optInside.UseVisualStyleBackColor = True
        '
        'optOutSide
        '
        Me.optOutSide.AutoSize = True
        Me.optOutSide.Checked = True
        Me.optOutSide.Location = New System.Drawing.Point(33, 43)
        Me.optOutSide.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optOutSide.Name = "optOutSide"
        Me.optOutSide.Size = New System.Drawing.Size(89, 24)
        Me.optOutSide.TabIndex = 0
        Me.optOutSide.TabStop = True
        Me.optOutSide.Text = "Outside"
        Me.optOutSide.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtAllowance)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtToolName)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtLeadIn)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtVbit)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtAddToDepth)
        Me.GroupBox2.Controls.Add(Me.txtFeedPlunge)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtRampDist)
        Me.GroupBox2.Controls.Add(Me.txtFeedXY)
        Me.GroupBox2.Controls.Add(Me.txtRPM)
        Me.GroupBox2.Controls.Add(Me.txtToolNumber)
        Me.GroupBox2.Controls.Add(Me.txtStepOver)
        Me.GroupBox2.Controls.Add(Me.txtDepthPerPass)
        Me.GroupBox2.Controls.Add(Me.txtToolDiameter)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 175)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(446, 288)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cutter"
        '
        'txtAllowance
        '
        Me.txtAllowance.Location = New System.Drawing.Point(368, 245)
        Me.txtAllowance.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAllowance.Name = "txtAllowance"
        Me.txtAllowance.Size = New System.Drawing.Size(60, 26)
        Me.txtAllowance.TabIndex = 32
        Me.txtAllowance.Tag = "IsNumeric"
        Me.txtAllowance.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(238, 248)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(129, 20)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Allowance Offset"
        '
        'txtToolName
        '
        Me.txtToolName.FormattingEnabled = True
        Me.txtToolName.Location = New System.Drawing.Point(116, 34)
        Me.txtToolName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtToolName.Name = "txtToolName"
        Me.txtToolName.Size = New System.Drawing.Size(312, 28)
        Me.txtToolName.TabIndex = 31
        Me.txtToolName.Tag = "String"
        Me.txtToolName.Text = "[0.375] End Mill"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 248)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 20)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "Lead In"
        '
        'txtLeadIn
        '
        Me.txtLeadIn.Location = New System.Drawing.Point(136, 245)
        Me.txtLeadIn.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLeadIn.Name = "txtLeadIn"
        Me.txtLeadIn.Size = New System.Drawing.Size(74, 26)
        Me.txtLeadIn.TabIndex = 29
        Me.txtLeadIn.Tag = "IsNumeric"
        Me.txtLeadIn.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 35)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 20)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Tool Name"
        '
        'txtVbit
        '
        Me.txtVbit.Location = New System.Drawing.Point(368, 209)
        Me.txtVbit.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVbit.Name = "txtVbit"
        Me.txtVbit.Size = New System.Drawing.Size(60, 26)
        Me.txtVbit.TabIndex = 11
        Me.txtVbit.Tag = "IsNumeric"
        Me.txtVbit.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(238, 212)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 20)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "V Bit Angle"
        '
        'txtAddToDepth
        '
        Me.txtAddToDepth.Location = New System.Drawing.Point(368, 175)
        Me.txtAddToDepth.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAddToDepth.Name = "txtAddToDepth"
        Me.txtAddToDepth.Size = New System.Drawing.Size(60, 26)
        Me.txtAddToDepth.TabIndex = 10
        Me.txtAddToDepth.Tag = "IsNumeric"
        Me.txtAddToDepth.Text = "0"
        '
        'txtFeedPlunge
        '
        Me.txtFeedPlunge.Location = New System.Drawing.Point(368, 142)
        Me.txtFeedPlunge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedPlunge.Name = "txtFeedPlunge"
        Me.txtFeedPlunge.Size = New System.Drawing.Size(60, 26)
        Me.txtFeedPlunge.TabIndex = 9
        Me.txtFeedPlunge.Tag = "IsNumeric"
        Me.txtFeedPlunge.Text = "60"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 212)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 20)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Ramp Distance"
        '
        'txtRampDist
        '
        Me.txtRampDist.Location = New System.Drawing.Point(136, 209)
        Me.txtRampDist.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRampDist.Name = "txtRampDist"
        Me.txtRampDist.Size = New System.Drawing.Size(74, 26)
        Me.txtRampDist.TabIndex = 6
        Me.txtRampDist.Tag = "IsNumeric"
        Me.txtRampDist.Text = "0"
        '
        'txtFeedXY
        '
        Me.txtFeedXY.Location = New System.Drawing.Point(368, 106)
        Me.txtFeedXY.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedXY.Name = "txtFeedXY"
        Me.txtFeedXY.Size = New System.Drawing.Size(60, 26)
        Me.txtFeedXY.TabIndex = 8
        Me.txtFeedXY.Tag = "IsNumeric"
        Me.txtFeedXY.Text = "600"
        '
        'txtRPM
        '
        Me.txtRPM.Location = New System.Drawing.Point(285, 71)
        Me.txtRPM.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRPM.Name = "txtRPM"
        Me.txtRPM.Size = New System.Drawing.Size(140, 26)
        Me.txtRPM.TabIndex = 7
        Me.txtRPM.Tag = "IsNumeric"
        Me.txtRPM.Text = "18000"
        '
        'txtToolNumber
        '
        Me.txtToolNumber.Location = New System.Drawing.Point(136, 175)
        Me.txtToolNumber.Margin = New System.Windows.Forms.Padding(2)
        Me.txtToolNumber.Name = "txtToolNumber"
        Me.txtToolNumber.Size = New System.Drawing.Size(74, 26)
        Me.txtToolNumber.TabIndex = 5
        Me.txtToolNumber.Tag = "IsNumeric"
        Me.txtToolNumber.Text = "1"
        '
        'txtStepOver
        '
        Me.txtStepOver.Location = New System.Drawing.Point(136, 142)
        Me.txtStepOver.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStepOver.Name = "txtStepOver"
        Me.txtStepOver.Size = New System.Drawing.Size(74, 26)
        Me.txtStepOver.TabIndex = 4
        Me.txtStepOver.Tag = "IsNumeric"
        Me.txtStepOver.Text = ".1875"
        '
        'txtDepthPerPass
        '
        Me.txtDepthPerPass.Location = New System.Drawing.Point(136, 106)
        Me.txtDepthPerPass.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDepthPerPass.Name = "txtDepthPerPass"
        Me.txtDepthPerPass.Size = New System.Drawing.Size(74, 26)
        Me.txtDepthPerPass.TabIndex = 3
        Me.txtDepthPerPass.Tag = "IsNumeric"
        Me.txtDepthPerPass.Text = "1"
        '
        'txtToolDiameter
        '
        Me.txtToolDiameter.Location = New System.Drawing.Point(136, 71)
        Me.txtToolDiameter.Margin = New System.Windows.Forms.Padding(2)
        Me.txtToolDiameter.Name = "txtToolDiameter"
        Me.txtToolDiameter.Size = New System.Drawing.Size(74, 26)
        Me.txtToolDiameter.TabIndex = 2
        Me.txtToolDiameter.Tag = "IsNumeric"
        Me.txtToolDiameter.Text = "0.375"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(238, 177)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Add to Depth"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(238, 143)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Plunge Rate (Z)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(238, 108)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Feed Rate (X,Y)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(238, 72)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "RPM"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 177)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Tool Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 143)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Step Over"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 108)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Depth Per pass"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 72)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tool Diameter"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtCutOrder)
        Me.GroupBox1.Controls.Add(Me.btnCalulateTP)
        Me.GroupBox1.Controls.Add(Me.cboLayers)
        Me.GroupBox1.Controls.Add(Me.btnLayerOrder)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(446, 162)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cutting Features (DXF Layers)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(316, 118)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 20)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Order"
        '
        'txtCutOrder
        '
        Me.txtCutOrder.Location = New System.Drawing.Point(386, 118)
        Me.txtCutOrder.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCutOrder.Name = "txtCutOrder"
        Me.txtCutOrder.Size = New System.Drawing.Size(50, 26)
        Me.txtCutOrder.TabIndex = 5
        '
        'btnCalulateTP
        '
        Me.btnCalulateTP.Location = New System.Drawing.Point(308, 25)
        Me.btnCalulateTP.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCalulateTP.Name = "btnCalulateTP"
        Me.btnCalulateTP.Size = New System.Drawing.Size(132, 38)
        Me.btnCalulateTP.TabIndex = 4
        Me.btnCalulateTP.Text = "Calculate"
        Me.btnCalulateTP.UseVisualStyleBackColor = True
        '
        'cboLayers
        '
        Me.cboLayers.AllowDrop = True
        Me.cboLayers.FormattingEnabled = True
        Me.cboLayers.Location = New System.Drawing.Point(6, 19)
        Me.cboLayers.Margin = New System.Windows.Forms.Padding(2)
        Me.cboLayers.Name = "cboLayers"
        Me.cboLayers.Size = New System.Drawing.Size(296, 119)
        Me.cboLayers.TabIndex = 3
        '
        'btnLayerOrder
        '
        Me.btnLayerOrder.Location = New System.Drawing.Point(308, 69)
        Me.btnLayerOrder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnLayerOrder.Name = "btnLayerOrder"
        Me.btnLayerOrder.Size = New System.Drawing.Size(132, 37)
        Me.btnLayerOrder.TabIndex = 1
        Me.btnLayerOrder.Text = "Clear Toolpath"
        Me.btnLayerOrder.UseVisualStyleBackColor = True
        '
        'frmToolPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 1095)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmToolPath"
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As Windows.Forms.Timer
End Class
