Imports System
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Collections.Generic
''' <summary>
''' Instances serve two roles: each is one row of the import table saved with BinaryFormatter, and
''' one instance runs readFile. The class must stay serializable or the saved table can no longer be
''' read back.
''' </summary>
<Serializable()> _
Public Class clsImport
    ''' <summary>
    ''' realName holds the cabinet type text that is matched against cboCabinetType items. The value
    ''' "Skip This" makes readFile ignore every row with that import name.
    ''' </summary>
    Public realName As String
    Public importName As String
    Public drawerType As String
    Public drawerCount As Integer
    Public PartName As String

    ''' <summary>
    ''' Reads a comma-separated file and skips its header line. Each row's first field is looked up
    ''' in the saved import table, and an unknown name prompts the user through frmImport, with the
    ''' answer remembered. The row then sets the combo boxes, fills txtEntry(0) to txtEntry(3) from
    ''' fields 1 to 4, and calls Cabinet_Add.
    ''' </summary>
    Public Sub readFile(ByVal importFile)
        ' This reads the import file
        Dim x As Integer
        Dim y As Integer
        Dim fs As FileStream
        Dim bf As BinaryFormatter

        Dim tmpArray As String()
        Dim useArray As String()
        ' The table is loaded from this path before any row is read and written back after the
        ' loop, so mappings persist between imports.
        Dim binPath As String = modMyini.SettingsFolder & "\ImportTable.bin"
        Dim newImport As New clsImport
        Dim theImports As New List(Of clsImport)
        Dim tmpCab As String = ""
        Dim tmpStyle As String = ""
        Dim tmpCount As Integer = 1
        Dim tmpFound As Boolean = False


        If File.Exists(binPath) Then
            bf = New BinaryFormatter
            Using fs1 As New FileStream(binPath, FileMode.Open)
                theImports = bf.Deserialize(fs1)
            End Using
        End If
        'Read the entire file And stick it in tmp
        tmpArray = File.ReadAllLines(importFile)
        'line 0 is just headers
        For x = 1 To tmpArray.Count - 1
            'Break up the comma delimited data into useArray
            useArray = tmpArray(x).Split(",")
            ' A row needs at least five fields, the name plus four entry values, or it is ignored.
            If useArray.Count > 4 Then
                ' The lookup is an exact, case-sensitive match on the first field, and the first
                ' match wins.
                For y = 0 To theImports.Count - 1
                    ' For each value in useArray compare to imports list
                    If useArray(0) = theImports(y).importName Then
                        ' If found use theese to preload the window
                        tmpCab = theImports(y).realName
                        tmpStyle = theImports(y).drawerType
                        tmpCount = theImports(y).drawerCount
                        PartName = theImports(y).PartName
                        tmpFound = True
                        Exit For
                    End If
                Next
                ' Not Found prompt the user
                If Not tmpFound Then
                    Dim myDX As New frmImport
                    myDX.lookingfor = useArray(0)
                    Dim ans As DialogResult = myDX.ShowDialog(frmMain)
                    ' Any result other than OK or Cancel leaves tmpCab, tmpStyle, tmpCount and
                    ' PartName holding the previous row's values.
                    If ans = DialogResult.OK Then
                        tmpCab = myDX.CabType
                        tmpStyle = myDX.DrawerType
                        tmpCount = myDX.DrawerCount
                        PartName = myDX.PartName
                        newImport = New clsImport
                        newImport.importName = useArray(0)
                        newImport.drawerType = tmpStyle
                        newImport.drawerCount = tmpCount
                        newImport.realName = tmpCab
                        newImport.PartName = PartName
                        theImports.Add(newImport)
                    ElseIf ans = DialogResult.Cancel Then
                        Exit For
                    End If
                End If
                If tmpCab <> "Skip This" Then
                    'Put on the window
                    For y = 0 To frmMain.cboCabinetType.Items.Count - 1
                        If tmpCab = frmMain.cboCabinetType.Items(y) Then
                            frmMain.cboCabinetType.SelectedIndex = y
                            tmpCab = ""
                            Exit For
                        End If
                    Next

                    ' Unlike the cabinet loop, these loops do not exit on a match, so the last
                    ' matching item is the one selected.
                    For y = 0 To frmMain.cboStyles.Items.Count - 1
                        If tmpStyle = frmMain.cboStyles.Items(y) Then
                            frmMain.cboStyles.SelectedIndex = y
                        End If
                    Next
                    For y = 0 To frmMain.cboDrawerCount.Items.Count - 1
                        If tmpCount = frmMain.cboDrawerCount.Items(y) Then
                            frmMain.cboDrawerCount.SelectedIndex = y
                        End If
                    Next
                    For y = 0 To frmMain.cboParts.Items.Count - 1
                        If PartName = frmMain.cboParts.Items(y) Then
                            frmMain.cboParts.SelectedIndex = y
                        End If
                    Next

                    ' Cabinet_Add reads the form's current state, so the combos and entry boxes
                    ' must all be set before it is called.
                    frmMain.txtEntry(0).Text = useArray(1)
                    frmMain.txtEntry(1).Text = useArray(2)
                    frmMain.txtEntry(2).Text = useArray(3)
                    frmMain.txtEntry(3).Text = useArray(4)
                    frmMain.Cabinet_Add()
                End If
            End If
            ' Reset per row so the next row's lookup starts unmatched.
            tmpFound = False
        Next x
        'Save the import table back to the disk
        fs = New FileStream(binPath, FileMode.OpenOrCreate)
        bf = New BinaryFormatter
        bf.Serialize(fs, theImports)
        fs.Close()
    End Sub

End Class
