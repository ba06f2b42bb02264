''' <summary>
''' Keeps named sets of sheet stock. Five text boxes add rows to a list view, and an overlay text
''' box edits list cells in place. Save copies the rows into the entry in material under the combo's
''' name and serializes the whole object to sheets.bin in SettingsFolder. Load reads that file back
''' and fills the combo, and picking a name refills the list. The isPressed flag is shared by the
''' entry handlers and CheckentryEmpty so that one focus event caused by code is skipped, and iRow,
''' iCol, Gx and Gy carry the last click from MouseUp to the overlay and remove handlers.
''' </summary>
Public Class frmMaterial

    ''' <summary>
    ''' List order sets the Enter-key path through the boxes; the last box is the one that adds a
    ''' row.
    ''' </summary>
    Dim txtEntry As New List(Of TextBox)
    ''' <summary>
    ''' Set before code moves focus, so that the next KeyUp or LostFocus returns early and clears it
    ''' instead of acting.
    ''' </summary>
    Dim isPressed As Boolean = False
    ''' <summary>
    ''' Cell picked by the last left click; iCol is the loop variable of the MouseUp column search
    ''' and keeps the value it stopped at.
    ''' </summary>
    Dim iRow, iCol As Integer
    ''' <summary>
    ''' Mouse position of the last mouse-up over a row, hit-tested again when a sheet is removed.
    ''' </summary>
    Dim Gx, Gy As Integer
    ''' <summary>
    ''' Maps each material name to its clsMaterialTypes; loadMaterial replaces it with the
    ''' deserialized file contents.
    ''' </summary>
    Dim material As New clsMaterialuse

    Private Sub frmMaterial_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
    Private Sub femMaterial_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        txtEntry.Add(txtQty)
        txtEntry.Add(txtX)
        txtEntry.Add(txtY)
        txtEntry.Add(txtPriority)
        txtEntry.Add(txtPartSpace)

        ' One set of handlers serves all five boxes; the sender tells them apart.
        For index = 0 To txtEntry.Count - 1
            AddHandler txtEntry(index).KeyUp, AddressOf txtEntry_Keyup
            AddHandler txtEntry(index).KeyDown, AddressOf txtEntry_KeyDown
            AddHandler txtEntry(index).LostFocus, AddressOf txtEntry_LostFocus
            AddHandler txtEntry(index).KeyPress, AddressOf txtEntry_KeyPress
        Next

        ' Columns are built before saved data is read, so selecting a name has a list to fill.
        LoadListView()
        loadMaterial()
    End Sub
    Private Sub txtEntry_Keyup(sender As Object, e As KeyEventArgs)

        Dim edit_control = CType(sender, Control)
        Dim ixTextBox As Integer = txtEntry.IndexOf(sender)

        ' Skips the KeyUp that follows a focus change made by code, clearing the flag.
        If isPressed = True Then
            isPressed = False
            Exit Sub
        End If

        ' Enter in a middle box moves on (txtY, index 2, moves to txtPriority, index 3); Enter in
        ' the last box adds a row and goes back to the first box.
        If e.KeyCode = Keys.Enter Then
            If ixTextBox = txtEntry.Count - 1 Then
                Add_Sheet()
                ' A failed Add_Sheet leaves isPressed True from CheckentryEmpty, so focus stays on
                ' the box that needs a value.
                If isPressed = False Then
                    txtEntry(0).Focus()
                    isPressed = False
                End If

            Else
                txtEntry(ixTextBox + 1).Focus()
            End If
        End If

    End Sub
    Private Sub txtEntry_KeyDown(sender As Object, e As KeyEventArgs)

        ' KeyUp still sees Enter after the key press is suppressed here.
        If e.KeyCode = Keys.Enter Then
            'Suppress the beep
            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub
    Private Sub txtEntry_KeyPress(sender As Object, e As KeyPressEventArgs)

    End Sub
    Private Sub txtEntry_LostFocus(sender As Object, e As EventArgs)

        Dim ixTextBox As Integer = txtEntry.IndexOf(sender)
        Dim index As Integer
        If isPressed = True Then
            isPressed = False
            Exit Sub
        End If

        ' Every box is checked, not only the one losing focus. Empty text passes, but non-numeric
        ' text pulls focus back and is selected. If several boxes fail, the last one in list order
        ' ends up focused.
        For index = 0 To txtEntry.Count - 1

            If IsNumeric(txtEntry(index).Text) = False And txtEntry(index).Text <> "" Then
                isPressed = True
                txtEntry(index).Focus()
                txtEntry(index).SelectAll()
            End If
        Next

    End Sub
    Private Sub LoadListView()

        ' Splits the width over five columns, so a 500-pixel list gets 500 / 5 - 1 = 99 per
        ' column; Clear also drops all rows.
        Dim ItemWidth As Integer = CInt(lvMaterial.Width / 5 - 1)
        lvMaterial.Clear()
        lvMaterial.View = View.Details
        lvMaterial.Columns.Add("Qty", ItemWidth)
        lvMaterial.Columns.Add("X", ItemWidth)
        lvMaterial.Columns.Add("Y", ItemWidth)
        lvMaterial.Columns.Add("Pty", ItemWidth)
        lvMaterial.Columns.Add("Part Spacing", ItemWidth)

    End Sub
    Private Sub lvMaterial_ColumnWidthChanging(sender As Object, e As ColumnWidthChangingEventArgs) Handles lvMaterial.ColumnWidthChanging
        ' Resizing is cancelled, so the widths set in LoadListView remain in effect.
        e.Cancel = True
        e.NewWidth = lvMaterial.Columns(e.ColumnIndex).Width
    End Sub
    Private Sub lvMaterial_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles lvMaterial.MouseUp

        Dim info As ListViewHitTestInfo = lvMaterial.HitTest(e.X, e.Y)

        ' Clicks that miss every row are ignored and do not move Gx and Gy.
        If info.Item Is Nothing Then
            Exit Sub
        End If
        Gx = e.X
        Gy = e.Y

        ' A right click only records the position; any other button opens the overlay editor.
        If e.Button <> Windows.Forms.MouseButtons.Right Then

            Dim X As Integer
            ' SubItems(0).Bounds spans the whole row, so column 0 is bounded by the left edge of
            ' column 1. With 99-pixel columns, a click at x=50 gives iCol 0 and X=99, and a click
            ' at x=150 gives iCol 1 and X=99.
            For iCol = 0 To info.Item.SubItems.Count - 1

                If info.Item.SubItems(iCol).Bounds.Left <= e.X Then

                    If iCol = 0 And info.Item.SubItems.Count > 1 Then
                        If e.X <= info.Item.SubItems(1).Bounds.Left Then
                            X = info.Item.SubItems(1).Bounds.Left
                            Exit For
                        End If
                    Else
                        If e.X <= info.Item.SubItems(iCol).Bounds.Right Then
                            X = info.Item.SubItems(iCol).Bounds.Width
                            Exit For
                        End If
                    End If

                End If
            Next iCol

            iRow = info.Item.Index

            'added this to show the text box control
            TextOverlay.Left = lvMaterial.Left + info.SubItem.Bounds.Left + 3
            TextOverlay.Top = lvMaterial.Top + info.SubItem.Bounds.Top
            TextOverlay.Width = X
            TextOverlay.Height = 18
            TextOverlay.Text = info.SubItem.Text
            TextOverlay.Visible = True
            TextOverlay.ReadOnly = False
            TextOverlay.SelectAll()
            TextOverlay.Focus()

        End If
    End Sub
    Private Sub TextOverlay_KeyDown(sender As Object, e As KeyEventArgs) Handles TextOverlay.KeyDown

        ' Text that is not numeric raises the message on any key. Only numeric text lets Enter
        ' hide the overlay.
        If IsNumeric(TextOverlay.Text) = False Then
            MessageBox.Show("Has to be a number")
        Else
            If e.KeyCode = Keys.Enter Then
                TextOverlay.Visible = False
                'Suppress the beep
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If

    End Sub
    Private Sub TextOverlay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextOverlay.KeyPress

        ' Only digits and '.' reach the overlay, and every other character typed is discarded.
        If e.KeyChar = "." Then
            Exit Sub
        End If

        e.Handled = Not Char.IsDigit(e.KeyChar)

    End Sub
    Private Sub TextOverlay_KeyUp(sender As Object, e As KeyEventArgs) Handles TextOverlay.KeyUp

        ' Copies the overlay text into the chosen cell after each key, so the list follows the
        ' edit live.
        lvMaterial.Items.Item(iRow).SubItems(iCol).Text = TextOverlay.Text

    End Sub
    Private Sub TextOverlay_LostFocus(sender As Object, e As EventArgs) Handles TextOverlay.LostFocus
        TextOverlay.Visible = False
    End Sub
    Private Sub TextOverlay_TextChanged(sender As Object, e As EventArgs) Handles TextOverlay.TextChanged

        ' Empty text is tolerated, so clearing the box does not raise the message.
        If TextOverlay.Text <> "" AndAlso IsNumeric(TextOverlay.Text) = False Then
            MessageBox.Show("Has to be a number")
        End If

    End Sub
    ''' <summary>
    ''' Returns False at the first box whose text is not numeric, empty included, and names it by
    ''' its Tag. isPressed is set so that the focus move does not run the entry handlers again.
    ''' </summary>
    Private Function CheckentryEmpty()
        Dim index As Integer

        For index = 0 To txtEntry.Count - 1
            If IsNumeric(txtEntry(index).Text) = False Then
                MessageBox.Show(txtEntry(index).Tag & " Needs a Value")
                isPressed = True
                txtEntry(index).Focus()
                isPressed = True
                Return (False)
            End If
        Next

        Return (True)

    End Function
    Private Sub Add_Sheet()
        If CheckentryEmpty() = False Then
            Exit Sub
        End If
        ' Column order Qty, X, Y, Pty, Part Spacing must match LoadListView and the parsing in
        ' btnSave_Click.
        Dim myItem As New ListViewItem(txtQty.Text)
        myItem.SubItems.Add(txtX.Text)
        myItem.SubItems.Add(txtY.Text)
        myItem.SubItems.Add(txtPriority.Text)
        myItem.SubItems.Add(txtPartSpace.Text)
        lvMaterial.Items.Add(myItem)
    End Sub
    Private Sub RemoveSheetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles RemoveSheetToolStripMenuItem.Click
        Try

            ' Uses the position stored by the last mouse-up, and any exception is swallowed.
            Dim info As ListViewHitTestInfo = lvMaterial.HitTest(Gx, Gy)
            If info.Item Is Nothing Then
                Exit Sub
            End If
            info.Item.Remove()

        Catch ex As Exception

        End Try


    End Sub
    Private Sub btnAddSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnAddSheet.Click

        Add_Sheet()

    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnSave.Click

        Dim i As Integer
        Dim found As Boolean = False
        ' Every cell is checked before material is touched, so one bad cell aborts the save with
        ' nothing changed.
        For i = 0 To lvMaterial.Items.Count - 1
            For Each cell As ListViewItem.ListViewSubItem In lvMaterial.Items(i).SubItems
                If IsNumeric(cell.Text) = False Then
                    MessageBox.Show("Has to be a number")
                    Exit Sub
                End If
            Next
        Next
        ' Finds whether the name already exists; a found entry is cleared and then replaced below.
        For i = 0 To material.MaterialTypes.Count - 1
            If material.MaterialTypes.Keys(i) = cboMaterialName.Text Then
                material.MaterialTypes(cboMaterialName.Text).MaterialType.Clear()
                found = True
                Exit For
            End If
        Next

        Dim MaterialType As New clsMaterialTypes
        Dim objScrap As New clsscrapmaterial

        MaterialType._AllowRotation = chkAllowRotaion.CheckState
        For i = 0 To lvMaterial.Items.Count - 1

            objScrap = New clsscrapmaterial
            objScrap._name = cboMaterialName.Text
            ' CInt rounds to even, so a quantity of "2.5" becomes 2 and "3.5" becomes 4; X, Y and
            ' spacing keep their decimals.
            objScrap._qty = CInt(lvMaterial.Items(i).SubItems(0).Text)
            objScrap._x = CDbl(lvMaterial.Items(i).SubItems(1).Text)
            objScrap._Y = CDbl(lvMaterial.Items(i).SubItems(2).Text)
            objScrap._priority = CInt(lvMaterial.Items(i).SubItems(3).Text)
            objScrap._PartSpacing = CDbl(lvMaterial.Items(i).SubItems(4).Text)

            MaterialType.MaterialType.Add(objScrap)

        Next

        ' An existing name gets the new object; a new name is added both to the dictionary and to
        ' the combo.
        If found = True Then
            material.MaterialTypes(cboMaterialName.Text) = MaterialType
        Else
            material.MaterialTypes.Add(cboMaterialName.Text, MaterialType)
            cboMaterialName.Items.Add(cboMaterialName.Text)
        End If

        SaveMaterial()
    End Sub
    Private Sub SaveMaterial()
        Dim FilePath As String = SettingsFolder + "\sheets.bin"
        If FilePath = "False" Then Exit Sub
        Dim FS As New System.IO.FileStream(FilePath, IO.FileMode.OpenOrCreate)
        Dim BF As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' The whole material object, all names included, is written on every save and delete.
        BF.Serialize(FS, material)
        FS.Close()

    End Sub
    Private Sub loadMaterial()

        Dim FilePath As String = SettingsFolder + "\sheets.bin"
        ' With no file, material stays empty and the combo has no names.
        If System.IO.File.Exists(FilePath) = False Then
            Exit Sub
        End If

        Dim i As Integer
        Dim BF As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim FS As New System.IO.FileStream(FilePath, System.IO.FileMode.Open)

        Try
            ' The deserialized object replaces material. Finally closes the stream even when
            ' deserializing throws, and the exception still reaches the Load handler.
            material = BF.Deserialize(FS)

            For i = 0 To material.MaterialTypes.Count - 1
                cboMaterialName.Items.Add(material.MaterialTypes.Keys(i))
            Next
        Finally
            FS.Close()
        End Try

    End Sub
    Private Sub cboMaterialName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cboMaterialName.SelectedIndexChanged

        ' Rebuilds the columns and clears the rows before listing the stored sheets of the chosen
        ' name.
        LoadListView()
        Dim i As Integer

        For i = 0 To material.MaterialTypes(cboMaterialName.Text).MaterialType.Count - 1
            Dim myItem As New ListViewItem(material.MaterialTypes(cboMaterialName.Text).MaterialType(i)._qty)
            myItem.SubItems.Add(material.MaterialTypes(cboMaterialName.Text).MaterialType(i)._x)
            myItem.SubItems.Add(material.MaterialTypes(cboMaterialName.Text).MaterialType(i)._Y)
            myItem.SubItems.Add(material.MaterialTypes(cboMaterialName.Text).MaterialType(i)._priority)
            myItem.SubItems.Add(material.MaterialTypes(cboMaterialName.Text).MaterialType(i)._PartSpacing)
            ' Set inside the loop, so the checkbox changes only when the material has at least one
            ' row.
            chkAllowRotaion.Checked = material.MaterialTypes(cboMaterialName.Text)._AllowRotation

            lvMaterial.Items.Add(myItem)
        Next

    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Removes the name from the dictionary and the combo by the current text, then rewrites
        ' the file.
        material.MaterialTypes.Remove(cboMaterialName.Text)
        cboMaterialName.Items.Remove(cboMaterialName.Text)
        SaveMaterial()
    End Sub
End Class
