''' <summary>
''' Registration (Help > Register): a user name and key go through the key checks of modKeyGen.
''' The first check that passes sets its edition flag; a key that passes none leaves every flag as
''' it was and the dialog stays open.
''' </summary>
Public Class frmActivate

    Private Sub frmActivate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtUserName.Text = XMLReadSetting("UserInfo", "UserName", "", "")
        txtKey.Text = ""
        lblMessage.Text = ""
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not Register(txtUserName.Text, txtKey.Text) Then
            lblMessage.Text = "This key does not match the user name."
            Exit Sub
        End If
        ' A key that passed is kept, so the next start gives the same edition (frmMain Load).
        XMLWriteSettings("UserInfo", "UserName", txtUserName.Text, "")
        XMLWriteSettings("UserInfo", "UserKey", txtKey.Text, "")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Full edition first, then Lite, then JustDoors; True when one of them accepts the key.
    ''' </summary>
    Friend Shared Function Register(ByVal UserName As String, ByVal Key As String) As Boolean
        If DeCode(UserName, Key) Then
            isPro = True
        ElseIf DeCodeLite(UserName, Key) Then
            isLite = True
        ElseIf DeCodeJustDoors(UserName, Key) Then
            JustDoors = True
        Else
            Return False
        End If
        Return True
    End Function
End Class
