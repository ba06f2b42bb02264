' Lists the post-processor files found in the post folder and, on Apply, rewrites the layer tool
' templates with the chosen post and tool numbers. LayerTemps is the shared state. LoadLayers
' clears it and refills it from the template file, btnApply_Click then edits each entry, and
' SaveTemplate writes the entries back to the same file. LoadLayers must run before the edits,
' because it discards whatever the dictionary held.
Imports System.IO

Public Class frmFirstRun
    ''' <summary>
    ''' Keyed by layer name, one template per layer.
    ''' </summary>
    Public LayerTemps As New Dictionary(Of String, clsLayerTemp)
    Private Sub frmFirstRun_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sizes the form to end just past GroupBox1 and the Apply button.
        Me.Width = GroupBox1.Left + GroupBox1.Width + 20
        Me.Height = btnApply.Top + btnApply.Height + 75
        loadPost()

    End Sub
    Sub loadPost()

        ' When the folder is missing the list stays empty, so Apply can never get past the
        ' selection check.
        If Directory.Exists(PostFolder & "\post") Then

            Dim strFile As String = String.Empty
            Dim strFileExt As String = String.Empty
            Dim poster As String
            Dim filePost = Directory.GetFiles(PostFolder & "\post")
            For Each strFile In filePost
                strFileExt = System.IO.Path.GetExtension(strFile)
                If strFileExt = ".pos" Then
                    poster = System.IO.Path.GetFileNameWithoutExtension(strFile)
                    lstPost.Items.Add(poster)
                End If
            Next
        End If
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' The templates are reread from disk before the selection check, so edits made elsewhere
        ' to LayerTemps are dropped even when Apply then stops.
        LoadLayers()

        If lstPost.SelectedIndex = -1 Then
            MessageBox.Show("Please select a post")
            Exit Sub
        End If

        Dim x As Integer
        Dim y As Integer = lstPost.SelectedIndex
        Dim strTemp As String

        For x = 0 To LayerTemps.Keys.Count - 1


            strTemp = LayerTemps.Keys(x)
            LayerTemps(strTemp).PostProcessor = lstPost.SelectedItem
            ' Diameters are compared exactly. A template at 0.118 takes the 3 mm box's value, and
            ' one matching no listed size keeps its tool number but still gets the post.
            If LayerTemps(strTemp).ToolDiameter = 0.375 Then
                LayerTemps(strTemp).ToolNumber = txt375.Value

            End If
            If LayerTemps(strTemp).ToolDiameter = 0.25 Then
                LayerTemps(strTemp).ToolNumber = txt25.Value

            End If
            If LayerTemps(strTemp).ToolDiameter = 0.125 Then
                LayerTemps(strTemp).ToolNumber = txt125.Value

            End If
            If LayerTemps(strTemp).ToolDiameter = 0.118 Then
                LayerTemps(strTemp).ToolNumber = txt3mm.Value
            End If
            If LayerTemps(strTemp).ToolDiameter = 0.197 Then
                LayerTemps(strTemp).ToolNumber = txt5mm.Value
            End If
            If LayerTemps(strTemp).ToolDiameter = 0.314 Then
                LayerTemps(strTemp).ToolNumber = txt8mm.Value
            End If
            If LayerTemps(strTemp).ToolDiameter = 0.59 Then
                LayerTemps(strTemp).ToolNumber = txt15mm.Value
            End If
        Next
        SaveTemplate()
        ' The tool path pane works from the templates it loaded; it takes the ones saved here.
        If frmMain.frmToolPathPane IsNot Nothing Then frmMain.frmToolPathPane.LoadLayers()
        ' Closed, not disposed: on Mono a modal dialog disposed from its own click leaves its owner
        ' disabled.
        Me.Close()


    End Sub
    Public Sub LoadLayers()
        Dim x As Integer
        Dim strFileName As String


        ' The same setting names the file in SaveTemplate, so the templates are written back where
        ' they were read.
        strFileName = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")

        Dim FName As String
        FName = SettingsFolder & "\MachineSettings\" & strFileName & ".dat"
        LayerTemps.Clear()
        ' With no file the dictionary stays empty, and Apply then writes an empty file.
        If Not File.Exists(FName) Then Exit Sub


        ' Each line is parsed as one template's CSV.
        Dim strLayers() As String = File.ReadAllLines(FName)


        For x = 0 To UBound(strLayers)

            Dim clsTemp As New clsLayerTemp
            clsTemp.FromCSV(strLayers(x))

            ' Of two lines that share a layer name the last is kept.
            LayerTemps(clsTemp.LayerName) = clsTemp
        Next
        For Each key In LayerTemps.Keys
            Console.WriteLine(LayerTemps.Item(key).LayerName)
        Next

    End Sub
    Private Sub SaveTemplate()
        Dim layertemp As New clsLayerTemp

        Dim l As Integer = 0
        Dim Template As Boolean = False
        Dim strFileName As String
        Dim strFileData As String

        strFileName = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")

        Dim FName As String
        FName = SettingsFolder & "\MachineSettings\" & strFileName & ".dat"

        For Each key In LayerTemps.Keys
            Console.WriteLine(LayerTemps.Item(key).LayerName)
            ' Each template becomes one CSV line, in the dictionary's enumeration order.
            strFileData = strFileData & LayerTemps.Item(key).CSV & vbNewLine
        Next

        ' Replaces the whole file rather than appending.
        File.WriteAllText(FName, strFileData)

    End Sub
End Class
