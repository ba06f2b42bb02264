<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupRestore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackupRestore))
        Me.btnRestorFromZip = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkDeleteGcodefolder = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnRestorFromZip
        '
        Me.btnRestorFromZip.Location = New System.Drawing.Point(38, 18)
        Me.btnRestorFromZip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnRestorFromZip.Name = "btnRestorFromZip"
        Me.btnRestorFromZip.Size = New System.Drawing.Size(214, 77)
        Me.btnRestorFromZip.TabIndex = 0
        Me.btnRestorFromZip.Text = "Restore from PAL file"
        Me.btnRestorFromZip.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(38, 105)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(214, 77)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Backup to PAL file"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkDeleteGcodefolder
        '
        Me.chkDeleteGcodefolder.AutoSize = True
        Me.chkDeleteGcodefolder.Location = New System.Drawing.Point(65, 199)
        Me.chkDeleteGcodefolder.Name = "chkDeleteGcodefolder"
        Me.chkDeleteGcodefolder.Size = New System.Drawing.Size(183, 24)
        Me.chkDeleteGcodefolder.TabIndex = 2
        Me.chkDeleteGcodefolder.Text = "Delete existing folder"
        Me.chkDeleteGcodefolder.UseVisualStyleBackColor = True
        '
        'frmBackupRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(279, 266)
        Me.Controls.Add(Me.chkDeleteGcodefolder)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnRestorFromZip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackupRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backup and Restore"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnRestorFromZip As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents chkDeleteGcodefolder As CheckBox
End Class
