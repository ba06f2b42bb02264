<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlblDesiner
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
        Me.pnlHost = New System.Windows.Forms.Panel()
        Me.pnlLabel = New System.Windows.Forms.Panel()
        Me.grpTemplate = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTemplate = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLabelX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLabelY = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboLabelType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBandingFH = New System.Windows.Forms.TextBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.grpField = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboInfo = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboFontName = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFontSize = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDiscription = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtXL = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtYL = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.pnlHost.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        Me.grpTemplate.SuspendLayout()
        Me.grpField.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHost
        '
        Me.pnlHost.Controls.Add(Me.pnlLabel)
        Me.pnlHost.Location = New System.Drawing.Point(12, 12)
        Me.pnlHost.Size = New System.Drawing.Size(640, 560)
        Me.pnlHost.AutoScroll = True
        Me.pnlHost.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHost.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlHost.Name = "pnlHost"
        Me.pnlHost.TabIndex = 0
        '
        'pnlLabel
        '
        Me.pnlLabel.Location = New System.Drawing.Point(10, 10)
        Me.pnlLabel.Size = New System.Drawing.Size(400, 200)
        Me.pnlLabel.BackColor = System.Drawing.Color.White
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.TabIndex = 1
        '
        'grpTemplate
        '
        Me.grpTemplate.Controls.Add(Me.Label1)
        Me.grpTemplate.Controls.Add(Me.cboTemplate)
        Me.grpTemplate.Controls.Add(Me.Label2)
        Me.grpTemplate.Controls.Add(Me.txtLabelX)
        Me.grpTemplate.Controls.Add(Me.Label3)
        Me.grpTemplate.Controls.Add(Me.txtLabelY)
        Me.grpTemplate.Controls.Add(Me.Label4)
        Me.grpTemplate.Controls.Add(Me.cboLabelType)
        Me.grpTemplate.Controls.Add(Me.Label5)
        Me.grpTemplate.Controls.Add(Me.txtBandingFH)
        Me.grpTemplate.Controls.Add(Me.btnNew)
        Me.grpTemplate.Controls.Add(Me.btnSave)
        Me.grpTemplate.Location = New System.Drawing.Point(664, 12)
        Me.grpTemplate.Size = New System.Drawing.Size(316, 190)
        Me.grpTemplate.Text = "Template"
        Me.grpTemplate.Name = "grpTemplate"
        Me.grpTemplate.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 25)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Name"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 3
        '
        'cboTemplate
        '
        Me.cboTemplate.Location = New System.Drawing.Point(100, 22)
        Me.cboTemplate.Size = New System.Drawing.Size(205, 21)
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 55)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Label Width"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 5
        '
        'txtLabelX
        '
        Me.txtLabelX.Location = New System.Drawing.Point(100, 52)
        Me.txtLabelX.Size = New System.Drawing.Size(60, 20)
        Me.txtLabelX.Text = "400"
        Me.txtLabelX.Name = "txtLabelX"
        Me.txtLabelX.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(170, 55)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Height"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 7
        '
        'txtLabelY
        '
        Me.txtLabelY.Location = New System.Drawing.Point(245, 52)
        Me.txtLabelY.Size = New System.Drawing.Size(60, 20)
        Me.txtLabelY.Text = "200"
        Me.txtLabelY.Name = "txtLabelY"
        Me.txtLabelY.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 85)
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Label Type"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 9
        '
        'cboLabelType
        '
        Me.cboLabelType.Location = New System.Drawing.Point(100, 82)
        Me.cboLabelType.Size = New System.Drawing.Size(100, 21)
        Me.cboLabelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabelType.Name = "cboLabelType"
        Me.cboLabelType.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 115)
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Banding Font"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 11
        '
        'txtBandingFH
        '
        Me.txtBandingFH.Location = New System.Drawing.Point(100, 112)
        Me.txtBandingFH.Size = New System.Drawing.Size(60, 20)
        Me.txtBandingFH.Text = "10"
        Me.txtBandingFH.Name = "txtBandingFH"
        Me.txtBandingFH.TabIndex = 12
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(100, 150)
        Me.btnNew.Size = New System.Drawing.Size(90, 25)
        Me.btnNew.Text = "New"
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 13
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(215, 150)
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.Text = "Save"
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 14
        '
        'grpField
        '
        Me.grpField.Controls.Add(Me.Label6)
        Me.grpField.Controls.Add(Me.cboInfo)
        Me.grpField.Controls.Add(Me.Label7)
        Me.grpField.Controls.Add(Me.cboFontName)
        Me.grpField.Controls.Add(Me.Label8)
        Me.grpField.Controls.Add(Me.txtFontSize)
        Me.grpField.Controls.Add(Me.Label9)
        Me.grpField.Controls.Add(Me.txtDiscription)
        Me.grpField.Controls.Add(Me.Label10)
        Me.grpField.Controls.Add(Me.txtX)
        Me.grpField.Controls.Add(Me.Label11)
        Me.grpField.Controls.Add(Me.txtY)
        Me.grpField.Controls.Add(Me.Label12)
        Me.grpField.Controls.Add(Me.txtXL)
        Me.grpField.Controls.Add(Me.Label13)
        Me.grpField.Controls.Add(Me.txtYL)
        Me.grpField.Controls.Add(Me.btnAdd)
        Me.grpField.Controls.Add(Me.btnUpdate)
        Me.grpField.Controls.Add(Me.btnDelete)
        Me.grpField.Location = New System.Drawing.Point(664, 210)
        Me.grpField.Size = New System.Drawing.Size(316, 290)
        Me.grpField.Text = "Field"
        Me.grpField.Name = "grpField"
        Me.grpField.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 25)
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Field"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 16
        '
        'cboInfo
        '
        Me.cboInfo.Location = New System.Drawing.Point(100, 22)
        Me.cboInfo.Size = New System.Drawing.Size(205, 21)
        Me.cboInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInfo.Name = "cboInfo"
        Me.cboInfo.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 55)
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Font"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 18
        '
        'cboFontName
        '
        Me.cboFontName.Location = New System.Drawing.Point(100, 52)
        Me.cboFontName.Size = New System.Drawing.Size(205, 21)
        Me.cboFontName.Name = "cboFontName"
        Me.cboFontName.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 85)
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Font Size"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 20
        '
        'txtFontSize
        '
        Me.txtFontSize.Location = New System.Drawing.Point(100, 82)
        Me.txtFontSize.Size = New System.Drawing.Size(60, 20)
        Me.txtFontSize.Text = "10"
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 115)
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Text"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 22
        '
        'txtDiscription
        '
        Me.txtDiscription.Location = New System.Drawing.Point(100, 112)
        Me.txtDiscription.Size = New System.Drawing.Size(205, 20)
        Me.txtDiscription.Name = "txtDiscription"
        Me.txtDiscription.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 145)
        Me.Label10.AutoSize = True
        Me.Label10.Text = "X"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 24
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(100, 142)
        Me.txtX.Size = New System.Drawing.Size(60, 20)
        Me.txtX.Text = "0"
        Me.txtX.Name = "txtX"
        Me.txtX.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(170, 145)
        Me.Label11.AutoSize = True
        Me.Label11.Text = "Y"
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 26
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(245, 142)
        Me.txtY.Size = New System.Drawing.Size(60, 20)
        Me.txtY.Text = "0"
        Me.txtY.Name = "txtY"
        Me.txtY.TabIndex = 27
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 175)
        Me.Label12.AutoSize = True
        Me.Label12.Text = "Width"
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 28
        '
        'txtXL
        '
        Me.txtXL.Location = New System.Drawing.Point(100, 172)
        Me.txtXL.Size = New System.Drawing.Size(60, 20)
        Me.txtXL.Text = "0"
        Me.txtXL.Name = "txtXL"
        Me.txtXL.TabIndex = 29
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(170, 175)
        Me.Label13.AutoSize = True
        Me.Label13.Text = "Height"
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 30
        '
        'txtYL
        '
        Me.txtYL.Location = New System.Drawing.Point(245, 172)
        Me.txtYL.Size = New System.Drawing.Size(60, 20)
        Me.txtYL.Text = "0"
        Me.txtYL.Name = "txtYL"
        Me.txtYL.TabIndex = 31
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(10, 245)
        Me.btnAdd.Size = New System.Drawing.Size(90, 25)
        Me.btnAdd.Text = "Add"
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 32
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(113, 245)
        Me.btnUpdate.Size = New System.Drawing.Size(90, 25)
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.TabIndex = 33
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(215, 245)
        Me.btnDelete.Size = New System.Drawing.Size(90, 25)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 34
        '
        'frmlblDesiner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 584)
        Me.Controls.Add(Me.pnlHost)
        Me.Controls.Add(Me.grpTemplate)
        Me.Controls.Add(Me.grpField)
        Me.Name = "frmlblDesiner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Label Designer"
        Me.grpField.ResumeLayout(False)
        Me.grpField.PerformLayout()
        Me.grpTemplate.ResumeLayout(False)
        Me.grpTemplate.PerformLayout()
        Me.pnlLabel.ResumeLayout(False)
        Me.pnlHost.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHost As System.Windows.Forms.Panel
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents grpTemplate As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLabelX As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLabelY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboLabelType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBandingFH As System.Windows.Forms.TextBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents grpField As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboInfo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboFontName As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDiscription As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtXL As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtYL As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
End Class
