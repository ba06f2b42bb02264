''' <summary>
''' One spindle of the drill bank: its offset from the bank's first spindle, its bit diameter,
''' name and the bit value that selects it.
''' </summary>
Public Class Drill_Bank
    Public X As Double
    Public Y As Double
    Public Diameter As Double
    Public DrillName As String
    Public Binary As Integer
End Class
