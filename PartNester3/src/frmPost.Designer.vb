<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPost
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPost))
        Me.gpPost = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboLabel = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDrillBank = New System.Windows.Forms.Button()
        Me.cboDrill = New System.Windows.Forms.ComboBox()
        Me.cboScript = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIsMetric = New System.Windows.Forms.CheckBox()
        Me.cboPostName = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtBeginMoveBlock = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAfterMoveBlock = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCWcircle = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtToolChange = New System.Windows.Forms.TextBox()
        Me.txtCCcircle = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMoveAfter = New System.Windows.Forms.TextBox()
        Me.txtRapid = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBeforePlunge = New System.Windows.Forms.TextBox()
        Me.txtCuttingCommand = New System.Windows.Forms.TextBox()
        Me.lblbeforePlunge = New System.Windows.Forms.Label()
        Me.lblCCommand = New System.Windows.Forms.Label()
        Me.txtEndingLayer = New System.Windows.Forms.TextBox()
        Me.txtBeginningLayer = New System.Windows.Forms.TextBox()
        Me.lblElayer = New System.Windows.Forms.Label()
        Me.lblBlayer = New System.Windows.Forms.Label()
        Me.txtFooter = New System.Windows.Forms.TextBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.gpFile = New System.Windows.Forms.GroupBox()
        Me.txtPostFolder = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEcomment = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBcomment = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFileExtension = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnlblDesigner = New System.Windows.Forms.Button()
        Me.gpPost.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gpFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpPost
        '
        Me.gpPost.Controls.Add(Me.btnlblDesigner)
        Me.gpPost.Controls.Add(Me.Label14)
        Me.gpPost.Controls.Add(Me.cboLabel)
        Me.gpPost.Controls.Add(Me.btnSave)
        Me.gpPost.Controls.Add(Me.Label2)
        Me.gpPost.Controls.Add(Me.btnDrillBank)
        Me.gpPost.Controls.Add(Me.cboDrill)
        Me.gpPost.Controls.Add(Me.cboScript)
        Me.gpPost.Controls.Add(Me.Label1)
        Me.gpPost.Controls.Add(Me.chkIsMetric)
        Me.gpPost.Controls.Add(Me.cboPostName)
        Me.gpPost.Location = New System.Drawing.Point(5, 9)
        Me.gpPost.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.gpPost.Name = "gpPost"
        Me.gpPost.Padding = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.gpPost.Size = New System.Drawing.Size(435, 153)
        Me.gpPost.TabIndex = 1
        Me.gpPost.TabStop = False
        Me.gpPost.Text = "Post Processor "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 127)
        Me.Label14.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Label Template"
        '
        'cboLabel
        '
        Me.cboLabel.FormattingEnabled = True
        Me.cboLabel.Location = New System.Drawing.Point(94, 127)
        Me.cboLabel.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.cboLabel.Name = "cboLabel"
        Me.cboLabel.Size = New System.Drawing.Size(141, 21)
        Me.cboLabel.TabIndex = 10
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(243, 51)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(180, 40)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 101)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Drill Setup File"
        '
        'btnDrillBank
        '
        Me.btnDrillBank.Location = New System.Drawing.Point(242, 96)
        Me.btnDrillBank.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.btnDrillBank.Name = "btnDrillBank"
        Me.btnDrillBank.Size = New System.Drawing.Size(106, 20)
        Me.btnDrillBank.TabIndex = 7
        Me.btnDrillBank.Text = "Setup Drill Bank"
        Me.btnDrillBank.UseVisualStyleBackColor = True
        '
        'cboDrill
        '
        Me.cboDrill.FormattingEnabled = True
        Me.cboDrill.Location = New System.Drawing.Point(87, 99)
        Me.cboDrill.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.cboDrill.Name = "cboDrill"
        Me.cboDrill.Size = New System.Drawing.Size(149, 21)
        Me.cboDrill.TabIndex = 6
        '
        'cboScript
        '
        Me.cboScript.FormattingEnabled = True
        Me.cboScript.Location = New System.Drawing.Point(87, 74)
        Me.cboScript.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.cboScript.Name = "cboScript"
        Me.cboScript.Size = New System.Drawing.Size(149, 21)
        Me.cboScript.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 77)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Script files"
        '
        'chkIsMetric
        '
        Me.chkIsMetric.AutoSize = True
        Me.chkIsMetric.Location = New System.Drawing.Point(16, 46)
        Me.chkIsMetric.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.chkIsMetric.Name = "chkIsMetric"
        Me.chkIsMetric.Size = New System.Drawing.Size(234, 17)
        Me.chkIsMetric.TabIndex = 2
        Me.chkIsMetric.Text = "Is Metric (If checked code will output metric)"
        Me.chkIsMetric.UseVisualStyleBackColor = True
        '
        'cboPostName
        '
        Me.cboPostName.FormattingEnabled = True
        Me.cboPostName.Location = New System.Drawing.Point(11, 21)
        Me.cboPostName.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.cboPostName.Name = "cboPostName"
        Me.cboPostName.Size = New System.Drawing.Size(411, 21)
        Me.cboPostName.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.txtBeginMoveBlock)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtAfterMoveBlock)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtCWcircle)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtToolChange)
        Me.Panel1.Controls.Add(Me.txtCCcircle)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtMoveAfter)
        Me.Panel1.Controls.Add(Me.txtRapid)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtBeforePlunge)
        Me.Panel1.Controls.Add(Me.txtCuttingCommand)
        Me.Panel1.Controls.Add(Me.lblbeforePlunge)
        Me.Panel1.Controls.Add(Me.lblCCommand)
        Me.Panel1.Controls.Add(Me.txtEndingLayer)
        Me.Panel1.Controls.Add(Me.txtBeginningLayer)
        Me.Panel1.Controls.Add(Me.lblElayer)
        Me.Panel1.Controls.Add(Me.lblBlayer)
        Me.Panel1.Controls.Add(Me.txtFooter)
        Me.Panel1.Controls.Add(Me.txtHeader)
        Me.Panel1.Controls.Add(Me.lblFooter)
        Me.Panel1.Controls.Add(Me.lblHeader)
        Me.Panel1.Location = New System.Drawing.Point(6, 165)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(722, 528)
        Me.Panel1.TabIndex = 4
        '
        'txtBeginMoveBlock
        '
        Me.txtBeginMoveBlock.Location = New System.Drawing.Point(11, 527)
        Me.txtBeginMoveBlock.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtBeginMoveBlock.Multiline = True
        Me.txtBeginMoveBlock.Name = "txtBeginMoveBlock"
        Me.txtBeginMoveBlock.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeginMoveBlock.Size = New System.Drawing.Size(207, 112)
        Me.txtBeginMoveBlock.TabIndex = 27
        Me.txtBeginMoveBlock.Tag = "right"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 508)
        Me.Label13.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Tag = "right"
        Me.Label13.Text = "Begin Cutting Block"
        '
        'txtAfterMoveBlock
        '
        Me.txtAfterMoveBlock.Location = New System.Drawing.Point(263, 528)
        Me.txtAfterMoveBlock.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtAfterMoveBlock.Multiline = True
        Me.txtAfterMoveBlock.Name = "txtAfterMoveBlock"
        Me.txtAfterMoveBlock.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAfterMoveBlock.Size = New System.Drawing.Size(207, 112)
        Me.txtAfterMoveBlock.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(265, 510)
        Me.Label11.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "After Cutting Block"
        '
        'txtCWcircle
        '
        Me.txtCWcircle.Location = New System.Drawing.Point(11, 460)
        Me.txtCWcircle.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtCWcircle.Multiline = True
        Me.txtCWcircle.Name = "txtCWcircle"
        Me.txtCWcircle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCWcircle.Size = New System.Drawing.Size(207, 46)
        Me.txtCWcircle.TabIndex = 23
        Me.txtCWcircle.Tag = "right"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 445)
        Me.Label10.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Tag = "right"
        Me.Label10.Text = "CW Circle"
        '
        'txtToolChange
        '
        Me.txtToolChange.Location = New System.Drawing.Point(263, 396)
        Me.txtToolChange.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtToolChange.Multiline = True
        Me.txtToolChange.Name = "txtToolChange"
        Me.txtToolChange.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtToolChange.Size = New System.Drawing.Size(207, 113)
        Me.txtToolChange.TabIndex = 21
        '
        'txtCCcircle
        '
        Me.txtCCcircle.Location = New System.Drawing.Point(11, 392)
        Me.txtCCcircle.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtCCcircle.Multiline = True
        Me.txtCCcircle.Name = "txtCCcircle"
        Me.txtCCcircle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCCcircle.Size = New System.Drawing.Size(207, 46)
        Me.txtCCcircle.TabIndex = 20
        Me.txtCCcircle.Tag = "right"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(265, 378)
        Me.Label8.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Tool Change"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 378)
        Me.Label9.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Tag = "right"
        Me.Label9.Text = "CC Circle"
        '
        'txtMoveAfter
        '
        Me.txtMoveAfter.Location = New System.Drawing.Point(263, 324)
        Me.txtMoveAfter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtMoveAfter.Multiline = True
        Me.txtMoveAfter.Name = "txtMoveAfter"
        Me.txtMoveAfter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMoveAfter.Size = New System.Drawing.Size(207, 46)
        Me.txtMoveAfter.TabIndex = 17
        '
        'txtRapid
        '
        Me.txtRapid.Location = New System.Drawing.Point(11, 324)
        Me.txtRapid.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtRapid.Multiline = True
        Me.txtRapid.Name = "txtRapid"
        Me.txtRapid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRapid.Size = New System.Drawing.Size(207, 46)
        Me.txtRapid.TabIndex = 16
        Me.txtRapid.Tag = "right"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(265, 309)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Move After Plunge"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 309)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Tag = "right"
        Me.Label7.Text = "Rapid Command"
        '
        'txtBeforePlunge
        '
        Me.txtBeforePlunge.Location = New System.Drawing.Point(263, 252)
        Me.txtBeforePlunge.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtBeforePlunge.Multiline = True
        Me.txtBeforePlunge.Name = "txtBeforePlunge"
        Me.txtBeforePlunge.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeforePlunge.Size = New System.Drawing.Size(207, 46)
        Me.txtBeforePlunge.TabIndex = 13
        '
        'txtCuttingCommand
        '
        Me.txtCuttingCommand.Location = New System.Drawing.Point(11, 252)
        Me.txtCuttingCommand.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtCuttingCommand.Multiline = True
        Me.txtCuttingCommand.Name = "txtCuttingCommand"
        Me.txtCuttingCommand.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCuttingCommand.Size = New System.Drawing.Size(207, 46)
        Me.txtCuttingCommand.TabIndex = 12
        Me.txtCuttingCommand.Tag = "right"
        '
        'lblbeforePlunge
        '
        Me.lblbeforePlunge.AutoSize = True
        Me.lblbeforePlunge.Location = New System.Drawing.Point(265, 237)
        Me.lblbeforePlunge.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblbeforePlunge.Name = "lblbeforePlunge"
        Me.lblbeforePlunge.Size = New System.Drawing.Size(102, 13)
        Me.lblbeforePlunge.TabIndex = 11
        Me.lblbeforePlunge.Text = "Move before plunge"
        '
        'lblCCommand
        '
        Me.lblCCommand.AutoSize = True
        Me.lblCCommand.Location = New System.Drawing.Point(13, 237)
        Me.lblCCommand.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblCCommand.Name = "lblCCommand"
        Me.lblCCommand.Size = New System.Drawing.Size(90, 13)
        Me.lblCCommand.TabIndex = 10
        Me.lblCCommand.Tag = "right"
        Me.lblCCommand.Text = "Cutting Command"
        '
        'txtEndingLayer
        '
        Me.txtEndingLayer.Location = New System.Drawing.Point(263, 142)
        Me.txtEndingLayer.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtEndingLayer.Multiline = True
        Me.txtEndingLayer.Name = "txtEndingLayer"
        Me.txtEndingLayer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEndingLayer.Size = New System.Drawing.Size(207, 81)
        Me.txtEndingLayer.TabIndex = 9
        '
        'txtBeginningLayer
        '
        Me.txtBeginningLayer.Location = New System.Drawing.Point(11, 142)
        Me.txtBeginningLayer.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtBeginningLayer.Multiline = True
        Me.txtBeginningLayer.Name = "txtBeginningLayer"
        Me.txtBeginningLayer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeginningLayer.Size = New System.Drawing.Size(207, 81)
        Me.txtBeginningLayer.TabIndex = 8
        Me.txtBeginningLayer.Tag = "right"
        '
        'lblElayer
        '
        Me.lblElayer.AutoSize = True
        Me.lblElayer.Location = New System.Drawing.Point(265, 127)
        Me.lblElayer.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblElayer.Name = "lblElayer"
        Me.lblElayer.Size = New System.Drawing.Size(65, 13)
        Me.lblElayer.TabIndex = 7
        Me.lblElayer.Text = "Ending layer"
        '
        'lblBlayer
        '
        Me.lblBlayer.AutoSize = True
        Me.lblBlayer.Location = New System.Drawing.Point(13, 127)
        Me.lblBlayer.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblBlayer.Name = "lblBlayer"
        Me.lblBlayer.Size = New System.Drawing.Size(83, 13)
        Me.lblBlayer.TabIndex = 6
        Me.lblBlayer.Tag = "right"
        Me.lblBlayer.Text = "Beginning Layer"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(263, 32)
        Me.txtFooter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtFooter.Multiline = True
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFooter.Size = New System.Drawing.Size(207, 81)
        Me.txtFooter.TabIndex = 5
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(11, 32)
        Me.txtHeader.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtHeader.Multiline = True
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeader.Size = New System.Drawing.Size(207, 81)
        Me.txtHeader.TabIndex = 4
        Me.txtHeader.Tag = "right"
        '
        'lblFooter
        '
        Me.lblFooter.AutoSize = True
        Me.lblFooter.Location = New System.Drawing.Point(265, 12)
        Me.lblFooter.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(37, 13)
        Me.lblFooter.TabIndex = 3
        Me.lblFooter.Text = "Footer"
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Location = New System.Drawing.Point(13, 12)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(42, 13)
        Me.lblHeader.TabIndex = 2
        Me.lblHeader.Tag = "right"
        Me.lblHeader.Text = "Header"
        '
        'gpFile
        '
        Me.gpFile.Controls.Add(Me.txtPostFolder)
        Me.gpFile.Controls.Add(Me.Label12)
        Me.gpFile.Controls.Add(Me.txtEcomment)
        Me.gpFile.Controls.Add(Me.Label5)
        Me.gpFile.Controls.Add(Me.txtBcomment)
        Me.gpFile.Controls.Add(Me.Label4)
        Me.gpFile.Controls.Add(Me.txtFileExtension)
        Me.gpFile.Controls.Add(Me.Label3)
        Me.gpFile.Location = New System.Drawing.Point(447, 9)
        Me.gpFile.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.gpFile.Name = "gpFile"
        Me.gpFile.Padding = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.gpFile.Size = New System.Drawing.Size(281, 127)
        Me.gpFile.TabIndex = 5
        Me.gpFile.TabStop = False
        Me.gpFile.Text = "File Properties"
        '
        'txtPostFolder
        '
        Me.txtPostFolder.Location = New System.Drawing.Point(122, 100)
        Me.txtPostFolder.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtPostFolder.Name = "txtPostFolder"
        Me.txtPostFolder.ReadOnly = True
        Me.txtPostFolder.Size = New System.Drawing.Size(137, 20)
        Me.txtPostFolder.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(17, 103)
        Me.Label12.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "PostFolder"
        '
        'txtEcomment
        '
        Me.txtEcomment.Location = New System.Drawing.Point(122, 76)
        Me.txtEcomment.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtEcomment.Name = "txtEcomment"
        Me.txtEcomment.Size = New System.Drawing.Size(137, 20)
        Me.txtEcomment.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 79)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Ending Comment"
        '
        'txtBcomment
        '
        Me.txtBcomment.Location = New System.Drawing.Point(122, 53)
        Me.txtBcomment.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtBcomment.Name = "txtBcomment"
        Me.txtBcomment.Size = New System.Drawing.Size(137, 20)
        Me.txtBcomment.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 53)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Beginning Comment"
        '
        'txtFileExtension
        '
        Me.txtFileExtension.Location = New System.Drawing.Point(122, 30)
        Me.txtFileExtension.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.txtFileExtension.Name = "txtFileExtension"
        Me.txtFileExtension.Size = New System.Drawing.Size(137, 20)
        Me.txtFileExtension.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "File Extension"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'btnlblDesigner
        '
        Me.btnlblDesigner.Location = New System.Drawing.Point(244, 128)
        Me.btnlblDesigner.Name = "btnlblDesigner"
        Me.btnlblDesigner.Size = New System.Drawing.Size(103, 19)
        Me.btnlblDesigner.TabIndex = 12
        Me.btnlblDesigner.Text = "Label Designer"
        Me.btnlblDesigner.UseVisualStyleBackColor = True
        '
        'frmPost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(961, 658)
        Me.Controls.Add(Me.gpFile)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gpPost)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Name = "frmPost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Post Setup"
        Me.gpPost.ResumeLayout(False)
        Me.gpPost.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gpFile.ResumeLayout(False)
        Me.gpFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpPost As System.Windows.Forms.GroupBox
    Friend WithEvents cboScript As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIsMetric As System.Windows.Forms.CheckBox
    Friend WithEvents cboPostName As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents txtEndingLayer As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginningLayer As System.Windows.Forms.TextBox
    Friend WithEvents lblElayer As System.Windows.Forms.Label
    Friend WithEvents lblBlayer As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDrillBank As System.Windows.Forms.Button
    Friend WithEvents cboDrill As System.Windows.Forms.ComboBox
    Friend WithEvents gpFile As System.Windows.Forms.GroupBox
    Friend WithEvents txtEcomment As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBcomment As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFileExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBeforePlunge As System.Windows.Forms.TextBox
    Friend WithEvents txtCuttingCommand As System.Windows.Forms.TextBox
    Friend WithEvents lblbeforePlunge As System.Windows.Forms.Label
    Friend WithEvents lblCCommand As System.Windows.Forms.Label
    Friend WithEvents txtMoveAfter As System.Windows.Forms.TextBox
    Friend WithEvents txtRapid As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCWcircle As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtToolChange As System.Windows.Forms.TextBox
    Friend WithEvents txtCCcircle As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents txtAfterMoveBlock As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPostFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtBeginMoveBlock As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboLabel As System.Windows.Forms.ComboBox
    Friend WithEvents btnlblDesigner As System.Windows.Forms.Button
End Class
