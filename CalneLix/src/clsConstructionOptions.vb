''' <summary>
''' Supplies the six back-panel construction choices as display strings, each prefixed with its
''' number and a hyphen, in order 1 to 6.
''' </summary>
Public Class clsConstructionOptions
    Function Options() As List(Of String)

        ' A new list is built on each call, so callers can change the result without affecting
        ' later calls.
        Dim lstOptions As New List(Of String)
        lstOptions.Add("1-Backs fit inset in Sides Tops and Bottoms (Option to dado sides)")
        lstOptions.Add("2-Backs fit inset in Sides Tops and Bottoms (Option to dado sides, tops and bottoms)")
        lstOptions.Add("3-Backs fit inset in Sides, Overlay Tops and Bottoms")
        lstOptions.Add("4-Backs fit inset in Sides and Bottom, Overlay Tops")
        lstOptions.Add("5-Backs fit inset in Sides and Tops, Overlay Bottom")
        lstOptions.Add("6-Backs overlay Sides, Tops and Bottom")
        Return lstOptions
    End Function
End Class
