<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Surface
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Surface))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTableY = New System.Windows.Forms.TextBox()
        Me.txtTableX = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optLR = New System.Windows.Forms.RadioButton()
        Me.optUR = New System.Windows.Forms.RadioButton()
        Me.optLL = New System.Windows.Forms.RadioButton()
        Me.optUL = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnMakeFile = New System.Windows.Forms.Button()
        Me.cboPostName = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtStepOver = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCutDepth = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFeedPlunge = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRampDist = New System.Windows.Forms.TextBox()
        Me.txtFeedXY = New System.Windows.Forms.TextBox()
        Me.txtRPM = New System.Windows.Forms.TextBox()
        Me.txtToolNumber = New System.Windows.Forms.TextBox()
        Me.txtToolDiameter = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTableY)
        Me.GroupBox1.Controls.Add(Me.txtTableX)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 25)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(279, 128)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Table Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(135, 78)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Table Size in Y"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(135, 38)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Table Size in X"
        '
        'txtTableY
        '
        Me.txtTableY.Location = New System.Drawing.Point(9, 74)
        Me.txtTableY.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTableY.Name = "txtTableY"
        Me.txtTableY.Size = New System.Drawing.Size(115, 26)
        Me.txtTableY.TabIndex = 3
        '
        'txtTableX
        '
        Me.txtTableX.Location = New System.Drawing.Point(9, 34)
        Me.txtTableX.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTableX.Name = "txtTableX"
        Me.txtTableX.Size = New System.Drawing.Size(115, 26)
        Me.txtTableX.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optLR)
        Me.GroupBox3.Controls.Add(Me.optUR)
        Me.GroupBox3.Controls.Add(Me.optLL)
        Me.GroupBox3.Controls.Add(Me.optUL)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(333, 25)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(639, 374)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Machine Zero?"
        '
        'optLR
        '
        Me.optLR.AutoSize = True
        Me.optLR.Location = New System.Drawing.Point(574, 322)
        Me.optLR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optLR.Name = "optLR"
        Me.optLR.Size = New System.Drawing.Size(21, 20)
        Me.optLR.TabIndex = 4
        Me.optLR.UseVisualStyleBackColor = True
        '
        'optUR
        '
        Me.optUR.AutoSize = True
        Me.optUR.Location = New System.Drawing.Point(574, 38)
        Me.optUR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optUR.Name = "optUR"
        Me.optUR.Size = New System.Drawing.Size(21, 20)
        Me.optUR.TabIndex = 3
        Me.optUR.UseVisualStyleBackColor = True
        '
        'optLL
        '
        Me.optLL.AutoSize = True
        Me.optLL.Checked = True
        Me.optLL.Location = New System.Drawing.Point(46, 322)
        Me.optLL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optLL.Name = "optLL"
        Me.optLL.Size = New System.Drawing.Size(21, 20)
        Me.optLL.TabIndex = 2
        Me.optLL.TabStop = True
        Me.optLL.UseVisualStyleBackColor = True
        '
        'optUL
        '
        Me.optUL.AutoSize = True
        Me.optUL.Location = New System.Drawing.Point(46, 38)
        Me.optUL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optUL.Name = "optUL"
        Me.optUL.Size = New System.Drawing.Size(21, 20)
        Me.optUL.TabIndex = 1
        Me.optUL.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Walnut_Light2
        Me.PictureBox1.Location = New System.Drawing.Point(46, 34)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(549, 308)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnMakeFile
        '
        Me.btnMakeFile.Location = New System.Drawing.Point(746, 412)
        Me.btnMakeFile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnMakeFile.Name = "btnMakeFile"
        Me.btnMakeFile.Size = New System.Drawing.Size(225, 58)
        Me.btnMakeFile.TabIndex = 5
        Me.btnMakeFile.Text = "Make Surface file"
        Me.btnMakeFile.UseVisualStyleBackColor = True
        '
        'cboPostName
        '
        Me.cboPostName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPostName.FormattingEnabled = True
        Me.cboPostName.Location = New System.Drawing.Point(466, 423)
        Me.cboPostName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboPostName.Name = "cboPostName"
        Me.cboPostName.Size = New System.Drawing.Size(248, 28)
        Me.cboPostName.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(366, 428)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 20)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Select Post"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtStepOver)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.txtCutDepth)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtFeedPlunge)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtRampDist)
        Me.GroupBox4.Controls.Add(Me.txtFeedXY)
        Me.GroupBox4.Controls.Add(Me.txtRPM)
        Me.GroupBox4.Controls.Add(Me.txtToolNumber)
        Me.GroupBox4.Controls.Add(Me.txtToolDiameter)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Location = New System.Drawing.Point(40, 162)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox4.Size = New System.Drawing.Size(270, 333)
        Me.GroupBox4.TabIndex = 28
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Cutter"
        '
        'txtStepOver
        '
        Me.txtStepOver.Location = New System.Drawing.Point(144, 111)
        Me.txtStepOver.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtStepOver.Name = "txtStepOver"
        Me.txtStepOver.Size = New System.Drawing.Size(74, 26)
        Me.txtStepOver.TabIndex = 26
        Me.txtStepOver.Tag = "IsNumeric"
        Me.txtStepOver.Text = "80"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 115)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(147, 30)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Step Over %"
        '
        'txtCutDepth
        '
        Me.txtCutDepth.Location = New System.Drawing.Point(146, 77)
        Me.txtCutDepth.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtCutDepth.Name = "txtCutDepth"
        Me.txtCutDepth.Size = New System.Drawing.Size(74, 26)
        Me.txtCutDepth.TabIndex = 24
        Me.txtCutDepth.Tag = "IsNumeric"
        Me.txtCutDepth.Text = "1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 82)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 20)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Depth"
        '
        'txtFeedPlunge
        '
        Me.txtFeedPlunge.Location = New System.Drawing.Point(153, 285)
        Me.txtFeedPlunge.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtFeedPlunge.Name = "txtFeedPlunge"
        Me.txtFeedPlunge.Size = New System.Drawing.Size(67, 26)
        Me.txtFeedPlunge.TabIndex = 9
        Me.txtFeedPlunge.Tag = "IsNumeric"
        Me.txtFeedPlunge.Text = "60"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 186)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 20)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Ramp Distance"
        '
        'txtRampDist
        '
        Me.txtRampDist.Location = New System.Drawing.Point(146, 182)
        Me.txtRampDist.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtRampDist.Name = "txtRampDist"
        Me.txtRampDist.Size = New System.Drawing.Size(74, 26)
        Me.txtRampDist.TabIndex = 6
        Me.txtRampDist.Tag = "IsNumeric"
        Me.txtRampDist.Text = "0"
        '
        'txtFeedXY
        '
        Me.txtFeedXY.Location = New System.Drawing.Point(153, 251)
        Me.txtFeedXY.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtFeedXY.Name = "txtFeedXY"
        Me.txtFeedXY.Size = New System.Drawing.Size(67, 26)
        Me.txtFeedXY.TabIndex = 8
        Me.txtFeedXY.Tag = "IsNumeric"
        Me.txtFeedXY.Text = "600"
        '
        'txtRPM
        '
        Me.txtRPM.Location = New System.Drawing.Point(70, 217)
        Me.txtRPM.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtRPM.Name = "txtRPM"
        Me.txtRPM.Size = New System.Drawing.Size(150, 26)
        Me.txtRPM.TabIndex = 7
        Me.txtRPM.Tag = "IsNumeric"
        Me.txtRPM.Text = "18000"
        '
        'txtToolNumber
        '
        Me.txtToolNumber.Location = New System.Drawing.Point(144, 148)
        Me.txtToolNumber.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtToolNumber.Name = "txtToolNumber"
        Me.txtToolNumber.Size = New System.Drawing.Size(74, 26)
        Me.txtToolNumber.TabIndex = 5
        Me.txtToolNumber.Tag = "IsNumeric"
        Me.txtToolNumber.Text = "1"
        '
        'txtToolDiameter
        '
        Me.txtToolDiameter.Location = New System.Drawing.Point(146, 43)
        Me.txtToolDiameter.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtToolDiameter.Name = "txtToolDiameter"
        Me.txtToolDiameter.Size = New System.Drawing.Size(74, 26)
        Me.txtToolDiameter.TabIndex = 2
        Me.txtToolDiameter.Tag = "IsNumeric"
        Me.txtToolDiameter.Text = "0.375"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(26, 289)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(121, 20)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Plunge Rate (Z)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 254)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(125, 20)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Feed Rate (X,Y)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 222)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 20)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "RPM"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 152)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 20)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Tool Number"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(24, 48)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 20)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Bit Diameter"
        '
        'frm_Surface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 506)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboPostName)
        Me.Controls.Add(Me.btnMakeFile)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Surface"
        Me.Text = "Surface Table"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtTableY As TextBox
    Friend WithEvents txtTableX As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents optLR As RadioButton
    Friend WithEvents optUR As RadioButton
    Friend WithEvents optLL As RadioButton
    Friend WithEvents optUL As RadioButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnMakeFile As Button
    Friend WithEvents cboPostName As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents txtFeedPlunge As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtRampDist As TextBox
    Friend WithEvents txtFeedXY As TextBox
    Friend WithEvents txtRPM As TextBox
    Friend WithEvents txtToolNumber As TextBox
    Friend WithEvents txtToolDiameter As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtCutDepth As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtStepOver As TextBox
    Friend WithEvents Label4 As Label
End Class
