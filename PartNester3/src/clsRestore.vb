Imports System.IO
Imports System.IO.Compression
Public Class clsRestore
    ''' <summary>
    ''' Extracts the archive at zipFilePath into extractFolder through ExtractZipFile, then reports
    ''' to the console.
    ''' </summary>
    Sub Restore(ByVal zipFilePath As String, ByVal extractFolder As String)
        ExtractZipFile(zipFilePath, extractFolder)
        Console.WriteLine("Extraction complete.")
    End Sub
    Sub BackUp(ByVal zipFilePath As String, ByVal extractFolder As String)
        CreateZipFile(zipFilePath, extractFolder)
        Console.WriteLine("Extraction complete.")
    End Sub
    Sub ExtractZipFile(zipFilePath As String, extractFolder As String)
        If Not System.IO.Directory.Exists(extractFolder) Then
            System.IO.Directory.CreateDirectory(extractFolder)
        End If

        ' The archive is copied over any earlier backup.zip in the settings folder and read from
        ' that copy. The copy is deleted once extraction ends, so the caller's file is left in
        ' place.
        Dim destFile = modMyini.SettingsFolder & "\backup.zip"
        System.IO.File.Copy(zipFilePath, destFile, True)
        zipFilePath = destFile

        ' The trailing separator makes the prefix test below exact. With a base of C:\Jobs, an
        ' entry resolving to C:\Jobs2\x is not treated as inside.
        Dim baseFullPath As String = Path.GetFullPath(extractFolder)
        If Not baseFullPath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            baseFullPath &= Path.DirectorySeparatorChar
        End If

        Using archive As ZipArchive = ZipFile.OpenRead(zipFilePath)

            For Each entry As ZipArchiveEntry In archive.Entries
                Dim entryFullPath As String = Path.GetFullPath(Path.Combine(extractFolder, entry.FullName))

                ' Only extract entries that resolve to a location inside the extract folder
                If Not entryFullPath.StartsWith(baseFullPath, StringComparison.OrdinalIgnoreCase) Then
                    Continue For
                End If

                ' Ensure that the directory structure is preserved by creating any necessary directories
                Dim entryDirectory As String = Path.GetDirectoryName(entryFullPath)
                Dim subFolder As String = entry.FullName.Replace("/", "\")

                If Not Directory.Exists(entryDirectory) Then
                    Directory.CreateDirectory(entryDirectory)
                End If

                ' Extract the entry to its destination
                If entry.Name.Length > 0 Then

                    ' Folder entries end in a separator and have an empty Name, so for them only
                    ' the directory above is created. Existing files are overwritten.
                    entry.ExtractToFile(entryFullPath, True)

                End If

            Next
        End Using

        File.Delete(zipFilePath)

    End Sub
    ''' <summary>
    ''' ZipFile.CreateFromDirectory throws if the target exists, hence the delete. False stores the
    ''' folder's contents at the archive root without the folder itself.
    ''' </summary>
    Sub CreateZipFile(sourceFolder As String, zipFilePath As String)


        ' Delete the existing zip file if it exists
        If File.Exists(zipFilePath) Then
            File.Delete(zipFilePath)
        End If

        ' Create the zip file
        ZipFile.CreateFromDirectory(sourceFolder, zipFilePath, CompressionLevel.Optimal, False)
    End Sub

    ''' <summary>
    ''' Builds Uris from both paths and unescapes the relative result so %20 becomes a space.
    ''' basePath needs a trailing separator, else its last folder stays in the result: C:\a\b\ and
    ''' C:\a\b\c.txt give c.txt, but C:\a\b gives b/c.txt.
    ''' </summary>
    Function GetRelativePath(basePath As String, fullPath As String) As String
        Dim pathUri As New Uri(fullPath)
        Dim folderUri As New Uri(basePath)
        Dim relativeUri As Uri = folderUri.MakeRelativeUri(pathUri)
        Return Uri.UnescapeDataString(relativeUri.ToString())
    End Function
End Class
