''' <summary>
''' Cad Setup (toolbar 1204): edits the main form's CadSettings. Osnap is -1 when on and 0 when
''' off; Save keeps both under the "Cad" settings section and shows them in the Osnap status label.
''' </summary>
Public Class frmCadSettings

    Private Sub frmCadSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim main As frmMain = Me.Owner
        chkOsnap.Checked = main.CadSetup._Osnap <> 0
        chkOrtho.Checked = main.CadSetup._Ortho
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim main As frmMain = Me.Owner
        main.CadSetup._Osnap = If(chkOsnap.Checked, -1, 0)
        main.CadSetup._Ortho = chkOrtho.Checked
        XMLWriteSettings("Cad", "Osnap", CStr(main.CadSetup._Osnap), "")
        XMLWriteSettings("Cad", "Ortho", CStr(main.CadSetup._Ortho), "")
        main.ShowCadSettings()
        Me.Close()
    End Sub
End Class
