''' <summary>
''' Serializable list of imported layers, each holding a name, Depth and isPerm.
''' </summary>
<Serializable()> Public Class clsImportLayers
    Public lstlayers As New List(Of clsimplayer)
End Class
<Serializable()> Public Class clsimplayer
    Public LayerName As String
    Public Depth As Double
    Public isPerm As Boolean
End Class
