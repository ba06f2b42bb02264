' A CheckedListBox that paints each row itself so single items can have their own text color,
' looked up by item index. SetItemColor records a color and repaints the control. OnDrawItem then
' draws, in order, the background, a checkbox glyph at the row's left edge, the text to the right
' of the glyph and the focus rectangle.
Imports System.Drawing
Imports System.Windows.Forms

Public Class CustomCheckedListBox
    Inherits CheckedListBox

    ''' <summary>
    ''' Colors are keyed by row position, not by item, so inserting or removing items moves a stored
    ''' color onto whatever item now sits at that index.
    ''' </summary>
    Private itemColors As New Dictionary(Of Integer, Color)

    Public Sub New()
        MyBase.New()
    End Sub

    ' Sets a custom text color for one item
    Public Sub SetItemColor(index As Integer, color As Color)
        ' Out-of-range indexes are ignored without error.
        If index >= 0 AndAlso index < Items.Count Then
            itemColors(index) = color
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        ' A negative index arrives when there is no item to paint, and indexing Items with it
        ' would throw.
        If e.Index < 0 Then Return

        Dim item As String = Items(e.Index).ToString()

        ' Get custom color or use default
        Dim textColor As Color
        If itemColors.ContainsKey(e.Index) Then
            textColor = itemColors(e.Index)
        Else
            textColor = ForeColor
        End If

        ' Background
        e.DrawBackground()

        ' Checkbox
        Dim isChecked As Boolean = GetItemChecked(e.Index)
        CheckBoxRenderer.DrawCheckBox(
            e.Graphics,
            New Point(e.Bounds.Left, e.Bounds.Top),
            If(isChecked, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
        )

        ' Text
        Dim textRect As New Rectangle(e.Bounds.Left + 20, e.Bounds.Top, e.Bounds.Width - 20, e.Bounds.Height)
        ' The text box starts 20 pixels in from the row's left edge so the text clears the
        ' checkbox glyph drawn at the left edge.
        Using brush As New SolidBrush(textColor)
            e.Graphics.DrawString(item, e.Font, brush, textRect)
        End Using

        ' Focus rectangle
        e.DrawFocusRectangle()
    End Sub

    Protected Overrides Sub OnMeasureItem(e As MeasureItemEventArgs)
        ' Rows are made at least 16 pixels tall before the base raises the event.
        e.ItemHeight = Math.Max(e.ItemHeight, 16)
        MyBase.OnMeasureItem(e)
    End Sub
End Class
