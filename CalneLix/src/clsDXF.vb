''' <summary>
''' Builds a minimal DXF drawing that holds only an ENTITIES section, and writes it to a file in one
''' step. WriteCircle appends finished entity text to one buffer, while WriteRectangle and
''' WritePolyLine append to another. WriteDXF joins the header, every circle, every polyline and
''' then the footer. Each entity string starts with its entity name and ends with the group code 0
''' that introduces whatever follows, so the pieces chain with no separators. The buffers keep
''' growing across calls until a write succeeds.
''' </summary>
Public Class clsDXF
    ''' <summary>
    ''' Holds finished POLYLINE…SEQEND blocks in call order; they are written after all circles.
    ''' </summary>
    Private PL As New List(Of String)
    ''' <summary>
    ''' Holds finished CIRCLE entities; they go ahead of every polyline, whatever order the calls
    ''' came in.
    ''' </summary>
    Private cir As New List(Of String)

    ''' <summary>
    ''' Ends with a group code 0, so the first buffered entity can begin directly with its name.
    ''' </summary>
    Private Function WriteHeader()
        Dim WhatHeader As String = "  0" & vbCrLf
        WhatHeader = WhatHeader & "SECTION" & vbCrLf
        WhatHeader = WhatHeader & "  2" & vbCrLf
        WhatHeader = WhatHeader & "ENTITIES" & vbCrLf
        WhatHeader = WhatHeader & "  0" & vbCrLf
        Return WhatHeader
    End Function
    ''' <summary>
    ''' Starts at ENDSEC because the last entity, or the header when nothing is buffered, already
    ''' wrote the 0 before it.
    ''' </summary>
    Private Function WriteFooter()
        Dim WhatFooter As String
        WhatFooter = WhatFooter & "ENDSEC" & vbCrLf
        WhatFooter = WhatFooter & "  0" & vbCrLf
        WhatFooter = WhatFooter & "EOF" & vbCrLf
        Return WhatFooter
    End Function
    ''' <summary>
    ''' The buffers are cleared only after WriteAllText succeeds. If the write throws, the message
    ''' is shown and the entities stay buffered, so a later call writes them again along with any
    ''' added since. With nothing buffered, the file still gets an empty ENTITIES section.
    ''' </summary>
    Public Sub WriteDXF(ByVal WhatFile As String)
        Dim FinishedDXF As String = WriteHeader()
        Dim ii As Integer
        For ii = 0 To cir.Count - 1
            FinishedDXF = FinishedDXF & cir(ii)
        Next
        For ii = 0 To PL.Count - 1
            FinishedDXF = FinishedDXF & PL(ii)
        Next
        FinishedDXF += WriteFooter()
        Try
            IO.File.WriteAllText(WhatFile, FinishedDXF)
            PL.Clear()
            cir.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the first corner to close the outline instead of setting flag 70. Every corner takes
    ''' xyz1's Z, so xyz2 supplies only the far X and Y. For example, xyz1 (0,0,0) and xyz2 (10,5,3)
    ''' give the corners (0,0,0), (10,0,0), (10,5,0), (0,5,0) and (0,0,0).
    ''' </summary>
    Public Sub WriteRectangle(ByVal xyz1 As XYZ, ByVal xyz2 As XYZ, ByVal LayerName As String)
        Dim RectangleData = ""
        Dim ii As Integer
        Dim pt As XYZ = New XYZ
        Dim lxyz As New List(Of XYZ)
        pt = New XYZ
        pt.X = xyz1.X
        pt.Y = xyz1.Y
        pt.Z = xyz1.Z
        lxyz.Add(pt)
        pt = New XYZ
        pt.X = xyz2.X
        pt.Y = xyz1.Y
        pt.Z = xyz1.Z
        lxyz.Add(pt)
        pt = New XYZ
        pt.X = xyz2.X
        pt.Y = xyz2.Y
        pt.Z = xyz1.Z
        lxyz.Add(pt)
        pt = New XYZ
        pt.X = xyz1.X
        pt.Y = xyz2.Y
        pt.Z = xyz1.Z
        lxyz.Add(pt)
        pt = New XYZ
        pt.X = xyz1.X
        pt.Y = xyz1.Y
        pt.Z = xyz1.Z
        lxyz.Add(pt)
        ' Group 67 = 0 means model space, 66 = 1 announces that VERTEX entities follow, and
        ' 210/220/230 set the extrusion to +Z. Coordinates here use Visual Basic's default
        ' number-to-string conversion, not the invariant culture that WriteCircle uses.
        RectangleData = "POLYLINE" & vbCrLf
        RectangleData = RectangleData & "8" & vbCrLf
        RectangleData = RectangleData & LayerName & vbCrLf
        RectangleData = RectangleData & "  67" & vbCrLf
        RectangleData = RectangleData & "0" & vbCrLf
        RectangleData = RectangleData & "  66" & vbCrLf
        RectangleData = RectangleData & "1" & vbCrLf
        RectangleData = RectangleData & "  10" & vbCrLf
        RectangleData = RectangleData & lxyz(0).X & vbCrLf
        RectangleData = RectangleData & "  20" & vbCrLf
        RectangleData = RectangleData & lxyz(0).Y & vbCrLf
        RectangleData = RectangleData & "  30" & vbCrLf
        RectangleData = RectangleData & lxyz(0).Z & vbCrLf
        RectangleData = RectangleData & "210" & vbCrLf
        RectangleData = RectangleData & "0.0" & vbCrLf
        RectangleData = RectangleData & "220" & vbCrLf
        RectangleData = RectangleData & "0.0" & vbCrLf
        RectangleData = RectangleData & "230" & vbCrLf
        RectangleData = RectangleData & "1.0" & vbCrLf
        For ii = 0 To lxyz.Count - 1
            RectangleData = RectangleData & "0" & vbCrLf
            RectangleData = RectangleData & "VERTEX" & vbCrLf
            RectangleData = RectangleData & "8" & vbCrLf
            RectangleData = RectangleData & LayerName & vbCrLf
            RectangleData = RectangleData & "  67" & vbCrLf
            RectangleData = RectangleData & "0" & vbCrLf
            RectangleData = RectangleData & "  66" & vbCrLf
            RectangleData = RectangleData & "1" & vbCrLf
            RectangleData = RectangleData & "  10" & vbCrLf
            RectangleData = RectangleData & lxyz(ii).X & vbCrLf
            RectangleData = RectangleData & "  20" & vbCrLf
            RectangleData = RectangleData & lxyz(ii).Y & vbCrLf
            RectangleData = RectangleData & "  30" & vbCrLf
            RectangleData = RectangleData & lxyz(ii).Z & vbCrLf
        Next
        ' SEQEND closes the vertex list, and the trailing 0 introduces the next entity or the
        ' footer.
        RectangleData = RectangleData & "  0" & vbCrLf
        RectangleData = RectangleData & "SEQEND" & vbCrLf
        RectangleData = RectangleData & "   0" & vbCrLf
        PL.Add(RectangleData)
    End Sub
    ''' <summary>
    ''' Uses the same layout as WriteRectangle but takes the vertices as given. The list needs at
    ''' least one point, because the header reads xyz(0) before the loop runs.
    ''' </summary>
    Public Sub WritePolyLine(ByVal xyz As List(Of XYZ), ByVal LayerName As String, Optional ByVal code70 As String = "")
        Dim RectangleData = ""
        RectangleData = "POLYLINE" & vbCrLf
        RectangleData = RectangleData & "8" & vbCrLf
        RectangleData = RectangleData & LayerName & vbCrLf
        ' Group 70 is the polyline flag (1 = closed); left out when none is given.
        If code70 > "" Then
            ' The flag text is written verbatim. A Nothing argument compares equal to "" here, so
            ' it also skips the flag.
            RectangleData = RectangleData & "  70" & vbCrLf
            RectangleData = RectangleData & code70 & vbCrLf
        End If
        RectangleData = RectangleData & "  67" & vbCrLf
        RectangleData = RectangleData & "0" & vbCrLf
        RectangleData = RectangleData & "  66" & vbCrLf
        RectangleData = RectangleData & "1" & vbCrLf
        RectangleData = RectangleData & "  10" & vbCrLf
        RectangleData = RectangleData & xyz(0).X & vbCrLf
        RectangleData = RectangleData & "  20" & vbCrLf
        RectangleData = RectangleData & xyz(0).Y & vbCrLf
        RectangleData = RectangleData & "  30" & vbCrLf
        RectangleData = RectangleData & xyz(0).Z & vbCrLf
        RectangleData = RectangleData & "210" & vbCrLf
        RectangleData = RectangleData & "0.0" & vbCrLf
        RectangleData = RectangleData & "220" & vbCrLf
        RectangleData = RectangleData & "0.0" & vbCrLf
        RectangleData = RectangleData & "230" & vbCrLf
        RectangleData = RectangleData & "1.0" & vbCrLf
        Dim ii As Integer
        ' Point 0 appears both in the POLYLINE header and as the first VERTEX.
        For ii = 0 To xyz.Count - 1
            RectangleData = RectangleData & "0" & vbCrLf
            RectangleData = RectangleData & "VERTEX" & vbCrLf
            RectangleData = RectangleData & "8" & vbCrLf
            RectangleData = RectangleData & LayerName & vbCrLf
            RectangleData = RectangleData & "  67" & vbCrLf
            RectangleData = RectangleData & "0" & vbCrLf
            RectangleData = RectangleData & "  66" & vbCrLf
            RectangleData = RectangleData & "1" & vbCrLf
            RectangleData = RectangleData & "  10" & vbCrLf
            RectangleData = RectangleData & xyz(ii).X & vbCrLf
            RectangleData = RectangleData & "  20" & vbCrLf
            RectangleData = RectangleData & xyz(ii).Y & vbCrLf
            RectangleData = RectangleData & "  30" & vbCrLf
            RectangleData = RectangleData & xyz(ii).Z & vbCrLf
            ' A vertex's bulge (group 42) is carried in ArcDir.
            If xyz(ii).ArcDir <> 0 Then
                ' A zero ArcDir marks a straight segment, so the group is left out for it.
                RectangleData = RectangleData & "  42" & vbCrLf
                RectangleData = RectangleData & xyz(ii).ArcDir & vbCrLf
            End If
        Next
        RectangleData = RectangleData & "  0" & vbCrLf
        RectangleData = RectangleData & "SEQEND" & vbCrLf
        RectangleData = RectangleData & "   0" & vbCrLf
        PL.Add(RectangleData)
    End Sub
    ''' <summary>
    ''' Centre and radius are formatted with the invariant culture, so the decimal separator is
    ''' always a point.
    ''' </summary>
    Public Sub WriteCircle(ByVal xyz As XYZ, ByVal LayerName As String, Optional ByVal edge As String = "T")
        Dim CircleData As String
        Dim x As Double = 0.0
        Dim y As Double = 0.0
        Dim z As Double = 0.0
        ' edge sets the extrusion direction. "T" gives (0,0,1), "L" gives (-1,0,0) and "R" gives
        ' (1,0,0). Any other value matches no case and leaves all three at 0.0. Under DXF's
        ' arbitrary-axis rule, the centre is read in the coordinate system this direction defines.
        Select Case edge
            Case "T"
                x = 0.0
                y = 0.0
                z = 1.0
            Case "L"
                x = -1.0
                y = 0.0
                z = 0.0
            Case "R"
                x = 1.0
                y = 0.0
                z = 0.0
        End Select
        CircleData = "CIRCLE" & vbCrLf
        CircleData += "8" & vbCrLf
        CircleData += LayerName & vbCrLf
        ' Group 5 is the entity handle, and it is written as 0 for every circle.
        CircleData += "5" & vbCrLf
        CircleData += "0" & vbCrLf
        CircleData += "10" & vbCrLf
        CircleData += Convert.ToString(xyz.X, System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        CircleData += "20" & vbCrLf
        CircleData += Convert.ToString(xyz.Y, System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        CircleData += "30" & vbCrLf
        CircleData += Convert.ToString(xyz.Z, System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        CircleData += "40" & vbCrLf
        CircleData += Convert.ToString(xyz.radius, System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        CircleData += "210" & vbCrLf
        CircleData += x.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        CircleData += "220" & vbCrLf
        CircleData += y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        CircleData += "230" & vbCrLf
        CircleData += z.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        ' This 0 introduces the next circle, the first polyline, or the footer's ENDSEC.
        CircleData += "0" & vbCrLf
        cir.Add(CircleData)
    End Sub
End Class
