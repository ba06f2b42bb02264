Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Labels: their work belongs to issue 8.

    Public Sub PrintLabels()
        Throw New NotImplementedException("issue #8")
    End Sub

End Class
