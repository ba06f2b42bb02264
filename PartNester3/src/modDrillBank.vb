''' <summary>
''' Turns a flat list of drilled holes into groups that a multi-spindle drill bank can bore in one
''' plunge, and hands the result back by replacing the caller's list through ByRef. drillbank reads
''' the bank layout from an XML file named by the post processor of the first hole's layer. It
''' chains same-diameter holes spaced at the bank pitch, first along Y and then along X, and maps
''' each chain onto the X or Y drills whose diameter is within 0.03, summing their Binary values
''' into Drill_Bits. drillbank2 does a similar job from a pipe-delimited .drill file, setting bit c
''' for each bank position c it fills and shifting the results by the ToolPath offsets. Both read
''' allholes(0) first, so they need at least one hole, and MakeDrillFile writes a sample bank XML of
''' the shape drillbank deserializes.
''' </summary>
Module modDrillBank

    ''' <summary>
    ''' Works in four stages: chain holes into Y rows (allholesy), chain what is left into X columns
    ''' (allholesx), then emit each chain as control points with child holes into allhole2x. Chains
    ''' whose diameter fits no drill in their own bank are collected in allhole2y and re-emitted one
    ''' point per hole, trying the X bank and then the Y bank.
    ''' </summary>
    Public Sub drillbank(ByRef allholes As List(Of Holes_xyz))
        Dim ppass As Integer
        Dim j As Integer
        Dim m As Integer = 0
        Dim p As Holes_xyz

        Dim allholesy As New List(Of Holes_xyz)
        Dim allholesx As New List(Of Holes_xyz)
        Dim drillXY As Drill_Bank

        Dim ypick As New List(Of Integer)
        ' Only a starting value; it is overwritten with the XML's DrillSpacingX once the file
        ' loads.
        Dim drillSpacingX As Double = 1.259
        Dim errortolX As Double
        Dim newCount As Integer = 1
        Dim diffX, diffY As Double
        Dim rowComplete As Boolean = False
        Dim colComplete As Boolean = False
        Dim dbpost As New clsPost
        ' Only the first hole's layer picks the post processor, so every hole in the list is
        ' matched against that one bank definition.
        dbpost.LoadPostData(frmMain.frmToolPathPane.LayerTemps(allholes(0).LayerName).PostProcessor)
        Dim bDrill As String = PostFolder & "\post\" & dbpost.DrillFile & ".xml"

        Dim s As String = bDrill
        ' When the XML is missing the user is told and allholes is returned unchanged.
        If Not System.IO.File.Exists(s) Then
            MessageBox.Show("Drill setup XML does not exist")
        Else
            Dim objDrillB As New clsDrillBank
            Dim regx As New Xml.Serialization.XmlSerializer(GetType(clsDrillBank))
            Using fs As New IO.FileStream(s, IO.FileMode.Open)
                objDrillB = DirectCast(regx.Deserialize(fs), clsDrillBank)
            End Using
            drillSpacingX = objDrillB.DrillSpacingX
            '*********************By Y make left to right******************************
            Dim rowstart As Boolean = True
            ' Row pass: each iteration tries one seed hole and either builds a Y chain from it or
            ' gives up on it and moves m to the next index.
            Do While allholes.Count <> 0 '101 -109 walk through each hole now that they are sorted
                ' Sorting by ascending Y puts each seed at the bottom of its would-be chain, so
                ' matches are only looked for at positive multiples of DrillSpacingY above it.
                allholes.Sort(Function(x, y) x.Y.CompareTo(y.Y)) 'sort them before navigating though them
                ' rowstart is True on entry, so the first seed is allholes(0).
                ' After a row is found the next seed is index 0; after a miss, m moves one index
                ' on.
                p = New Holes_xyz ' has the newly added hole if any.
                If rowstart Then 'intit the holes
                    p.HoleDia = allholes(0).HoleDia
                    p.X = allholes(0).X
                    p.Y = allholes(0).Y
                    p.Z = allholes(0).Z
                    p.LayerName = allholes(0).LayerName
                Else
                    m += 1
                    p.HoleDia = allholes(m).HoleDia
                    p.X = allholes(m).X
                    p.Y = allholes(m).Y ' here we click the first hole
                    p.Z = allholes(m).Z ' here we click the first hole
                    p.LayerName = allholes(m).LayerName
                    rowstart = False
                End If
                ' The chain being built is always the last entry of allholesy, and the distances
                ' below are measured from that entry's seed position.
                allholesy.Add(p)
                ypick.Clear()
                newCount = 1
                ' The scan starts at 1, but after every match j is reset so the rescan begins at
                ' index 0.
                j = 1
                Do Until j = allholes.Count
                    If allholes.Count = 0 Then
                        Exit Do
                    End If
                    'check for hole that mathchs the Y hole spacing.
                    diffY = Math.Abs(allholesy(allholesy.Count - 1).Y - allholes(j).Y + (newCount) * objDrillB.DrillSpacingY)
                    diffX = Math.Abs(allholesy(allholesy.Count - 1).X - allholes(j).X)

                    ' Diameters must be exactly equal here; the 0.03 tolerance applies only to
                    ' position.
                    If p.HoleDia = allholes(j).HoleDia Then
                        ' Both offsets must be under 0.03 from the expected spot, so a chain stays
                        ' in one vertical line.
                        If diffY >= 0.0 And diffY < 0.03 Then
                            If diffX >= 0.0 And diffX < 0.03 Then 'less than the limit.

                                ' newCount only grows on a match, so a missing hole at one pitch
                                ' ends the chain: later holes are never tested against the farther
                                ' multiples.
                                newCount += 1
                                drillXY = New Drill_Bank
                                drillXY.Diameter = allholes(j).HoleDia
                                drillXY.X = allholes(j).X
                                drillXY.Y = allholes(j).Y
                                allholesy(allholesy.Count - 1).Holes.Add(drillXY)

                                ypick.Add(j)
                                ' Removing the matched hole shifts every later index, so j is set
                                ' to -1 and the j + 1 below restarts the scan from the front of
                                ' the list.
                                allholes.RemoveAt(j)
                                j = -1
                                rowComplete = True
                            End If
                        End If
                    End If
                    j = j + 1
                Loop
                ' A row was found: its children are already out of allholes, so only the seed is
                ' removed and the next seed is index 0 again.
                If rowComplete Then
                    If rowstart Then
                        allholes.RemoveAt(0)
                    Else
                        allholes.RemoveAt(m)
                        m = 0
                    End If

                    rowComplete = False
                    rowstart = True
                Else
                    ' No partner was found, so the empty chain is discarded and the next iteration
                    ' seeds from index m + 1.
                    allholesy.RemoveAt(allholesy.Count - 1)
                    rowstart = False
                End If
                ' The row pass ends when no untried seed remains; holes not placed in a row stay
                ' in allholes for the X pass.
                If m + 1 >= allholes.Count Then
                    Exit Do
                End If

            Loop
            '************************by X make Top to bottom*******************************
            m = 0
            Do While allholes.Count <> 0 '101 -109 walk through each hole now that they are sorted
                ' Ascending X puts the seed at the left end, so columns grow in +X by multiples of
                ' drillSpacingX.
                allholes.Sort(Function(x, y) x.X.CompareTo(y.X))
                p = New Holes_xyz
                p.HoleDia = allholes(0).HoleDia
                p.X = allholes(0).X
                p.Y = allholes(0).Y
                p.Z = allholes(0).Z
                p.LayerName = allholes(0).LayerName
                allholesx.Add(p)
                ypick.Clear()
                newCount = 1
                j = 1
                Do Until j = allholes.Count

                    If allholes.Count = 0 Then
                        Exit Do
                    End If
                    ' Same test as the row pass, rotated: seed X 1.0 with spacing 1.259 expects
                    ' partners at X 2.259, 3.518 and so on, each with Y within 0.03.
                    diffX = Math.Abs(allholesx(allholesx.Count - 1).X - allholes(j).X + (newCount * drillSpacingX))
                    diffY = Math.Abs(allholesx(allholesx.Count - 1).Y - allholes(j).Y)
                    '       'check for hole that mathchs the Y hole spacing.
                    If p.HoleDia = allholes(j).HoleDia Then
                        If diffX >= 0.0 And diffX < 0.03 Then
                            If diffY >= 0.0 And diffY < 0.03 Then 'less than the limit.

                                newCount += 1

                                drillXY = New Drill_Bank
                                drillXY.Diameter = allholes(j).HoleDia
                                drillXY.X = allholes(j).X
                                drillXY.Y = allholes(j).Y
                                allholesx(allholesx.Count - 1).Holes.Add(drillXY)
                                ypick.Add(j)
                                allholes.RemoveAt(j) '  Remove if next Hole still in the same line '1st one skipped
                                j = -1 'reset to Zero to add

                                colComplete = True


                            End If
                        End If
                    End If
                    j = j + 1
                Loop

                ' A seed with no partner is retried unchanged until m passes the remaining count;
                ' it is then treated as complete, removed from allholes, and its chain is kept
                ' with no children.
                If m > allholes.Count Then
                    colComplete = True
                    m = 0
                End If
                ' The seed leaves allholes only here, which is what lets the loop run until the
                ' list is empty.
                If colComplete Then
                    allholes.RemoveAt(0)
                    colComplete = False
                Else

                    allholesx.RemoveAt(allholesx.Count - 1)
                End If
                m = m + 1
            Loop
            '******************************************now we menage the drill binarys' orientation and x,y smapleoffsets*****************************************************
            p = New Holes_xyz
            allholes = New List(Of Holes_xyz)
            Dim allhole2x As New List(Of Holes_xyz)
            Dim allhole2y As New List(Of Holes_xyz)
            Dim db As Integer = 0
            Dim movemX As Boolean = True
            Dim errotUsed As Double
            Dim c As Integer
            ' X chains: the control point offsets go to Offset_X/Offset_Y and XorY is "X".
            For i = 0 To allholesx.Count - 1 '132 keep pushing throu
                c = 0
                ' One pass of this Do consumes as many holes of the chain as there are consecutive
                ' matching drills; further passes start new batches at Holes(c).
                Do
                    db = 0
                    For j = 0 To objDrillB.Drills_X.Count - 1 '134 loop though the bin drill list to get the bin number back
                        errotUsed = Math.Abs(objDrillB.Drills_X(j).Diameter - allholesx(i).HoleDia)

                        ' A drill takes part when its diameter is within 0.03 of the chain's
                        ' diameter, e.g. 0.197 serves holes from 0.168 to 0.226 (both open ends).
                        If errotUsed < 0.03 Then
                            If movemX Then
                                ' With c = 0 the first matching drill is placed on the chain's
                                ' seed; later batches place it on the child Holes(c) instead.
                                If c = 0 Then
                                    db = db + objDrillB.Drills_X(j).Binary


                                    p.X = allholesx(i).X 'up load the first controll pont into the collection
                                    p.Y = allholesx(i).Y
                                    p.Z = allholesx(i).Z
                                    p.HoleDia = objDrillB.Drills_X(j).Diameter
                                    p.Drill_Bits = db
                                    p.Offset_X = objDrillB.Drills_X(j).X
                                    p.Offset_Y = objDrillB.Drills_X(j).Y
                                    p.DrillName = objDrillB.Drills_X(j).DrillName
                                    p.LayerName = allholesx(i).LayerName
                                    p.XorY = "X"
                                    allhole2x.Add(p)
                                    movemX = False
                                Else
                                    ' A new batch begins at the next unconsumed child, which
                                    ' becomes this batch's control point.
                                    db = db + objDrillB.Drills_X(j).Binary


                                    p.X = allholesx(i).Holes(c).X 'up load the first controll pont into the collection
                                    p.Y = allholesx(i).Holes(c).Y
                                    p.Z = allholesx(i).Z
                                    p.HoleDia = objDrillB.Drills_X(j).Diameter
                                    p.Drill_Bits = db
                                    p.DrillName = objDrillB.Drills_X(j).DrillName
                                    p.Offset_X = objDrillB.Drills_X(j).X
                                    p.Offset_Y = objDrillB.Drills_X(j).Y

                                    p.LayerName = allholesx(i).LayerName
                                    p.XorY = "X"
                                    allhole2x.Add(p)
                                    c = c + 1
                                    movemX = False
                                End If
                            Else
                                ' Stops once every child has been assigned, so spare matching
                                ' drills add nothing.
                                If c >= allholesx(i).Holes.Count Then
                                    Exit For
                                End If
                                ' Each further matching drill takes the next child hole, attached
                                ' under the control point added last.
                                drillXY = New Drill_Bank ' next ine add bin
                                db = db + objDrillB.Drills_X(j).Binary

                                drillXY.X = allholesx(i).Holes(c).X 'load next point into child collection.
                                drillXY.Y = allholesx(i).Holes(c).Y
                                ' p is still the control point just added, so its
                                ' Offset_lX/Offset_lY end up holding the offsets of the last drill
                                ' used in the batch.
                                p.Offset_lX = objDrillB.Drills_X(j).X
                                p.Offset_lY = objDrillB.Drills_X(j).Y
                                drillXY.DrillName = objDrillB.Drills_X(j).DrillName
                                p.LayerName = allholesx(i).LayerName
                                drillXY.Diameter = objDrillB.Drills_X(j).Diameter 'upload the vaule into the child collects hole diameter.
                                allhole2x(allhole2x.Count - 1).Holes.Add(drillXY)
                                c = c + 1
                            End If

                        Else
                            ' Once a batch has started, a non-matching drill ends it, so only a
                            ' run of adjacent matching entries in Drills_X is used together.
                            If c > 0 Then
                                Exit For
                            End If
                        End If
                        If c > allholesx(i).Holes.Count Then
                            Exit For
                        End If

                    Next
                    movemX = True
                    ' db is the sum of the Binary values of the drills used: five matching drills
                    ' with Binary 1, 2, 4, 8 and 16 give 31 for one full batch.
                    If db > 0 Then
                        allhole2x(allhole2x.Count - 1).Drill_Bits = db
                        p = New Holes_xyz
                    Else
                        ' No drill in this bank fits the diameter, so the whole chain is passed to
                        ' allhole2y for the fallback stage.
                        allhole2y.Add(allholesx(i))
                        Exit Do
                    End If

                    ' c still 0 means only the seed was placed, with no child taken. Each child is
                    ' then emitted as its own point using the first matching drill's Binary.
                    If c = 0 And j > 0 Then

                        For j = 0 To objDrillB.Drills_X.Count - 1 '134 loop though the bin drill list to get the bin number back
                            errotUsed = Math.Abs(objDrillB.Drills_X(j).Diameter - allholesx(i).HoleDia)

                            If errotUsed < 0.03 Then
                                For c = 0 To allholesx(i).Holes.Count - 1
                                    p.X = allholesx(i).Holes(c).X 'up load the first controll pont into the collection
                                    p.Y = allholesx(i).Holes(c).Y
                                    p.Z = allholesx(i).Z
                                    p.HoleDia = objDrillB.Drills_X(j).Diameter
                                    p.Drill_Bits = db
                                    p.DrillName = objDrillB.Drills_X(j).DrillName
                                    p.Offset_X = objDrillB.Drills_X(j).X
                                    p.Offset_Y = objDrillB.Drills_X(j).Y
                                    p.LayerName = allholesx(i).LayerName
                                    p.XorY = "X"
                                    allhole2x.Add(p)
                                    allhole2x(allhole2x.Count - 1).Drill_Bits = objDrillB.Drills_X(j).Binary
                                    p = New Holes_xyz

                                Next
                                Exit For
                            End If
                        Next
                        Exit Do
                    End If

                    ' All children are placed, so the chain is finished; otherwise the Do starts
                    ' another batch at Holes(c).
                    If c >= allholesx(i).Holes.Count Then
                        Exit Do
                    End If
                Loop Until c = allholesx(i).Holes.Count
            Next
            '*************************************************************************************************************
            p = New Holes_xyz

            ' Y chains are emitted the same way with drills_Y, also into allhole2x, tagged "Y".
            db = 0

            movemX = True
            For i = 0 To allholesy.Count - 1 '132 keep pushing throu
                c = 0
                Do
                    db = 0
                    For j = 0 To objDrillB.drills_Y.Count - 1 '134 loop though the bin drill list to get the bin number back
                        errotUsed = Math.Abs(objDrillB.drills_Y(j).Diameter - allholesy(i).HoleDia)

                        If errotUsed < 0.03 Then
                            If movemX Then
                                If c = 0 Then
                                    db = db + objDrillB.drills_Y(j).Binary


                                    p.X = allholesy(i).X 'up load the first controll pont into the collection
                                    p.Y = allholesy(i).Y
                                    p.Z = allholesy(i).Z
                                    p.HoleDia = objDrillB.drills_Y(j).Diameter
                                    p.Drill_Bits = db
                                    ' Unlike the X pass, the Y control point stores its drill
                                    ' offsets in Offset_lX/Offset_lY.
                                    p.Offset_lX = objDrillB.drills_Y(j).X
                                    p.Offset_lY = objDrillB.drills_Y(j).Y
                                    p.DrillName = objDrillB.drills_Y(j).DrillName
                                    p.LayerName = allholesy(i).LayerName
                                    p.XorY = "Y"
                                    allhole2x.Add(p)
                                    movemX = False
                                Else
                                    db = db + objDrillB.drills_Y(j).Binary


                                    p.X = allholesy(i).Holes(c).X 'up load the first controll pont into the collection
                                    p.Y = allholesy(i).Holes(c).Y
                                    p.Z = allholesy(i).Z
                                    p.HoleDia = objDrillB.drills_Y(j).Diameter
                                    p.Drill_Bits = db
                                    p.Offset_lX = objDrillB.drills_Y(j).X
                                    p.Offset_lY = objDrillB.drills_Y(j).Y
                                    p.DrillName = objDrillB.drills_Y(j).DrillName
                                    p.LayerName = allholesy(i).LayerName
                                    p.XorY = "Y"
                                    allhole2x.Add(p)
                                    c = c + 1
                                    movemX = False
                                End If
                            Else
                                If c >= allholesy(i).Holes.Count Then
                                    Exit For
                                End If
                                drillXY = New Drill_Bank ' next ine add bin
                                db = db + objDrillB.drills_Y(j).Binary

                                drillXY.X = allholesy(i).Holes(c).X 'load next point into child collection.
                                drillXY.Y = allholesy(i).Holes(c).Y
                                drillXY.Diameter = objDrillB.drills_Y(j).Diameter 'upload the vaule into the child collects hole diameter.
                                drillXY.DrillName = objDrillB.drills_Y(j).DrillName
                                p.LayerName = allholesy(i).LayerName
                                p.Offset_lX = objDrillB.drills_Y(j).X
                                p.Offset_lY = objDrillB.drills_Y(j).Y

                                allhole2x(allhole2x.Count - 1).Holes.Add(drillXY)
                                c = c + 1
                            End If

                        Else
                            If c > 0 Then
                                Exit For

                            End If
                        End If
                        If c > allholesy(i).Holes.Count Then
                            Exit For

                        End If

                    Next
                    movemX = True
                    If db > 0 Then
                        allhole2x(allhole2x.Count - 1).Drill_Bits = db
                        p = New Holes_xyz
                    Else
                        ' Y chains with no fitting drill join the same fallback list as unmatched
                        ' X chains.
                        allhole2y.Add(allholesy(i))
                        Exit Do
                    End If

                    If c = 0 And j > 0 Then

                        For j = 0 To objDrillB.drills_Y.Count - 1 '134 loop though the bin drill list to get the bin number back
                            errotUsed = Math.Abs(objDrillB.drills_Y(j).Diameter - allholesy(i).HoleDia)

                            If errotUsed < 0.03 Then
                                For c = 0 To allholesy(i).Holes.Count - 1
                                    p.X = allholesy(i).Holes(c).X 'up load the first controll pont into the collection
                                    p.Y = allholesy(i).Holes(c).Y
                                    p.Z = allholesy(i).Z
                                    p.HoleDia = objDrillB.drills_Y(j).Diameter
                                    p.Drill_Bits = db
                                    p.Offset_lX = objDrillB.drills_Y(j).X
                                    p.Offset_lY = objDrillB.drills_Y(j).Y
                                    p.DrillName = objDrillB.drills_Y(j).DrillName
                                    p.LayerName = allholesy(i).LayerName
                                    p.XorY = "Y"
                                    allhole2x.Add(p)
                                    allhole2x(allhole2x.Count - 1).Drill_Bits = objDrillB.drills_Y(j).Binary
                                    p = New Holes_xyz

                                Next
                                Exit For
                            End If
                        Next
                        Exit Do
                    End If

                    If c >= allholesy(i).Holes.Count Then
                        Exit Do
                    End If
                Loop Until c = allholesy(i).Holes.Count
            Next
            '**********************************************************************************************************************
            p = New Holes_xyz
            db = 0

            movemX = True
            ' Fallback: each chain here is emitted hole by hole, using the first fitting X drill,
            ' or the first fitting Y drill if no X drill fits.
            For i = 0 To allhole2y.Count - 1 '132 keep pushing throu
                c = 0
                movemX = True
                Do
                    db = 0
                    For j = 0 To objDrillB.Drills_X.Count - 1 '134 loop though the bin drill list to get the bin number back
                        errotUsed = Math.Abs(objDrillB.Drills_X(j).Diameter - allhole2y(i).HoleDia)

                        If errotUsed < 0.03 Then

                            If movemX Then
                                p.X = allhole2y(i).X 'up load the first controll pont into the collection
                                p.Y = allhole2y(i).Y
                                p.Z = allhole2y(i).Z
                                p.HoleDia = objDrillB.Drills_X(j).Diameter
                                p.Drill_Bits = db
                                p.DrillName = objDrillB.Drills_X(j).DrillName
                                p.LayerName = allhole2y(i).LayerName
                                p.Offset_X = objDrillB.Drills_X(j).X
                                p.Offset_Y = objDrillB.Drills_X(j).Y
                                p.XorY = "X"
                                allhole2x.Add(p)
                                ' Drill_Bits is overwritten with the single drill's Binary, so
                                ' each point here fires exactly one drill.
                                allhole2x(allhole2x.Count - 1).Drill_Bits = objDrillB.Drills_X(j).Binary
                                p = New Holes_xyz
                                ' Every child becomes its own point, with the same drill and
                                ' offsets as the seed.
                                For c = 0 To allhole2y(i).Holes.Count - 1
                                    p.X = allhole2y(i).Holes(c).X 'up load the first controll pont into the collection
                                    p.Y = allhole2y(i).Holes(c).Y
                                    p.Z = allhole2y(i).Z
                                    p.HoleDia = objDrillB.Drills_X(j).Diameter
                                    p.Drill_Bits = db
                                    p.Offset_X = objDrillB.Drills_X(j).X
                                    p.Offset_Y = objDrillB.Drills_X(j).Y
                                    p.DrillName = objDrillB.Drills_X(j).DrillName
                                    p.LayerName = allhole2y(i).LayerName
                                    p.XorY = "X"
                                    allhole2x.Add(p)
                                    allhole2x(allhole2x.Count - 1).Drill_Bits = objDrillB.Drills_X(j).Binary

                                    p = New Holes_xyz
                                Next
                                ' Clearing movemX stops the Y bank loop below from emitting the
                                ' same chain a second time.
                                movemX = False

                            End If

                        Else
                            If c > 0 Then
                                Exit For
                            End If
                        End If
                        If c > allhole2y(i).Holes.Count Then ' we are at the end of the collection
                            Exit For
                        End If
                    Next

                    ' Reached with movemX still True only when no X drill fit the diameter.
                    For j = 0 To objDrillB.drills_Y.Count - 1 '134 loop though the bin drill list to get the bin number back

                        errotUsed = Math.Abs(objDrillB.drills_Y(j).Diameter - allhole2y(i).HoleDia)

                        If errotUsed < 0.03 Then
                            If movemX Then
                                p.X = allhole2y(i).X 'up load the first controll pont into the collection
                                p.Y = allhole2y(i).Y
                                p.Z = allhole2y(i).Z
                                p.HoleDia = objDrillB.drills_Y(j).Diameter
                                p.Drill_Bits = db
                                p.DrillName = objDrillB.drills_Y(j).DrillName
                                p.LayerName = allhole2y(i).LayerName
                                p.Offset_lX = objDrillB.drills_Y(j).X
                                p.Offset_lY = objDrillB.drills_Y(j).Y
                                p.XorY = "Y"
                                allhole2x.Add(p)
                                allhole2x(allhole2x.Count - 1).Drill_Bits = objDrillB.drills_Y(j).Binary
                                p = New Holes_xyz
                                For c = 0 To allhole2y(i).Holes.Count - 1
                                    p.X = allhole2y(i).Holes(c).X 'up load the first controll pont into the collection
                                    p.Y = allhole2y(i).Holes(c).Y
                                    p.Z = allhole2y(i).Z
                                    p.HoleDia = objDrillB.drills_Y(j).Diameter
                                    p.Drill_Bits = db
                                    p.Offset_lX = objDrillB.drills_Y(j).X
                                    p.Offset_lY = objDrillB.drills_Y(j).Y
                                    p.DrillName = objDrillB.drills_Y(j).DrillName
                                    p.LayerName = allhole2y(i).LayerName
                                    p.XorY = "Y"
                                    allhole2x.Add(p)
                                    allhole2x(allhole2x.Count - 1).Drill_Bits = objDrillB.drills_Y(j).Binary
                                    p = New Holes_xyz
                                Next
                                movemX = False

                            End If


                        Else
                            If c > 0 Then
                                Exit For

                            End If
                        End If
                        If c > allhole2y(i).Holes.Count Then ' we are at the end of the collection
                            Exit For
                        End If

                    Next
                    ' After the For over children, c equals Holes.Count, so a chain that was
                    ' emitted ends here.
                    If c >= allhole2y(i).Holes.Count Then
                        Exit Do
                    End If
                    c = c + 1
                Loop Until c = allhole2y(i).Holes.Count


            Next
            ' The caller's list is replaced by the emitted points; the seeds and children built
            ' above are not returned.
            allholes = allhole2x
        End If
    End Sub


    ''' <summary>
    ''' Groups holes by fitting the bank positions from a .drill file: the first remaining hole
    ''' fixes the bank origin, then each position c claims at most one hole at origin plus its
    ''' offset, with bit c set in Drill_Bits.
    ''' </summary>
    Sub drillbank2(ByRef allholes As List(Of Holes_xyz))

        ' The five-element size is discarded by the ReDim once the file's line count is known.
        Dim parts(0 To 4) As Drill_Bank
        Dim c As Integer = 0
        Dim pcount As Integer = 0
        Dim pfound As Boolean = False
        Dim scount As Integer
        Dim allhole2x As New List(Of Holes_xyz)
        Dim p As Holes_xyz
        '**********This subroutine only works if the drill has been called and future versions will have to have the binary XML file loaded before this call is made


        Dim postP As New clsPost
        ' These ToolPath settings are added to every group and child position at the end,
        ' defaulting to 0.
        Dim yXoffset As Double = XMLReadSetting("ToolPath", "Offset_X", "0", "")
        Dim YYoffsetY As Double = XMLReadSetting("ToolPath", "Offset_Y", "0", "")
        ' Writes the layer keys to the console only; nothing is changed.
        For i = 0 To frmMain.frmToolPathPane.LayerTemps.Keys.Count - 1
            Console.WriteLine(frmMain.frmToolPathPane.LayerTemps.Keys(i))
        Next
        postP.LoadPostData(frmMain.frmToolPathPane.LayerTemps(allholes(0).LayerName).PostProcessor)

        ' Same post lookup as drillbank, but this reads a text file with the .drill extension.
        Dim bDrill As String = PostFolder & "\post\" & postP.DrillFile & ".drill"
        Dim dBank() As String

        If System.IO.File.Exists(bDrill) Then
            dBank = System.IO.File.ReadAllLines(bDrill)
        Else
            MessageBox.Show("The Drill bank file does not exist")
            Exit Sub
        End If

        Dim b() As String

        ' One bank position per line of the file, so position c is line c and owns bit 1 << c.
        ReDim parts(dBank.Length - 1)

        For i = 0 To dBank.Length - 1

            ' Each line is "X|Y|Diameter"; the strings are converted implicitly, so a line with
            ' fewer than three fields or non-numeric text throws.
            b = dBank(i).Split("|")

            parts(i) = New Drill_Bank
            parts(i).X = b(0)
            parts(i).Y = b(1)
            parts(i).Diameter = b(2)

        Next


        ' Sort reorders allholes in place; the order it leaves (by X) decides which hole seeds
        ' each group.
        Sort(allholes)
        Dim nohit As Boolean = False

        ' Each pass builds one group p and removes every hole it claims.
        Do While allholes.Count <> 0

            p = New Holes_xyz
            ' c walks the bank positions in file order.
            Do While c <> parts.Length
                ' Checks whether any bank position fits the current first hole within 0.03.
                For m = 0 To parts.Length - 1
                    If parts(m).Diameter < allholes(pcount).HoleDia + 0.03 And parts(m).Diameter > allholes(pcount).HoleDia - 0.03 Then
                        nohit = True
                        Exit For
                    End If

                Next

                If nohit Then
                    nohit = False
                Else
                    ' A hole that no position can drill is dropped from the job entirely.
                    allholes.RemoveAt(pcount)
                    If allholes.Count = 0 Then
                        Exit Do
                    End If
                End If

                ' The group is seeded by the first position, in file order, whose diameter fits
                ' the first remaining hole.
                If parts(c).Diameter < allholes(pcount).HoleDia + 0.03 And parts(c).Diameter > allholes(pcount).HoleDia - 0.03 Then
                    If Not pfound Then
                        Console.WriteLine("Found first holes")
                        ' p is the hole object itself, so its own Drill_Bits and position are
                        ' changed in place.
                        p = allholes(pcount)
                        Dim t As Integer
                        ' Position 2 gives t = 4, so Drill_Bits gains that bit by Or.
                        t = 1 << c
                        p.Drill_Bits = p.Drill_Bits Or t
                        Dim drillXY = New Drill_Bank
                        drillXY.X = allholes(pcount).X
                        drillXY.Y = allholes(pcount).Y
                        drillXY.Diameter = allholes(pcount).HoleDia
                        ' Moves p to the bank origin: a hole at (10, 4) on a position with X
                        ' offset 2.5 puts the origin at (7.5, 4). The child keeps the real hole
                        ' position.
                        p.X = p.X - parts(c).X
                        p.Y = p.Y - parts(c).Y
                        p.Holes.Add(drillXY)
                        allholes.RemoveAt(pcount)
                        scount = c
                        If allholes.Count = 0 Then
                            Exit Do
                        End If
                        pfound = True
                    End If
                End If
                ' Looks for a hole of position c's diameter exactly where that position lands when
                ' the bank sits at p.
                For i As Integer = 0 To allholes.Count - 1
                    pcount = i
                    If parts(c).Diameter < allholes(pcount).HoleDia + 0.03 And parts(c).Diameter > allholes(pcount).HoleDia - 0.03 Then
                        If c > parts.Length - 1 Then Exit Do
                        Dim select1 As Double = p.X + parts(c).X
                        Dim select2 As Double = p.Y + parts(c).Y
                        ' The hole must lie within 0.01 of the expected spot on both axes (open
                        ' bounds), tighter than the 0.03 used for diameter.
                        If select1 < allholes(pcount).X + 0.01 And select1 > allholes(pcount).X - 0.01 And select2 < allholes(pcount).Y + 0.01 And select2 > allholes(pcount).Y - 0.01 Then

                            Dim t As Integer = 1 << c
                            p.Drill_Bits = p.Drill_Bits Or t
                            Dim drillXY = New Drill_Bank
                            drillXY.X = allholes(pcount).X
                            drillXY.Y = allholes(pcount).Y
                            drillXY.Diameter = allholes(pcount).HoleDia
                            p.Holes.Add(drillXY)
                            allholes.RemoveAt(pcount)
                            If allholes.Count = 0 Then
                                Exit Do
                            End If
                            ' Each bank position claims at most one hole per group.
                            Exit For
                        End If

                    End If

                Next
                ' pcount returns to 0 so the next position tests the current first hole.
                pcount = 0
                c = c + 1
                If c > parts.Length Then Exit Do

            Loop
            ' Resets the per-group state before the next group is seeded.
            c = 0
            pfound = False
            pcount = 0
            ' Only groups that claimed at least one hole are kept.
            If p.Holes.Count > 0 Then
                allhole2x.Add(p)
            End If


            If allholes.Count = 0 Then
                Exit Do
            End If

        Loop

        ' Shifts each group and all its children by the ToolPath offsets read at the start.
        For i = 0 To allhole2x.Count - 1
            For j = 0 To allhole2x(i).Holes.Count - 1
                allhole2x(i).Holes(j).X = allhole2x(i).Holes(j).X + yXoffset
                allhole2x(i).Holes(j).Y = allhole2x(i).Holes(j).Y + YYoffsetY
            Next
            allhole2x(i).X = allhole2x(i).X + yXoffset
            allhole2x(i).Y = allhole2x(i).Y + YYoffsetY
        Next
        ' Writes each group's Z to the console only.
        For i = 0 To allhole2x.Count - 1
            Console.WriteLine(allhole2x(i).Z)
        Next
        ' Like drillbank, the caller's list is replaced by the groups.
        allholes = allhole2x

    End Sub

    ''' <summary>
    ''' Reorders allholes in place. The caller only sees the two List.Sort calls, and the X sort,
    ''' applied last, decides the final order.
    ''' </summary>
    Private Sub Sort(ByRef allholes As List(Of Holes_xyz))
        'this code depends on the sort function of the ListBox control. It creates a text field of "value|key"
        'in this code, we employ the index as the key, so we know how to map the sorted list back to the stringarray
        Dim lb As New ListBox

        Dim AllHoles2 As New List(Of Holes_xyz)
        Dim calByY As Double = 10000000


        'Sort all holes by y then x....
        allholes.Sort(Function(x, y) x.Y.CompareTo(y.Y))
        ' Sorting by X after Y leaves the list ordered by X; List.Sort keeps no fixed order among
        ' equal X values.
        allholes.Sort(Function(x, y) x.X.CompareTo(y.X))

        ' Sorted orders items as text, character by character, so "10.5|..." comes before
        ' "9.2|...".
        lb.Sorted = True
        '*************sort by X then Y as the default search is Y****************
        For i As Integer = 0 To allholes.Count - 1
            ' Each item is the coordinate, a bar, then the list index.
            lb.Items.Add(allholes(i).Y & "|" & i)
            Console.WriteLine(allholes(i).X & "," & allholes(i).Y)
        Next

        For i As Integer = 0 To allholes.Count - 1

            Dim x1 As String = lb.Items(i)
            Dim x3() As String
            x3 = x1.Split("|")
            ' The index after the bar maps the sorted text back to its hole.
            AllHoles2.Add(allholes(x3(1)))
            Console.WriteLine(allholes(x3(1)).X & "," & allholes(x3(1)).Y)
        Next


        ' The same text sort is repeated keyed on X.
        lb.Items.Clear()

        For i As Integer = 0 To allholes.Count - 1
            lb.Items.Add(allholes(i).X & "|" & i)
            Console.WriteLine(allholes(i).X & "," & allholes(i).Y)
        Next

        For i As Integer = 0 To allholes.Count - 1

            Dim x1 As String = lb.Items(i)
            Dim x3() As String
            x3 = x1.Split("|")
            AllHoles2.Add(allholes(x3(1)))
            Console.WriteLine(allholes(x3(1)).X & "," & allholes(x3(1)).Y)
        Next

    End Sub
    Private Sub RemoveEmpty()

    End Sub

    ''' <summary>
    ''' Builds a sample bank of five X drills and five Y drills and saves it as XML that drillbank's
    ''' deserializer can read.
    ''' </summary>
    Friend Sub MakeDrillFile()
        Dim objdrill As New clsDrillBank
        Dim drillset As New Drill_Bank

        ' Both pitches are 1.25, so the X drills sit at X 0, 1.25, 2.5, 3.75 and 5.0 and the Y
        ' drills at the same Y values.
        objdrill.DrillSpacingX = 1.25
        objdrill.DrillSpacingY = 1.25
        objdrill.NumDrillsX = 5
        objdrill.NumDrillsY = 5
        For i As Integer = 0 To objdrill.NumDrillsX - 1
            drillset = New Drill_Bank
            drillset.X = i * objdrill.DrillSpacingX
            drillset.Y = 0.0
            ' Every sample drill has Binary 8 and diameter 0.197, so one full five-drill batch
            ' sums to Drill_Bits 40.
            drillset.Binary = 8
            drillset.Diameter = 0.197
            objdrill.Drills_X.Add(drillset)
        Next
        For i As Integer = 0 To objdrill.NumDrillsY - 1
            drillset = New Drill_Bank
            drillset.X = 0.0
            drillset.Y = i * objdrill.DrillSpacingY
            drillset.Binary = 8
            drillset.Diameter = 0.197
            objdrill.drills_Y.Add(drillset)
        Next

        Dim reg As New Xml.Serialization.XmlSerializer(GetType(clsDrillBank))
        ' This lot is to create a clean xml file for it to be easily edited by people more that me.
        Dim writer2 As New System.IO.StringWriter()
        ' Serializing to a string first lets the encoding declaration be edited before the file is
        ' written.
        reg.Serialize(writer2, objdrill)
        Dim output As String = writer2.ToString()
        ' The sample goes to SettingsFolder, while drillbank reads bank files from PostFolder plus
        ' the post's DrillFile name.
        Dim filename As String = SettingsFolder & "\post\" & "DrillBankSample.xml"
        If filename > "" Then
            ' StringWriter makes the declaration say utf-16; it is changed to utf-8 before the
            ' text is written out.
            output = output.Replace("utf-16", "utf-8")
            ' The False argument overwrites any existing sample file rather than appending.
            My.Computer.FileSystem.WriteAllText(filename, output, False)
        End If

        'test only do not include in the system
        Dim objdrill2 As New clsDrillBank
        ' Reads the file back with the same serializer, so an unreadable sample throws here; the
        ' result is not used further.
        Dim regx As New Xml.Serialization.XmlSerializer(GetType(clsDrillBank))
        Using fs As New IO.FileStream(filename, IO.FileMode.Open)
            objdrill2 = DirectCast(regx.Deserialize(fs), clsDrillBank)
        End Using

    End Sub


End Module
