' Handles two application events: an unhandled exception is appended to a log in Documents,
' reported by a message chosen from ErrorSub, and then ends the process; a second launch passes
' its arguments to frmMain.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim LogFilePath As String
            LogFilePath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "PartNester.log")
            ' Append mode creates the log if it is absent and keeps earlier entries.
            Using writer = New IO.StreamWriter(IO.File.Open(LogFilePath, IO.FileMode.Append))
                writer.WriteLine(DateTime.Now & " " & ErrorSub)
                writer.WriteLine(e.Exception.Message)
                writer.WriteLine(e.Exception.StackTrace)
                writer.WriteLine(e.Exception.Data)
            End Using
            ' Any ErrorSub value besides these two gets the generic message.
            If ErrorSub = "Offsets" Then
                MessageBox.Show("An error has occurred this could be from closing the application during calculating ToolPath offsets")
            ElseIf ErrorSub = "DrawParts" Then
                MessageBox.Show("An error has occurred this could be from closing the application during the nesting")
            Else
                MessageBox.Show("I am sorry, but we have encountered an error.  I have tried to correct it with no luck, You can try restoring defaults by going to settings then click restore defaults.  Best send this file to support.  " & LogFilePath)
            End If

            ' Ends the process right after the message.
            Environment.Exit(0)
        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' CL has Count+1 slots with index 0 left Nothing; two arguments fill CL(1) and CL(2).
            Dim CL(e.CommandLine.Count) As String
            Dim I As Integer
            For I = 1 To CL.Count - 1
                CL(I) = e.CommandLine.Item(I - 1)
            Next
            ' Arguments are dropped while the splash form is visible.
            If frmSplash.Visible Then Exit Sub

            frmMain.CommandLine(CL)
        End Sub
    End Class
End Namespace
