Imports CalneLix

''' <summary>
''' Test helpers: a fresh settings folder, the program's main form (its default instance, as
''' clsImport uses it) and a timer that answers a modal dialog.
''' </summary>
Module Helper
    ''' <summary>
    ''' Runs test in an AppDomain of its own unless it runs in one already, and says which. The
    ''' settings XML names its root after Application.ProductName, which is the entry assembly's
    ''' product (the test runner's, under -noappdomain) and, where a domain has no entry assembly,
    ''' the calling one's (CalneLix's), as when the program runs. A domain per test also starts each
    ''' with fresh module fields and forms.
    ''' </summary>
    Function Outside(ByVal test As CrossAppDomainDelegate) As Boolean
        If AppDomain.CurrentDomain.FriendlyName = "CalneLix test" Then Return False
        Dim dom = AppDomain.CreateDomain("CalneLix test", Nothing, New AppDomainSetup With {.ApplicationBase = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)})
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
        End Try
    End Sub

    Function NewSettings() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "calnelix_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        modMyini.SettingsFolder = dir
        modMyini.xmlFile = dir & "\CPP.xml"
        modMyini.xmlCabSettingsFile = dir & "\Cabinets.xml"
        Return dir
    End Function

    ''' <summary>
    ''' Points the settings at a new folder and shows a new main form, as the program starts.
    ''' </summary>
    Function StartMain() As frmMain
        NewSettings()
        Dim frm As frmMain = CalneLix.My.MyProject.Forms.frmMain
        frm.Show()
        Return frm
    End Function

    Sub Entry(ByVal frm As frmMain, ByVal type As String, ByVal drawers As Integer, ByVal ParamArray sizes() As String)
        frm.cboCabinetType.SelectedItem = type
        frm.cboDrawerCount.SelectedItem = drawers
        For i As Integer = 0 To 3
            frm.txtEntry(i).Text = sizes(i)
        Next
    End Sub

    ''' <summary>
    ''' Makes the part files as the Make DXF button does and returns the cut list's rows split
    ''' into columns (0 file, 1 part, 2 Y, 3 X, 4 thickness, 6 cabinet number, 7 quantity), each
    ''' checked to name a DXF that exists.
    ''' </summary>
    Function MakeCutList(ByVal frm As frmMain) As String()()
        frm.btnMakeDXF_Click(Nothing, Nothing)
        Dim rows = File.ReadAllLines(SettingsFolder & "\DXF\CutList.csv").Select(Function(r) r.Split(","c)).ToArray
        Assert.NotEmpty(rows)
        For Each cols In rows
            Assert.True(cols.Length >= 9, String.Join(",", cols))
            Assert.True(File.Exists(SettingsFolder & "\DXF\" & cols(0)), cols(0))
        Next
        Return rows
    End Function

    ''' <summary>
    ''' The values of one group code (10 for X, 30 for Z and so on) of the entities on layer in
    ''' a part file that Make DXF wrote, read as the code and value pairs it writes.
    ''' </summary>
    Function Codes(ByVal dxf As String, ByVal layer As String, ByVal code As String) As Double()
        Dim lines = File.ReadAllLines(SettingsFolder & "\DXF\" & dxf)
        Dim onLayer As Boolean = False
        Dim found As New List(Of Double)
        For i As Integer = 0 To lines.Length - 2 Step 2
            If lines(i).Trim = "8" Then onLayer = (lines(i + 1) = layer)
            If onLayer AndAlso lines(i).Trim = code Then found.Add(CDbl(lines(i + 1)))
        Next
        Return found.ToArray
    End Function

    ''' <summary>
    ''' Runs act on the first open form of type T once it shows (from a timer on this thread, so
    ''' it works inside ShowDialog) and returns whether it did.
    ''' </summary>
    Function Answer(Of T As Form)(ByVal act As Action(Of T)) As Func(Of Boolean)
        Dim done As Boolean = False
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault
                                 If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                 tmr.Stop()
                                 done = True
                                 act(f)
                             End Sub
        tmr.Start()
        Return Function() done
    End Function
End Module
