<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one long-lived UI thread, as the program runs on its main thread, and
''' answers the program's modal dialogs (message boxes, file dialogs, its own forms) in turn.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly unexpected As New List(Of String)
    Private uiThread As Thread
    Private answerTimer As System.Windows.Forms.Timer

    Public ReadOnly Home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Public ReadOnly JobsDir As String = Path.Combine(Home, "BlastStation Jobs")

    Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each a As Action In work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        work.Add(Sub()
                     Try
                         If answerTimer Is Nothing Then
                             answerTimer = New System.Windows.Forms.Timer()
                             answerTimer.Interval = 100
                             AddHandler answerTimer.Tick, AddressOf AnswerNext
                             answerTimer.Start()
                         End If
                         answers.Clear()
                         unexpected.Clear()
                         body()
                         Assert.Empty(unexpected)
                     Catch ex As Exception
                         failure = ex
                     End Try
                     For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                         f.Dispose()
                     Next
                     done.Set()
                 End Sub)
        done.WaitOne()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Each handler answers the next modal dialog that opens, in order.</summary>
    Sub Answer(ByVal ParamArray handlers() As Action(Of Form))
        For Each h As Action(Of Form) In handlers
            answers.Enqueue(h)
        Next
    End Sub

    Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>Types a path into a file dialog and presses its OK button.</summary>
    Function FileName(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   For Each box As ComboBox In f.Controls.OfType(Of ComboBox)()
                       If box.DropDownStyle <> ComboBoxStyle.DropDownList Then box.Text = path
                   Next
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>A dialog that no handler expects is cancelled and fails the test.</summary>
    Private Sub AnswerNext(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then
                answered.Add(f)
                ' A file dialog shows the same form again the next time.
                AddHandler f.VisibleChanged, Sub(s, a) If Not CType(s, Form).Visible Then answered.Remove(CType(s, Form))
                If answers.Count > 0 Then
                    ' Run after this tick, so that a dialog the answer opens is answered in turn.
                    f.BeginInvoke(answers.Dequeue(), f)
                Else
                    unexpected.Add(f.GetType().Name & " " & f.Text)
                    f.DialogResult = DialogResult.Cancel
                End If
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Pumps messages until the condition holds; False after the timeout.</summary>
    Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 60) As Boolean
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>Forgets what earlier tests stored: the registry settings and the job folders.</summary>
    Sub Reset()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\BraviRa", False)
        If Directory.Exists(JobsDir) Then Directory.Delete(JobsDir, True)
    End Sub
End Module

''' <summary>Jobs laid on disk as the program lays them out, with stored results.</summary>
Friend Module Jobs
    Public ReadOnly DataDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    ''' <summary>
    ''' Writes job name with the given queries and, for the first results of them, the stored
    ''' BLAST XML (each with its own query definition) and an HTML page. Returns the bsj path.
    ''' </summary>
    Function Make(ByVal name As String, ByVal queries As String(), ByVal results As Integer, ByVal status As String) As String
        Dim bsjdir As String = Path.Combine(Ui.JobsDir, "bsjdir") & "/"
        Dim dir As String = bsjdir & name
        For Each folder As String In New String() {"OUTPUT", "XML", "RID"}
            Directory.CreateDirectory(Path.Combine(dir, folder))
        Next
        Directory.CreateDirectory(Path.Combine(Ui.JobsDir, "bsj"))
        File.WriteAllText(Path.Combine(dir, name & ".fasta"), String.Join(vbLf, queries) & vbLf)
        Dim xml As String = File.ReadAllText(Path.Combine(DataDir, "result.xml"))
        For i As Integer = 0 To results - 1
            File.WriteAllText(Path.Combine(dir, "XML", i & ".xml"), xml.Replace("query with two segments", "query " & i))
            File.WriteAllText(Path.Combine(dir, "OUTPUT", i & ".html"), "<html>" & i & "</html>")
            File.WriteAllText(Path.Combine(dir, "RID", i & ".rid"), "STORED" & i)
        Next
        Dim bsj As String = Path.Combine(Ui.JobsDir, "bsj", name & ".bsj")
        File.WriteAllText(bsj, "jobname=" & name & vbLf & "bsjdir=" & bsjdir & vbLf & "program=blastn" & vbLf & _
            "database=nr" & vbLf & "genetic_code=" & vbLf & "from=0" & vbLf & "to=0" & vbLf & "limit=All organisms" & vbLf & _
            "filter=L" & vbLf & "expect=10" & vbLf & "word_size=11" & vbLf & "matrix_name=BLOSUM62" & vbLf & _
            "gapcosts=" & vbLf & "adv_options=" & vbLf & "status=" & status & vbLf)
        Return bsj
    End Function

    ''' <summary>n queries of DNA, each ">query i" and one line of bases.</summary>
    Function Queries(ByVal n As Integer) As String()
        Dim q(n - 1) As String
        For i As Integer = 0 To n - 1
            q(i) = ">query " & i & vbLf & "ACGTTGCAACGTAGCTAGCTAGGATCGATCGTAGCTAGCTAGCATCGAT"
        Next
        Return q
    End Function

    ''' <summary>A MainForm shown as Startup shows it, after its Load.</summary>
    Function Open() As BlastStation.MainForm
        Dim f As New BlastStation.MainForm()
        f.Show()
        Application.DoEvents()
        Return f
    End Function
End Module
