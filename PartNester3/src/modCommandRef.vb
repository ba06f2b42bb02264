Module modCommandRef

    ''' <summary>
    ''' The user's Downloads folder.
    ''' </summary>
    Public Function GetDownloadFolderPath() As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")
    End Function

End Module
