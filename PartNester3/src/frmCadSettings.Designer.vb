<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadSettings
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
        Me.chkOsnap = New System.Windows.Forms.CheckBox()
        Me.chkOrtho = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkOsnap
        '
        Me.chkOsnap.AutoSize = True
        Me.chkOsnap.Location = New System.Drawing.Point(20, 20)
        Me.chkOsnap.Name = "chkOsnap"
        Me.chkOsnap.TabIndex = 0
        Me.chkOsnap.Text = "Osnap"
        '
        'chkOrtho
        '
        Me.chkOrtho.AutoSize = True
        Me.chkOrtho.Location = New System.Drawing.Point(20, 50)
        Me.chkOrtho.Name = "chkOrtho"
        Me.chkOrtho.TabIndex = 1
        Me.chkOrtho.Text = "Ortho"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(20, 85)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 28)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'frmCadSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.ClientSize = New System.Drawing.Size(320, 130)
        Me.Controls.Add(Me.chkOsnap)
        Me.Controls.Add(Me.chkOrtho)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCadSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cad Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkOsnap As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrtho As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
