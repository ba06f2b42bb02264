''' <summary>
''' Backs up the settings folder to a .pal file or restores it from one, handing both jobs to one
''' clsRestore instance kept for the form's lifetime. Backup takes a target path from a save dialog
''' and passes SettingsFolder and that path to BackUp. Restore takes an existing .pal file from an
''' open dialog and passes it to Restore with SettingsFolder as the destination. Canceling either
''' dialog only writes a console message. On load, a checkbox is set from the
''' UserInfo/DeleteToolPathFolder XML setting, which defaults to 0 (unchecked). On closing, its
''' check state is written back to the same setting.
''' </summary>
Public Class frmBackupRestore
    Dim myRestore As New clsRestore

    Private Sub btnRestorFromZip_Click(sender As Object, e As EventArgs) Handles btnRestorFromZip.Click
        Dim ourDownloadtDir As String = modCommandRef.GetDownloadFolderPath()
        Dim ret As Integer
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Title = "Open File"
        openFileDialog.Filter = "PAL files (*.pal)|*.pal"
        Dim result As DialogResult = openFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            ' User clicked Yes
            Console.WriteLine("User clicked Yes.")
            Dim folderToSave As String = SettingsFolder

            Dim fileToOpen As String = openFileDialog.FileName

            myRestore.Restore(fileToOpen, folderToSave)

        Else
            ' User clicked No
            Console.WriteLine("User clicked No.")
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim folderBrowserDialog As New FolderBrowserDialog()
        Dim saveFileDialog As New SaveFileDialog()

        ' Set SaveFileDialog properties
        saveFileDialog.Title = "Save File As"
        saveFileDialog.Filter = "PAL files (*.pal)|*.pal"

        ' Show the SaveFileDialog and get the result
        Dim result As DialogResult = saveFileDialog.ShowDialog()

        ' Check if the user selected OK
        If result = DialogResult.OK Then
            ' Get the selected file path and folder
            Dim selectedFilePath As String = saveFileDialog.FileName
            Dim selectedFolder As String = folderBrowserDialog.SelectedPath

            Dim FolderToSave As String = SettingsFolder

            Dim FileToSave As String = selectedFilePath
            Dim sZipfileName As String = "PNBackup.zip"
            myRestore.BackUp(FolderToSave, FileToSave)

            ' Display the selected paths
            Console.WriteLine("Selected Folder: " & selectedFolder)
            Console.WriteLine("Selected File Path: " & selectedFilePath)
        Else
            ' User canceled the operation
            Console.WriteLine("User canceled the operation.")
        End If

    End Sub

    Private Sub frmBackupRestore_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim iTemp As Integer = XMLReadSetting("UserInfo", "DeleteToolPathFolder", 0, "")
        chkDeleteGcodefolder.Checked = iTemp
    End Sub

    Private Sub frmBackupRestore_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        XMLWriteSettings("UserInfo", "DeleteToolPathFolder", chkDeleteGcodefolder.CheckState, "")
    End Sub
End Class
