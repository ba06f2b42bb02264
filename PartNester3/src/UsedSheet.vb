''' <summary>
''' One repository piece (sheet) as the optimizer hands it back, in thousandths.
''' </summary>
Public Class UsedSheet
    Public pri As Integer
    Public external As Integer
    Public sheetx As Integer
    Public sheetY As Integer
    Public EdgeTrim As Integer
    Public noHoles As Integer
End Class
