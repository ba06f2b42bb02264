''' <summary>
''' Shows a picture box at a fixed 10-pixel margin, opens offset from the main form, and keeps its
''' own size tied to the picture.
''' </summary>
Public Class frmSheetImage
    Private Sub frmSheetImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = frmMain.Top + 130
        Me.Left = frmMain.Left + 100
        PictureBox1.Left = 10
        PictureBox1.Top = 10

    End Sub


    Private Sub frmSheetImage_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The size depends only on the picture box, so when this resize fires Resize again, the
        ' same values are set.
        Me.Width = PictureBox1.Width() + 10
        Me.Height = PictureBox1.Height() + 20

    End Sub
End Class
