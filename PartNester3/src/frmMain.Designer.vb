Partial Public Class frmMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    ' The CAD views of the sheets are not made here: AddSheet makes them at start (frmMain.Startup.vb).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CommandBars1 = New AxXtremeCommandBars.AxCommandBars()
        Me.DockingPaneManager = New AxXtremeDockingPane.AxDockingPane()
        Me.ImageManager = New AxXtremeCommandBars.AxImageManager()
        Me.trkSheet = New System.Windows.Forms.TrackBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusX = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusCommandInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Osnap = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.txtCommnad = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdLastCommand = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDXFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDXFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.lblSheetNo = New System.Windows.Forms.Label()
        CType(Me.trkSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CommandBars1
        '
        Me.CommandBars1.Location = New System.Drawing.Point(0, 0)
        Me.CommandBars1.Name = "CommandBars1"
        Me.CommandBars1.Size = New System.Drawing.Size(24, 24)
        Me.CommandBars1.TabIndex = 6
        '
        'DockingPaneManager
        '
        Me.DockingPaneManager.Location = New System.Drawing.Point(24, 0)
        Me.DockingPaneManager.Name = "DockingPaneManager"
        Me.DockingPaneManager.Size = New System.Drawing.Size(24, 24)
        Me.DockingPaneManager.TabIndex = 7
        '
        'ImageManager
        '
        Me.ImageManager.Location = New System.Drawing.Point(48, 0)
        Me.ImageManager.Name = "ImageManager"
        Me.ImageManager.Size = New System.Drawing.Size(24, 24)
        Me.ImageManager.TabIndex = 8
        '
        'trkSheet
        '
        Me.trkSheet.AutoSize = False
        Me.trkSheet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.trkSheet.LargeChange = 1
        Me.trkSheet.Maximum = 0
        Me.trkSheet.Name = "trkSheet"
        Me.trkSheet.Size = New System.Drawing.Size(984, 30)
        Me.trkSheet.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusX, Me.statusY, Me.statusCommandInfo, Me.Osnap, Me.ToolStripDropDownButton1})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(984, 24)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusX
        '
        Me.StatusX.AutoSize = False
        Me.StatusX.Name = "StatusX"
        Me.StatusX.Size = New System.Drawing.Size(90, 19)
        Me.StatusX.Text = "X: 0"
        Me.StatusX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statusY
        '
        Me.statusY.AutoSize = False
        Me.statusY.Name = "statusY"
        Me.statusY.Size = New System.Drawing.Size(90, 19)
        Me.statusY.Text = "Y: 0"
        Me.statusY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statusCommandInfo
        '
        Me.statusCommandInfo.Name = "statusCommandInfo"
        Me.statusCommandInfo.Size = New System.Drawing.Size(600, 19)
        Me.statusCommandInfo.Spring = True
        Me.statusCommandInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Osnap
        '
        Me.Osnap.Name = "Osnap"
        Me.Osnap.Size = New System.Drawing.Size(40, 19)
        Me.Osnap.Text = "Osnap"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(13, 22)
        '
        'txtCommnad
        '
        Me.txtCommnad.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtCommnad.Name = "txtCommnad"
        Me.txtCommnad.Size = New System.Drawing.Size(984, 20)
        Me.txtCommnad.TabIndex = 4
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveToolStripMenuItem, Me.RotateToolStripMenuItem, Me.cmdLastCommand, Me.CopyToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.SaveDXFToolStripMenuItem, Me.ImportDXFToolStripMenuItem, Me.CutToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(150, 202)
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        Me.MoveToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.MoveToolStripMenuItem.Text = "Move"
        '
        'RotateToolStripMenuItem
        '
        Me.RotateToolStripMenuItem.Name = "RotateToolStripMenuItem"
        Me.RotateToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.RotateToolStripMenuItem.Text = "Rotate"
        '
        'cmdLastCommand
        '
        Me.cmdLastCommand.Name = "cmdLastCommand"
        Me.cmdLastCommand.Size = New System.Drawing.Size(149, 22)
        Me.cmdLastCommand.Text = "Last Command"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'SaveDXFToolStripMenuItem
        '
        Me.SaveDXFToolStripMenuItem.Name = "SaveDXFToolStripMenuItem"
        Me.SaveDXFToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SaveDXFToolStripMenuItem.Text = "Save DXF"
        '
        'ImportDXFToolStripMenuItem
        '
        Me.ImportDXFToolStripMenuItem.Name = "ImportDXFToolStripMenuItem"
        Me.ImportDXFToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ImportDXFToolStripMenuItem.Text = "Import DXF"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListBox1.IntegralHeight = False
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(984, 48)
        Me.ListBox1.TabIndex = 3
        '
        'lblMaterial
        '
        Me.lblMaterial.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.Size = New System.Drawing.Size(984, 18)
        Me.lblMaterial.TabIndex = 2
        Me.lblMaterial.Text = "Material:"
        Me.lblMaterial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSheetNo
        '
        Me.lblSheetNo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSheetNo.Name = "lblSheetNo"
        Me.lblSheetNo.Size = New System.Drawing.Size(984, 18)
        Me.lblSheetNo.TabIndex = 1
        Me.lblSheetNo.Text = "Sheet 1"
        Me.lblSheetNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMain
        '
        ' Docked controls are laid out from the last added inwards: the status strip is outermost
        ' at the bottom, then the command box, the command list and the sheet slider; the command
        ' bars and the panes put their strips and pane group on the form themselves.
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.trkSheet)
        Me.Controls.Add(Me.lblSheetNo)
        Me.Controls.Add(Me.lblMaterial)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txtCommnad)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CommandBars1)
        Me.Controls.Add(Me.DockingPaneManager)
        Me.Controls.Add(Me.ImageManager)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PartNester3"
        CType(Me.trkSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
