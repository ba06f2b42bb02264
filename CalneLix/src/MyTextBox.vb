''' <summary>
''' Selects all text whenever the box is entered: on focus gained with no mouse button down (such as
''' by Tab), or on the first mouse-up after a click, unless that click already dragged out a
''' selection. Leaving clears the flag so the next entry repeats this.
''' </summary>
Public Class MyTextBox
    Inherits System.Windows.Forms.TextBox
    Dim alreadyFocused As Boolean

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        alreadyFocused = False
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        If Control.MouseButtons = System.Windows.Forms.MouseButtons.None Then
            Me.SelectAll()
            alreadyFocused = True
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(mevent)
        If (Not alreadyFocused) AndAlso Me.SelectionLength = 0 Then
            alreadyFocused = True
            Me.SelectAll()
        End If
    End Sub
End Class
