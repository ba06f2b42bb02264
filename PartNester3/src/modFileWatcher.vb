Imports System.IO
Imports VB = Microsoft.VisualBasic

Module modFileWatcher
    Public watchfolder As System.IO.FileSystemWatcher
    Private Sub WatchThisFile(ByVal fileName As String)
        ' Initialize watchfolder.
        watchfolder = New FileSystemWatcher
        ' Set the folder name.
        watchfolder.Path = "d:\pdf_record\" & fileName


        ' Build a filter
        watchfolder.NotifyFilter = NotifyFilters.DirectoryName
        watchfolder.NotifyFilter = (watchfolder.NotifyFilter Or
                                    NotifyFilters.FileName)
        watchfolder.NotifyFilter = (watchfolder.NotifyFilter Or
                                    NotifyFilters.Attributes)


        ' Hook up the change and rename events.
        AddHandler watchfolder.Changed, AddressOf logchange
        AddHandler watchfolder.Created, AddressOf logchange
        AddHandler watchfolder.Deleted, AddressOf logchange
        AddHandler watchfolder.Renamed, AddressOf logrename

        ' Enable watching.
        watchfolder.EnableRaisingEvents = True
    End Sub

    Private Sub logchange(ByVal source As Object, ByVal e As FileSystemEventArgs)
        'Log change events
        If e.ChangeType = IO.WatcherChangeTypes.Changed Then
            MsgBox("File " & e.FullPath & " has been modified" & vbCrLf)
        End If
        If e.ChangeType = IO.WatcherChangeTypes.Created Then
            MsgBox("File " & e.FullPath & " has been created" & vbCrLf)
        End If
        If e.ChangeType = IO.WatcherChangeTypes.Deleted Then
            MsgBox("File " & e.FullPath & " has been deleted" & vbCrLf)
        End If
    End Sub

    Public Sub logrename(source As [Object], e As RenamedEventArgs)
        'Log rename events
        MsgBox("File" & e.OldName & " has been renamed to " & e.Name & vbCrLf)
    End Sub

End Module
