''' <summary>
''' Splash form that shows a randomly chosen message and disables the main form's tool path pane and
''' two info-pane group boxes while it is open. It places itself 300 pixels right of and below the
''' main form's saved placement. When the form is disposed, it re-enables those controls and brings
''' the main form forward. Load and Disposed must stay paired over the same three collections.
''' </summary>
Public Class frmSplash

    ''' <summary>
    ''' Undoes the disabling from Load over the same three collections. The For Each loops touch
    ''' only direct children, not controls nested inside them.
    ''' </summary>
    Private Sub frmSplash_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        Console.WriteLine("Closed")
        For Each ChildControl As Control In frmMain.frmToolPathPane.Controls
            ChildControl.Enabled = True
        Next
        For Each ChildControl As Control In frmMain.frmInfoPane.GroupBox3.Controls
            ChildControl.Enabled = True
        Next
        For Each ChildControl As Control In frmMain.frmInfoPane.GroupBox4.Controls
            ChildControl.Enabled = True
        Next
        frmMain.Focus()
        frmMain.Show()
    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        changeSplash()

        For Each ChildControl As Control In frmMain.frmToolPathPane.Controls
            ChildControl.Enabled = False
        Next
        For Each ChildControl As Control In frmMain.frmInfoPane.GroupBox3.Controls
            ChildControl.Enabled = False
        Next
        For Each ChildControl As Control In frmMain.frmInfoPane.GroupBox4.Controls
            ChildControl.Enabled = False
        Next
        Dim strT As String, strL As String
        strT = XMLReadSetting("Placments", frmMain.Name & "_Top", "0", "")
        strL = XMLReadSetting("Placments", frmMain.Name & "_Left", "0", "")
        ' The position comes from the saved settings, not from frmMain's live position. Val gives
        ' 0 for non-numeric text, so the "0" default places the form at 300,300. A saved top of
        ' "120" gives Top 420.
        Me.Top = CInt(Val(strT) + 300)
        Me.Left = CInt(Val(strL) + 300)

    End Sub

    Private Sub changeSplash()
        Dim message1 As String = "Cutting through the calculations!"
        Dim message2 As String = "Crafting your masterpiece..."
        Dim message3 As String = "Chiseling the numbers..."
        Dim message4 As String = "Sanding down the details..."
        Dim message5 As String = "Hammering out the code..."
        Dim message6 As String = "Polishing your project..."
        Dim message7 As String = "Building your design..."
        Dim message8 As String = "Shaping your vision..."
        Dim message9 As String = "Joining the pieces together..."
        Dim message10 As String = "Nailing down the details..."
        Dim message11 As String = "Doing Math and a few other things..."

        ' message11 fills four of the 14 slots. Because Next's upper bound is exclusive, index
        ' runs from 0 to 13, so message11 shows with probability 4/14 and each other message with
        ' 1/14.
        Dim messagesArray As String() = {message1, message2, message3, message4, message5, message6, message7, message8, message9, message10, message11, message11, message11, message11}

        Dim random As New Random()
        Dim index As Integer = random.Next(0, messagesArray.Length)

        Label1.Text = messagesArray(index)
    End Sub
End Class
