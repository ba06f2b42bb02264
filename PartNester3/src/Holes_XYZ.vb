''' <summary>
''' Holds one hole's coordinates, diameter, drill and layer names and offsets, plus a Drill_Bank
''' list that starts empty in every instance.
''' </summary>
Public Class Holes_XYZ
    Public X As Double
    Public Y As Double
    Public Z As Double
    Public HoleDia As Double
    Public Drill_Bits As Integer = 0
    Public DrillName As String
    Public LayerName As String
    Public Offset_X As Double
    Public Offset_Y As Double
    Public Offset_lX As Double
    Public Offset_lY As Double
    Public XorY As String
    Public Holes As New List(Of Drill_Bank)
End Class
