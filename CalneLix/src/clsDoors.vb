' Defines a named door style holding an ordered list of offset records. Each record has
' top/bottom, right/left and depth values and a layer name, and AddOffset appends records in call
' order.
Imports System.Xml.Serialization
<Serializable()> _
Public Class clsDoorStyle
    Public Property DoorName As String
    Public lstDoorOffsets As New List(Of DoorOffsets)

    Public Sub AddOffset(ByVal offsets As DoorOffsets)
        lstDoorOffsets.Add(offsets)

    End Sub
End Class
<Serializable()> _
Public Class DoorOffsets
    Public Property TopBottom As Double
    Public Property RightLeft As Double
    Public Property Depth As Double
    Public Property LayerName As String

End Class
