Imports System.Drawing

''' <summary>
''' Plain data holder for one label's title, info, barcode text and fonts.
''' </summary>
Public Class clsLabelInfo
    Public _Title As String
    Public _Info As String
    Public _barCode As String
    Public _TitleFont As Font
    Public _InfoFont As Font
    Public _BcodeJustify As Integer
    Public _LabelName As String
End Class
