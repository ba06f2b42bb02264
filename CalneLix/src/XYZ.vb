' Plain data holder with public Double fields for points, arc values and vector parts, plus an
' isArc flag, and no behavior.
Imports System.Xml.Serialization
Public Class XYZ

    Public X As Double
    Public Y As Double
    Public Z As Double
    Public vX As Double
    Public vY As Double
    Public VZ As Double
    Public Thirty9 As Double
    Public radius As Double
    Public ArcDir As Double
    Public X2 As Double
    Public Y2 As Double
    Public isArc As Boolean

End Class
