' Reads a CSV part list into per-material part lists, sends each material's stock sheets,
' leftovers and parts to the Optimization2DX engine, and turns the results into sheet placements,
' waste pieces and saw cut lists. LoadParts fills the Material dictionary and then calls Nest and
' DrawParts. Nest sends lengths multiplied by 1000 and passes each material's position in
' Material.Keys, and each part's index in that material's Parts list, as identifiers. The OnFinish
' handler divides the lengths by 1000 and uses those identifiers to find the same material and
' part again, so the dictionary and its part lists must not change order between the two calls.
Option Strict Off

Imports System.IO
Imports System.Threading
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports MessagingToolkit.Barcode
Imports MessagingToolkit.Barcode.Common
Imports optimal2dx


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each CSV line needs at least nine comma-separated fields. The fields are file, part name,
    ''' length, width, thickness, material, nest group/unit, quantity and can-rotate. Index 9 is
    ''' skipped; optional indexes 10 to 12 hold front/back, banded edge and machine.
    ''' </summary>
    Private Sub LoadParts(Optional ByVal WhatFile As String = "")
        'This sub loads parts from a CSV file and loads them into arrays and a list
        Dim X, i As Integer
        Dim Line() As String
        Dim chunk() As String
        Dim chunk2() As String
        Dim SplitKey As String
        Dim FilePath As String
        Dim ofd As New OpenFileDialog
        ' A non-zero grain setting swaps the CSV length and width columns for every part.
        Dim grain As Integer = XMLReadSetting("Nesting", "Grain_Direction", "0", "")
        ' This list supplies the stored ID, reference edge and label justification for each part
        ' name.
        Dim Parts As New clsListofParts
        Dim Label As Integer = 1
        Dim Machine As String = ""
        Parts.LoadList()

        'If no file is passed show dialog and get file
        If WhatFile = "" Then
            ' When no path is passed in, a cancelled dialog returns an empty FileName and the sub
            ' ends before anything changes.
            With ofd
                .Filter = "comma separated values (*.csv & *.txt)|*.csv; *.txt"
                .Multiselect = True
                .ShowDialog()
                If Len(.FileName) = 0 Then
                    WhatFile = ""
                    Exit Sub
                Else
                    WhatFile = .FileName
                End If
            End With
        End If

        FilePath = Path.GetDirectoryName(WhatFile)

        ' Material is cleared before the file is read. A malformed line found later ends the sub
        ' without calling Nest, so the lines already read stay in Material.
        Material.Clear()
        Line = IO.File.ReadAllLines(WhatFile)
        'Load the file into an array of parts

        For X = 0 To Line.Length - 1
            chunk = Line(X).Split(",")

            ' A line with fewer than nine fields stops the load at that point.
            If chunk.Length < 9 Then
                MessageBox.Show("There is an issue with the selected CSV file")
                Exit Sub
            End If
            ' The material name in column 5 is the dictionary key. The first line naming a
            ' material also sets its thickness, and later lines with the same name reuse that
            ' entry.
            SplitKey = chunk(5)
            If Material.ContainsKey(SplitKey) Then
                Dim S As New clsMaterial
                S = Material(SplitKey)
            Else
                Dim s As New clsMaterial
                With s
                    ._Thicknes = chunk(4)
                    ._Name = chunk(5)
                    Material.Add(SplitKey, s)
                End With
            End If

            'If the part quantity is more that 1 add the parts
            For i = 0 To Val(chunk(7)) - 1
                ' One part object is created for each unit of quantity. For example, a quantity of
                ' 3 adds three identical parts, each with its own label number.
                Dim pt As New clsParts
                chunk2 = chunk(0).Split("_")

                pt.File_Name = FilePath & "\" & chunk(0)
                pt.Part_Name = chunk(1)
                ' With grain 0, column 2 becomes Length and column 3 becomes Width; otherwise they
                ' are exchanged.
                If grain = 0 Then
                    pt.Length = chunk(2)
                    pt.Width = chunk(3)
                Else
                    pt.Length = chunk(3)
                    pt.Width = chunk(2)
                End If
                pt.Depth = chunk(4)
                pt.Material_Type = chunk(5)
                pt.Nest_Group = chunk(6)
                pt.Quantity = chunk(7)
                pt.CanRotate = chunk(8)

                pt.Unit_Number = chunk(6)

                ' The stored value is used only when the lookup result converts to True. Otherwise
                ' the defaults "000", "00" and 1 apply.
                If Parts.GetID(pt.Part_Name) Then
                    pt.PartID = Parts.GetID(pt.Part_Name)
                Else
                    pt.PartID = "000"
                End If

                If Parts.GetRefEdge(pt.Part_Name) Then
                    pt.PartRefEdge = Parts.GetRefEdge(pt.Part_Name)
                Else
                    pt.PartRefEdge = "00"
                End If

                If Parts.GetLabelJust(pt.Part_Name) Then
                    pt.Labeljustify = Parts.GetLabelJust(pt.Part_Name)
                Else
                    pt.Labeljustify = 1
                End If
                ' The optional trailing columns are read only when present. Machine keeps the
                ' value from the last line that has a thirteenth field.
                If chunk.Count > 10 Then
                    pt.Front_Back = chunk(10)
                End If
                If chunk.Count > 11 Then
                    pt.BandedEdge = chunk(11)
                End If
                If chunk.Count > 12 Then
                    Machine = chunk(12)
                End If
                ' Label keeps counting across all lines and materials, so every part in the file
                ' gets a distinct label number and name, starting at 1.
                pt.LabelID = Label
                pt.LabelName = "lbl_" & Label


                Material(SplitKey).Parts.Add(pt)
                Label = Label + 1
                Console.WriteLine(SplitKey)
            Next
        Next
        ' When a machine name was found, the tool combo box is set to the exact matching entry, if
        ' one exists. The ismachinecboloaded flag is False only while the selection changes.
        If Machine > "" Then
            Try
                Me.ismachinecboloaded = False
                Dim result As Integer = Me.frmToolPathPane.cboLayerTools.FindStringExact(Machine)
                If result >= 0 Then
                    Me.frmToolPathPane.cboLayerTools.SelectedIndex = result
                End If
                Me.ismachinecboloaded = True
            Catch ex As Exception

            End Try
        End If

        ' This form-level counter is the one the OnFinish handler raises once per sheet.
        SheetNumber = 0
        Call Nest()
        Call DrawParts()

    End Sub
    ''' <summary>
    ''' Returns the saved leftover sheet list for one material, read from sheets.bin in the settings
    ''' folder. An empty clsMaterialTypes is returned when the name is not found.
    ''' </summary>
    Private Function GetScrap(MaterialName) As clsMaterialTypes

        Dim SheetsFile As String = SettingsFolder & "\sheets.bin"
        Dim MaterialUse As New clsMaterialuse
        Dim types As New clsMaterialTypes
        If File.Exists(SheetsFile) = True Then
            Dim formatter As New BinaryFormatter
            ' The whole usage object is deserialized on every call, and the named material is then
            ' looked up in it.
            Using stream As New FileStream(SheetsFile, FileMode.Open)
                MaterialUse = formatter.Deserialize(stream)
            End Using
        End If
        If MaterialUse.MaterialTypes.ContainsKey(MaterialName) Then
            Return MaterialUse.MaterialTypes.Item(MaterialName)
        Else
            Return types
        End If

    End Function

    ''' <summary>
    ''' Each material gets its own run on the engine: leftover sheets first, then stock sheets up to
    ''' 502 pieces, then one demand piece for each part. All lengths are multiplied by 1000, so the
    ''' engine works in thousandths of the sheet units.
    ''' </summary>
    Sub Nest()
        Dim Initial_X, Initial_Y As Double
        Dim m, n, h As Integer
        Dim NestType As Integer
        Dim strBlade As String
        Dim stockPriority As Integer
        Dim EdgeSpace As Integer
        Dim allowRotation As Integer
        Dim mline As String
        Dim link As Boolean

        Optimization2DX1 = New Optimization2DX
        'Get the nesting type
        NestType = Val(XMLReadSetting("Nesting", "Nest_Option", "0", ""))

        'Get the dimensions of the sheet to be cut
        Initial_X = Val(XMLReadSetting("Nesting", "SheetX", "96", ""))
        Initial_Y = Val(XMLReadSetting("Nesting", "SheetY", "48", ""))
        ' Edge spacing is sent as thousandths. For example, the default .25 becomes 250 on every
        ' side of every sheet.
        EdgeSpace = XMLReadSetting("Nesting", "Edge_Spacing", ".25", "") * 1000


        'Get the size of the cut blade used
        strBlade = XMLReadSetting("Nesting", "Part_Spacing", ".5", "")

        stockPriority = 3

        'Gets if the parts can be rotating to take advantage of grain in ply
        allowRotation = Val(XMLReadSetting("Nesting", "Allow_Rotaion", "0", ""))
        link = XMLReadSetting("Nesting", "LinkParts", "0", "")
        Dim LinesMatch() As String
        Dim NeedsNewSheet As Boolean = False
        ' This local SheetNumber hides the form field of the same name. It numbers the repository
        ' pieces for one material, and the form field is left untouched.
        Dim SheetNumber As Integer = 1
        Dim SheetListFile As String = SettingsFolder & "\Sheets.txt"

        'Show the splash screen while nesting is going on
        If frmSplash.Visible = False Then
            frmSplash.Show(Me)
        End If

        frmSplash.lblInfo.Text = "Nesting"
        ' DoEvents lets the splash label repaint, and the sleep pauses for a second before the
        ' work starts.
        Application.DoEvents()
        Thread.Sleep(1000)
        Optimization2DX1 = New Optimization2DX
        If IO.File.Exists(SheetListFile) = False Then
            LinesMatch = {""}
        Else
            LinesMatch = IO.File.ReadAllLines(SheetListFile)
        End If

        ' The stored option is remapped to the engine call. Setting 0 gives StartNested, 1 gives
        ' StartGuillotine, and 2 and 3 give multi-stage runs in either first direction. Any other
        ' value keeps the Val result read earlier.
        Select Case XMLReadSetting("Nesting", "Nest_Option", "0", "")
            Case 0
                NestType = 1
            Case 1
                NestType = 0
            Case 2
                NestType = 2
            Case 3
                NestType = 3
        End Select

        Dim optimizationlevel As Long = XMLReadSetting("Nesting", "OptimizationLevel", "2", "")
        ' A stored level of 1000 is sent as 100.
        If optimizationlevel = 1000 Then
            optimizationlevel = 100
        End If

        Optimization2DX1.BladeWidth = Val(strBlade * 1000)
        Optimization2DX1.OptimizationLevel = optimizationlevel
        ' The random seed is fixed at 100 for every run.
        Optimization2DX1.RandomSeed = 100

        For m = 0 To Material.Keys.Count - 1
            mline = Material.Keys(m)
            Console.WriteLine(Material(mline)._Name)
            ' Each material always gets 502 repository pieces, leftovers included.
            Optimization2DX1.NumberOfRepositoryPieces = 502
            SheetNumber = 1

            ' Rotation is on only when the setting reads exactly "True"; any other text, including
            ' "1", turns it off.
            If XMLReadSetting("Nesting", "Allow_Rotaion", "0", "") = "True" Then
                allowRotation = 1
            Else
                allowRotation = 0
            End If
            Optimization2DX1.BladeWidth = Val(strBlade * 1000)

            Dim LeftOvers As New clsMaterialTypes
            ' Material names are trimmed before the leftover lookup, so padded CSV names still
            ' match saved leftovers.
            LeftOvers = GetScrap(mline.Trim)
            For n = 0 To LeftOvers.MaterialType.Count - 1

                For h = 0 To LeftOvers.MaterialType(n)._qty - 1

                    ' Leftovers replace the material-wide rotation value and blade width. Because
                    ' BladeWidth is a single property, the part spacing of the last leftover
                    ' processed applies to the whole run.
                    allowRotation = LeftOvers._AllowRotation
                    ' The material index m is passed with each sheet. OnFinish uses it to find
                    ' this material's key again.
                    Optimization2DX1.SetRepositoryPiece(SheetNumber, LeftOvers.MaterialType(n)._x * 1000, LeftOvers.MaterialType(n)._Y * 1000, EdgeSpace, EdgeSpace, EdgeSpace, EdgeSpace, m, LeftOvers.MaterialType(n)._priority, 0)
                    Optimization2DX1.BladeWidth = Val(LeftOvers.MaterialType(n)._PartSpacing * 1000)
                    SheetNumber = SheetNumber + 1

                    ' After the leftovers, stockPriority holds the next free sheet number and is
                    ' passed in the same slot as a leftover's _priority for every stock sheet;
                    ' with no leftovers it stays 3.
                    stockPriority = SheetNumber
                Next
            Next

            ' With no leftovers, SheetNumber stays 1, so h runs from 1 to 502 and fills pieces 1
            ' to 502 with the full stock size.
            For h = 1 To Optimization2DX1.NumberOfRepositoryPieces - (SheetNumber - 1)
                ' Stock sheets are numbered after the leftovers, e.g. with 3 leftovers SheetNumber
                ' is 4 and the stock sheets get numbers 4 to 502.
                Optimization2DX1.SetRepositoryPiece(h + (SheetNumber - 1), Initial_X * 1000, Initial_Y * 1000, EdgeSpace, EdgeSpace, EdgeSpace, EdgeSpace, m, stockPriority, 0)
            Next

            '**************************************
            'Add the parts to the nesting array
            'updated for nested parts
            '******************************************
            Optimization2DX1.NumberOfDemandPieces = Material(mline).Parts.Count
            ' This saves the material-level rotation so that each part starts from it. Without the
            ' save, a rotatable part would leave rotation on for the parts after it.
            Dim materialRotation As Integer = allowRotation
            For h = 0 To Me.Material(mline).Parts.Count - 1
                ' Parts left marked rotated by an earlier run get their Width and Length swapped
                ' back and the flag cleared, so every run sends the same orientation.
                If Me.Material(mline).Parts(h).Is_rotated = 1 Then
                    Me.Material(mline).Parts(h).Is_rotated = 0
                    Dim tmp As Double = Me.Material(mline).Parts(h).Width
                    Me.Material(mline).Parts(h).Width = Me.Material(mline).Parts(h).Length
                    Me.Material(mline).Parts(h).Length = tmp
                End If
                ' A part is sent as rotatable when the value set above for this material allows
                ' rotation or the part does.
                allowRotation = materialRotation
                ' CanRotate comes from CSV column 8 and can only turn rotation on, never off.
                If Me.Material(mline).Parts(h).CanRotate = 1 Then
                    allowRotation = 1
                End If
                ' DidFit is reset here, and OnFinish sets it to True only for parts it places.
                ' Parts the engine could not place therefore stay False.
                Me.Material(mline).Parts(h).DidFit = False
                If link = True Then
                    ' The part's index h goes in as its identifier, and OnFinish uses it as
                    ' whatPart to index Parts. With linking on, the nest group is also sent, so
                    ' grouped parts are tied together.
                    Optimization2DX1.SetDemandPiece(h, Material(mline).Parts(h).Width * 1000, Material(mline).Parts(h).Length * 1000, allowRotation, h, Me.Material(mline).Parts(h).Nest_Group)
                Else
                    Optimization2DX1.SetDemandPiece(h, Material(mline).Parts(h).Width * 1000, Material(mline).Parts(h).Length * 1000, allowRotation, h, 0)
                End If
            Next

            Optimization2DX1.Identification = 123454321

            'Send all the nesting information to COM DLL and let is do its thing
            If NestType = 0 Then
                Optimization2DX1.StartGuillotine()
            ElseIf NestType = 1 Then
                Optimization2DX1.StartNested()
            ElseIf NestType = 2 Then
                Optimization2DX1.FirstDirectionMultiStages = 0
                Optimization2DX1.StartMultiStages()
            ElseIf NestType = 3 Then
                Optimization2DX1.FirstDirectionMultiStages = 1
                Optimization2DX1.StartMultiStages()
            End If

        Next



    End Sub
    ''' <summary>
    ''' Reads back each sheet the engine used. For each sheet it records the sheet size and
    ''' coverage, collects beam saw cut lists and waste pieces, and converts every placed part's
    ''' position to the chosen nesting origin. Sheets with identical cut patterns are then grouped.
    ''' </summary>
    Private Sub Optimization2DX1_OnFinish() Handles Optimization2DX1.OnFinish
        Dim i As Integer
        Dim m As Integer
        Dim matsheet As Integer
        Dim waste As Integer
        Dim used As Integer
        Dim totaly As Integer
        Dim whatMaterial As Integer
        Dim Priority As Integer
        Dim Canrotate As Integer
        Dim rotated As Integer
        Dim whatPart As Integer
        Dim TotalPartArea As Double = 0
        Dim TotalPartAreal As String = "0"
        Dim sPartArea As String = 0
        Dim StartPoint(1) As Integer
        Dim EndPoint(1) As Integer
        Dim MaterialKey As String
        Dim sheets As New UsedSheet
        Dim SheetCountTile As Integer = 0
        Dim ColumnForSheets As Integer = 0
        Dim EdgeSpace As String = XMLReadSetting("Nesting", "Part_Spacing", ".5", "")


        ' The beam saw setting controls whether cut lists are built for each sheet.
        Dim Beamsaw As Boolean = XMLReadSetting("ToolPath", "BeamSaw", 0, "")
        Dim cut As String
        Dim NestingOrigin As Integer = XMLReadSetting("ToolPath", "Nesting_Origin", "1", "")

        ' A fresh saw sheet collection is started for each finished run, and it is attached to a
        ' material at the end.
        SawSheets = New clsSaw_Sheets
        'This is where the data is returned after the nest is completed
        totaly = Optimization2DX1.TotalNumberOfUtilizedRepositoryPieces
        For m = 0 To totaly - 1
            Dim SheetX As New clsSheets
            ' The sheet's priority value comes back here and is used below to look up the sheet's
            ' size.
            Optimization2DX1.GetUtilizedRepositoryPiece(m, sheets.pri, sheets.external)

            'This gets the coverage of each sheet
            Optimization2DX1.SurfaceCovered(m, TotalPartArea, matsheet, whatMaterial)
            'This gets the number of cuts needed
            Optimization2DX1.NumberOfCuttings(m, used, matsheet, whatMaterial)
            'This gets the list of the parts that make up the nest
            Optimization2DX1.NumberOfUtilizedDemandPieces(m, used, matsheet, whatMaterial)
            'This is the waste
            Optimization2DX1.NumberOfWastePieces(m, waste, matsheet, whatMaterial)

            'This gets the material key for the nest
            MaterialKey = Me.Material.Keys(whatMaterial)
            'This gets the sheets that are to be cut

            Optimization2DX1.GetRepositoryPiece(sheets.pri, sheets.sheetx, sheets.sheetY, sheets.EdgeTrim, sheets.EdgeTrim, sheets.EdgeTrim, sheets.EdgeTrim, sheets.external, sheets.pri, sheets.noHoles)
            ' Sizes come back in thousandths and are divided by 1000. For example, 96000 becomes
            ' 96.
            SheetX._SizeX = sheets.sheetx / 1000
            SheetX._SizeY = sheets.sheetY / 1000
            SheetX._Coverage = TotalPartArea
            Me.Material(MaterialKey).Sheets.Add(SheetX)

            'This gets all the cuts for the sheets that were cut
            'This is what is used to be most efficent fo saving cuts
            If isPro Or m < 2 Then
                ' Without isPro, cut lists are built only for the first two sheets, m = 0 and 1.
                If Beamsaw = True Then
                    Dim rcount As Integer = 0
                    Dim ccount As Integer = 0
                    Dim Boxcount As Integer = 0
                    Dim DidFitsaw As New clsSaw
                    Dim minmax As New minMax
                    Dim CutIndex As Object
                    Dim CutExternal, CutDirection, CutPriority As Integer
                    ' Only the first count, rcount, is used here; it is the number of cuts to read
                    ' for this sheet.
                    Optimization2DX1.NumberOfCuttings(m, rcount, ccount, Boxcount)
                    For CutIndex = 0 To rcount - 1
                        minmax = New minMax
                        Optimization2DX1.GetCut(m, CutIndex, minmax.minx, minmax.miny, minmax.maxx, minmax.maxy, CutExternal, CutDirection, CutPriority)
                        ' A cut with equal Y at both ends is horizontal and stored as a rip; every
                        ' other cut is stored as a cross cut.
                        If minmax.miny = minmax.maxy Then
                            DidFitsaw.Rips.Add(minmax)
                        Else
                            DidFitsaw.Cross.Add(minmax)
                        End If
                        ' The cut coordinates are joined into a text signature. Sheets with
                        ' identical signatures are grouped at the end of this handler.
                        cut = cut & minmax.minx & minmax.maxx & minmax.miny & minmax.maxy
                    Next
                    DidFitsaw.compare = cut
                    DidFitsaw.Book = 1
                    cut = ""
                    SawSheets.RipsCust.Add(DidFitsaw)
                End If
            End If
            Console.WriteLine(Material.Count)
            'Loop that picks up all the waste and stores it in an array
            For i = 0 To waste - 1

                Optimization2DX1.GetWastePiece(m, i, StartPoint(0), StartPoint(1), EndPoint(0), EndPoint(1), matsheet, Priority)
                Dim sWaste As New clsWaste
                Dim TrimSpace As Double = XMLReadSetting("Nesting", "Edge_Spacing", ".25", "")

                ' This is the form-level counter, which LoadParts resets to 0 and which rises by
                ' one per sheet below.
                sWaste.sheetNumber = SheetNumber
                sWaste.WasteStart.X = StartPoint(0) / 1000
                sWaste.WasteStart.Y = StartPoint(1) / 1000
                sWaste.WasteEnd.X = EndPoint(0) / 1000
                ' Waste edges that touch the sheet border are moved in by the edge spacing. For
                ' example, on a 96-wide sheet with .25 trim, an end at 96 becomes 95.75 and a
                ' start at 0 becomes .25.
                sWaste.WasteEnd.Y = EndPoint(1) / 1000
                'This is used to correct misaligned waste pieces. (off by one pixel)
                If sWaste.WasteStart.X = 0 Then sWaste.WasteStart.X = TrimSpace
                If sWaste.WasteStart.Y = 0 Then sWaste.WasteStart.Y = TrimSpace
                If sWaste.WasteEnd.X >= SheetX._SizeX Then sWaste.WasteEnd.X = SheetX._SizeX - TrimSpace
                If sWaste.WasteEnd.Y >= SheetX._SizeY Then sWaste.WasteEnd.Y = SheetX._SizeY - TrimSpace

                ' Waste is stored only when Draw_Scrap is enabled; otherwise it is read and then
                ' dropped.
                If XMLReadSetting("Nesting", "Draw_Scrap", "False", "") Then Me.Material(MaterialKey).Waste.Add(sWaste)
            Next


            'Loop that sets all of the parts with their nesting position
            'This table converts the returned location of parts into x and y coordinates of a normal nested layout.
            For i = 0 To used - 1
                Optimization2DX1.GetUtilizedDemandPiece(m, i, StartPoint(0), StartPoint(1), EndPoint(0), EndPoint(1), rotated, matsheet, Canrotate, Priority, whatPart)

                ' Origin 1 keeps the engine's corner. Origin 2 mirrors X, 3 mirrors X and Y, and 4
                ' mirrors Y. Any other value leaves Start_X and Start_Y unchanged.
                Select Case NestingOrigin

                    Case 1 'Nested Corner
                        Me.Material(MaterialKey).Parts(whatPart).Start_X = StartPoint(0) / 1000
                        Me.Material(MaterialKey).Parts(whatPart).Start_Y = StartPoint(1) / 1000
                    Case 2 ' Square and Right angle
                        If rotated = 0 Then
                            ' The engine was given Width along X, so an unrotated part is mirrored
                            ' using its Width. For example, a sheet 96 wide with the part at 10
                            ' and width 20 gives Start_X = 96 - 10 - 20 = 66.
                            Me.Material(MaterialKey).Parts(whatPart).Start_X = sheets.sheetx / 1000 - StartPoint(0) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Width
                            Me.Material(MaterialKey).Parts(whatPart).Start_Y = StartPoint(1) / 1000
                        Else
                            Me.Material(MaterialKey).Parts(whatPart).Start_X = sheets.sheetx / 1000 - StartPoint(0) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Length
                            Me.Material(MaterialKey).Parts(whatPart).Start_Y = StartPoint(1) / 1000
                        End If
                    ' When a part is rotated, Length lies along X and Width along Y, so the two
                    ' are exchanged in the mirrored formulas.
                    Case 3
                        If rotated = 0 Then
                            Me.Material(MaterialKey).Parts(whatPart).Start_X = sheets.sheetx / 1000 - StartPoint(0) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Width
                            Me.Material(MaterialKey).Parts(whatPart).Start_Y = sheets.sheetY / 1000 - StartPoint(1) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Length
                        Else
                            Me.Material(MaterialKey).Parts(whatPart).Start_X = sheets.sheetx / 1000 - StartPoint(0) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Length
                            Me.Material(MaterialKey).Parts(whatPart).Start_Y = sheets.sheetY / 1000 - StartPoint(1) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Width
                        End If
                    Case 4
                        If rotated = 0 Then
                            Me.Material(MaterialKey).Parts(whatPart).Start_X = StartPoint(0) / 1000
                            Me.Material(MaterialKey).Parts(whatPart).Start_Y = sheets.sheetY / 1000 - StartPoint(1) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Length
                        Else
                            Me.Material(MaterialKey).Parts(whatPart).Start_X = StartPoint(0) / 1000
                            Me.Material(MaterialKey).Parts(whatPart).Start_Y = sheets.sheetY / 1000 - StartPoint(1) / 1000 - Me.Material(MaterialKey).Parts(whatPart).Width
                        End If
                End Select




                ' The rotation flag is stored with the dimensions left as they are. Nest swaps
                ' them back before the next run.
                Me.Material(MaterialKey).Parts(whatPart).Is_rotated = rotated
                Me.Material(MaterialKey).Parts(whatPart).SheetNumber = Me.SheetNumber
                Me.Material(MaterialKey).Parts(whatPart).MSheetNumber = m
                ' The part's index within its material's sheets is stored in MSheetNumber, and the
                ' running form counter is stored in SheetNumber.
                Me.Material(MaterialKey).Parts(whatPart).DidFit = True
            Next


            ' This is the total number of sheets the run used, assigned to the material of each
            ' sheet in turn.
            Me.Material(MaterialKey)._SheetCount = totaly
            SheetCountTile = SheetCountTile + 1
            ' The tile counter wraps after five sheets and moves ColumnForSheets to the next
            ' column.
            If SheetCountTile > 4 Then ColumnForSheets = ColumnForSheets + 1 : SheetCountTile = 0

            TotalPartAreal = TotalPartAreal + TotalPartArea
            ' This form counter keeps rising and is not reset in this handler, so it only starts
            ' again at 0 after another LoadParts.
            SheetNumber += 1

        Next

        'Update Stats
        sPartArea = sPartArea - TotalPartArea

        'Connect the section lines into long cuts. This saves sawing time.

        For m = 0 To SawSheets.RipsCust.Count - 1
            ' Each pair of saw sheets is compared. The first sheet with a given signature absorbs
            ' the later sheets that match it. For example, with three sheets that match, sheet 0
            ' ends with Book 3, and the other two end with Book 0 and an empty signature.
            For i = 0 To SawSheets.RipsCust.Count - 1
                If Not m = i Then

                    If SawSheets.RipsCust(m).compare = SawSheets.RipsCust(i).compare Then
                        ' Once a sheet has been absorbed, its empty signature fails this test, so
                        ' it is never counted twice.
                        If SawSheets.RipsCust(m).compare <> "" And SawSheets.RipsCust(i).compare <> "" Then
                            SawSheets.RipsCust(i).compare = ""
                            SawSheets.RipsCust(i).Book = 0
                            SawSheets.RipsCust(m).Book += 1
                        End If


                    End If

                End If


            Next
        Next
        ' The grouped saw sheets are attached to the material of the last sheet processed, and
        ' only when at least one cut list was built.
        If SawSheets.RipsCust.Count > 0 Then
            Me.Material(MaterialKey).SawSheets = SawSheets
        End If
    End Sub

End Class
