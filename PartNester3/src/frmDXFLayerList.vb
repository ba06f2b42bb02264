''' <summary>
''' Edits the DXF import layer list stored as XML in the settings folder. Load_TextBoxes
''' deserializes the file and builds one row per layer in Panel1: a name box, a depth box and a
''' perimeter check box. btnSave_Click reads those rows back in order, rebuilds the layer collection
''' and overwrites the same file. The three control lists are the only state the two share, so
''' saving writes only the rows that loading built.
''' </summary>
Public Class frmDXFLayerList

    ''' <summary>
    ''' The three lists run in parallel: index i in each holds the controls of the same layer row,
    ''' which btnSave_Click relies on.
    ''' </summary>
    Dim lstLayerName As New List(Of TextBox)
    Dim lstCutDepth As New List(Of TextBox)
    Dim lstIsPerm As New List(Of CheckBox)

    Private Sub frmDXFLayerList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Load_TextBoxes()
        Panel1.Width = 350
        Me.Width = 380
        ' The Save button sits below the panel and is right-aligned with it.
        btnSave.Left = Panel1.Left + Panel1.Width - btnSave.Width
        btnSave.Top = Panel1.Top + Panel1.Height

    End Sub

    Public Sub Load_TextBoxes()

        Dim ptr As Integer
        Dim labelspace As Integer = 5
        Dim labelLoc As Integer = 10
        Dim it As Integer = 1

        ' Clearing the panel and the lists first lets this run again without duplicating rows.
        Panel1.Controls.Clear()

        lstLayerName.Clear()
        lstCutDepth.Clear()
        lstIsPerm.Clear()
        Dim sFilename As String = SettingsFolder & "\importDXFLayers.xml"
        Dim excSet As clsImportLayers = New clsImportLayers

        Dim xmlSerializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(clsImportLayers))

        ' FileMode.Open throws if the file does not exist, so no default layers are created here.
        Using fs As System.IO.FileStream = New System.IO.FileStream(sFilename, System.IO.FileMode.Open)
            excSet = xmlSerializer.Deserialize(fs)
        End Using


        For ptr = 0 To excSet.lstlayers.Count - 1
            Dim ds As New TextBox 'layer name
            Dim dq As New TextBox 'cut depth
            Dim dp As New CheckBox 'is perimeter cut

            it += 1

            ds.Width = 120
            dq.Width = 60
            dp.Width = 100

            ds.Location = New Point(10, labelLoc)        'location 
            dq.Location = New Point(ds.Left + ds.Width + 10, labelLoc)
            dp.Location = New Point(dq.Left + dq.Width + 10, labelLoc)
            ' Each row starts 5 pixels below the previous one, e.g. the first at 10 and the next
            ' at 10 plus the text box height plus 5.
            labelLoc = ds.Top + ds.Height + 5

            ds.Text = excSet.lstlayers(ptr).LayerName
            dq.Text = excSet.lstlayers(ptr).Depth
            dp.Text = "is perm"
            dp.Checked = excSet.lstlayers(ptr).isPerm
            Panel1.Controls.Add(ds)
            Panel1.Controls.Add(dq)
            Panel1.Controls.Add(dp)

            lstLayerName.Add(ds)
            lstCutDepth.Add(dq)
            lstIsPerm.Add(dp)
        Next

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim ix As Integer
        Dim excSet As New clsImportLayers
        Dim exc As clsimplayer = New clsimplayer
        Dim serL As String = ""

        Dim sFilename As String = SettingsFolder & "\importDXFLayers.xml"

        For ix = 0 To lstLayerName.Count - 1
            exc = New clsimplayer
            exc.LayerName = lstLayerName(ix).Text
            exc.Depth = lstCutDepth(ix).Text
            exc.isPerm = lstIsPerm(ix).CheckState

            excSet.lstlayers.Add(exc)
        Next

        Dim xmlSerialize As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(clsImportLayers))

        Dim stWp As New System.IO.StringWriter
        xmlSerialize.Serialize(stWp, excSet)
        serL = stWp.ToString
        ' StringWriter writes a utf-16 declaration, so it is changed to utf-8 to match the text
        ' file written next; False overwrites rather than appends.
        serL = serL.Replace("utf-16", "utf-8")
        My.Computer.FileSystem.WriteAllText(sFilename, serL, False)
        stWp.Close()

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint


    End Sub
End Class
