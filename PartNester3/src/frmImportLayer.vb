' A dialog that adds one import layer, built from its name, depth and permanence fields, to the
' layer list kept as XML in the settings folder. It then clears its inputs and closes.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Public Class frmImportLayer

    Public layers As New clsImportLayers

    Private Sub frmImportLayer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Reads the whole list from the file, appends the new layer and rewrites the file. The file
    ''' must already exist, because FileMode.Open is used.
    ''' </summary>
    Private Sub UpdateXMLlist()
        Dim XmlFileName As String = SettingsFolder & "\importDXFLayers.xml"
        Dim tmp As New clsImportLayers
        Dim thisLayer As clsimplayer
        Dim resultString As String

        Dim serializer As XmlSerializer = New XmlSerializer(GetType(clsImportLayers))

        Using fileStream As FileStream = New FileStream(XmlFileName, FileMode.Open)
            tmp = CType(serializer.Deserialize(fileStream), clsImportLayers)
        End Using

        thisLayer = New clsimplayer
        resultString = ""
        Dim XmlFile As String = SettingsFolder & "\importDXFLayers.xml"

        thisLayer.LayerName = txtName.Text
        ' Depth is stored negated, so an entered 5 is saved as -5.
        thisLayer.Depth = -1 * CDbl(txtDepth.Text)
        thisLayer.isPerm = chkIsPerm.CheckState

        tmp.lstlayers.Add(thisLayer)

        Dim dataSer As XmlSerializer

        dataSer = New XmlSerializer(GetType(clsImportLayers))

        Dim strwrt As New StringWriter

        dataSer.Serialize(strwrt, tmp)

        resultString = strwrt.ToString()
        ' StringWriter makes the serializer declare utf-16 in the XML header, and this changes the
        ' header to utf-8.
        resultString = resultString.Replace("utf-16", "utf-8")

        My.Computer.FileSystem.WriteAllText(XmlFile, resultString, False)
        strwrt.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Checks the depth first, because CDbl in UpdateXMLlist would throw on non-numeric text.
        If Not IsNumeric(txtDepth.Text) Then
            lblInfo.Text = "Info: depth must be a number."
            Exit Sub
        End If
        UpdateXMLlist()

        lblInfo.Text = "Info:"
        ComboBox1.Items.Clear()
        ComboBox1.Text = ""
        chkIsPerm.Checked = False
        Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        txtName.Text = ComboBox1.Text
    End Sub
End Class
