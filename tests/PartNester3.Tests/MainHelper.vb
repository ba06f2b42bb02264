Imports PartNester3

''' <summary>
''' Test helpers for the main window: a fresh settings folder, the program's main form (its
''' default instance, as the program's other forms reach it) and a timer that answers a modal
''' dialog.
''' </summary>
Module MainHelper
    ''' <summary>
    ''' Runs test in an AppDomain of its own unless it runs in one already, and says which. The
    ''' settings XML names its root after Application.ProductName: the entry assembly's product
    ''' (the test runner's) in the runner's domain, the calling one's (PartNester3's) in a domain
    ''' without an entry assembly, as when the program runs. A domain per test also starts each
    ''' with fresh module fields and default form instances.
    ''' </summary>
    Function Outside(ByVal test As CrossAppDomainDelegate) As Boolean
        If AppDomain.CurrentDomain.FriendlyName = "PartNester3 test" Then Return False
        Dim dom = AppDomain.CreateDomain("PartNester3 test", Nothing, New AppDomainSetup With {.ApplicationBase = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)})
        Try
            dom.SetData("test", test)
            dom.DoCallBack(AddressOf RunTest)
        Finally
            AppDomain.Unload(dom)
        End Try
        Return True
    End Function

    Private Sub RunTest()
        Try
            CType(AppDomain.CurrentDomain.GetData("test"), CrossAppDomainDelegate)()
        Catch ex As Exception
            ' xunit's assertion exceptions can't cross the domain; their text can.
            Throw New Exception(ex.ToString)
        Finally
            ' Forms left open would be finalized when the domain unloads, and Mono's Form finalizer
            ' lays out a form that owns others, with its fonts already gone: the runner stops. The
            ' main form goes last, as the others' Disposed handlers reach its panes; what they
            ' throw here is no part of the test.
            For Each f As Form In Application.OpenForms.Cast(Of Form).OrderBy(Function(o) TypeOf o Is frmMain).ToList
                Try
                    f.Dispose()
                Catch
                End Try
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Points the settings at a new folder that already has a settings file, so the start is not
    ''' a first start (no "Getting started" dialog).
    ''' </summary>
    Function NewSettings() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pn3_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        modMyini.SettingsFolder = dir
        modMyini.PostFolder = dir
        modMyini.xmlFile = dir & "\Nester.xml"
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Seed", "layertools.dfl"), dir & "\layertools.dfl")
        Return dir
    End Function

    ''' <summary>
    ''' Shows the main form (the program's default instance) and lets its panes attach.
    ''' </summary>
    Function StartMain() As frmMain
        Dim frm As frmMain = PartNester3.My.MyProject.Forms.frmMain
        frm.Show()
        Pump()
        Return frm
    End Function

    Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>
    ''' The menu bar's or a toolbar's item with this text (the command bars put them on the form).
    ''' </summary>
    Function MenuItem(ByVal frm As Form, ByVal ParamArray path() As String) As ToolStripItem
        Dim items As ToolStripItemCollection = frm.MainMenuStrip.Items
        Dim found As ToolStripItem = Nothing
        For Each caption As String In path
            found = items.Cast(Of ToolStripItem).First(Function(i) i.Text = caption)
            If TypeOf found Is ToolStripDropDownItem Then items = CType(found, ToolStripDropDownItem).DropDownItems
        Next
        Return found
    End Function

    Function ToolButton(ByVal frm As Form, ByVal text As String) As ToolStripItem
        Return AllControls(frm).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).First(Function(i) i.Text = text)
    End Function

    Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Runs act on the first open form that fits once it shows (from a timer on this thread, so
    ''' it works inside ShowDialog and MessageBox.Show) and returns whether it did.
    ''' </summary>
    Function Answer(ByVal fits As Func(Of Form, Boolean), ByVal act As Action(Of Form)) As Func(Of Boolean)
        Dim done As Boolean = False
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Visible AndAlso fits(o))
                                 If f Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 done = True
                                 act(f)
                             End Sub
        tmr.Start()
        Return Function() done
    End Function

    ''' <summary>
    ''' Closes every message box that shows from now on and gathers their texts.
    ''' </summary>
    Function AnswerMessages() As List(Of String)
        Dim texts As New List(Of String)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.GetType.Name = "MessageBoxForm").ToList
                                     texts.Add(MessageText(f))
                                     f.Close()
                                 Next
                             End Sub
        tmr.Start()
        Return texts
    End Function

    Private Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' Closes the next message box and hands back its text.
    ''' </summary>
    Function AnswerMessage() As Func(Of String)
        Dim text As String = Nothing
        Answer(Function(f) f.GetType.Name = "MessageBoxForm",
               Sub(f)
                   text = MessageText(f)
                   f.Close()
               End Sub)
        Return Function() text
    End Function
End Module
