''' <summary>
''' Gives frmPost.TB's text a larger editing window. On load, it copies that text into synEdit and
''' rebuilds this form's context menu from frmPost's menu captions. On close, it writes the edited
''' text back to frmPost.TB. Each copied menu item inserts its caption at the caret, except
''' "[Script]", which inserts a script block instead.
''' </summary>
Public Class frmPostEdit

    Private Sub frmPostEdit_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmPostEdit_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmPost.TB.Text = synEdit.Text
    End Sub

    Private Sub frmPostEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ContextMenuStrip1.Items.Clear()

        Console.WriteLine("Count = " + frmPost.ContextMenuStrip1.Items.Count.ToString)
        ' The loop starts at index 1, so frmPost's first menu item is not copied.
        For N = 1 To frmPost.ContextMenuStrip1.Items.Count - 1
            Console.WriteLine(frmPost.ContextMenuStrip1.Items(N).Text)
            ContextMenuStrip1.Items.Add(frmPost.ContextMenuStrip1.Items(N).Text)
        Next
        ResizeMe()

        ' Items added by caption are ToolStripMenuItem objects, so this typed loop matches them.
        For Each item As ToolStripMenuItem In ContextMenuStrip1.Items
            Console.WriteLine(item)
            AddHandler item.Click, AddressOf cMenu_Click
        Next

        AddHandler ContextMenuStrip1.MouseClick, AddressOf txtMouseClick
        synEdit.Text = frmPost.TB.Text
    End Sub

    Private Sub txtMouseClick(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub cMenu_Click(sender As Object, e As EventArgs)
        Dim S As String = CType(sender, ToolStripMenuItem).Text
        Dim P As Integer = synEdit.SelectionStart

        ' The caret ends up after the inserted text; for example, P = 5 with a 4-character caption
        ' gives 9.
        If S <> "[Script]" Then
            synEdit.Text = synEdit.Text.Insert(P, S)
            synEdit.SelectionStart = P + S.Length
        Else
            Dim Block As String = "<StartScript>" + vbCrLf + "   GetValue = 2+2" + vbCrLf + "</StartScript>" + vbCrLf
            synEdit.Text = synEdit.Text.Insert(P, Block)

            synEdit.SelectionStart = P + Block.Length
        End If
    End Sub

    Private Sub frmPostEdit_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ResizeMe()
    End Sub
    ''' <summary>
    ''' Runs from Load and from every Resize, so the editor stays the form's size minus fixed
    ''' margins.
    ''' </summary>
    Private Sub ResizeMe()
        synEdit.Width = Me.Width - 40
        synEdit.Height = Me.Height - 60
    End Sub
End Class
