Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Jobs, sheets and exports: their work belongs to issue 5.

    Public Sub NewJob()
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Sub Open()
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Sub Save()
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Sub DrawParts()
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Sub Cad_Unload()
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Sub changeSheet(ByVal sheet As Integer)
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Function saveXML(ByVal fileName As String) As clsPartsXML
        Throw New NotImplementedException("issue #5")
    End Function

    Public Sub saveDXF(ByVal fileName As String)
        Throw New NotImplementedException("issue #5")
    End Sub

    Public Sub CopyToVectric()
        Throw New NotImplementedException("issue #5")
    End Sub

End Class
