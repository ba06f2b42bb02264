''' <summary>
''' Holds an integer defaulting to -1 and a Boolean defaulting to False.
''' </summary>
Public Class CadSettings
    Public _Osnap As Integer = -1
    Public _Ortho As Boolean = False
End Class
