''' <summary>
''' Plain data holder for one label sheet layout: margins, pitch, label size, counts across and
''' down, title and info font settings, and barcode type.
''' </summary>
Public Class clsLabelDems
    Public Name As String
    Public TopMargin As Double
    Public SideMargin As Double
    Public HorzPitch As Double
    Public VertPitch As Double
    Public width As Double
    Public Height As Double
    Public NoAcross As Double
    Public NoDown As Double
    Public TFontName As String
    Public TFontHeight As Integer
    Public TFontStyle As Integer
    Public IfontNmae As String
    Public IFontHeight As Integer
    Public IFontStyle As Integer
    Public BarCodeType As Integer
End Class
