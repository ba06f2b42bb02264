' Reads the ENTITIES section of a text DXF file and turns each POLYLINE and CIRCLE into
' clsPolyLines and clsCircles records holding layer, vertices, bulge, group 70 flags, extrusion
' and radius. DXF_Replace and DXF_Replace3 cut the text into entity blocks with regular
' expressions and pull each group value out with lookbehinds. DXF_Replace2 walks the lines by
' fixed offsets instead. DXF_Replace only collects records, while DXF_Replace2 and DXF_Replace3
' also pass them to clsDXF and end with WriteDXF under the input file name. The three methods do
' not call each other. They share only the class list fields, and only DXF_Replace and
' DXF_Replace2 fill them.
Imports System.IO
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports devDept.Eyeshot
Public Class clsDXF_Read
    ''' <summary>
    ''' Filled only by DXF_Replace2, which clears both lists at the start of each call; DXF_Replace
    ''' and DXF_Replace3 have parameters or locals with these names that hide these fields.
    ''' </summary>
    Public lstPolyLines As New List(Of clsPolyLines)
    Public lstCircles As New List(Of clsCircles)
    ''' <summary>
    ''' Filled only by DXF_Replace, with the same record objects it gives the caller; nothing in
    ''' this class clears them, so each call appends to what earlier calls left.
    ''' </summary>
    Public lstPolyLines2 As New List(Of clsPolyLines)
    Public lstCircles2 As New List(Of clsCircles)

    ''' <summary>
    ''' Appends one record per polyline and circle to the caller's lists and to
    ''' lstPolyLines2/lstCircles2. The parameters hide the same-named fields, so those fields are
    ''' untouched. lstCircles is ByVal, but as a List reference its Adds still reach the caller's
    ''' list. A missing file shows a message and returns with nothing added. A file with no
    ''' line-start ENTITIES ... ENDSEC block throws on matchesEntities(0).
    ''' </summary>
    Public Sub DXF_Replace(ByVal FileName As String, ByRef lstPolyLines As List(Of clsPolyLines), ByVal lstCircles As List(Of clsCircles))
        Dim pattern_Entities As String = "(^ENTITIES)[\s\S]*?(ENDSEC)"
        Dim pattern_PolyLines As String = "(^POLYLINE)[\s\S]*?(SEQEND)"
        ' A vertex block ends just before the next VERTEX line or SEQEND, so each match covers one
        ' vertex's groups.
        Dim pattern_Vertex_XY As String = "(^VERTEX)[\s\S]*?(?=VERTEX[\r\n]|SEQEND)"
        Dim pattern_Circle As String = "(^CIRCLE)[\s\S]*?(?=\s230)"
        pattern_Circle = "(^CIRCLE)[\s\S]*?(\s230\r\n.*)"
        ' Only this last assignment is used. A circle block runs until the next group 0 line
        ' that starts another entity or ends the section.
        pattern_Circle = "(^CIRCLE)[\s\S]*?(?=^\s*0\r\n[A-Z])"

        If IO.File.Exists(FileName) = False Then
            MessageBox.Show("The DXF file being nested does not exist:" & FileName)
            Return
        End If
        Dim str2 As String
        str2 = File.ReadAllText(FileName)

        Dim matchesEntities As MatchCollection
        matchesEntities = Regex.Matches(str2, pattern_Entities, RegexOptions.Multiline)

        Dim i As Integer

        ' Only the first ENTITIES section is searched. The group patterns below match \r\n
        ' literally, so they need CRLF line ends.
        Dim matchesPolyLines As MatchCollection = Regex.Matches(matchesEntities(0).Value, pattern_PolyLines, RegexOptions.Multiline)
        Dim matchesCircles As MatchCollection = Regex.Matches(matchesEntities(0).Value, pattern_Circle, RegexOptions.Multiline)
        Dim matchList As MatchCollection
        Dim matchVertexList As MatchCollection
        Dim thisXYZ As New XYZ
        Dim zVal As String = ""
        Dim RY As String = ""
        Dim clsD As New clsDXF
        For i = 0 To matchesPolyLines.Count - 1
            Dim thisClsPL As New clsPolyLines
            thisClsPL.Code70 = ""
            RY = ""
            zVal = ""
            thisXYZ = New XYZ
            ' Each value is found by a lookbehind on its code line, so the first occurrence
            ' anywhere in the block wins; this layer lookup throws if the block has no group 8.
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisClsPL._LayerName = matchList(0).Value
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?70\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchList.Count > 0 Then
                RY = matchList(0).Value
                thisClsPL.Code70 = RY
            End If
            ' Parsed with invariant culture so a decimal point reads the same under any locale;
            ' absent groups keep the clsPolyLines defaults 0, 0, 1.
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?210\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchList.Count > 0 Then thisClsPL.Vx = Double.Parse(matchList(0).Value, CultureInfo.InvariantCulture)
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?220\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchList.Count > 0 Then thisClsPL.Vy = Double.Parse(matchList(0).Value, CultureInfo.InvariantCulture)
            ' With Multiline, $ matches just before \n, so the captured value still ends in \r,
            ' which is stripped before parsing.
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?230\r\n).*?(?=$)", RegexOptions.Multiline)
            If matchList.Count > 0 Then thisClsPL.Vz = Double.Parse(matchList(0).Value.Replace(vbCr, ""), CultureInfo.InvariantCulture)
            matchVertexList = Regex.Matches(matchesPolyLines(i).Value, pattern_Vertex_XY, RegexOptions.Multiline)
            Dim jj As Integer

            For jj = 0 To matchVertexList.Count - 1
                thisXYZ = New XYZ
                ' Y is read only when group 20 comes right after group 10's value line, and Z only
                ' when group 30 comes right after group 20's value; if either layout is missing,
                ' Item(0) throws.
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.X = matchList(0).Value
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?10\r\n.*\r\n\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.Y = matchList(0).Value
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?20\r\n.*\r\n\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If zVal > "" Then 'an entity Z
                    thisXYZ.Z = zVal
                Else
                    thisXYZ.Z = matchList(0).Value
                End If
                ' The bulge (group 42) is kept in radius; this pattern needs at least one space
                ' before 42 on its code line, otherwise radius keeps its default.
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?\ 42\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If matchList.Count > 0 Then thisXYZ.radius = matchList(0).Value
                thisClsPL.lineXYZ.Add(thisXYZ)
            Next
            ' A group 70 value with the closed bit (1) set closes the outline by appending a copy of the first
            ' vertex, e.g. A, B, C becomes A, B, C, A. A closed polyline with no vertices throws
            ' on Item(0). The bulge is copied only when positive.
            If thisClsPL.Code70 > "" Then
                If (CInt(thisClsPL.Code70) And 1) = 1 Then
                    thisXYZ = New XYZ
                    thisXYZ.X = thisClsPL.lineXYZ.Item(0).X
                    thisXYZ.Y = thisClsPL.lineXYZ.Item(0).Y
                    thisXYZ.Z = thisClsPL.lineXYZ.Item(0).Z
                    If (thisClsPL.lineXYZ.Item(0).radius > 0) Then
                        thisXYZ.radius = thisClsPL.lineXYZ.Item(0).radius
                    End If
                    thisClsPL.lineXYZ.Add(thisXYZ)
                End If
            End If
            ' The same object goes into both lists, so a change made through one list shows in the
            ' other.
            lstPolyLines.Add(thisClsPL)
            lstPolyLines2.Add(thisClsPL)
        Next

        For i = 0 To matchesCircles.Count - 1
            RY = ""
            Dim thisClsPL As New clsCircles
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisClsPL._LayerName = matchVertexList(0).Value
            thisXYZ = New XYZ
            ' Default extrusion 0, 0, 1 stays when groups 210 to 230 are absent.
            thisXYZ.vX = 0
            thisXYZ.vY = 0
            thisXYZ.VZ = 1

            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?210\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchVertexList.Count > 0 Then thisXYZ.vX = matchVertexList(0).Value
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?220\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchVertexList.Count > 0 Then thisXYZ.vY = matchVertexList(0).Value
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?230\r\n).*?(?=$)", RegexOptions.Multiline)
            If matchVertexList.Count > 0 Then thisXYZ.VZ = matchVertexList(0).Value.Replace(vbCr, "")
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.X = matchVertexList(0).Value
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?10\r\n.*\r\n\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.Y = matchVertexList(0).Value

            ' Group 39 decides where Z comes from. Without it Z is the group 30 value after group
            ' 20. With it Z is the 39 value, except when that is 0 and group 30 is non-zero: 39 =
            ' 0 and 30 = 5 gives Z = 5, while 39 = 2 and 30 = 5 gives Z = 2.
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchVertexList.Count > 0 Then
                RY = matchVertexList(0).Value
            End If

            If RY > "" Then
                matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?20\r\n.*\r\n\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                ' These comparisons convert the strings to numbers at run time, so non-numeric
                ' text here throws.
                If RY = 0 And matchVertexList(0).Value <> 0 Then RY = matchVertexList(0).Value
                thisXYZ.Z = RY
            Else
                matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?20\r\n.*\r\n\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.Z = matchVertexList(0).Value
            End If
            thisXYZ.Thirty9 = 0
            ' Radius is group 40 placed right after group 30's value; failing that, group 40 right
            ' after group 39's value; with neither, Item(0) throws.
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?30\r\n.*\r\n\s*?40\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchVertexList.Count > 0 Then
                thisXYZ.radius = matchVertexList(0).Value
            Else
                matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?39\r\n.*\r\n\s*?40\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.radius = matchVertexList(0).Value
            End If
            thisClsPL.CircleXYZ = thisXYZ
            lstCircles.Add(thisClsPL)
            lstCircles2.Add(thisClsPL)
        Next
    End Sub

    ''' <summary>
    ''' Keeps its results in local lists and writes them out through clsDXF. There is no existence
    ''' check, so a missing file throws from File.ReadAllText.
    ''' </summary>
    Public Sub DXF_Replace3(ByVal FileName As String)
        Dim lstPolyLines As New List(Of clsPolyLines)
        Dim lstCircles As New List(Of clsCircles)
        Dim pattern_Entities As String = "(^ENTITIES)[\s\S]*?(ENDSEC)"
        Dim pattern_PolyLines As String = "(^POLYLINE)[\s\S]*?(SEQEND)"
        Dim pattern_Vertex_XY As String = "(^VERTEX)[\s\S]*?(?=VERTEX[\r\n]|SEQEND)"
        ' The second assignment wins. A circle block runs from CIRCLE through the first group 230
        ' line and the line after it, so 210, 220 and 230 must come before it. The circle lookups
        ' below take Item(0) without a count check.
        Dim pattern_Circle As String = "(^CIRCLE)[\s\S]*?(?=\s230)"
        pattern_Circle = "(^CIRCLE)[\s\S]*?(\s230\r\n.*)"
        Dim str2 As String
        str2 = File.ReadAllText(FileName)
        Dim matchesEntities As MatchCollection
        matchesEntities = Regex.Matches(str2, pattern_Entities, RegexOptions.Multiline)
        Dim i As Integer
        Dim matchesPolyLines As MatchCollection = Regex.Matches(matchesEntities(0).Value, pattern_PolyLines, RegexOptions.Multiline)
        Dim matchesCircles As MatchCollection = Regex.Matches(matchesEntities(0).Value, pattern_Circle, RegexOptions.Multiline)
        Dim matchList As MatchCollection
        Dim matchVertexList As MatchCollection
        Dim thisXYZ As New XYZ
        Dim zVal As String = ""
        Dim RY As String = ""
        Dim clsD As New clsDXF
        For i = 0 To matchesPolyLines.Count - 1
            Dim thisClsPL As New clsPolyLines
            thisClsPL.Code70 = ""
            RY = ""
            zVal = ""
            thisXYZ = New XYZ
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisClsPL._LayerName = matchList(0).Value
            ' A group 39 anywhere in the polyline block sets zVal, which then replaces the Z of
            ' every vertex.
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchList.Count > 0 Then zVal = matchList(0).Value
            matchList = Regex.Matches(matchesPolyLines(i).Value, "(?<=^\s*?70\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            If matchList.Count > 0 Then
                RY = matchList(0).Value
                thisClsPL.Code70 = RY
            End If

            matchVertexList = Regex.Matches(matchesPolyLines(i).Value, pattern_Vertex_XY, RegexOptions.Multiline)
            Dim jj As Integer

            For jj = 0 To matchVertexList.Count - 1
                thisXYZ = New XYZ
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.X = matchList(0).Value
                ' Here Y and Z are the first group 20 and 30 in the vertex block in any position,
                ' and the bulge pattern accepts 42 with or without leading spaces.
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.Y = matchList(0).Value
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If zVal > "" Then 'an entity Z
                    thisXYZ.Z = zVal
                Else
                    thisXYZ.Z = matchList(0).Value
                End If
                matchList = Regex.Matches(matchVertexList(jj).Value, "(?<=^\s*?42\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If matchList.Count > 0 Then thisXYZ.radius = matchList(0).Value
                thisClsPL.lineXYZ.Add(thisXYZ)
            Next
            If thisClsPL.Code70 > "" Then
                ' Any positive flag value closes the outline, not only the closed bit. For
                ' example, a flag of 8 also appends the first vertex again. Non-numeric text
                ' throws in CDbl.
                If CDbl(thisClsPL.Code70) > 0 Then
                    thisXYZ = New XYZ
                    thisXYZ.X = thisClsPL.lineXYZ.Item(0).X
                    thisXYZ.Y = thisClsPL.lineXYZ.Item(0).Y
                    thisXYZ.Z = thisClsPL.lineXYZ.Item(0).Z
                    If (thisClsPL.lineXYZ.Item(0).radius > 0) Then
                        thisXYZ.radius = thisClsPL.lineXYZ.Item(0).radius
                    End If
                    thisClsPL.lineXYZ.Add(thisXYZ)
                End If
            End If
            lstPolyLines.Add(thisClsPL)
        Next

        For i = 0 To matchesCircles.Count - 1
            zVal = ""
            Dim thisClsPL As New clsCircles
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?8\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisClsPL._LayerName = matchVertexList(0).Value
            thisXYZ = New XYZ
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?210\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.vX = matchVertexList(0).Value
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?220\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.vY = matchVertexList(0).Value
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?230\r\n).*?(?=$)", RegexOptions.Multiline)
            thisXYZ.VZ = matchVertexList(0).Value.Replace(vbCr, "")
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?10\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.X = matchVertexList(0).Value
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?20\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.Y = matchVertexList(0).Value

            ' With an extrusion X of 0, Z follows the same group 39 rule as DXF_Replace and
            ' Thirty9 is 0. Otherwise group 39 must exist and goes to Thirty9, and Z is group 30.
            ' For example, vX = 0.5, 39 = 3 and 30 = 7 give Thirty9 = 3 and Z = 7.
            If thisXYZ.vX = 0 Then
                matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                If matchVertexList.Count > 0 Then
                    zVal = matchVertexList(0).Value
                End If

                If zVal > "" Then
                    matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                    If zVal = 0 And matchVertexList(0).Value <> 0 Then zVal = matchVertexList(0).Value
                    thisXYZ.Z = zVal
                Else
                    matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                    thisXYZ.Z = matchVertexList(0).Value
                End If
                thisXYZ.Thirty9 = 0
            Else
                matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?39\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.Thirty9 = matchVertexList(0).Value
                matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?30\r\n).*?(?=\r\n)", RegexOptions.Multiline)
                thisXYZ.Z = matchVertexList(0).Value
            End If
            ' Radius is the first group 40 anywhere in the block.
            matchVertexList = Regex.Matches(matchesCircles(i).Value, "(?<=^\s*?40\r\n).*?(?=\r\n)", RegexOptions.Multiline)
            thisXYZ.radius = matchVertexList(0).Value
            thisClsPL.CircleXYZ = thisXYZ
            lstCircles.Add(thisClsPL)
        Next
        ' Polylines are passed before circles, and each polyline carries its raw Code70 text into
        ' WritePolyLine.
        For i = 0 To lstPolyLines.Count - 1
            clsD.WritePolyLine(lstPolyLines(i).lineXYZ, lstPolyLines(i)._LayerName, lstPolyLines(i).Code70)
        Next
        For i = 0 To lstCircles.Count - 1
            clsD.WriteCircle(lstCircles(i).CircleXYZ, lstCircles(i)._LayerName)
        Next
        ' Output goes to WriteDXF under the same name the input was read from.
        clsD.WriteDXF(FileName)
    End Sub
    ''' <summary>
    ''' Fills the class fields lstPolyLines and lstCircles from fixed line offsets below each entity
    ''' name, so it depends on the exact group order of the input, then writes them through clsDXF.
    ''' </summary>
    Public Sub DXF_Replace2(ByVal dxf_FileName As String)
        'read in DXF
        'copy each pline to clsPline
        'then each circle 
        'then write each pline and each circle out
        Dim MyFile() As String = System.IO.File.ReadAllLines(dxf_FileName)
        ' intIdx starts at 0; thisZ is the polyline's Z given to all its vertices, and is_closed
        ' holds its flag value.
        Dim fileLinescount, intIdx As Integer
        Dim thisCls As New clsPolyLines
        Dim thisCircle As New clsCircles
        Dim thisXYZ As New XYZ
        Dim thisZ As Double
        Dim is_closed As Integer
        lstPolyLines.Clear()
        lstCircles.Clear()
        ' The ENTITIES line must match exactly, with no surrounding spaces; if there is none, the
        ' index runs past the array and throws.
        Do While MyFile(intIdx) <> "ENTITIES"
            intIdx += 1
        Loop
        ' An ENTITIES line within the first five lines ends the call before anything is read or
        ' written.
        If intIdx < 5 Then Return
        Do
            If MyFile(intIdx) = "POLYLINE" Then
                thisCls = New clsPolyLines
                thisXYZ = New XYZ
                ' Relative to the POLYLINE line, the layer is 2 lines down, the Z 12 and the flags
                ' 14. For example, POLYLINE at index 40 reads the layer at 42, Z at 52 and flags
                ' at 54.
                thisZ = MyFile(intIdx + 12)
                thisCls._LayerName = MyFile(intIdx + 2)
                is_closed = CInt(MyFile(intIdx + 14))
                If thisCls._LayerName = "Pen" And is_closed = 0 Then
                    Console.WriteLine(thisCls._LayerName)
                End If
                ' At entry intIdx is on POLYLINE, so the body runs; it ends with intIdx on SEQEND,
                ' so it runs once per polyline.
                Do Until ((MyFile(intIdx) = "VERTEX") Or (MyFile(intIdx) = "SEQEND"))
                    If intIdx < MyFile.Count - 1 Then intIdx += 2 Else Exit Do
                    Do Until MyFile(intIdx) = "VERTEX"
                        If intIdx < MyFile.Count - 1 Then intIdx += 1 Else Exit Do
                    Loop
                    ' Each vertex takes X from 4 lines and Y from 6 lines below its VERTEX line,
                    ' then steps forward to the next VERTEX or SEQEND.
                    Do Until MyFile(intIdx) = "SEQEND"
                        If intIdx < MyFile.Count - 1 Then
                            thisXYZ = New XYZ
                            thisXYZ.X = MyFile(intIdx + 4)
                            thisXYZ.Y = MyFile(intIdx + 6)
                            thisXYZ.Z = thisZ
                            thisCls.lineXYZ.Add(thisXYZ)
                            intIdx += 1
                            Do Until ((MyFile(intIdx) = "VERTEX") Or (MyFile(intIdx) = "SEQEND"))
                                intIdx += 1
                            Loop
                        Else
                            Exit Do
                        End If
                    Loop
                    'if close polyline: add first point
                    If (is_closed And 1) = 1 Then
                        thisXYZ = New XYZ
                        thisXYZ.X = thisCls.lineXYZ.Item(0).X
                        thisXYZ.Y = thisCls.lineXYZ.Item(0).Y
                        thisXYZ.Z = thisZ
                        thisCls.lineXYZ.Add(thisXYZ)
                    End If
                    ' Adds to the class field, which is cleared on entry, so entities from
                    ' earlier calls are not in it.
                    lstPolyLines.Add(thisCls)
                Loop
            End If
            If MyFile(intIdx) = "CIRCLE" Then
                thisCircle = New clsCircles
                thisCircle._LayerName = MyFile(intIdx + 2)
                thisCircle.CircleXYZ.X = MyFile(intIdx + 4)
                thisCircle.CircleXYZ.Y = MyFile(intIdx + 6)
                thisCircle.CircleXYZ.Z = MyFile(intIdx + 10)
                thisCircle.CircleXYZ.radius = MyFile(intIdx + 12)
                intIdx += 19
                lstCircles.Add(thisCircle)
            End If
            ' The scan stops once the index reaches the last line, so that line is never tested as
            ' an entity name.
            intIdx += 1
            If intIdx >= MyFile.Count - 1 Then Exit Do
        Loop
        ' Polylines are written without their flags, and circles get an extra "T" argument; the
        ' file is then written under the input name.
        Dim thisDxf As New clsDXF
        intIdx = 0
        Do While intIdx <= lstPolyLines.Count - 1
            thisDxf.WritePolyLine(lstPolyLines.Item(intIdx).lineXYZ, lstPolyLines.Item(intIdx)._LayerName)
            intIdx += 1
        Loop
        intIdx = 0
        Do While intIdx <= lstCircles.Count - 1
            thisDxf.WriteCircle(lstCircles.Item(intIdx).CircleXYZ, lstCircles.Item(intIdx)._LayerName, "T")
            intIdx += 1
        Loop
        thisDxf.WriteDXF(dxf_FileName)
    End Sub
End Class
''' <summary>
''' One polyline: layer, raw group 70 text, extrusion direction defaulting to 0, 0, 1, and ordered
''' vertices. A closed outline repeats its first vertex at the end, and each vertex keeps its bulge
''' in radius.
''' </summary>
<Serializable()> Public Class clsPolyLines
    Public _LayerName As String
    ''' <summary>
    ''' Raw text; it stays empty when no group 70 was found, and callers test it with &gt; "" before
    ''' converting it.
    ''' </summary>
    Public Code70 As String
    Public Vx As Double = 0
    Public Vy As Double = 0
    Public Vz As Double = 1
    Public lineXYZ As New List(Of XYZ)
End Class
''' <summary>
''' One circle; CircleXYZ holds the center, the extrusion in vX/vY/VZ, the radius and, in
''' DXF_Replace3, the group 39 value in Thirty9.
''' </summary>
<Serializable()> Public Class clsCircles
    ''' <summary>
    ''' Declared without a type, so it is Object and holds whatever value the readers assign.
    ''' </summary>
    Public _LayerName
    Public CircleXYZ As New XYZ
End Class
