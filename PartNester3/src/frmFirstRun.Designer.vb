<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirstRun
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstPost = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt5mm = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt25 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt375 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.txt8mm = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt125 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt3mm = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt15mm = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txt5mm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt375, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt8mm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt125, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt3mm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt15mm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(63, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(801, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the an item from the list that best matches your machine"
        '
        'lstPost
        '
        Me.lstPost.FormattingEnabled = True
        Me.lstPost.ItemHeight = 31
        Me.lstPost.Location = New System.Drawing.Point(91, 116)
        Me.lstPost.Name = "lstPost"
        Me.lstPost.Size = New System.Drawing.Size(747, 531)
        Me.lstPost.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt15mm)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txt3mm)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txt125)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txt8mm)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txt5mm)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txt25)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt375)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(863, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(435, 541)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tooling"
        '
        'txt5mm
        '
        Me.txt5mm.Location = New System.Drawing.Point(212, 291)
        Me.txt5mm.Name = "txt5mm"
        Me.txt5mm.Size = New System.Drawing.Size(154, 38)
        Me.txt5mm.TabIndex = 5
        Me.txt5mm.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 293)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 32)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "5mm Drill"
        '
        'txt25
        '
        Me.txt25.Location = New System.Drawing.Point(212, 126)
        Me.txt25.Name = "txt25"
        Me.txt25.Size = New System.Drawing.Size(154, 38)
        Me.txt25.TabIndex = 3
        Me.txt25.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 32)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "1/4"" cutter"
        '
        'txt375
        '
        Me.txt375.Location = New System.Drawing.Point(212, 69)
        Me.txt375.Name = "txt375"
        Me.txt375.Size = New System.Drawing.Size(154, 38)
        Me.txt375.TabIndex = 1
        Me.txt375.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "3/8"" cutter"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(1059, 682)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(230, 65)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'txt8mm
        '
        Me.txt8mm.Location = New System.Drawing.Point(212, 356)
        Me.txt8mm.Name = "txt8mm"
        Me.txt8mm.Size = New System.Drawing.Size(154, 38)
        Me.txt8mm.TabIndex = 7
        Me.txt8mm.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 356)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 32)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "8mm Drill"
        '
        'txt125
        '
        Me.txt125.Location = New System.Drawing.Point(212, 179)
        Me.txt125.Name = "txt125"
        Me.txt125.Size = New System.Drawing.Size(154, 38)
        Me.txt125.TabIndex = 9
        Me.txt125.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 32)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "1/8"" cutter"
        '
        'txt3mm
        '
        Me.txt3mm.Location = New System.Drawing.Point(212, 234)
        Me.txt3mm.Name = "txt3mm"
        Me.txt3mm.Size = New System.Drawing.Size(154, 38)
        Me.txt3mm.TabIndex = 11
        Me.txt3mm.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(38, 236)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(133, 32)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "3mm Drill"
        '
        'txt15mm
        '
        Me.txt15mm.Location = New System.Drawing.Point(212, 414)
        Me.txt15mm.Name = "txt15mm"
        Me.txt15mm.Size = New System.Drawing.Size(154, 38)
        Me.txt15mm.TabIndex = 13
        Me.txt15mm.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 414)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(373, 80)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "15mm Drill"
        '
        'frmFirstRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(3386, 2410)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lstPost)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstRun"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Getting started"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txt5mm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt375, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt8mm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt125, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt3mm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt15mm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lstPost As ListBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txt5mm As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents txt25 As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents txt375 As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents btnApply As Button
    Friend WithEvents txt8mm As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents txt125 As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents txt15mm As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents txt3mm As NumericUpDown
    Friend WithEvents Label7 As Label
End Class
