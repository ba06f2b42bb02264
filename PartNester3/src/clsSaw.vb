''' <summary>
''' Holds per-sheet saw cut layouts and exposes them to callers as numbered lookups. clsSaw_Sheets
''' keeps a list of clsSaw, each holding rip and cross cut extents as minMax rectangles plus a Book
''' value. scrSaw first resolves a material by its position among frmMain.Material's keys. It then
''' picks a sheet in SawSheets.RipsCust and then a cut, and divides the stored coordinates by 1000
''' before returning them. Blade and Trim instead return spacing settings read through modMyini.
''' </summary>
Public Class clsSaw_Sheets
    ''' <summary>
    ''' Indexed by sheet number: scrSaw reads RipsCust(SheetNo) directly, so an index past the end
    ''' throws.
    ''' </summary>
    Public RipsCust As New List(Of clsSaw)
End Class
Public Class clsSaw
    Public Rips As New List(Of minMax)
    Public Cross As New List(Of minMax)
    Public Book As Integer
    Public compare As String
End Class
Public Class scrSaw
    ''' <summary>
    ''' Each lookup in scrSaw maps MaterialIndex to a key by position, so the index follows the
    ''' dictionary's key order and throws when out of range.
    ''' </summary>
    Function GetRipsCount(MaterialIndex As Integer, SheetNo As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim cnt = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips.Count
        Return cnt
    End Function
    Function GetCrossCount(MaterialIndex As Integer, SheetNo As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim cnt = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross.Count
        Return cnt
    End Function
    ''' <summary>
    ''' Start X of a rip divided by 1000, e.g. minx 1220 gives 1.22.
    ''' </summary>
    Function RipX1(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(Ripcnt).minx / 1000
    End Function
    Function RipX2(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(Ripcnt).maxx / 1000
    End Function
    Function RipY1(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim aMat As New clsMaterial
        aMat = frmMain.Material(material)
        Dim t = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(Ripcnt).miny / 1000
        Return t
    End Function
    Function RipY2(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(Ripcnt).maxy / 1000
    End Function
    ''' <summary>
    ''' Extent along X divided by 1000: minx 0 and maxx 2440 give 2.44.
    ''' </summary>
    Function RipLen(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim minx = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(Ripcnt).minx / 1000
        Dim maxx = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(Ripcnt).maxx / 1000
        Dim temp = maxx - minx
        Return temp
    End Function
    ''' <summary>
    ''' Measured along Y from the cross cut's miny and maxy, e.g. 300 and 1520 give 1.22.
    ''' </summary>
    Function CrossLen(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim minx = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(Ripcnt).miny / 1000
        Dim maxx = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(Ripcnt).maxy / 1000
        Return maxx - minx
    End Function

    ''' <summary>
    ''' Largest maxy over the sheet's rips, divided by 1000. The running maximum starts at 0, so an
    ''' empty list or all-negative values give 0.
    ''' </summary>
    Function GetMaxRipX(MaterialIndex As Integer, SheetNo As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim maxX = 0.0
        Dim x = 0.0
        For i = 0 To frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips.Count - 1
            x = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Rips(i).maxy
            If x > maxX Then
                maxX = x
            End If
        Next
        Return maxX / 1000
    End Function
    ''' <summary>
    ''' Same scan as GetMaxRipX but over the cross cuts' maxx, again floored at 0.
    ''' </summary>
    Function GetMaxCrossX(MaterialIndex As Integer, SheetNo As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Dim maxX = 0.0
        Dim x = 0.0
        For i = 0 To frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross.Count - 1
            x = frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(i).maxx
            If x > maxX Then
                maxX = x
            End If
        Next
        Return maxX / 1000
    End Function
    Function CrossX1(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(Ripcnt).minx / 1000
    End Function
    Function CrossX2(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(Ripcnt).maxx / 1000
    End Function
    Function CrossY1(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(Ripcnt).miny / 1000
    End Function
    Function CrossY2(MaterialIndex As Integer, SheetNo As Integer, Ripcnt As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Cross(Ripcnt).maxy / 1000
    End Function

    ''' <summary>
    ''' Returned as stored, without the 1000 division.
    ''' </summary>
    Function Book(MaterialIndex As Integer, SheetNo As Integer)
        Dim material = frmMain.Material.Keys(MaterialIndex)
        Return frmMain.Material(material).SawSheets.RipsCust(SheetNo).Book
    End Function
    ''' <summary>
    ''' Reads Nesting/Part_Spacing, passing .5 as the default argument. The result is returned
    ''' without conversion or the 1000 division.
    ''' </summary>
    Function Blade()
        Return modMyini.XMLReadSetting("Nesting", "Part_Spacing", ".5", "")
    End Function
    ''' <summary>
    ''' Same as Blade for Edge_Spacing, with .25 passed as the default.
    ''' </summary>
    Function Trim()
        Return modMyini.XMLReadSetting("Nesting", "Edge_Spacing", ".25", "")
    End Function
End Class
