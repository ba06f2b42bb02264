' Reads the ENTITIES section of a DXF text file, turns each POLYLINE into a vertex list and each
' CIRCLE into a centre, radius and extrusion, and passes every result to a clsDXF instance through
' WritePolyLine and WriteCircle. DXF_Replace and DXF_Replace3 locate entities with multiline
' regular expressions that take the value line after each group-code line, while DXF_Replace2
' walks the lines at fixed offsets. DXF_Replace fills the caller's lists and the instance lists
' ending in 2, DXF_Replace2 uses the instance lists without a suffix, and DXF_Replace3 keeps its
' lists local. Only DXF_Replace3 and DXF_Replace2 go on to call WriteDXF with the path they read.
Imports System.io
Imports System.Text.RegularExpressions
Public Class clsDXF_Read
    ''' <summary>
    ''' DXF_Replace2 adds to these two lists and passes them on; inside DXF_Replace, parameters with
    ''' the same names hide them.
    ''' </summary>
    Public lstPolyLines As New List(Of clsPolyLines)
    Public lstCircles As New List(Of clsCircles)

    ''' <summary>
    ''' Only DXF_Replace adds to these; nothing here clears them, so entities from every call on the
    ''' same instance accumulate.
    ''' </summary>
    Public lstPolyLines2 As New List(Of clsPolyLines)
    Public lstCircles2 As New List(Of clsCircles)

    ''' <summary>
    ''' lstPolyLines is ByRef and lstCircles ByVal, yet both are the caller's own list objects, so
    ''' the caller sees every entity added here.
    ''' </summary>
    Public Sub DXF_Replace(FileName As String, ByRef lstPolyLines As List(Of clsPolyLines), lstCircles As List(Of clsCircles))

        Dim sFile As String
        Dim j As Integer
        Dim k As Integer

        ' Multiline makes ^ match at each line start, so ENTITIES must begin its line; the lazy
        ' match stops at the first ENDSEC after it.
        Dim sENTITIESPattern As String = "(^ENTITIES)[\s\S]*?(ENDSEC)"
        Dim sPOLYLine As String = "(^POLYLINE)[\s\S]*?(SEQEND)"
        ' The lookahead ends a vertex just before the next VERTEX line or the SEQEND, so each
        ' match holds the pairs of one vertex.
        Dim sVertexline As String = "(^VERTEX)[\s\S]*?(?=VERTEX[\r\n]|SEQEND)"
        Dim sCirclePattern As String = "(^CIRCLE)[\s\S]*?(?=\s230)"
        sCirclePattern = "(^CIRCLE)[\s\S]*?(\s230\r\n.*)"
        ' Only this last pattern is used. A circle block ends just before the next occurrence of
        ' any listed word on the value line of a group 0 code.
        sCirclePattern = "(^CIRCLE)[\s\S]*?(?<=^\s*0\r\n.*)(?=CIRCLE|END|LINE|ENDSEC|POLYLINE)"

        ' A missing file shows a message and returns before any list is touched; DXF_Replace3 and
        ' DXF_Replace2 have no such check and throw from the file read instead.
        If Not File.Exists(FileName) Then
            MessageBox.Show("The DXF file being nested does not exist:" & FileName)
            Return
        End If

        sFile = File.ReadAllText(FileName)


        Dim RegexResult As System.Text.RegularExpressions.MatchCollection

        'Entities

        Dim RegexResult2 As System.Text.RegularExpressions.MatchCollection
        Dim RegexResult3 As System.Text.RegularExpressions.MatchCollection

        ' RegexResult(0) below throws when the file has no ENTITIES line followed by ENDSEC; only
        ' the first such section is parsed.
        RegexResult = Regex.Matches(sFile, sENTITIESPattern, RegexOptions.Multiline)
        Dim sCode70 As String = ""


        RegexResult2 = Regex.Matches(RegexResult(0).Value, sPOLYLine, RegexOptions.Multiline)
        RegexResult3 = Regex.Matches(RegexResult(0).Value, sCirclePattern, RegexOptions.Multiline)

        Dim xyz As New XYZ
        Dim sZ As String = ""

        Dim clsdxf As New clsDXF
        For j = 0 To RegexResult2.Count - 1
            Dim clsPolyLine As clsPolyLines
            clsPolyLine = New clsPolyLines
            ' Starting at "0" treats a polyline without group 70 as open and still passes a
            ' non-empty flag to WritePolyLine; DXF_Replace3 starts at "" instead.
            clsPolyLine.Code70 = "0"
            sCode70 = ""
            sZ = ""
            xyz = New XYZ
            ' The lookbehind takes the line after a group-code line holding only 8 with optional
            ' leading whitespace, and the lookahead needs CRLF endings, so a file with bare LF
            ' line ends gives no match and (0) throws. The first 8 in the block becomes the layer.
            Dim RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            clsPolyLine._LayerName = RegexResultLINEX(0).Value
            RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?70\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultLINEX.Count > 0 Then
                sCode70 = RegexResultLINEX(0).Value
                clsPolyLine.Code70 = sCode70
            End If


            ' Groups 210, 220 and 230 hold the DXF extrusion direction; each is assigned only when
            ' present.
            RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?210\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultLINEX.Count > 0 Then
                clsPolyLine.Vx = RegexResultLINEX(0).Value
            End If

            RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?220\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultLINEX.Count > 0 Then
                clsPolyLine.Vy = RegexResultLINEX(0).Value
            End If

            ' With Multiline, $ matches just before the \n, so the captured value still ends in
            ' \r, which Replace removes; the other lookups stop at \r\n instead.
            RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?230\r\n).*?(?=$)", RegexOptions.Multiline)
            If RegexResultLINEX.Count > 0 Then
                clsPolyLine.Vz = RegexResultLINEX(0).Value.Replace(vbCr, "")
            End If


            Dim RegexResultLine As System.Text.RegularExpressions.MatchCollection = Regex.Matches(RegexResult2(j).Value, sVertexline, RegexOptions.Multiline)

            For k = 0 To RegexResultLine.Count - 1
                xyz = New XYZ
                Dim RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.X = RegexResultCoord(0).Value

                ' Chaining the lookbehind through the 10 pair ties Y to the 20 directly after X,
                ' and Z below to the 30 directly after Y; any other pair between them breaks the
                ' match and (0) throws.
                RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?10\r\n.*\r\n\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.Y = RegexResultCoord(0).Value

                RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?20\r\n.*\r\n\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If sZ > "" Then
                    xyz.Z = sZ
                Else
                    xyz.Z = RegexResultCoord(0).Value
                End If

                ' Unlike the other lookbehinds, this one needs a literal space right before 42, so
                ' a line holding just 42 with nothing in front is not matched. DXF uses 42 for the
                ' vertex bulge.
                RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?\ 42\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If RegexResultCoord.Count > 0 Then
                    xyz.Radius = RegexResultCoord(0).Value
                End If

                ' Reusing the 42 match gives ArcDir the same value as Radius when the pair exists;
                ' both are left unassigned otherwise.
                If RegexResultCoord.Count > 0 Then
                    xyz.ArcDir = RegexResultCoord(0).Value
                End If

                clsPolyLine.lineXYZ.Add(xyz)
            Next

            ' Code70 is a string, so it is converted to a number. Any flag with the closed bit
            ' (1) set appends a copy of the first vertex. Example: "1" or "9" adds the
            ' copy, "0" or "8" does not. A closed polyline with no vertices throws on lineXYZ(0).
            If clsPolyLine.Code70 > "" Then
                If (CInt(clsPolyLine.Code70) And 1) = 1 Then
                    xyz = New XYZ
                    xyz.X = clsPolyLine.lineXYZ(0).X
                    xyz.Y = clsPolyLine.lineXYZ(0).Y
                    xyz.Z = clsPolyLine.lineXYZ(0).Z
                    ' The closing copy takes Radius only when the value on the first vertex is
                    ' above zero: 0.5 is copied, -0.5 is not. ArcDir is not copied.
                    If clsPolyLine.lineXYZ(0).Radius > 0 Then
                        xyz.Radius = clsPolyLine.lineXYZ(0).Radius
                    End If
                    clsPolyLine.lineXYZ.Add(xyz)
                End If
            End If

            lstPolyLines.Add(clsPolyLine)
            lstPolyLines2.Add(clsPolyLine)
        Next


        For j = 0 To RegexResult3.Count - 1
            sZ = ""
            Dim clsCircle As New clsCircles
            Dim RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            clsCircle._LayerName = RegexResultCIRCLEX(0).Value

            xyz = New XYZ
            ' Without 210, 220 or 230 the extrusion stays at 0, 0, 1, the DXF default along the Z
            ' axis.
            xyz.vX = 0.0
            xyz.vY = 0.0
            xyz.vZ = 1.0
            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?210\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.vX = RegexResultCIRCLEX(0).Value
            End If

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?220\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.vY = RegexResultCIRCLEX(0).Value
            End If

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?230\r\n).*?(?=$)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.vZ = RegexResultCIRCLEX(0).Value.Replace(vbCr, "")
            End If


            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            xyz.X = RegexResultCIRCLEX(0).Value

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?10\r\n.*\r\n\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            xyz.Y = RegexResultCIRCLEX(0).Value

            ' Group 39 is the DXF thickness. When present it becomes Z unless it is zero and the
            ' 30 value is not: 39 = 0 with 30 = 5 gives Z 5, 39 = 2 with 30 = 5 gives Z 2, and
            ' without 39 Z is the 30 value.
            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                sZ = RegexResultCIRCLEX(0).Value
            End If
            If sZ > "" Then
                RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?20\r\n.*\r\n\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                ' sZ is a string compared with 0.0, so VB converts it to a number first; And
                ' evaluates both sides, and the (0) lookup throws if no 30 directly follows the 20
                ' pair.
                If sZ = 0.0 And Not RegexResultCIRCLEX(0).Value = 0.0 Then
                    sZ = RegexResultCIRCLEX(0).Value
                End If
                xyz.Z = sZ
            Else
                RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?20\r\n.*\r\n\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.Z = RegexResultCIRCLEX(0).Value

            End If
            xyz.Thirty9 = 0
            ' Radius comes from a 40 directly after the 30 pair, or else from a 40 directly after
            ' a 39 pair, so blocks ordered 30, 40 or 39, 40 both work; with neither, (0) throws.
            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?30\r\n.*\r\n\s*?40\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.Radius = RegexResultCIRCLEX(0).Value
            Else
                RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?39\r\n.*\r\n\s*?40\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.Radius = RegexResultCIRCLEX(0).Value
            End If


            clsCircle.CircleXYZ = xyz
            lstCircles.Add(clsCircle)
            lstCircles2.Add(clsCircle)
        Next
        ' These loops walk the whole lists, so entities already in the caller's lists before the
        ' call reach clsdxf again.
        For j = 0 To lstPolyLines.Count - 1
            clsdxf.WritePolyLine(lstPolyLines(j).lineXYZ, lstPolyLines(j)._LayerName, lstPolyLines(j).Code70)
        Next
        For j = 0 To lstCircles.Count - 1
            clsdxf.WriteCircle(lstCircles(j).CircleXYZ, lstCircles(j)._LayerName)
        Next
    End Sub

    ''' <summary>
    ''' Runs the same regex scan as DXF_Replace on a file it does not check for existence, keeps
    ''' results in local lists, and calls WriteDXF with the same path once every entity has been
    ''' handed to clsdxf.
    ''' </summary>
    Public Sub DXF_Replace3(FileName As String)
        Dim lstPolyLines As New List(Of clsPolyLines)
        Dim lstCircles As New List(Of clsCircles)
        Dim sFile As String
        Dim j As Integer
        Dim k As Integer

        Dim sENTITIESPattern As String = "(^ENTITIES)[\s\S]*?(ENDSEC)"
        Dim sPOLYLine As String = "(^POLYLINE)[\s\S]*?(SEQEND)"
        Dim sVertexline As String = "(^VERTEX)[\s\S]*?(?=VERTEX[\r\n]|SEQEND)"
        Dim sCirclePattern As String = "(^CIRCLE)[\s\S]*?(?=\s230)"
        ' Only this pattern is used. A circle block ends just before the next occurrence of any
        ' listed word on the value line of a group 0 code.
        sCirclePattern = "(^CIRCLE)[\s\S]*?(?<=^\s*0\r\n.*)(?=CIRCLE|END|LINE|ENDSEC|POLYLINE)"

        sFile = File.ReadAllText(FileName)


        Dim RegexResult As System.Text.RegularExpressions.MatchCollection

        'Entities

        Dim RegexResult2 As System.Text.RegularExpressions.MatchCollection
        Dim RegexResult3 As System.Text.RegularExpressions.MatchCollection

        RegexResult = Regex.Matches(sFile, sENTITIESPattern, RegexOptions.Multiline)

        Dim sCode70 As String = ""


        RegexResult2 = Regex.Matches(RegexResult(0).Value, sPOLYLine, RegexOptions.Multiline)
        RegexResult3 = Regex.Matches(RegexResult(0).Value, sCirclePattern, RegexOptions.Multiline)

        Dim xyz As New XYZ
        Dim sZ As String = ""

        Dim clsdxf As New clsDXF
        For j = 0 To RegexResult2.Count - 1
            Dim clsPolyLine As clsPolyLines
            clsPolyLine = New clsPolyLines
            ' Starting empty means a polyline without group 70 skips the closing step below and
            ' passes "" to WritePolyLine.
            clsPolyLine.Code70 = ""
            sCode70 = ""
            sZ = ""
            xyz = New XYZ
            Dim RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            clsPolyLine._LayerName = RegexResultLINEX(0).Value

            ' The first 39 value anywhere in the block, when present, becomes Z for every vertex
            ' in place of its own 30 value; with 39 = 3 every vertex gets Z 3.
            RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultLINEX.Count > 0 Then
                sZ = RegexResultLINEX(0).Value
            End If

            RegexResultLINEX = Regex.Matches(RegexResult2(j).Value, "(?<=^\s*?70\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultLINEX.Count > 0 Then
                sCode70 = RegexResultLINEX(0).Value
                clsPolyLine.Code70 = sCode70
            End If


            Dim RegexResultLine As System.Text.RegularExpressions.MatchCollection = Regex.Matches(RegexResult2(j).Value, sVertexline, RegexOptions.Multiline)

            For k = 0 To RegexResultLine.Count - 1
                xyz = New XYZ
                Dim RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.X = RegexResultCoord(0).Value

                ' Here X, Y and Z are the first 10, 20 and 30 values anywhere in the vertex, not
                ' chained to each other as in DXF_Replace.
                RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.Y = RegexResultCoord(0).Value

                RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If sZ > "" Then
                    xyz.Z = sZ
                Else
                    xyz.Z = RegexResultCoord(0).Value
                End If

                ' No leading space is needed before 42 here, and vertices get no ArcDir.
                RegexResultCoord = Regex.Matches(RegexResultLine(k).Value, "(?<=^\s*?42\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If RegexResultCoord.Count > 0 Then
                    xyz.Radius = RegexResultCoord(0).Value

                End If


                clsPolyLine.lineXYZ.Add(xyz)


            Next

            If clsPolyLine.Code70 > "" Then
                If (CInt(clsPolyLine.Code70) And 1) = 1 Then
                    xyz = New XYZ
                    xyz.X = clsPolyLine.lineXYZ(0).X
                    xyz.Y = clsPolyLine.lineXYZ(0).Y
                    xyz.Z = clsPolyLine.lineXYZ(0).Z
                    If clsPolyLine.lineXYZ(0).Radius > 0 Then
                        xyz.Radius = clsPolyLine.lineXYZ(0).Radius
                    End If
                    clsPolyLine.lineXYZ.Add(xyz)
                End If
            End If

            lstPolyLines.Add(clsPolyLine)
        Next


        For j = 0 To RegexResult3.Count - 1
            sZ = ""
            Dim clsCircle As New clsCircles
            Dim RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            clsCircle._LayerName = RegexResultCIRCLEX(0).Value

            xyz = New XYZ
            xyz.vX = 0.0
            xyz.vY = 0.0
            xyz.vZ = 1.0
            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?210\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.vX = RegexResultCIRCLEX(0).Value
            End If

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?220\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.vY = RegexResultCIRCLEX(0).Value
            End If

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?230\r\n).*?(?=$)", RegexOptions.Multiline)
            If RegexResultCIRCLEX.Count > 0 Then
                xyz.vZ = RegexResultCIRCLEX(0).Value.Replace(vbCr, "")
            End If

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            xyz.X = RegexResultCIRCLEX(0).Value

            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            xyz.Y = RegexResultCIRCLEX(0).Value

            ' vX is compared as a number. If the X extrusion is zero, 39 may replace Z as in
            ' DXF_Replace and Thirty9 is 0. Otherwise a 39 value, if present, goes to Thirty9,
            ' and Z comes from 30.
            If xyz.vX = 0.0 Then
                RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If RegexResultCIRCLEX.Count > 0 Then
                    sZ = RegexResultCIRCLEX(0).Value
                End If
                If sZ > "" Then
                    RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                    If sZ = 0.0 And Not RegexResultCIRCLEX(0).Value = 0.0 Then
                        sZ = RegexResultCIRCLEX(0).Value
                    End If
                    xyz.Z = sZ
                Else
                    RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                    xyz.Z = RegexResultCIRCLEX(0).Value

                End If
                xyz.Thirty9 = 0
            Else
                RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If RegexResultCIRCLEX.Count > 0 Then
                    xyz.Thirty9 = RegexResultCIRCLEX(0).Value
                End If

                RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                xyz.Z = RegexResultCIRCLEX(0).Value
            End If
            ' Radius is the first 40 value anywhere in the block, and ArcDir receives the same
            ' value.
            RegexResultCIRCLEX = Regex.Matches(RegexResult3(j).Value, "(?<=^\s*?40\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            xyz.Radius = RegexResultCIRCLEX(0).Value

            xyz.ArcDir = xyz.Radius

            clsCircle.CircleXYZ = xyz
            lstCircles.Add(clsCircle)

        Next
        For j = 0 To lstPolyLines.Count - 1
            clsdxf.WritePolyLine(lstPolyLines(j).lineXYZ, lstPolyLines(j)._LayerName, lstPolyLines(j).Code70)
        Next
        For j = 0 To lstCircles.Count - 1
            clsdxf.WriteCircle(lstCircles(j).CircleXYZ, lstCircles(j)._LayerName)
        Next
        clsdxf.WriteDXF(FileName)

    End Sub

    ''' <summary>
    ''' Parses by line position instead of by regex: it finds the ENTITIES line, reads POLYLINE and
    ''' CIRCLE values at fixed offsets into the instance lists lstPolyLines and lstCircles, then
    ''' passes them to clsDXF and calls WriteDXF with the same path.
    ''' </summary>
    Public Sub DXF_Replace2(dxf_FileName As String)

        Dim lineArray() As String = IO.File.ReadAllLines(dxf_FileName)

        Dim c As Integer

        Dim clsPL As New clsPolyLines
        Dim clsCircle As New clsCircles
        Dim xyz As New XYZ

        ' The line must equal ENTITIES exactly; if no line does, c runs past the end and indexing
        ' throws.
        Do
            If lineArray(c) = "ENTITIES" Then
                Exit Do
            End If
            c += 1
        Loop

        ' An ENTITIES line at index 0 to 4 ends the method before any parsing or WriteDXF call;
        ' for example, at index 3 nothing is written.
        If c < 5 Then
            Exit Sub
        End If

        While True
            If lineArray(c) = "POLYLINE" Then
                clsPL = New clsPolyLines
                ' get the actual object data and load it
                xyz = New XYZ
                ' These offsets assume the polyline header lists its pairs in one fixed order: c +
                ' 2 is the layer, c + 12 the Z for every vertex and c + 14 the closed flag.
                ' Reordered or extra pairs shift them, and non-numeric text fails the conversion.
                Dim zVal As Double = lineArray(c + 12)
                clsPL._LayerName = lineArray(c + 2)
                Dim Closed As Integer = lineArray(c + 14)

                If clsPL._LayerName = "Pen" And Closed = 0 Then
                    Dim s As String = clsPL._LayerName
                    Console.WriteLine(s)
                End If

                ' On entry c is on POLYLINE, so the body runs; it leaves c on SEQEND, which ends
                ' the loop after one pass.
                Do Until lineArray(c) = "VERTEX" Or lineArray(c) = "SEQEND"
                    If c >= lineArray.Count - 1 Then
                        Exit Do
                    End If
                    c += 2
                    Do Until lineArray(c) = "VERTEX"
                        If c >= lineArray.Count - 1 Then
                            Exit Do
                        End If
                        c += 1
                    Loop


                    Do Until lineArray(c) = "SEQEND"
                        If c >= lineArray.Count - 1 Then
                            Exit Do
                        End If
                        xyz = New XYZ
                        ' X and Y sit at fixed positions four and six lines after the VERTEX line;
                        ' any other pair layout reads the wrong lines.
                        xyz.X = lineArray(c + 4)
                        xyz.Y = lineArray(c + 6)
                        xyz.Z = zVal
                        clsPL.lineXYZ.Add(xyz)
                        c += 1
                        ' This scan has no bounds check, so a block missing SEQEND runs past the
                        ' last line and throws.
                        Do Until lineArray(c) = "VERTEX" Or lineArray(c) = "SEQEND"
                            c += 1
                        Loop
                    Loop
                    ' Only a flag of exactly 1 appends the closing vertex here; 9 does not, though
                    ' the bit test in the other two methods treats it as closed.
                    If Closed = 1 Then
                        xyz = New XYZ
                        xyz.X = clsPL.lineXYZ(0).X
                        xyz.Y = clsPL.lineXYZ(0).Y
                        xyz.Z = zVal
                        clsPL.lineXYZ.Add(xyz)
                    End If
                    lstPolyLines.Add(clsPL)
                Loop
            End If

            ' The layer, X, Y, Z and radius of the circle are read at offsets 2, 4, 6, 10 and 12
            ' from the CIRCLE line; adding 19 here and 1 below moves c 20 lines past it.
            If lineArray(c) = "CIRCLE" Then
                clsCircle = New clsCircles
                ' get the actual object data and load it
                clsCircle._LayerName = lineArray(c + 2)
                clsCircle.CircleXYZ.X = lineArray(c + 4)
                clsCircle.CircleXYZ.Y = lineArray(c + 6)
                clsCircle.CircleXYZ.Z = lineArray(c + 10)
                clsCircle.CircleXYZ.Radius = lineArray(c + 12)
                c += 19
                lstCircles.Add(clsCircle)
            End If
            c += 1
            If c >= lineArray.Count - 1 Then
                Exit While
            End If
        End While

        Dim clsdxf As New clsDXF
        ' These lists are instance fields, so entities from earlier calls on the same instance are
        ' passed again; Code70 is always "" here because closed outlines already carry their
        ' appended first vertex.
        For k = 0 To lstPolyLines.Count - 1
            clsdxf.WritePolyLine(lstPolyLines(k).lineXYZ, lstPolyLines(k)._LayerName, "")
        Next
        For k = 0 To lstCircles.Count - 1
            clsdxf.WriteCircle(lstCircles(k).CircleXYZ, lstCircles(k)._LayerName)
        Next


        clsdxf.WriteDXF(dxf_FileName)


    End Sub

End Class
