''' <summary>
''' Asks the user to confirm a message given to the constructor, with the caption defaulting to
''' "Confirmation". The Yes and Cancel handlers set DialogResult, copy the checkbox into
''' DoNotAskAgain and close the form, so callers read DoNotAskAgain after ShowDialog returns.
''' </summary>
Public Class FrmCustomMessageBox

    Public Property DoNotAskAgain As Boolean

    Public Sub New(message As String, Optional caption As String = "Confirmation")
        InitializeComponent()
        lblMessage.Text = message
        Me.Text = caption
        DoNotAskAgain = False
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        DialogResult = DialogResult.Yes
        DoNotAskAgain = chkDoNotAskAgain.Checked
        Me.Close()
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        DoNotAskAgain = chkDoNotAskAgain.Checked
        Me.Close()
    End Sub

End Class
