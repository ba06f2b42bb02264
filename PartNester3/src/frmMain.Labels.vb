Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' File > Print Labels: the label-stock dialog for the job in Material. It is the default
    ''' instance, as clsLabels reads its barcode choice from there.
    ''' </summary>
    Public Sub PrintLabels()
        frmPrintLabels.ShowDialog(Me)
    End Sub

End Class
