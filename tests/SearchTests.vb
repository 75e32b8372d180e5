''' <summary>
''' The search service stand-in (stubs/BlastService), started on a free loopback port and
''' reached as the program's HTTP proxy, as the start command does.
''' </summary>
Public Class SearchService
    Implements IDisposable

    ''' <summary>
    ''' The service process lives for the whole test class through the IClassFixture and is killed
    ''' in Dispose.
    ''' </summary>
    Private ReadOnly service As Process
    ''' <summary>
    ''' This reads the private static field that holds the configuration system used by
    ''' ConfigurationManager; its value at fixture creation is kept so RestoreConfiguration can put
    ''' it back.
    ''' </summary>
    Private Shared ReadOnly configField As Reflection.FieldInfo = GetType(Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
    Private ReadOnly configSystem As Object = configField.GetValue(Nothing)
    ''' <summary>
    ''' The path climbs four levels from the test output folder to the stubs folder.
    ''' </summary>
    Public Shared ReadOnly StubDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "BlastService")

    Public Sub New()
        ' Binding port 0 lets the OS pick a free loopback port; the listener is stopped at once so
        ' the service can bind that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        ' The service is started under mono with the port as its only argument.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(StubDir, "bin", "Debug", "net48", "BlastService.exe") & """ " & port)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        service = Process.Start(info)
        ' ReadLine blocks until the service prints its ready line, so no request is sent before it
        ' listens.
        Assert.StartsWith("BlastService listening", service.StandardOutput.ReadLine())
        ' Every WebRequest that uses the default proxy, including the program's, now goes to the
        ' service whatever host it names.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill ends the service process, and the configuration is then restored for later test
        ' classes.
        service.Kill()
        RestoreConfiguration()
    End Sub

    ''' <summary>
    ''' Mono's System.Web, which encodes the queries, puts its own configuration system in place
    ''' of the program's; a MainForm made after it reads the program's appSettings again.
    ''' </summary>
    Public Sub RestoreConfiguration()
        ' configSystem holds the value read when this fixture was built.
        configField.SetValue(Nothing, configSystem)
    End Sub

    ''' <summary>The first bases of a sequence of the service's nucleotide database.</summary>
    Public Shared Function Bases(ByVal accession As String, ByVal length As Integer) As String
        ' nt.fasta is split on '>' and the first entry containing the accession is taken; First
        ' throws if no entry contains it.
        Dim entry As String = File.ReadAllText(Path.Combine(StubDir, "nt.fasta")).Split(">"c).First(Function(e) e.Contains(accession))
        ' Skipping the header line and joining the rest gives one unbroken string of bases;
        ' Substring throws if the entry is shorter than length.
        Return String.Concat(entry.Split(ControlChars.Lf).Skip(1)).Substring(0, length)
    End Function
End Class

Public Class SearchTests
    Implements IClassFixture(Of SearchService)

    ''' <summary>
    ''' This runs before every test, since xUnit builds a new test class instance for each one, so
    ''' each MainForm made in a test reads the program's appSettings.
    ''' </summary>
    Public Sub New(ByVal service As SearchService)
        service.RestoreConfiguration()
    End Sub

    ''' <summary>
    ''' The two queries come from different database entries, 300 and 240 bases long, so each
    ''' query's hits can be told apart by accession.
    ''' </summary>
    Private Shared ReadOnly first As String = ">first" & vbLf & SearchService.Bases("NM_990001.1", 300)
    Private Shared ReadOnly second As String = ">second" & vbLf & SearchService.Bases("NM_990003.1", 240)

    ''' <summary>
    ''' A job's results sit under JobsDir\bsjdir\&lt;job&gt;\&lt;folder&gt;, in RID, OUTPUT and XML
    ''' folders with one file per query number.
    ''' </summary>
    Private Shared Function JobFile(ByVal job As String, ByVal folder As String, ByVal name As String) As String
        Return Path.Combine(Ui.JobsDir, "bsjdir", job, folder, name)
    End Function

    ''' <summary>
    ''' Finished means Submit is enabled again, Cancel is disabled and the results tab has been
    ''' added.
    ''' </summary>
    Private Shared Function Finished(ByVal f As BlastStation.MainForm) As Boolean
        Return f.btnSubmit_NCBI.Enabled AndAlso Not f.btnCancel_NCBI.Enabled AndAlso f.TabControl1.TabPages.Contains(f.tpResults)
    End Function

    <Fact>
    Public Sub TwoQueriesAreSearchedAndShown()
        ' Reset clears the registry settings and job folders, so files left by earlier tests
        ' cannot satisfy the checks.
        Ui.Reset()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Dim bsj As String = Path.Combine(Ui.JobsDir, "bsj", "searched.bsj")
                   f.tbxSeq.Text = first & vbLf & second
                   ' The save dialog gets the bsj path, and the next dialog is answered Yes.
                   Ui.Answer(Ui.FileName(bsj), Ui.Reply(DialogResult.Yes))
                   f.btnSubmit_NCBI.PerformClick()
                   ' Pump keeps the UI thread handling messages while the search runs, for up to
                   ' 120 seconds.
                   Assert.True(Ui.Pump(Function() f.TabControl1.SelectedTab Is f.tpResults, 120))
                   For i As Integer = 0 To 1
                       Assert.True(File.Exists(JobFile("searched", "RID", i & ".rid")))
                       Assert.True(File.Exists(JobFile("searched", "OUTPUT", i & ".html")))
                       Assert.True(File.Exists(JobFile("searched", "XML", i & ".xml")))
                   Next
                   ' The last line of the bsj file records status=Completed once every query has
                   ' its result.
                   Assert.EndsWith("status=Completed", File.ReadAllText(bsj).TrimEnd())
                   Assert.Equal("投入済み 2/2", f.sbSubmitted.Text)
                   Assert.Equal("検索終了 2/2", f.sbFinished.Text)
                   ' The first grid row carries the accession of the entry whose bases formed the
                   ' first query.
                   Assert.Equal("NM_990001", CType(f.DataGrid1.DataSource, DataTable).Rows(0)("Accession"))
                   Assert.False(f.btnCancel_NCBI.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RestartSubmitsOnlyTheQueriesWithoutResults()
        Ui.Reset()
        ' This makes a job with two queries, of which only query 0 has stored results, left in
        ' Pending status.
        Dim bsj As String = Jobs.Make("resumed", New String() {first, second}, 1, "Pending")
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Ui.Answer(Ui.FileName(bsj))
                   f.mnuFileOpenJob.PerformClick()
                   Assert.True(f.btnRestart_NCBI.Enabled)
                   ' The restart opens one dialog, which is answered No.
                   Ui.Answer(Ui.Reply(DialogResult.No))
                   f.btnRestart_NCBI.PerformClick()
                   Assert.True(Ui.Pump(Function() Finished(f), 120))
                   ' Query 0 keeps its stored RID and XML, which shows that the restart did not
                   ' submit it again; only query 1 reaches the service.
                   Assert.Equal("STORED0", File.ReadAllText(JobFile("resumed", "RID", "0.rid")).Trim())
                   Assert.Contains("query 0", File.ReadAllText(JobFile("resumed", "XML", "0.xml")))
                   Assert.Contains("NM_990003", File.ReadAllText(JobFile("resumed", "XML", "1.xml")))
                   Assert.EndsWith("status=Completed", File.ReadAllText(bsj).TrimEnd())
                   ' The submitted count includes the query whose result was already stored.
                   Assert.Equal("投入済み 2/2", f.sbSubmitted.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusedQueryIsRecordedAsAnError()
        Ui.Reset()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   ' The first query's sequence is digits, which the service refuses; a reply
                   ' without the info block is read as RID ERROR, as the first RulesTests case
                   ' shows.
                   f.tbxSeq.Text = ">bad" & vbLf & "1234" & vbLf & first
                   Ui.Answer(Ui.FileName(Path.Combine(Ui.JobsDir, "bsj", "refused.bsj")), Ui.Reply(DialogResult.Yes))
                   f.mnuJobSubmit.PerformClick()
                   Assert.True(Ui.Pump(Function() f.TabControl1.SelectedTab Is f.tpResults, 120))
                   ' The refused query is shown first, with no hits.
                   Assert.Equal(0, CType(f.DataGrid1.DataSource, DataTable).Rows.Count)
                   Assert.Equal("ERROR", File.ReadAllText(JobFile("refused", "RID", "0.rid")).Trim())
                   Assert.True(File.Exists(JobFile("refused", "OUTPUT", "0.html")))
                   ' A refused query keeps its HTML reply but gets no XML.
                   Assert.False(File.Exists(JobFile("refused", "XML", "0.xml")))
                   ' The query after it keeps its own number.
                   Assert.Contains("first", File.ReadAllText(JobFile("refused", "XML", "1.xml")))
                   ' The error count in the status bar covers the one refused query.
                   Assert.Equal("エラー 1", f.sbError.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelStopsTheSearch()
        Ui.Reset()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   f.tbxSeq.Text = first & vbLf & second
                   ' Only the save dialog is answered, so any other dialog that opens would fail
                   ' the test through Ui.Run.
                   Ui.Answer(Ui.FileName(Path.Combine(Ui.JobsDir, "bsj", "cancelled.bsj")))
                   f.mnuJobSubmit.PerformClick()
                   ' Stopped once the first query is in, while the search waits for its result.
                   Assert.True(Ui.Pump(Function() f.sbSubmitted.Text <> ""))
                   Assert.True(f.btnCancel_NCBI.Enabled)
                   ' IsAlive is checked right after the click with no pumping, so Cancel must have
                   ' ended the search thread before it returns.
                   f.mnuJobCancel.PerformClick()
                   Assert.False(CType(Ui.GetPrivate(f, "searchThread"), Threading.Thread).IsAlive)
                   Assert.False(f.btnCancel_NCBI.Enabled)
                   Assert.True(f.btnSubmit_NCBI.Enabled)
                   Assert.Equal("　　検索は中断されました", f.sbMsg.Text)
               End Sub)
    End Sub
End Class
