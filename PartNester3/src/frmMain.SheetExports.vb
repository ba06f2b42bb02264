Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picture of the sheet open in the sheet view, 20 pixels per unit (inch; a metric job is
    ''' turned into inches first), written as the numbered image of that sheet beside bmpFile:
    ''' temp\Sheet.bmp gives temp\Sheet_&lt;sheetNo + 1&gt;.bmp, and bmpFile gets a copy.
    ''' </summary>
    Public Sub saveBMPNew(ByVal sheetNo As Integer, ByVal bmpFile As String)
        ErrorSub = "saveBMPNew"
        Dim width As Integer = 96 * 20
        Dim height As Integer = 48 * 20
        Dim key As String = CadKey(sheetNo)._Key
        If Material.ContainsKey(key) AndAlso Material(key).Sheets.Count > 0 Then
            width = Material(key).Sheets(0)._SizeX * 20
            height = Material(key).Sheets(0)._SizeY * 20
            If CBool(XMLReadSetting("ToolPath", "Metric", "0", "")) Then
                width = width / 25.4
                height = height / 25.4
            End If
        End If
        Dim numbered As String = Path.Combine(Path.GetDirectoryName(bmpFile), Path.GetFileNameWithoutExtension(bmpFile) & "_" & (sheetNo + 1) & Path.GetExtension(bmpFile))
        Try
            Cad2(0).SaveViewToBMP(numbered, width, height, Cad2(0).RGBToIndex(255, 255, 255))
            File.Copy(numbered, bmpFile, True)
        Catch ex As Exception
            MessageBox.Show("We can not offset.  May be a metric file and the unit button is not checked")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the parts nested on one sheet of a material (their data and DXF outlines) to the
    ''' parts list that is written as temp\_PartsInfo.XML.
    ''' </summary>
    Public Sub saveXMLNew(ByVal materialKey As String, ByVal parts As clsPartsXML, ByVal sheetNo As Integer)
        ErrorSub = "saveXMLNew"
        If Not Material.ContainsKey(materialKey) Then Exit Sub
        For Each part As clsParts In Material(materialKey).Parts
            If part.SheetNumber = sheetNo And part.DidFit Then parts.lstParts.Add(NewPartXML(part))
        Next
    End Sub

    ''' <summary>
    ''' One page showing every sheet's picture (filePrefix &lt;n&gt;.bmp for n = 1 to
    ''' lastSheetIndex + 1) with its material and size, written as filePrefix.html. The pictures
    ''' are put into the page (PNG), so the page can be copied anywhere.
    ''' </summary>
    Public Sub SaveHtml(ByVal filePrefix As String, ByVal lastSheetIndex As Integer)
        ErrorSub = "SaveHtml"
        Dim html As New System.Text.StringBuilder
        html.AppendLine("<!DOCTYPE html>")
        html.AppendLine("<html><head><meta charset=""utf-8""><title>" & Application.ProductName & " sheets</title></head><body>")
        For i As Integer = 0 To lastSheetIndex
            Dim key As String = CadKey(i)._Key
            Dim caption As String = "Sheet " & (i + 1)
            If Material.ContainsKey(key) Then
                caption = caption & " - " & Material(key)._Name & " " & CadKey(i)._SizeX & " x " & CadKey(i)._SizeY & " x " & Material(key)._Thicknes
            End If
            html.AppendLine("<h2>" & Net.WebUtility.HtmlEncode(caption) & "</h2>")
            Dim bmpFile As String = filePrefix & (i + 1) & ".bmp"
            If File.Exists(bmpFile) Then
                ' Read as bytes: Mono's GDI+ takes no '\' paths.
                Using bytes As New MemoryStream(File.ReadAllBytes(bmpFile)), bmp As New Bitmap(bytes), ms As New MemoryStream
                    bmp.Save(ms, Imaging.ImageFormat.Png)
                    html.AppendLine("<p><img style=""max-width:100%;border:1px solid #888"" src=""data:image/png;base64," & Convert.ToBase64String(ms.ToArray) & """></p>")
                End Using
            End If
        Next
        html.AppendLine("</body></html>")
        File.WriteAllText(filePrefix & ".html", html.ToString)
    End Sub

End Class
