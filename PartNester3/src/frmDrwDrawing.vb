' Runs a CAD editing panel for the first drawing control in frmMain.Cad2. It shows one tab at a
' time for moving, copying, offsetting or stretching the selection, or for typing raw commands.
' GetSelectedBounds is the shared hub: it measures the selected entities' combined box, fills the
' Move, Copy and Stretch boxes from it, and returns it so the edit handlers can use it for
' reference points. Option choices and the offset distance are saved with XMLWriteSettings under
' "Drawing", and hide_tabs and btnOffset_Click read them back. UpdateGeneral turns CAD prompt
' strings into label and help text.
Imports EWDRAWLib.EWVariantEnum
Imports EWDRAWLib.GEO_QUERY_TYPE
Imports EWDRAWLib.RLVariantGeoQuery
Imports AxEWDRAWLib
Public Class frmdrwDrawing

	''' <summary>
	''' Three slots (indices 0 to 2) for the offset side radio buttons, so frmdrwDrawing_Load can
	''' attach one handler to all of them.
	''' </summary>
	Dim optOffset(2) As RadioButton



	''' <summary>
	''' Shows only the tab named by WhatTab; a name not listed leaves the control with no pages. It
	''' then recomputes the selection bounds and restores the saved options for move, copy and
	''' offset.
	''' </summary>
	Public Sub hide_tabs(ByVal WhatTab As String)


		TabControl1.TabPages.Clear()
		Select Case WhatTab
			Case "Move"
				TabControl1.TabPages.Insert(0, Me.Move)

			Case "Copy"
				TabControl1.TabPages.Insert(0, Me.Copy)

			Case "Offset"
				TabControl1.TabPages.Insert(0, Me.Offset)

			Case "General"
				TabControl1.TabPages.Insert(0, Me.General)

			Case "Stretch"
				TabControl1.TabPages.Insert(0, Me.Stretch)

		End Select

		GetSelectedBounds()
		TabControl1.SizeMode = TabSizeMode.Fixed
		' Fixed size mode with an item width equal to the control width stretches the single tab
		' header across the whole strip.
		TabControl1.ItemSize = New Size(Me.TabControl1.Width, 0)

        ' The saved values are CStr(True) or CStr(False), which CBool turns back into booleans.
        ' When a restored value differs from the current one, the matching CheckedChanged handler
        ' runs and refills that tab's coordinate boxes.
        optAbsolute.Checked = CBool(XMLReadSetting("Drawing", "MoveABSRel", CStr(True), ""))
        optCopyAbsolute.Checked = CBool(XMLReadSetting("Drawing", "CopyABSRel", CStr(True), ""))

        ' The stored side is the Text of whichever radio button optoffset_Click saved; any other
        ' string leaves all three buttons as they were.
        Dim textbox As String = XMLReadSetting("Drawing", "OffsetSide", "Outside", "")
        Select Case textbox

            Case "Outside"
                optoffsetOut.Checked = True
            Case "Inside"
                optoffsetInside.Checked = True
            Case "Both"
                optoffsetBoth.Checked = True
            Case Else

        End Select

        ' Setting Text raises txtOffsetDistance_TextChanged, which writes the same value straight
        ' back to the settings.
        txtOffsetDistance.Text = XMLReadSetting("Drawing", "OffsetDistance", "1", "")


	End Sub

	''' <summary>
	''' Builds the combined box of every selected entity, refreshes the Move, Copy and Stretch boxes
	''' and returns the box. It returns Nothing when Cad2 is empty or when the early exit below is
	''' taken.
	''' </summary>
	Private Function GetSelectedBounds() As minMax

		Dim cad As AxEWdraw
		Dim entBox As New minMax
		Dim bounds As New minMax

		Dim i As Integer
		Dim EntID As Integer
		Dim isok As Boolean

		If frmMain.Cad2.Count = 0 Then Exit Function
		cad = frmMain.Cad2.Item(0)


		' The first pass raises each maximum to the largest box corner seen so far.
		For i = 0 To cad.GetSelectEntSize - 1
			EntID = cad.GetSelectEnt(i)
			isok = (cad.GetEntBoundingBox(EntID, entBox.minx, entBox.miny, entBox.minz,
												entBox.maxx, entBox.maxy, entBox.maxz))
			If entBox.maxx > bounds.maxx Then bounds.maxx = entBox.maxx
			If entBox.maxy > bounds.maxy Then bounds.maxy = entBox.maxy
			If entBox.maxz > bounds.maxz Then bounds.maxz = entBox.maxz
			' A selected entity with non-empty user data disables all four edit groups and leaves
			' before any box is filled, so callers receive Nothing.
			If cad.GetEntityUserData(EntID) > "" Then


				Call Ifnotselected()
				Exit Function
			End If
		Next
		' The minima are seeded from the last entity's maxima, a point inside the selection, so
		' the second pass can only lower them to real corners. Example: boxes with x 0..2 and 5..9
		' seed minx at 9, then the second pass lowers it to 0.
		bounds.minx = entBox.maxx
		bounds.miny = entBox.maxy
		bounds.minz = entBox.maxz

		For i = 0 To cad.GetSelectEntSize - 1
			EntID = cad.GetSelectEnt(i)
			isok = (cad.GetEntBoundingBox(EntID, entBox.minx, entBox.miny, entBox.minz,
												entBox.maxx, entBox.maxy, entBox.maxz))

			If entBox.minx < bounds.minx Then bounds.minx = entBox.minx
			If entBox.miny < bounds.miny Then bounds.miny = entBox.miny
			If entBox.minz < bounds.minz Then bounds.minz = entBox.minz

		Next


		' Absolute mode shows the selection's lower corner as the target; relative mode starts
		' from a zero displacement.
		If optAbsolute.Checked = True Then
			txtMoveX.Text = Math.Round(bounds.minx, 3)
			txtMoveY.Text = Math.Round(bounds.miny, 3)
			txtMoveZ.Text = Math.Round(bounds.minz, 3)
		Else
			txtMoveX.Text = 0
			txtMoveY.Text = 0
			txtMoveZ.Text = 0
		End If

		If optCopyAbsolute.Checked = True Then
			txtCopyX.Text = Math.Round(bounds.minx, 3)
			txtCopyY.Text = Math.Round(bounds.miny, 3)
			txtCopyZ.Text = Math.Round(bounds.minz, 3)
		Else
			txtCopyX.Text = 0
			txtCopyY.Text = 0
			txtCopyZ.Text = 0
		End If

		' The Stretch boxes show the current size, so x from 0 to 9 shows 9, and leaving 9 in
		' place asks for no change in width.
		txtStretchX.Text = Math.Round(bounds.maxx - bounds.minx, 3)
		txtStretchY.Text = Math.Round(bounds.maxy - bounds.miny, 3)
		txtStretchZ.Text = Math.Round(bounds.maxz - bounds.minz, 3)

		Return bounds

	End Function

	''' <summary>
	''' Disables every child control of the four edit groups; the General tab stays usable.
	''' </summary>
	Public Sub Ifnotselected()
		Dim ctlControl As Control
		For Each ctlControl In grpMove.Controls
            ctlControl.Enabled = False
        Next ctlControl
		For Each ctlControl In grpCopy.Controls
            ctlControl.Enabled = False
        Next ctlControl
		For Each ctlControl In grpOffset.Controls
            ctlControl.Enabled = False
        Next ctlControl
		For Each ctlControl In grpStretch.Controls
			ctlControl.Enabled = False
		Next ctlControl
	End Sub

	''' <summary>
	''' Re-enables the four groups, then recomputes the bounds. That call can disable them again if
	''' a selected entity carries user data.
	''' </summary>
	Public Sub Ifselected()
		Dim ctlControl As Control
		For Each ctlControl In grpMove.Controls
            ctlControl.Enabled = True
        Next ctlControl
		For Each ctlControl In grpCopy.Controls
            ctlControl.Enabled = True
        Next ctlControl
		For Each ctlControl In grpOffset.Controls
            ctlControl.Enabled = True
        Next ctlControl
		For Each ctlControl In grpStretch.Controls
			ctlControl.Enabled = True
		Next ctlControl

		GetSelectedBounds()

	End Sub

    'function moves a object
    Private Sub btnMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMove.Click
        Dim cad As AxEWdraw
        Dim x As Double
        Dim y As Double
        Dim z As Double

        ' The typed values are read before GetSelectedBounds runs, because it overwrites these
        ' boxes; reversing the order would lose what the user typed. Implicit conversion to Double
        ' throws on non-numeric text.
        x = txtMoveX.Text
        y = txtMoveY.Text
        z = txtMoveZ.Text

        Dim bounds As minMax

        cad = frmMain.Cad2.Item(0)


        bounds = GetSelectedBounds()

        Dim n As Integer
        Dim EntID As Integer
        For n = 0 To cad.GetSelectEntSize - 1
            EntID = cad.GetSelectEnt(n)
            Dim check As Object
            ' Absolute mode moves from the lower corner to the typed point: corner (2,3,0) and
            ' typed (10,3,0) give a shift of 8 in X. Relative mode moves from the origin, so the
            ' typed values are the shift itself.
            If optAbsolute.Checked = True Then
                check = cad.MoveTo(EntID, New Object() {bounds.minx, bounds.miny, bounds.minz}, New Object() {x, y, z})
            Else
                check = cad.MoveTo(EntID, New Object() {0, 0, 0}, New Object() {x, y, z})
            End If
            ' The value MoveTo returns, not EntID, is what gets redisplayed and passed to
            ' AddOrRemoveSelect.
            cad.RedisplayEntity(check)
            cad.AddOrRemoveSelect(check)
        Next
        ' Ends the CAD command only after every selected entity has been processed.
        cad.CancelCommand()
    End Sub

    ''' <summary>
    ''' Refills the move boxes for the newly chosen mode, and does nothing when GetSelectedBounds
    ''' returns Nothing.
    ''' </summary>
    Private Sub optRelitive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRelitive.CheckedChanged
        Dim bounds As minMax
        bounds = GetSelectedBounds()
        If bounds Is Nothing = False Then

            If optAbsolute.Checked = True Then
                txtMoveX.Text = Math.Round(bounds.minx, 3)
                txtMoveY.Text = Math.Round(bounds.miny, 3)
                txtMoveZ.Text = Math.Round(bounds.minz, 3)
            Else
                txtMoveX.Text = 0
                txtMoveY.Text = 0
                txtMoveZ.Text = 0
            End If

        End If

    End Sub

    Private Sub optRelitive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRelitive.Click
        ' Both move option clicks save optAbsolute.Checked under one key, so choosing relative
        ' stores False.
        XMLWriteSettings("Drawing", "MoveABSRel", CStr(optAbsolute.Checked), "")
    End Sub

    Private Sub optAbsolute_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAbsolute.Click
        XMLWriteSettings("Drawing", "MoveABSRel", CStr(optAbsolute.Checked), "")
    End Sub

    ''' <summary>
    ''' Same refill as the move option handler, applied to the copy boxes.
    ''' </summary>
    Private Sub optCopyAbsolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCopyAbsolute.CheckedChanged
        Dim bounds As minMax
        bounds = GetSelectedBounds()
        If bounds Is Nothing = False Then

            If optCopyAbsolute.Checked = True Then
                txtCopyX.Text = Math.Round(bounds.minx, 3)
                txtCopyY.Text = Math.Round(bounds.miny, 3)
                txtCopyZ.Text = Math.Round(bounds.minz, 3)
            Else
                txtCopyX.Text = 0
                txtCopyY.Text = 0
                txtCopyZ.Text = 0
            End If

        End If
    End Sub

    Private Sub optCopyRelitive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCopyRelitive.Click

        XMLWriteSettings("Drawing", "CopyABSRel", CStr(optCopyAbsolute.Checked), "")

    End Sub

    Private Sub optCopyAbsolute_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCopyAbsolute.Click

        ' Both copy option clicks save optCopyAbsolute.Checked under one key.
        XMLWriteSettings("Drawing", "CopyABSRel", CStr(optCopyAbsolute.Checked), "")

    End Sub

    ''' <summary>
    ''' Follows btnMove_Click but calls cad.Copy, with the same read-before-refresh order and the
    ''' same absolute and relative base points.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim cad As AxEWdraw
        Dim x As Double
        Dim y As Double
        Dim z As Double

        x = txtCopyX.Text
        y = txtCopyY.Text
        z = txtCopyZ.Text

        Dim bounds As minMax

        cad = frmMain.Cad2.Item(0)

        bounds = GetSelectedBounds()

        Dim n As Integer
        Dim EntID As Integer
        For n = 0 To cad.GetSelectEntSize - 1
            EntID = cad.GetSelectEnt(n)
            Dim check As Object
            If optCopyAbsolute.Checked = True Then
                check = cad.Copy(EntID, New Object() {bounds.minx, bounds.miny, bounds.minz}, New Object() {x, y, z})
            Else
                check = cad.Copy(EntID, New Object() {0, 0, 0}, New Object() {x, y, z})
            End If
            cad.RedisplayEntity(check)
            cad.AddOrRemoveSelect(check)
        Next
        cad.CancelCommand()
    End Sub

    ''' <summary>
    ''' No Handles clause is attached, so this must be called explicitly before clicks on the offset
    ''' side buttons are saved.
    ''' </summary>
    Public Sub frmdrwDrawing_Load()

		TabControl1.TabPages.Insert(0, Me.General)
		lblGeneralInfo.Text = "Info"
		optOffset(0) = optoffsetOut
        optOffset(1) = optoffsetInside
        optOffset(2) = optoffsetBoth
		AddHandler optOffset(0).Click, AddressOf optoffset_Click
		AddHandler optOffset(1).Click, AddressOf optoffset_Click
        AddHandler optOffset(2).Click, AddressOf optoffset_Click
	End Sub

	''' <summary>
	''' Saves the clicked button's Text as the side, so that Text must be exactly "Outside",
	''' "Inside" or "Both" for btnOffset_Click to act on it.
	''' </summary>
	Private Sub optoffset_Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim x As RadioButton = sender

        XMLWriteSettings("Drawing", "OffsetSide", x.Text, "")
	End Sub

	Private Sub txtOffsetDistance_TextChanged(sender As Object, e As EventArgs) Handles txtOffsetDistance.TextChanged
		' Saves on every keystroke, partial entries included.
		XMLWriteSettings("Drawing", "OffsetDistance", txtOffsetDistance.Text, "")
	End Sub

	Private Sub btnOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOffset.Click

        Dim cad As AxEWdraw
        Dim Sidepos As String

        Dim x As Double
        Dim y As Double
        Dim z As Double

        Dim bounds As minMax

        cad = frmMain.Cad2.Item(0)
        ' The side comes from the stored setting, not from the radio buttons directly.
        Sidepos = XMLReadSetting("Drawing", "OffsetSide", "Outside", "")

        ' Val returns 0 for text that is not numeric instead of throwing.
        x = Val(txtCopyX.Text)
		y = Val(txtCopyY.Text)
		z = Val(txtCopyZ.Text)

		bounds = GetSelectedBounds()

		Select Case Sidepos
            Case "Outside"
                Dim n As Integer
                Dim EntID As Integer
                For n = 0 To cad.GetSelectEntSize - 1
                    EntID = cad.GetSelectEnt(n)
                    Dim check As Object
                    ' Outside passes the fixed point (-1000,-1000,0) as the third argument, where
                    ' Inside passes the centre of the selection's box.
                    check = cad.Offset(txtOffsetDistance.Text, EntID, New Object() {-1000, -1000, 0})
                    cad.RedisplayEntity(check)
                    cad.AddOrRemoveSelect(check)
                Next

            Case "Inside"
                Dim n As Integer
                Dim EntID As Integer
                For n = 0 To cad.GetSelectEntSize - 1
                    EntID = cad.GetSelectEnt(n)
                    Dim check As Object
                    check = cad.Offset(txtOffsetDistance.Text, EntID, New Object() {bounds.MidX, bounds.MidY, 0})
                    cad.RedisplayEntity(check)
                    cad.AddOrRemoveSelect(check)
                Next

            Case "Both"
                Dim n As Integer
                Dim EntID As Integer
                For n = 0 To cad.GetSelectEntSize - 1
                    EntID = cad.GetSelectEnt(n)
                    Dim check1 As Object
                    Dim check2 As Object
                    ' Both creates two new results per entity, one for each point, and redisplays
                    ' and selects each of them.
                    check1 = cad.Offset(txtOffsetDistance.Text, EntID, New Object() {bounds.MidX, bounds.MidY, 0})
                    check2 = cad.Offset(txtOffsetDistance.Text, EntID, New Object() {-1000, -1000, 0})
                    cad.RedisplayEntity(check1)
                    cad.AddOrRemoveSelect(check1)
                    cad.RedisplayEntity(check2)
                    cad.AddOrRemoveSelect(check2)
                Next

            ' An unrecognised side creates nothing, but the command is still cancelled below.
            Case Else

        End Select


        cad.CancelCommand()

    End Sub

    Private Sub btnGeneralOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeneralOK.Click

        Dim cad As AxEWdraw

        cad = frmMain.Cad2.Item(0)

        ' The typed text goes to the CAD control as a command, and the box is cleared for the next
        ' entry.
        cad.SendCommandStr(txtGeneral.Text)
        txtGeneral.Text = ""


    End Sub

    ''' <summary>
    ''' Shows the raw prompt first, and known prompts replace it. Matching is case-sensitive: "Enter
    ''' the point" and "enter the point" give first-point and next-point wording. An unknown prompt
    ''' leaves the previous help text in place.
    ''' </summary>
    Public Sub UpdateGeneral(ByVal Info As String)

        lblGeneralInfo.Text = Info

        Select Case Info
            Case "Enter the point"

                lblGeneralInfo.Text = "Enter the X Y Z values for point"
                lblHelp.Text = "Enter in the X Y and Z values of the point.  X,Y,Z" & vbCrLf
                ' Each help line gives an input form, followed by what it means.
                lblHelp.Text += "@6<30  length And angle " & vbCrLf
                lblHelp.Text += "2,2,2      coordinate" & vbCrLf
                lblHelp.Text += "@2,2,2  relative coordinate" & vbCrLf
                lblHelp.Text += "<30       current length And angle" & vbCrLf
                lblHelp.Text += "6           current angle  " & vbCrLf

            Case "enter the point"

                lblGeneralInfo.Text = "Enter the next X Y Z values for point"
                lblHelp.Text = "Enter in the X Y and Z values of the point.  X,Y,Z" & vbCrLf
                lblHelp.Text += "@6<30  length And angle " & vbCrLf
                lblHelp.Text += "2,2,2      coordinate" & vbCrLf
                lblHelp.Text += "@2,2,2  relative coordinate" & vbCrLf
                lblHelp.Text += "<30       current length And angle" & vbCrLf
                lblHelp.Text += "6           current angle  " & vbCrLf

            Case "Center point"

                lblGeneralInfo.Text = "Enter the X Y Z of center point"
                lblHelp.Text = "Enter in the X Y and Z values of the point.  X,Y,Z" & vbCrLf
                lblHelp.Text += "@6<30  length And angle " & vbCrLf
                lblHelp.Text += "2,2,2      coordinate" & vbCrLf
                lblHelp.Text += "@2,2,2  relative coordinate" & vbCrLf
                lblHelp.Text += "<30       current length And angle" & vbCrLf
                lblHelp.Text += "6           current angle  " & vbCrLf

            Case "Specify radius of circle"

                lblHelp.Text = "Enter the radius of the Arc or circle" & vbCrLf


            Case "First corner"

                lblGeneralInfo.Text = "Enter the X Y Z values for first corner"
                lblHelp.Text = "Enter in the X Y and Z values of the point.  X,Y,Z" & vbCrLf
                lblHelp.Text += "@6<30  length And angle " & vbCrLf
                lblHelp.Text += "2,2,2      coordinate" & vbCrLf
                lblHelp.Text += "@2,2,2  relative coordinate" & vbCrLf
                lblHelp.Text += "<30       current length And angle" & vbCrLf
                lblHelp.Text += "6           current angle  " & vbCrLf


            Case "enter end corner"

                lblGeneralInfo.Text = "Enter the X Y Z values for second corner"
                lblHelp.Text = "Enter in the X Y and Z values of the point.  X,Y,Z" & vbCrLf
                lblHelp.Text += "@6<30  length And angle " & vbCrLf
                lblHelp.Text += "2,2,2      coordinate" & vbCrLf
                lblHelp.Text += "@2,2,2  relative coordinate" & vbCrLf
                lblHelp.Text += "<30       current length And angle" & vbCrLf
                lblHelp.Text += "6           current angle  " & vbCrLf


            Case ""

                ' An empty prompt clears the help and restores the "Info" label set at load.
                lblHelp.Text = ""
                lblGeneralInfo.Text = "Info"


        End Select
    End Sub

    Private Sub btnStretch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStretch.Click
        Dim cad As AxEWdraw

        Dim x As Double
        Dim y As Double
        Dim z As Double

        ' As in the other handlers, the boxes are read before GetSelectedBounds overwrites them.
        x = txtStretchX.Text
        y = txtStretchY.Text
        z = txtStretchZ.Text

        Dim bounds As minMax

        cad = frmMain.Cad2.Item(0)

        bounds = GetSelectedBounds()

        Dim stretched As Boolean
        Dim n As Integer
        Dim EntID As Integer
        For n = 0 To cad.GetSelectEntSize - 1
            EntID = cad.GetSelectEnt(n)
            Dim check As Object

            ' The typed X and Y are the new size: the right half, then the top half moves out to it.
            stretched = cad.Stretch(EntID, New Object() {bounds.MidX, bounds.miny, 0}, New Object() {bounds.maxx, bounds.maxy, 0}, New Object() {bounds.maxx, 0, 0}, New Object() {bounds.minx + x, 0, 0})
            ' Example for X: a box from 0 to 10 with 15 typed moves the right half by 15-10=5.
            ' This second window is widened by x on each side to catch geometry the first call
            ' moved, and it still uses the bounds from before stretching: y from 0 to 4 with 6
            ' typed moves the top half by 2.
            stretched = cad.Stretch(EntID, New Object() {bounds.minx - x, bounds.MidY, 0}, New Object() {bounds.maxx + x, bounds.maxy, 0}, New Object() {0, bounds.maxy, 0}, New Object() {0, bounds.miny + y, 0})
            ' The original EntID is redisplayed here, because Stretch returns a Boolean and not a
            ' new entity.
            cad.RedisplayEntity(EntID)
            cad.AddOrRemoveSelect(EntID)

        Next
        cad.CancelCommand()
    End Sub

    ''' <summary>
    ''' The Enter key follows the same path as btnGeneralOK_Click, then puts focus back in the box
    ''' for the next command.
    ''' </summary>
    Private Sub txtGeneral_KeyUp(sender As Object, e As KeyEventArgs) Handles txtGeneral.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                Dim cad As AxEWdraw
                cad = frmMain.Cad2.Item(0)

                cad.SendCommandStr(txtGeneral.Text)
                txtGeneral.Text = ""
                txtGeneral.Focus()
        End Select
    End Sub
End Class
