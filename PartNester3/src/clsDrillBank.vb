''' <summary>
''' The drill bank setup, read from and written to PostFolder\post\&lt;DrillFile&gt;.xml with
''' XmlSerializer: the spindles along X and along Y and their spacing.
''' </summary>
Public Class clsDrillBank
    Public DrillSpacingX As Double
    Public DrillSpacingY As Double
    Public NumDrillsX As Integer
    Public NumDrillsY As Integer
    Public Drills_X As New List(Of Drill_Bank)
    Public drills_Y As New List(Of Drill_Bank)
End Class
