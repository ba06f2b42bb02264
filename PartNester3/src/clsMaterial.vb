' Data for one material: its name, sheet count and thickness, plus its lists of sheets, nested
' parts and waste, and a saw sheet set. clsSheets records one sheet's size, coverage and file.
Imports System.Xml.Serialization

<Serializable()>
Public Class clsMaterial
    Public _Name As String
    Public _SheetCount As Integer
    Public _Thicknes As Double
    Public Sheets As New List(Of clsSheets)
    Public Parts As New List(Of clsParts)
    Public Waste As New List(Of clsWaste)
    Public SawSheets As New clsSaw_Sheets
End Class
Public Class clsSheets
    Public _SizeX As Double
    Public _SizeY As Double
    Public _Coverage As Double
    Public _Key As Object
    Public SheetMaterialNo As Integer
    Public FileName As String

End Class
