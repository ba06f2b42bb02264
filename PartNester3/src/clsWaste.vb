''' <summary>
''' Describes one rectangular waste area on a sheet, given by two corner points, and computes its
''' extents and area.
''' </summary>
Public Class clsWaste

    Public sheetNumber As Integer
    Public PartId As String
    Public Name As String
    Public WasteStart As New XYZ
    Public WasteEnd As New XYZ
    Public MaterialThickness As Double
    ''' <summary>
    ''' Taking the absolute value makes the result independent of which corner is the start.
    ''' </summary>
    Public Function GetWaste_X() As Double
        Return Math.Abs(WasteStart.X - WasteEnd.X)
    End Function
    Public Function GetWaste_Y() As Double
        Return Math.Abs(WasteStart.Y - WasteEnd.Y)
    End Function
    ''' <summary>
    ''' Measures from the start corner once along X only and once along Y only, using GetDistance,
    ''' then multiplies the two results.
    ''' </summary>
    Public Function SquareIn() As Double
        Dim t1 As New minMax
        t1.minx = WasteStart.X
        t1.miny = WasteStart.Y
        t1.maxx = WasteEnd.X
        t1.maxy = WasteStart.Y
        Dim x As Double = GetDistance(t1)

        t1.minx = WasteStart.X
        t1.miny = WasteStart.Y
        t1.maxx = WasteStart.X
        t1.maxy = WasteEnd.Y
        Dim y As Double = GetDistance(t1)


        Return x * y
    End Function
End Class
