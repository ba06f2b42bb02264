''' <summary>
''' Label subclass that carries text, font, position and size fields, and resets frmlblDesiner's
''' cursor to the default when the mouse leaves.
''' </summary>
Public Class clsLabelInfoButton
    Inherits Label
    Public lbl_Info As String
    Public lbl_FontName As String
    Public lbl_FontSize As Integer
    Public lbl_X_Pos As Integer
    Public lbl_Y_Pos As Integer
    Public lbl_Discription As String
    Public lbl_XL As Integer
    Public LBL_YL
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        frmlblDesiner.Cursor = Cursors.Default
        MyBase.OnMouseLeave(e)

    End Sub
End Class
