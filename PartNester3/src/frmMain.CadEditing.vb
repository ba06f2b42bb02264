Imports AxEWDRAWLib
Partial Public Class frmMain

    ' CAD drawing and editing in the sheet view: the modify tools' guard and Join, the command box,
    ' the view's context menu, the view's mouse and key events, and Cad Setup.

    ''' <summary>
    ''' The entity count when the Distance tool took its first point; -1 before that.
    ''' </summary>
    Private DistStart As Integer = -1

    ''' <summary>
    ''' Runs before every modify tool. Nested parts carry user data, and they are taken out of the
    ''' selection so the tool leaves them as they are.
    ''' </summary>
    Private Sub CheckIfPart()
        For Each ent As Integer In SelectedEnts()
            If Cad2(0).GetEntityUserData(ent) > "" Then Cad2(0).AddOrRemoveSelect(ent)
        Next
    End Sub

    Private Function SelectedEnts() As List(Of Integer)
        Dim ents As New List(Of Integer)
        For i As Integer = 0 To Cad2(0).GetSelectEntSize - 1
            ents.Add(Cad2(0).GetSelectEnt(i))
        Next
        Return ents
    End Function

    ''' <summary>
    ''' Joins the selected polylines that meet end to end (within 0.01) into one polyline on the
    ''' first one's layer and deletes the pieces. An arc segment keeps its mid point as a vertex.
    ''' </summary>
    Private Sub Cad_Join(ByVal arg As String)
        Dim pieces As New List(Of List(Of minMax))
        Dim ents As New List(Of Integer)
        For Each ent As Integer In SelectedEnts()
            Dim segs As List(Of minMax) = EntitySegments(ent)
            If segs.Count > 0 Then
                pieces.Add(segs)
                ents.Add(ent)
            End If
        Next
        If pieces.Count < 2 Then Exit Sub

        Dim chain As New List(Of minMax)(pieces(0))
        Dim joined As New List(Of Integer) From {ents(0)}
        Dim found As Boolean = True
        Do While found
            found = False
            For p As Integer = 1 To pieces.Count - 1
                If joined.Contains(ents(p)) Then Continue For
                Dim first As minMax = chain(0)
                Dim last As minMax = chain(chain.Count - 1)
                Dim ps As minMax = pieces(p)(0)
                Dim pe As minMax = pieces(p)(pieces(p).Count - 1)
                If SamePoint(last.maxx, last.maxy, ps.minx, ps.miny) Then
                    chain.AddRange(pieces(p))
                ElseIf SamePoint(last.maxx, last.maxy, pe.maxx, pe.maxy) Then
                    chain.AddRange(Reversed(pieces(p)))
                ElseIf SamePoint(first.minx, first.miny, pe.maxx, pe.maxy) Then
                    chain.InsertRange(0, pieces(p))
                ElseIf SamePoint(first.minx, first.miny, ps.minx, ps.miny) Then
                    chain.InsertRange(0, Reversed(pieces(p)))
                Else
                    Continue For
                End If
                joined.Add(ents(p))
                found = True
            Next
        Loop
        If joined.Count < 2 Then Exit Sub

        Cad2(0).SetCurLayer(Cad2(0).GetEntLayer(ents(0)))
        Cad2(0).AddOne3DVertex(chain(0).minx, chain(0).miny, chain(0).minz)
        For Each mm As minMax In chain
            If mm.isArc Then Cad2(0).AddOne3DVertex(mm.Vx, mm.Vy, mm.Vz)
            Cad2(0).AddOne3DVertex(mm.maxx, mm.maxy, mm.maxz)
        Next
        Cadent = Cad2(0).PolyLine3D(0)
        Cad2(0).Clear3DPtBuf()
        For Each ent As Integer In joined
            Cad2(0).Delete(ent)
        Next
        Cad2(0).Refresh()
    End Sub

    ''' <summary>
    ''' One segment of a polyline (or rectangle) in the sheet view: start in min, end in max, an
    ''' arc's middle point in V.
    ''' </summary>
    Private Function EntitySegment(ent As Integer, index As Integer) As minMax
        Dim mm As New minMax
        Cad2(0).GetPolyLineSegment(ent, index, mm.minx, mm.miny, mm.minz, mm.maxx, mm.maxy, mm.maxz, mm.Vx, mm.Vy, mm.Vz, mm.isArc)
        Return mm
    End Function

    ''' <summary>
    ''' All segments of a polyline (or rectangle) in the sheet view, in order; none for other entities.
    ''' </summary>
    Private Function EntitySegments(ent As Integer) As List(Of minMax)
        Dim segs As New List(Of minMax)
        For s As Integer = 0 To Cad2(0).GetPolyLineSegmentSize(ent) - 1
            segs.Add(EntitySegment(ent, s))
        Next
        Return segs
    End Function

    Private Function SamePoint(x1 As Double, y1 As Double, x2 As Double, y2 As Double) As Boolean
        Return getToloracne(x1, x2) < 0.01 And getToloracne(y1, y2) < 0.01
    End Function

    ''' <summary>
    ''' The segments of one piece in the other direction: last first, start and end swapped.
    ''' </summary>
    Private Function Reversed(segs As List(Of minMax)) As List(Of minMax)
        Dim back As New List(Of minMax)
        For Each mm As minMax In segs
            Dim r As New minMax
            r.minx = mm.maxx : r.miny = mm.maxy : r.minz = mm.maxz
            r.maxx = mm.minx : r.maxy = mm.miny : r.maxz = mm.minz
            r.Vx = mm.Vx : r.Vy = mm.Vy : r.Vz = mm.Vz : r.isArc = mm.isArc
            back.Insert(0, r)
        Next
        Return back
    End Function

    ''' <summary>
    ''' The command box: Enter sends the typed text to the CAD view as a command (a point, a
    ''' radius, ...), the same way the Drawing pane's General tab does.
    ''' </summary>
    Private Sub txtCommnad_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCommnad.KeyUp
        If e.KeyCode = Keys.Enter Then
            Cad2(0).SendCommandStr(txtCommnad.Text)
            txtCommnad.Text = ""
            ShowDistance()
        End If
    End Sub

    ''' <summary>
    ''' The Distance tool (isDist) draws a line. Its first point notes the entity count; once the
    ''' line is made its length and angle go to the status bar and the line is deleted again.
    ''' </summary>
    Private Sub ShowDistance()
        If Not isDist Then Exit Sub
        If DistStart < 0 Then
            DistStart = Cad2(0).GetEntSize
            Exit Sub
        End If
        If Cad2(0).GetEntSize <= DistStart Then Exit Sub
        Dim line As Integer = Cad2(0).GetEntID(Cad2(0).GetEntSize)
        Dim mm As minMax = EntitySegment(line, 0)
        DistXYZ.X = mm.maxx - mm.minx
        DistXYZ.Y = mm.maxy - mm.miny
        DistXYZ.Z = mm.maxz - mm.minz
        Distance = Math.Sqrt(DistXYZ.X ^ 2 + DistXYZ.Y ^ 2 + DistXYZ.Z ^ 2)
        Angle = Math.Atan2(DistXYZ.Y, DistXYZ.X) * 180 / Math.PI
        statusCommandInfo.Text = "Distance: " & Math.Round(Distance, 4) & "  Angle: " & Math.Round(Angle, 2) &
            "  dX: " & Math.Round(DistXYZ.X, 4) & "  dY: " & Math.Round(DistXYZ.Y, 4)
        Cad2(0).Delete(line)
        Cad2(0).CancelCommand()
        isDist = False
        DistStart = -1
    End Sub

    ''' <summary>
    ''' Any other command ends a Distance left unfinished.
    ''' </summary>
    Private Sub EndDistance(sender As Object, e As AxXtremeCommandBars._DCommandBarsEvents_ExecuteEvent) Handles CommandBars1.Execute
        DistStart = -1
        If e.control.Id <> 1504 Then isDist = False
    End Sub

    Private Sub EndDistanceRepeat(sender As Object, e As EventArgs) Handles cmdLastCommand.Click
        DistStart = -1
        If cmdLastCommand.Text <> "Distance" Then isDist = False
    End Sub

    ''' <summary>
    ''' The CAD view's context menu works on the selection, nested parts left out (CheckIfPart).
    ''' Move opens the Drawing pane's Move tab and the view's own move tool, as Modify > Move does.
    ''' </summary>
    Private Sub MoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToolStripMenuItem.Click
        cmdLastCommand.Text = "Move"
        If Not frmdrawingPane Is Nothing Then frmdrawingPane.hide_tabs("Move")
        CheckIfPart()
        ModifyCommandrunning = True
        Cad2(0).ToDrawMove()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        CheckIfPart()
        For Each ent As Integer In SelectedEnts()
            Cad2(0).Delete(ent)
        Next
        Cad2(0).Refresh()
    End Sub

    ''' <summary>
    ''' Turns the selection a quarter turn anticlockwise about the middle of its bounding box. Each
    ''' entity is drawn again turned (on its layer, arcs kept) and the old one deleted; circles and
    ''' points are moved.
    ''' </summary>
    Private Sub RotateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotateToolStripMenuItem.Click
        CheckIfPart()
        Dim ents As List(Of Integer) = SelectedEnts()
        If ents.Count = 0 Then Exit Sub
        Dim centre As XYZ = SelectionBox(ents)
        centre.X = (centre.X + centre.vX) / 2
        centre.Y = (centre.Y + centre.vY) / 2
        Dim turn = Function(x As Double, y As Double, z As Double) As XYZ
                       Dim p As New XYZ
                       p.X = x : p.Y = y : p.Z = z
                       Return Rotate_Point2(p, centre, 90)
                   End Function
        Dim send = Sub(p As XYZ) Cad2(0).SendCommandStr(Pt(p.X, p.Y, p.Z))
        For Each ent As Integer In ents
            Dim mm As New minMax
            Dim r As Double
            Select Case Cad2(0).GetEntType(ent)
                Case 0, 6 'point, circle
                    If Cad2(0).GetEntType(ent) = 0 Then
                        Cad2(0).GetPointCoordinate(ent, mm.minx, mm.miny, mm.minz)
                    Else
                        Cad2(0).GetCircle(ent, mm.minx, mm.miny, mm.minz, r, mm.Vx, mm.Vy, mm.Vz)
                    End If
                    Dim p As XYZ = turn(mm.minx, mm.miny, mm.minz)
                    Cad2(0).MoveTo(ent, New Object() {mm.minx, mm.miny, mm.minz}, New Object() {p.X, p.Y, p.Z})
                    Continue For
                Case 2 'arc
                    Cad2(0).GetArc3P(ent, mm.minx, mm.miny, mm.minz, mm.Vx, mm.Vy, mm.Vz, mm.maxx, mm.maxy, mm.maxz)
                    Cad2(0).SetCurLayer(Cad2(0).GetEntLayer(ent))
                    Cad2(0).ToDrawArc()
                    send(turn(mm.minx, mm.miny, mm.minz))
                    send(turn(mm.Vx, mm.Vy, mm.Vz))
                    send(turn(mm.maxx, mm.maxy, mm.maxz))
                Case Else 'polylines and rectangles
                    Dim segs As List(Of minMax) = EntitySegments(ent)
                    If segs.Count = 0 Then Continue For
                    Dim first As minMax = segs(0)
                    Dim lastSeg As minMax = segs(segs.Count - 1)
                    Dim closed As Boolean = segs.Count > 1 And SamePoint(lastSeg.maxx, lastSeg.maxy, first.minx, first.miny)
                    For Each seg As minMax In segs
                        Dim a As XYZ = turn(seg.minx, seg.miny, seg.minz)
                        Dim b As XYZ = turn(seg.maxx, seg.maxy, seg.maxz)
                        Dim v As XYZ = turn(seg.Vx, seg.Vy, seg.Vz)
                        seg.minx = a.X : seg.miny = a.Y : seg.minz = a.Z
                        seg.maxx = b.X : seg.maxy = b.Y : seg.maxz = b.Z
                        seg.Vx = v.X : seg.Vy = v.Y : seg.Vz = v.Z
                    Next
                    Cad2(0).SetCurLayer(Cad2(0).GetEntLayer(ent))
                    SendPolyLine(segs, closed)
            End Select
            Cad2(0).Delete(ent)
            Cad2(0).AddOrRemoveSelect(Cad2(0).GetEntID(Cad2(0).GetEntSize))
        Next
        Cad2(0).Refresh()
    End Sub

    ''' <summary>
    ''' The bounding box of the entities: min corner in X, Y and max corner in vX, vY.
    ''' </summary>
    Private Function SelectionBox(ents As List(Of Integer)) As XYZ
        Dim box As New minMax
        Dim all As New XYZ
        For i As Integer = 0 To ents.Count - 1
            Cad2(0).GetEntBoundingBox(ents(i), box.minx, box.miny, box.minz, box.maxx, box.maxy, box.maxz)
            If i = 0 OrElse box.minx < all.X Then all.X = box.minx
            If i = 0 OrElse box.miny < all.Y Then all.Y = box.miny
            If i = 0 OrElse box.maxx > all.vX Then all.vX = box.maxx
            If i = 0 OrElse box.maxy > all.vY Then all.vY = box.maxy
        Next
        Return all
    End Function

    ''' <summary>
    ''' Copy and Cut remember the selection; Paste puts it with its lower left corner where the view
    ''' was last clicked (CadstartX, CadstartY): a copy for Copy (it can be pasted again), the
    ''' entities themselves for Cut.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        KeepSelection(True)
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        KeepSelection(False)
    End Sub

    Private Sub KeepSelection(copy As Boolean)
        CheckIfPart()
        isCopy = copy
        lstSelectedENTs = SelectedEnts()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        If lstSelectedENTs.Count = 0 Then Exit Sub
        Dim corner As XYZ = SelectionBox(lstSelectedENTs)
        For Each ent As Integer In lstSelectedENTs
            If isCopy Then
                Cad2(0).Copy(ent, New Object() {corner.X, corner.Y, 0}, New Object() {CadstartX, CadstartY, 0})
            Else
                Cad2(0).MoveTo(ent, New Object() {corner.X, corner.Y, 0}, New Object() {CadstartX, CadstartY, 0})
            End If
        Next
        If Not isCopy Then lstSelectedENTs.Clear()
        Cad2(0).Refresh()
    End Sub

    ''' <summary>
    ''' Joins a sheet's CAD view to the handlers below; AddSheet calls it for each view it makes.
    ''' </summary>
    Private Sub JoinCadEvents(ByVal cad As AxEWdraw)
        AddHandler cad.MouseUpEvent, AddressOf Cad_MouseUpEvent
        AddHandler cad.ViewMouseDown, AddressOf Cad_ViewMouseDown
        AddHandler cad.ViewMouseMove, AddressOf Cad_ViewMouseMove
        AddHandler cad.ViewMouseUp, AddressOf Cad_ViewMouseUp
        AddHandler cad.ViewKeyDown, AddressOf Cad_ViewKeyDown
    End Sub

    ''' <summary>
    ''' The right button opens the context menu where it went up (x, y in pixels of the view); the
    ''' left one may have given the Distance tool a point.
    ''' </summary>
    Private Sub Cad_MouseUpEvent(ByVal sender As Object, ByVal e As _DAdrawEvents_MouseUpEvent)
        CadMouseUp = e
        If e.button = 2 Then
            ContextMenuStrip1.Show(CType(sender, Control), New Point(e.x, e.y))
        Else
            ShowDistance()
        End If
    End Sub

    ''' <summary>
    ''' Notes where the view was clicked (drawing coordinates, for Paste). The left button on a
    ''' nested part picks the part up: every entity with its user data is moved where the button
    ''' goes up.
    ''' </summary>
    Private Sub Cad_ViewMouseDown(ByVal sender As Object, ByVal e As _DAdrawEvents_ViewMouseDownEvent)
        CadstartX = e.x
        CadstartY = e.y
        If e.button <> 1 Then Exit Sub
        Dim box As New minMax
        Dim part As String = ""
        For i As Integer = 1 To Cad2(0).GetEntSize
            Dim ent As Integer = Cad2(0).GetEntID(i)
            Cad2(0).GetEntBoundingBox(ent, box.minx, box.miny, box.minz, box.maxx, box.maxy, box.maxz)
            If Cad2(0).GetEntityUserData(ent) > "" And e.x >= box.minx And e.x <= box.maxx And e.y >= box.miny And e.y <= box.maxy Then
                MoveingENT = ent
                part = Cad2(0).GetEntityUserData(ent)
                Exit For
            End If
        Next
        If part = "" Then Exit Sub
        Dim ents As New List(Of Integer)
        For i As Integer = 1 To Cad2(0).GetEntSize
            If Cad2(0).GetEntityUserData(Cad2(0).GetEntID(i)) = part Then ents.Add(Cad2(0).GetEntID(i))
        Next
        MovingENT = ents.ToArray
        movingXY(0) = e.x
        movingXY(1) = e.y
        isMoving = True
    End Sub

    ''' <summary>
    ''' Shows the drawing coordinates under the mouse.
    ''' </summary>
    Private Sub Cad_ViewMouseMove(ByVal sender As Object, ByVal e As _DAdrawEvents_ViewMouseMoveEvent)
        StatusX.Text = "X: " & Math.Round(e.x, 3)
        statusY.Text = "Y: " & Math.Round(e.y, 3)
    End Sub

    ''' <summary>
    ''' Puts a picked-up part down: moved by how far the mouse went while the button was down.
    ''' </summary>
    Private Sub Cad_ViewMouseUp(ByVal sender As Object, ByVal e As _DAdrawEvents_ViewMouseUpEvent)
        If Not isMoving Then Exit Sub
        isMoving = False
        For Each ent As Integer In MovingENT
            Cad2(0).MoveTo(ent, New Object() {movingXY(0), movingXY(1), 0}, New Object() {e.x, e.y, 0})
        Next
    End Sub

    ''' <summary>
    ''' Escape ends the command under way (a Distance, a part being moved, a draw tool).
    ''' </summary>
    Private Sub Cad_ViewKeyDown(ByVal sender As Object, ByVal e As _DAdrawEvents_ViewKeyDownEvent)
        frmKeycode = e.keyCode
        If frmKeycode = Keys.Escape Then
            isMoving = False
            isDist = False
            DistStart = -1
            Cad2(0).CancelCommand()
        End If
    End Sub

    ''' <summary>
    ''' Cad Setup's current values, read and set by frmCadSettings.
    ''' </summary>
    Friend ReadOnly Property CadSetup As CadSettings
        Get
            Return mCadSettings
        End Get
    End Property

    ''' <summary>
    ''' Shows osnap and ortho in the Osnap status label, e.g. "Osnap On  Ortho Off".
    ''' </summary>
    Friend Sub ShowCadSettings()
        Osnap.Text = "Osnap " & If(mCadSettings._Osnap <> 0, "On", "Off") & "  Ortho " & If(mCadSettings._Ortho, "On", "Off")
    End Sub

    ''' <summary>
    ''' Cad Setup's values as frmCadSettings saved them ("Cad" section).
    ''' </summary>
    Private Sub CadSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        mCadSettings._Osnap = CInt(XMLReadSetting("Cad", "Osnap", "-1", ""))
        mCadSettings._Ortho = CBool(XMLReadSetting("Cad", "Ortho", "False", ""))
        ShowCadSettings()
    End Sub

End Class
