''' <summary>
''' Describes one label layout: its size, type and banding text, plus a list of text fields, each
''' with font, size, position and extents.
''' </summary>
Public Class clsLabelSet
    Public lstLabelPos As New System.Collections.Generic.List(Of clsLabelPos)
    Public labeSize As Point
    Public LabelType As String
    Public BandingFH As String
End Class
Public Class clsLabelPos
    Public _info As String
    Public _fontName As String
    Public _fontSize As Single
    Public _X_pos As Single
    Public _Y_pos As Single
    Public _Discription As String
    Public _XL As Single
    Public _YL As Single

End Class
