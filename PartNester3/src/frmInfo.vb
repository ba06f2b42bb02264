''' <summary>
''' The docked Info pane (pane 1). frmSplash turns the controls in GroupBox3 and GroupBox4 off
''' while it shows and on again when it closes.
''' </summary>
Public Class frmInfo

    ''' <summary>
    ''' Called once when the pane is made. The pane holds nothing that depends on the machine, so
    ''' there is nothing to set.
    ''' </summary>
    Public Sub Biesse()
    End Sub

    ''' <summary>
    ''' True when the drawing in cad has at least one entity (counted from 1) on layer layerName.
    ''' The name must match exactly, so "ToolPath_" layers do not count for their source layer.
    ''' </summary>
    Public Function VectorsOnLayer(cad As AxEWDRAWLib.AxEWdraw, layerName As String) As Boolean
        For i As Integer = 1 To cad.GetEntSize()
            If cad.GetEntLayer(cad.GetEntID(i)) = layerName Then Return True
        Next
        Return False
    End Function

End Class
