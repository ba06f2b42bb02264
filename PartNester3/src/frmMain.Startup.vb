Imports AxEWDRAWLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' clsLabels hands the finished label file back to ThreadCompleted and its progress to
    ''' ThreadProgress through these.
    ''' </summary>
    Public Delegate Sub UpdateUIDelegate(ByVal fileName As String)
    Public Delegate Sub UpdateUIDelegate1(ByVal progress As Integer)

    ''' <summary>
    ''' frm_Surface uses ZAxis as the default text of the Boolean PositivePlunge setting, so ZAxis
    ''' is 0 and reads back as False.
    ''' </summary>
    Public Enum enumToolPathPlungeRapid
        ZAxis = 0
    End Enum

    ''' <summary>
    ''' Set at Load when the settings shipped with the program were not yet in SettingsFolder;
    ''' Shown then opens frmFirstRun once.
    ''' </summary>
    Private FirstStart As Boolean = False

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FirstStart = Not IO.File.Exists(SettingsFolder & "\layertools.dfl")
        SeedSettings()
        ' The post folder chosen in frmPost is kept under Folders.
        PostFolder = XMLReadSetting("Folders", "PostFolder", PostFolder, "")

        SetLicense()
        CommandActions()
        SetToolBar()
        Load_Command_Buttons()
        DockSetup()
        ' The pane layout as DockingPaneManager_Action saved it.
        DockingPaneManager.Panes(1).Hidden = XMLReadSetting("Placments", "ToolpathPane", "False", "")
        DockingPaneManager.Panes(2).Hidden = XMLReadSetting("Placments", "ToolInfoPane", "False", "")

        ' The first sheet's CAD view; every command works on Cad2(0).
        AddSheet()

        Me.Top = Val(XMLReadSetting("Placments", Me.Name & "_Top", Me.Top, ""))
        Me.Left = Val(XMLReadSetting("Placments", Me.Name & "_Left", Me.Left, ""))

        ' The trial clock starts at the first start; a key kept by frmActivate gives its edition
        ' again, any other start runs as the demo.
        Dim Trial As New clsTrail
        Trial.FirstRunDate()
        Dim UserName As String = XMLReadSetting("UserInfo", "UserName", "", "")
        Dim UserKey As String = XMLReadSetting("UserInfo", "UserKey", "", "")
        If UserName > "" And UserKey > "" Then frmActivate.Register(UserName, UserKey)
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If FirstStart Then
            FirstStart = False
            Dim FirstRun As New frmFirstRun
            FirstRun.ShowDialog(Me)
        End If
        ' The program's own launch: its arguments go the way a second launch's do
        ' (MyApplication_StartupNextInstance), slot 0 being the program itself; the panes they use
        ' are attached first.
        DockingPaneManager.RecalcLayout()
        If My.Application.ApplicationContext.MainForm Is Me Then CommandLine(Environment.GetCommandLineArgs())
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        My_Resize()
    End Sub

    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Read back by Load and by frmSplash.
        XMLWriteSettings("Placments", Me.Name & "_Top", Me.Top, "")
        XMLWriteSettings("Placments", Me.Name & "_Left", Me.Left, "")
    End Sub

    ''' <summary>
    ''' Copies what is missing of the settings shipped with the program (the Seed folder beside it,
    ''' e.g. layertools.dfl) into SettingsFolder, and makes the folders the program writes into.
    ''' </summary>
    Private Sub SeedSettings()
        Dim SeedFolder As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Seed")
        If IO.Directory.Exists(SeedFolder) Then
            For Each SeedFile As String In IO.Directory.GetFiles(SeedFolder, "*", IO.SearchOption.AllDirectories)
                Dim Target As String = SettingsFolder & "\" & SeedFile.Substring(SeedFolder.Length + 1)
                If Not IO.File.Exists(Target) Then
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Target))
                    IO.File.Copy(SeedFile, Target)
                End If
            Next
        End If
        IO.Directory.CreateDirectory(PostFolder & "\MachineSettings")
        IO.Directory.CreateDirectory(SettingsFolder & "\Sheets")
        IO.Directory.CreateDirectory(SettingsFolder & "\temp")
    End Sub

    ''' <summary>
    ''' The sheet's CAD view, filling the sheet area (the first call, at Load): every command
    ''' works on Cad2(0). Later calls (Tools > Add Sheet) add an empty sheet of the job.
    ''' </summary>
    Public Sub AddSheet()
        If Cad2.Count > 0 Then AddJobSheet() : Exit Sub
        Dim Cad As New AxEWdraw
        Cad.Name = "Cad" & Cad2.Count
        Cad.Dock = DockStyle.Fill
        Me.Controls.Add(Cad)
        Cad.BringToFront()
        Cad2.Add(Cad)
        JoinCadEvents(Cad)
        trkSheet.Maximum = Cad2.Count - 1
    End Sub

    ''' <summary>
    ''' Lays the sheet area out again after the panes, bars or window changed.
    ''' </summary>
    Private Sub My_Resize()
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Me.PerformLayout()
    End Sub

    Private Sub DockingPaneManager_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Tool Paths pane's scrolling panel keeps to the pane's height, so all of it can be reached.
        If sender Is frmToolPathPane Then frmToolPathPane.Panel1.Height = Math.Max(0, frmToolPathPane.ClientSize.Height - frmToolPathPane.Panel1.Top)
        My_Resize()
    End Sub

    ''' <summary>
    ''' Command-line arguments, as MyApplication hands on a second launch's (slot 0 is not an
    ''' argument): args(1) a parts list (CSV) to load and nest, args(2) a tool-path file. With a
    ''' tool-path file the run is silent and the tool paths are saved to it.
    ''' </summary>
    Public Sub CommandLine(ByVal args() As String)
        If args Is Nothing OrElse args.Length < 2 OrElse args(1) = "" Then Exit Sub
        importFile = args(1)
        isSilent = args.Length > 2
        LoadParts(importFile)
        If isSilent Then
            ' As the Save Tool Paths button does, with the job's layers listed first.
            frmToolPathPane.ListJobLayers()
            frmToolPathPane.CalulateSave = True
            frmToolPathPane.cmdSaveToolPaths2(args(2))
            isSilent = False
        End If
    End Sub

    ''' <summary>
    ''' Opens a document with the program the system has for it; a missing file is reported.
    ''' </summary>
    Private Sub ShellExecute(ByVal FileName As String)
        If Not IO.File.Exists(FileName) Then
            MessageBox.Show("Could not find " & FileName)
            Exit Sub
        End If
        ' Mono's Process.Start runs a document itself instead of handing it on: where xdg-open is on
        ' the PATH (Linux), it opens the file with the system's program for its type.
        Dim Opener As String = Environment.GetEnvironmentVariable("PATH").Split(IO.Path.PathSeparator).Select(Function(d) IO.Path.Combine(d, "xdg-open")).FirstOrDefault(AddressOf IO.File.Exists)
        If Opener IsNot Nothing Then
            Process.Start(Opener, """" & FileName.Replace("\"c, "/"c) & """")
        Else
            Process.Start(FileName)
        End If
    End Sub

End Class
