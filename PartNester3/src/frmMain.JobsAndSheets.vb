Imports System.IO
Imports System.Globalization
Imports System.Xml.Serialization

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Jobs, sheets and exports. A sheet is drawn in Cad2(0) and kept as SettingsFolder\Sheets\<n>
    ' (n from 0, the index into CadKey and the parts' SheetNumber); preSheet is the one on screen.

    ''' <summary>
    ''' Clears the nest: each material's sheets and waste, the sheet list, the drawing and the
    ''' sheet slider. The parts stay; File > New clears Material itself.
    ''' </summary>
    Public Sub NewJob()
        For Each key As String In Material.Keys
            Material(key).Sheets.Clear()
            Material(key).Waste.Clear()
        Next
        CadKey.Clear()
        SheetNumber = 0
        preSheet = 0
        Cad2(0).DeleteAll()
        Cad2(0).Refresh()
        trkSheet.Value = 0
        trkSheet.Maximum = 0
        lblSheetNo.Text = "Sheet 1"
        lblMaterial.Text = "Material:"
    End Sub

    ''' <summary>
    ''' Opens a job saved by Save: its parts, their placements and its sheets come back and each
    ''' sheet is drawn again from the part outlines kept in the file.
    ''' </summary>
    Public Sub Open()
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Nested job (*.xml)|*.xml"
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim job As clsPartsXML
        Dim serializer As New XmlSerializer(GetType(clsPartsXML))
        Using rd As New FileStream(ofd.FileName, FileMode.Open)
            job = serializer.Deserialize(rd)
        End Using

        Material.Clear()
        NewJob()
        For Each partXML As clsPartXML In job.lstParts
            Dim pt As clsParts = partXML.PartInfo
            AddMaterial(pt.Material_Type, pt.Depth)
            pt.DXFGoe = New clsDXF_Read
            pt.DXFGoe.lstPolyLines = partXML.lstPolyLines
            pt.DXFGoe.lstCircles = partXML.lstCircles
            Material(pt.Material_Type).Parts.Add(pt)
        Next
        ' The sheets keep their order, which the parts' sheet numbers refer to.
        For Each sheet As clsSheets In job.lstMaterial
            AddMaterial(sheet._Key, 0)
            Material(sheet._Key).Sheets.Add(sheet)
            CadKey.Add(sheet)
        Next
        DrawSheets(False)
    End Sub

    ''' <summary>
    ''' Saves the job (parts, placements, outlines and sheets) as the parts XML that Open reads.
    ''' </summary>
    Public Sub Save()
        Dim sfd As New SaveFileDialog
        sfd.Filter = "Nested job (*.xml)|*.xml"
        If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        saveXML(sfd.FileName)
    End Sub

    ''' <summary>
    ''' Draws the nest: lists every used sheet in CadKey (material by material, in the order
    ''' OnFinish numbered them), reads each fitted part's DXF into its DXFGoe, moves it to its
    ''' nested place and rotation, draws it with its CadNumber as user data, adds waste, cut-off and
    ''' trim lines as the settings ask, saves each sheet and shows the first.
    ''' </summary>
    Public Sub DrawParts()
        ErrorSub = "DrawParts"
        CadKey.Clear()
        For Each key As String In Material.Keys
            For i As Integer = 0 To Material(key).Sheets.Count - 1
                Material(key).Sheets(i)._Key = key
                Material(key).Sheets(i).SheetMaterialNo = i
                CadKey.Add(Material(key).Sheets(i))
            Next
        Next
        DrawSheets(True)
        ' Nest showed the splash.
        frmSplash.Dispose()
    End Sub

    ''' <summary>
    ''' Draws and saves every sheet of CadKey, then shows the first. With readDXF the parts are read
    ''' from their DXF files, placed and numbered; otherwise their DXFGoe already holds the placed
    ''' outlines (an opened job).
    ''' </summary>
    Private Sub DrawSheets(ByVal readDXF As Boolean)
        Dim CadNumber As Integer = 0
        Directory.CreateDirectory(SettingsFolder & "\Sheets")
        Cad2(0).DeleteAll()
        For sheet As Integer = 0 To CadKey.Count - 1
            For Each pt As clsParts In Material(CadKey(sheet)._Key).Parts
                If pt.DidFit And pt.SheetNumber = sheet Then
                    If readDXF Then
                        CadNumber += 1
                        pt.CadNumber = CadNumber
                        pt.DXFGoe = New clsDXF_Read
                        pt.DXFGoe.DXF_Replace(pt.File_Name, pt.DXFGoe.lstPolyLines, pt.DXFGoe.lstCircles)
                        PlaceGeometry(pt.DXFGoe, pt.Start_X, pt.Start_Y, pt.Is_rotated = 1, pt.Length)
                        ' From here Width runs along X and Length along Y; Nest turns them back.
                        If pt.Is_rotated = 1 Then
                            Dim tmp As Double = pt.Width
                            pt.Width = pt.Length
                            pt.Length = tmp
                        End If
                    End If
                    If pt.DXFGoe IsNot Nothing Then DrawGeometry(pt.DXFGoe, pt.CadNumber.ToString)
                End If
            Next
            DrawWaste(sheet)
            Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & sheet)
            Cad2(0).DeleteAll()
        Next
        If CadKey.Count > 0 Then
            ShowSheet(0)
        Else
            trkSheet.Maximum = 0
            Cad2(0).Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Turns the outlines read from a part's DXF (drawn from 0,0 with Width along X and Length
    ''' along Y) into sheet coordinates: turned a quarter left when rotated, then moved to (x0, y0).
    ''' Each vertex gets its segment's end (X2, Y2), an arc's middle point (vX, vY) and radius, as the
    ''' labels read them; ArcDir keeps the bulge.
    ''' </summary>
    Private Sub PlaceGeometry(ByVal dxf As clsDXF_Read, ByVal x0 As Double, ByVal y0 As Double, ByVal rotated As Boolean, ByVal length As Double)
        Dim place = Function(x As Double, y As Double) As PointF
                        If rotated Then Return New PointF(x0 + length - y, y0 + x)
                        Return New PointF(x0 + x, y0 + y)
                    End Function
        For Each pl As clsPolyLines In dxf.lstPolyLines
            Dim pts As List(Of XYZ) = pl.lineXYZ
            Dim starts As New List(Of PointF)
            Dim mids As New List(Of PointF)
            For c As Integer = 0 To pts.Count - 1
                Dim nxt As XYZ = pts(Math.Min(c + 1, pts.Count - 1))
                Dim bulge As Double = pts(c).ArcDir
                Dim mx As Double = (pts(c).X + nxt.X) / 2
                Dim my As Double = (pts(c).Y + nxt.Y) / 2
                Dim chord As Double = Math.Sqrt((nxt.X - pts(c).X) ^ 2 + (nxt.Y - pts(c).Y) ^ 2)
                pts(c).isArc = bulge <> 0 And chord > 0
                pts(c).Radius = 0
                If pts(c).isArc Then
                    ' The arc's middle lies off the chord's middle by the sagitta, bulge * chord / 2,
                    ' to the right of the direction of travel for a positive (counter-clockwise) bulge.
                    mx = mx + bulge / 2 * (nxt.Y - pts(c).Y)
                    my = my - bulge / 2 * (nxt.X - pts(c).X)
                    pts(c).Radius = chord * (1 + bulge ^ 2) / (4 * Math.Abs(bulge))
                End If
                starts.Add(place(pts(c).X, pts(c).Y))
                mids.Add(place(mx, my))
            Next
            For c As Integer = 0 To pts.Count - 1
                pts(c).X = starts(c).X
                pts(c).Y = starts(c).Y
                pts(c).X2 = starts(Math.Min(c + 1, pts.Count - 1)).X
                pts(c).Y2 = starts(Math.Min(c + 1, pts.Count - 1)).Y
                pts(c).vX = mids(c).X
                pts(c).vY = mids(c).Y
            Next
        Next
        For Each cr As clsCircles In dxf.lstCircles
            Dim centre As PointF = place(cr.CircleXYZ.X, cr.CircleXYZ.Y)
            cr.CircleXYZ.X = centre.X
            cr.CircleXYZ.Y = centre.Y
            If rotated Then
                Dim vx As Double = cr.CircleXYZ.vX
                cr.CircleXYZ.vX = -cr.CircleXYZ.vY
                cr.CircleXYZ.vY = vx
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws placed outlines into the sheet view on their own layers, through the view's draw
    ''' commands, and gives each entity the user data (a part's CadNumber; "" for none). Circles
    ''' in a side face (normal not along Z) are not part of the top view.
    ''' </summary>
    Private Sub DrawGeometry(ByVal dxf As clsDXF_Read, ByVal userData As String)
        For Each pl As clsPolyLines In dxf.lstPolyLines
            Dim pts As List(Of XYZ) = pl.lineXYZ
            If pts.Count < 2 Then Continue For
            Dim last As Integer = pts.Count - 1
            Dim closed As Boolean = Math.Abs(pts(0).X - pts(last).X) < 0.000001 And Math.Abs(pts(0).Y - pts(last).Y) < 0.000001
            UseLayer(pl._LayerName)
            Dim segs As New List(Of minMax)
            For c As Integer = 0 To last - 1
                Dim seg As New minMax
                seg.minx = pts(c).X : seg.miny = pts(c).Y : seg.minz = pts(c).Z
                seg.maxx = pts(c + 1).X : seg.maxy = pts(c + 1).Y : seg.maxz = pts(c + 1).Z
                seg.Vx = pts(c).vX : seg.Vy = pts(c).vY : seg.Vz = pts(c).Z : seg.isArc = pts(c).isArc
                segs.Add(seg)
            Next
            Dim before As Integer = Cad2(0).GetEntSize
            SendPolyLine(segs, closed)
            TagLast(userData, before)
        Next
        For Each cr As clsCircles In dxf.lstCircles
            If cr.CircleXYZ.vX = 0 And cr.CircleXYZ.vY = 0 Then
                UseLayer(cr._LayerName)
                Dim before As Integer = Cad2(0).GetEntSize
                Cad2(0).ToDrawCircle()
                Cad2(0).SendCommandStr(Pt(cr.CircleXYZ.X, cr.CircleXYZ.Y, cr.CircleXYZ.Z))
                Cad2(0).SendCommandStr(Pt(cr.CircleXYZ.Radius))
                TagLast(userData, before)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Types a polyline into the view's polyline tool: the first segment's start, then each
    ''' segment's end ("a", middle, end, "l" for an arc); a closed one ends with "c" in place of
    ''' the last straight segment's end.
    ''' </summary>
    Private Sub SendPolyLine(ByVal segs As List(Of minMax), ByVal closed As Boolean)
        Cad2(0).ToDrawPolyLine()
        Cad2(0).SendCommandStr(Pt(segs(0).minx, segs(0).miny, segs(0).minz))
        For s As Integer = 0 To segs.Count - 1
            Dim seg As minMax = segs(s)
            If seg.isArc Then
                Cad2(0).SendCommandStr("a")
                Cad2(0).SendCommandStr(Pt(seg.Vx, seg.Vy, seg.Vz))
                Cad2(0).SendCommandStr(Pt(seg.maxx, seg.maxy, seg.maxz))
                Cad2(0).SendCommandStr("l")
            ElseIf closed And s = segs.Count - 1 Then
                Cad2(0).SendCommandStr("c")
            Else
                Cad2(0).SendCommandStr(Pt(seg.maxx, seg.maxy, seg.maxz))
            End If
        Next
        Cad2(0).SendCommandStr("")
    End Sub

    ''' <summary>
    ''' Waste pieces of the sheet (kept by OnFinish when Draw_Scrap is set): those of at least
    ''' Scrap_SqIn as rectangles on Waste_Layer; with Draw_CutOff, the smaller ones longer than
    ''' Scrap_CutOffWider get cut-off lines across them every Scrap_LineSpacing on CutOff_Layer.
    ''' With TrimSheet, a trim outline TrimAllowance inside the sheet edge on Trim_Layer.
    ''' </summary>
    Private Sub DrawWaste(ByVal sheet As Integer)
        Dim key As String = CadKey(sheet)._Key
        Dim MinArea As Double = Val(XMLReadSetting("Nesting", "Scrap_SqIn", "600", ""))
        Dim CutOff As Boolean = XMLReadSetting("Nesting", "Draw_CutOff", "False", "")
        Dim Wider As Double = Val(XMLReadSetting("Nesting", "Scrap_CutOffWider", "10", ""))
        Dim Spacing As Double = Val(XMLReadSetting("Nesting", "Scrap_LineSpacing", "8", ""))
        For Each w As clsWaste In Material(key).Waste
            If w.sheetNumber <> sheet Then Continue For
            Dim x1 As Double = Math.Min(w.WasteStart.X, w.WasteEnd.X)
            Dim y1 As Double = Math.Min(w.WasteStart.Y, w.WasteEnd.Y)
            Dim x2 As Double = Math.Max(w.WasteStart.X, w.WasteEnd.X)
            Dim y2 As Double = Math.Max(w.WasteStart.Y, w.WasteEnd.Y)
            If w.SquareIn >= MinArea Then
                UseLayer(XMLReadSetting("Nesting", "Waste_Layer", "zWaste", ""))
                DrawRectangle(x1, y1, x2, y2)
            ElseIf CutOff And Spacing > 0 And Math.Max(x2 - x1, y2 - y1) > Wider Then
                UseLayer(XMLReadSetting("Nesting", "CutOff_Layer", "0CutOfflines", ""))
                Dim along As Double = Spacing
                Do While along < Math.Max(x2 - x1, y2 - y1)
                    Cad2(0).ToDrawPolyLine()
                    If x2 - x1 >= y2 - y1 Then
                        Cad2(0).SendCommandStr(Pt(x1 + along, y1))
                        Cad2(0).SendCommandStr(Pt(x1 + along, y2))
                    Else
                        Cad2(0).SendCommandStr(Pt(x1, y1 + along))
                        Cad2(0).SendCommandStr(Pt(x2, y1 + along))
                    End If
                    Cad2(0).SendCommandStr("")
                    along += Spacing
                Loop
            End If
        Next
        If XMLReadSetting("Nesting", "TrimSheet", "False", "") Then
            Dim trim As Double = Val(XMLReadSetting("Nesting", "TrimAllowance", ".06", ""))
            UseLayer(XMLReadSetting("Nesting", "Trim_Layer", "0Waste", ""))
            DrawRectangle(trim, trim, CadKey(sheet)._SizeX - trim, CadKey(sheet)._SizeY - trim)
        End If
    End Sub

    Private Sub DrawRectangle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Cad2(0).ToDrawPolyLine()
        Cad2(0).SendCommandStr(Pt(x1, y1))
        Cad2(0).SendCommandStr(Pt(x2, y1))
        Cad2(0).SendCommandStr(Pt(x2, y2))
        Cad2(0).SendCommandStr(Pt(x1, y2))
        Cad2(0).SendCommandStr("c")
    End Sub

    Private Sub UseLayer(ByVal layer As String)
        Cad2(0).AddLayer(layer, 0, 1, 1, True)
        Cad2(0).SetCurLayer(layer)
    End Sub

    ''' <summary>Gives the entity just drawn (the last, when the count grew past before) the user data.</summary>
    Private Sub TagLast(ByVal userData As String, ByVal before As Integer)
        If userData > "" And Cad2(0).GetEntSize > before Then Cad2(0).SetEntityUserData(Cad2(0).GetEntID(Cad2(0).GetEntSize), userData)
    End Sub

    ''' <summary>A point (or a length) as the command line takes it, e.g. "1.5,2,-0.25".</summary>
    Private Function Pt(ByVal ParamArray values() As Double) As String
        Return String.Join(",", values.Select(Function(v) v.ToString("R", CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Opens sheet n in the view and shows its number and material under it.
    ''' </summary>
    Private Sub ShowSheet(ByVal sheet As Integer)
        Cad2(0).DeleteAll()
        Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & sheet)
        preSheet = sheet
        trkSheet.Maximum = Math.Max(CadKey.Count - 1, 0)
        trkSheet.Value = sheet
        lblSheetNo.Text = "Sheet " & sheet + 1 & " of " & CadKey.Count
        lblMaterial.Text = "Material: " & CadKey(sheet)._Key & "  " & CadKey(sheet)._SizeX & " x " & CadKey(sheet)._SizeY
        Cad2(0).Refresh()
    End Sub

    ''' <summary>
    ''' Tools > Add Sheet after the first view: a sheet of the shown sheet's material (or the
    ''' settings' MaterialName) at the settings' sheet size, added after the last and shown; empty,
    ''' but the first sheet of a job without sheets keeps what the view shows.
    ''' </summary>
    Private Sub AddJobSheet()
        Dim key As String
        If CadKey.Count > 0 Then
            key = CadKey(preSheet)._Key
        ElseIf Material.Count > 0 Then
            key = Material.Keys(0)
        Else
            key = XMLReadSetting("Nesting", "MaterialName", "Material", "")
        End If
        AddMaterial(key, Val(XMLReadSetting("Nesting", "SheetZ", ".75", "")))
        Dim sheet As New clsSheets
        sheet._Key = key
        sheet._SizeX = Val(XMLReadSetting("Nesting", "SheetX", "96", ""))
        sheet._SizeY = Val(XMLReadSetting("Nesting", "SheetY", "48", ""))
        sheet.SheetMaterialNo = Material(key).Sheets.Count
        Material(key).Sheets.Add(sheet)
        Directory.CreateDirectory(SettingsFolder & "\Sheets")
        If CadKey.Count > 0 Then
            Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & preSheet)
            Cad2(0).DeleteAll()
        End If
        CadKey.Add(sheet)
        Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & CadKey.Count - 1)
        ShowSheet(CadKey.Count - 1)
    End Sub

    Private Sub AddMaterial(ByVal key As String, ByVal thickness As Double)
        If Material.ContainsKey(key) Then Exit Sub
        Dim m As New clsMaterial
        m._Name = key
        m._Thicknes = thickness
        Material.Add(key, m)
    End Sub

    ''' <summary>
    ''' Tools > Remove Sheet: removes the shown sheet. Its parts are no longer nested (DidFit
    ''' False), the later sheets (their files, parts and waste) move down by one.
    ''' </summary>
    Public Sub Cad_Unload()
        If CadKey.Count = 0 Then Exit Sub
        Dim sheet As Integer = preSheet
        For Each m As clsMaterial In Material.Values
            For Each pt As clsParts In m.Parts
                If pt.SheetNumber = sheet And pt.DidFit Then
                    pt.DidFit = False
                ElseIf pt.SheetNumber > sheet Then
                    pt.SheetNumber -= 1
                End If
            Next
            m.Waste.RemoveAll(Function(w) w.sheetNumber = sheet)
            For Each w As clsWaste In m.Waste
                If w.sheetNumber > sheet Then w.sheetNumber -= 1
            Next
        Next
        Material(CadKey(sheet)._Key).Sheets.Remove(CadKey(sheet))
        CadKey.RemoveAt(sheet)
        For n As Integer = sheet To CadKey.Count - 1
            Cad2(0).DeleteAll()
            Cad2(0).OpenEwd(SettingsFolder & "\Sheets\" & n + 1)
            Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & n)
        Next
        If CadKey.Count = 0 Then
            NewJob()
        Else
            ShowSheet(Math.Min(sheet, CadKey.Count - 1))
        End If
    End Sub

    ''' <summary>
    ''' Saves the shown sheet and shows sheet n.
    ''' </summary>
    Public Sub changeSheet(ByVal sheet As Integer)
        If CadKey.Count = 0 Then Exit Sub
        Cad2(0).SaveEwd(SettingsFolder & "\Sheets\" & preSheet)
        ShowSheet(sheet)
    End Sub

    ''' <summary>
    ''' The slider shows the sheet the user moves it to. Code that sets its Value (tool path
    ''' posting) opens the sheet files itself, so only the user's Scroll changes the sheet.
    ''' </summary>
    Private Sub trkSheet_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles trkSheet.Scroll
        If trkSheet.Value <> preSheet Then changeSheet(trkSheet.Value)
    End Sub

    ''' <summary>
    ''' One part for a parts XML: its info and its placed outlines.
    ''' </summary>
    Private Function NewPartXML(ByVal pt As clsParts) As clsPartXML
        Dim partXML As New clsPartXML
        partXML.PartInfo = pt
        If pt.DXFGoe IsNot Nothing Then
            partXML.lstPolyLines = pt.DXFGoe.lstPolyLines
            partXML.lstCircles = pt.DXFGoe.lstCircles
        End If
        Return partXML
    End Function

    ''' <summary>
    ''' The job as a parts XML: the sheets (CadKey) and every part with its placed outlines. With a
    ''' file name it is also written there (".xml" added when the name has another ending).
    ''' </summary>
    Public Function saveXML(ByVal fileName As String) As clsPartsXML
        Dim job As New clsPartsXML
        job.lstMaterial = CadKey
        For Each key As String In Material.Keys
            For Each pt As clsParts In Material(key).Parts
                job.lstParts.Add(NewPartXML(pt))
            Next
        Next
        If fileName > "" Then
            If LCase(Path.GetExtension(fileName)) <> ".xml" Then fileName = fileName & ".xml"
            Dim serializer As New XmlSerializer(GetType(clsPartsXML))
            Using writer As New StreamWriter(fileName, False)
                serializer.Serialize(writer, job)
            End Using
        End If
        Return job
    End Function

    ''' <summary>
    ''' Writes the shown sheet's polylines, rectangles, arcs (with their bulges) and circles as a
    ''' DXF through clsDXF, on their layers. An empty name asks for one.
    ''' </summary>
    Public Sub saveDXF(ByVal fileName As String)
        If fileName = "" Then
            Dim sfd As New SaveFileDialog
            sfd.Filter = "DXF files (*.dxf)|*.dxf"
            If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            fileName = sfd.FileName
        End If
        Dim dxf As New clsDXF
        For i As Integer = 1 To Cad2(0).GetEntSize
            Dim ent As Integer = Cad2(0).GetEntID(i)
            Dim layer As String = Cad2(0).GetEntLayer(ent)
            Select Case Cad2(0).GetEntType(ent)
                Case 6
                    Dim c As New XYZ
                    Cad2(0).GetCircle(ent, c.X, c.Y, c.Z, c.Radius, c.vX, c.vY, c.VZ)
                    dxf.WriteCircle(c, layer)
                Case 2, 3, 7, 8, 9
                    Dim pts As New List(Of XYZ)
                    Dim segs As List(Of minMax) = EntitySegments(ent)
                    For Each seg As minMax In segs
                        Dim p As New XYZ
                        p.X = seg.minx
                        p.Y = seg.miny
                        p.Z = seg.minz
                        If seg.isArc Then
                            ' Bulge = sagitta / half chord, positive when the middle lies right of
                            ' the chord (counter-clockwise).
                            Dim chord2 As Double = (seg.maxx - seg.minx) ^ 2 + (seg.maxy - seg.miny) ^ 2
                            If chord2 > 0 Then p.ArcDir = 2 * ((seg.Vx - (seg.minx + seg.maxx) / 2) * (seg.maxy - seg.miny) - (seg.Vy - (seg.miny + seg.maxy) / 2) * (seg.maxx - seg.minx)) / chord2
                        End If
                        pts.Add(p)
                    Next
                    If pts.Count = 0 Then Continue For
                    Dim lastSeg As minMax = segs(segs.Count - 1)
                    Dim e As New XYZ
                    e.X = lastSeg.maxx
                    e.Y = lastSeg.maxy
                    e.Z = lastSeg.maxz
                    pts.Add(e)
                    dxf.WritePolyLine(pts, layer, "")
            End Select
        Next
        dxf.WriteDXF(fileName)
    End Sub

    Private Sub SaveDXFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveDXFToolStripMenuItem.Click
        saveDXF("")
    End Sub

    ''' <summary>
    ''' Adds a DXF's polylines and circles (read with the program's DXF reader) to the shown sheet
    ''' where the file has them, on their own layers.
    ''' </summary>
    Private Sub ImportDXFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportDXFToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "DXF files (*.dxf)|*.dxf"
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim dxf As New clsDXF_Read
        dxf.DXF_Replace(ofd.FileName, dxf.lstPolyLines, dxf.lstCircles)
        PlaceGeometry(dxf, 0, 0, False, 0)
        DrawGeometry(dxf, "")
        Cad2(0).Refresh()
    End Sub

    ''' <summary>
    ''' Edit > Copy To Vectric: the shown sheet as DXF text on the clipboard (written through
    ''' saveDXF to temp\Vectric.dxf), to paste into the Vectric program.
    ''' </summary>
    Public Sub CopyToVectric()
        Dim FileName As String = SettingsFolder & "\temp\Vectric.dxf"
        Directory.CreateDirectory(SettingsFolder & "\temp")
        saveDXF(FileName)
        Clipboard.SetText(File.ReadAllText(FileName))
    End Sub

End Class
