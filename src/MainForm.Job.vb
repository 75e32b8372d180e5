' Keeps a BLAST job as two files and brings them back into the form: a bsj file of KEY=value
' lines, and a FASTA copy of the query in a folder named after the job, beside OUTPUT, XML and RID
' subfolders. Opening runs Openbsj, which feeds each line to SetParam, then OpenFasta, which
' builds its path from the JOBNAME and BSJDIR values just read and then runs ValidateFasta. Saving
' runs SaveJobFiles, which makes the folders when JobExists finds one missing, then Savebsj, then
' SaveFasta, then UpdateRecentJob. SubmitOneJob saves first, builds the BLAST post fields from the
' search properties, copies them into Task and starts a background thread. The form fields
' jobname, strFilename, bsjdirDirectory, EverChanged and jobCompleted carry the job's state
' between these steps.
Imports System.IO
Imports System.Xml
Imports System.Text.RegularExpressions
Imports System.Web.Services.Protocols
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " パラメータの定義 "
#Region " ファイル系 "
    Private originalFullPathname As String
    Private program_Revision As String
    Private tblastx_DatabaseMaxSize As ULong
    ''' <summary>
    ''' Exposes the EverChanged field. NewJob, a successful save and OpenJob set it to False. The
    ''' prompt to save appears only while it is True and the sequence box holds text.
    ''' </summary>
    Public Property EverChangedFlag() As Boolean
        Get
            Return EverChanged
        End Get
        Set(ByVal Value As Boolean)
            EverChanged = Value
        End Set
    End Property
#End Region

#Region " 検索パラメーター系 "

    ''' <summary>
    ''' The search properties below only wrap backing fields. SetParam fills them from a bsj file,
    ''' Savebsj writes them back, and SubmitOneJob turns them into post fields.
    ''' </summary>
    Public Property searchsite() As String
        Get
            Return _searchsite
        End Get
        Set(ByVal Value As String)
            _searchsite = Value
        End Set
    End Property

    ''' <summary>
    ''' SubmitOneJob adds MATRIX_NAME and GAPCOSTS only when this is 1.
    ''' </summary>
    Public Property dbtype() As Integer
        Get
            Return _dbtype
        End Get
        Set(ByVal Value As Integer)
            _dbtype = Value
        End Set
    End Property

    ''' <summary>
    ''' Copied to Task.maxQueue on each submit.
    ''' </summary>
    Public Property maxQueue() As Integer
        Get
            Return _maxQueue
        End Get
        Set(ByVal Value As Integer)
            _maxQueue = Value
        End Set
    End Property

    ''' <summary>
    ''' MainForm_Load combines this with fastaFontsize to build the sequence box font.
    ''' </summary>
    Public Property fastaFontface() As String
        Get
            Return _fastaFontface
        End Get
        Set(ByVal Value As String)
            _fastaFontface = Value
        End Set
    End Property

    Public Property fastaFontsize() As Integer
        Get
            Return _fastaFontsize
        End Get
        Set(ByVal Value As Integer)
            _fastaFontsize = Value
        End Set
    End Property

    Public Property graphFontface() As String
        Get
            Return _graphFontface
        End Get
        Set(ByVal Value As String)
            _graphFontface = Value
        End Set
    End Property

    Public Property graphFontsize() As Integer
        Get
            Return _graphFontsize
        End Get
        Set(ByVal Value As Integer)
            _graphFontsize = Value
        End Set
    End Property

    Public Property tableFontface() As String
        Get
            Return _tableFontface
        End Get
        Set(ByVal Value As String)
            _tableFontface = Value
        End Set
    End Property

    Public Property tableFontsize() As Integer
        Get
            Return _tableFontsize
        End Get
        Set(ByVal Value As Integer)
            _tableFontsize = Value
        End Set
    End Property

    ''' <summary>
    ''' 0 means no QUERY_FROM field is sent. The same holds for subto and QUERY_TO.
    ''' </summary>
    Public Property subfrom() As Integer
        Get
            Return _subfrom
        End Get
        Set(ByVal Value As Integer)
            _subfrom = Value
        End Set
    End Property

    Public Property subto() As Integer
        Get
            Return _subto
        End Get
        Set(ByVal Value As Integer)
            _subto = Value
        End Set
    End Property

    ''' <summary>
    ''' Sent as ENTREZ_QUERY only when it is non-empty and differs from default_limit.
    ''' </summary>
    Public Property limit() As String
        Get
            Return _limit
        End Get
        Set(ByVal Value As String)
            _limit = Value
        End Set
    End Property

    ''' <summary>
    ''' The bsj file stores this in the current culture's number format, and SetParam reads it back
    ''' with CDbl in that culture. The post always uses the invariant culture.
    ''' </summary>
    Public Property expect() As Double
        Get
            Return _expect
        End Get
        Set(ByVal Value As Double)
            _expect = Value
        End Set
    End Property

    Public Property wordsize() As Integer
        Get
            Return _wordsize
        End Get
        Set(ByVal Value As Integer)
            _wordsize = Value
        End Set
    End Property

    Public Property matrix() As String
        Get
            Return _matrix
        End Get
        Set(ByVal Value As String)
            _matrix = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as free text. SubmitOneJob keeps only its digit runs.
    ''' </summary>
    Public Property gapcosts() As String
        Get
            Return _gapcosts
        End Get
        Set(ByVal Value As String)
            _gapcosts = Value
        End Set
    End Property

    ''' <summary>
    ''' 1 is stored as "L" in the bsj file and sent as FILTER=L. Any other value is saved as an
    ''' empty value, which SetParam reads back as 0.
    ''' </summary>
    Public Property filter() As Integer
        Get
            Return _filter
        End Get
        Set(ByVal Value As Integer)
            _filter = Value
        End Set
    End Property

    ''' <summary>
    ''' Sent URL-encoded as OTHER_ADVANCED when not empty.
    ''' </summary>
    Public Property addoption() As String
        Get
            Return _addoption
        End Get
        Set(ByVal Value As String)
            _addoption = Value
        End Set
    End Property
#End Region

#End Region

#Region " アプリケーションの設定に関するイベント "
    ''' <summary>
    ''' The job folders are created before NewJob runs. The default folders are assigned before any
    ''' command-line job is opened, so that job's BSJDIR line can replace them.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The mutex is created without taking ownership.
        _mutex = New Mutex(False, mutexAppName)
        CreateBSDir()
        NewJob()

        ''Fontsを設定
        Dim seqFont As New Font(fastaFontface, fastaFontsize)
        tbxSeq.Font = seqFont

        RemoveRegister()

        ' These are the same folders CreateBSDir makes; the file dialogs start in the bsj folder.
        ' They are set before a job given on the command line loads its own BSJDIR.
        default_directory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\BlastStation Jobs\bsj\"
        bsjdirDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\BlastStation Jobs\bsjdir\"

        ''Command Line arguments ''''''''''''''''''
        Dim arguments As String()
        ' Element 0 is the program's own path, so the scan starts at 1.
        arguments = Environment.GetCommandLineArgs()
        If arguments.GetLength(0) > 1 Then
            For i As Integer = 1 To arguments.GetLength(0) - 1
                ' Arguments that begin with "/" are skipped, and only the first other argument is
                ' opened. Example: "/x a.bsj b.bsj" opens a.bsj and ignores b.bsj.
                If Regex.IsMatch(arguments(i), "^/") Then
                    'don't read options
                Else
                    OpenIt(arguments(i))
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Creates each folder only when it is missing. A failure is only reported, and loading goes
    ''' on.
    ''' </summary>
    Private Sub CreateBSDir()
        'make BlastStation Job Directory to MyDocuments
        Dim Mydoc_Dir As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\BlastStation Jobs"
        Dim bsj_Dir As String = Mydoc_Dir + "\bsj"
        Dim bsjdir_Dir As String = Mydoc_Dir + "\bsjdir"
        Try
            If Not Directory.Exists(Mydoc_Dir) Then
                Directory.CreateDirectory(Mydoc_Dir)
            End If
            If Not Directory.Exists(bsj_Dir) Then
                Directory.CreateDirectory(bsj_Dir)
            End If
            If Not Directory.Exists(bsjdir_Dir) Then
                Directory.CreateDirectory(bsjdir_Dir)
            End If
        Catch ex As Exception
            MsgBox("Failed to Create BlastStation Job Directories" & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region

#Region " Editメニュー "
    Private Sub mnuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCut.Click
        ' These Edit handlers act only when the focused control is named tbxSeq, and they use it
        ' as a RichTextBox. With focus anywhere else the menu item does nothing.
        If Me.ActiveControl.Name = "tbxSeq" Then
            Dim c As RichTextBox
            c = Me.ActiveControl
            c.Cut()
        End If
    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        If Me.ActiveControl.Name = "tbxSeq" Then
            Dim c As RichTextBox
            c = Me.ActiveControl
            c.Copy()
        End If
    End Sub

    Private Sub mnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click
        If Me.ActiveControl.Name = "tbxSeq" Then
            Dim c As RichTextBox
            c = Me.ActiveControl
            c.Paste()
        End If
    End Sub

    Private Sub mnuEditUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditUndo.Click
        If Me.ActiveControl.Name = "tbxSeq" Then
            Dim c As RichTextBox
            c = Me.ActiveControl
            c.Undo()
        End If
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSelectAll.Click
        If Me.ActiveControl.Name = "tbxSeq" Then
            Dim c As RichTextBox
            c = Me.ActiveControl
            c.SelectAll()
        End If
    End Sub

#End Region

#Region " Fileメニュー "

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        NewJob()
    End Sub

    ''' <summary>
    ''' Prompts only for a changed, non-empty sequence. Cancel keeps the form open; Yes saves
    ''' through AskSave before closing.
    ''' </summary>
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        If EverChanged = True And tbxSeq.TextLength > 0 Then
            Dim ret As Integer
            ret = AskSave()
            If ret = vbCancel Then Exit Sub
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces only the sequence text. The job name and paths stay as they are, so a later save
    ''' writes this text into the current job.
    ''' </summary>
    Private Sub mnuFileOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenFile.Click
        OpenFileDialog1.Filter = "Fasta files (*.fasta)|*.fasta|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.InitialDirectory = default_directory
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim fastaFilename As String = OpenFileDialog1.FileName
            ''Read FASTA file and set on the screen
            Dim st As New StreamReader(fastaFilename)  'default：default UTF-8 
            tbxSeq.Text = st.ReadToEnd()
            st.Close()

            ''change searchsite option, fasta format, except for character changes 
            ValidateFasta()

        End If
    End Sub

    Private Sub mnuFileOpenJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenJob.Click
        OpenOneJob()
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled, nothing happens.
    ''' </summary>
    Private Sub OpenOneJob()
        OpenFileDialog1.Filter = FiledialogFilter
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.InitialDirectory = default_directory
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            OpenIt(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the four-entry recent list with the newest entry first. Example: [a,b,c,d] opening c
    ''' gives pos=2; shifting slots 2..1 gives [c,a,b,d]. Opening a new e drops d and gives
    ''' [e,c,a,b].
    ''' </summary>
    Private Sub UpdateRecentJob(ByVal filename As String)

        Dim itemCounts As Integer
        Dim pos As Integer = -1
        ''check recentjobs
        For i As Integer = 0 To 3
            ' Paths are compared as exact strings, so the same file written two ways counts as two
            ' entries.
            If recentJobs(i) = filename Then
                pos = i
                Exit For
            End If
        Next
        ''move the selected job's position to first
        If pos = -1 Then 'not found
            For i As Integer = 3 To 1 Step -1
                recentJobs(i) = recentJobs(i - 1)
            Next
        Else
            For i As Integer = pos To 1 Step -1
                recentJobs(i) = recentJobs(i - 1)
            Next
        End If
        ' Slot 0 is always filled, so at least one menu entry is shown.
        recentJobs(0) = filename

        ''update the recent list
        itemCounts = 0
        ' Each filled slot i is inserted, if missing, i+1 places after mnuFileRecOrigin. Empty
        ' slots are removed. Slots are handled in order, so the earlier entries already sit in
        ' place when a later one is inserted.
        For i As Integer = 0 To 3
            If recentJobs(i) <> "" Then
                Select Case i
                    Case 0
                        If Not FileMenuItem.MenuItems.Contains(mnuFileRec0) Then FileMenuItem.MenuItems.Add(mnuFileRecOrigin.Index + 1, mnuFileRec0)
                        mnuFileRec0.Text = TrimRecentJobPath(1, recentJobs(i))
                    Case 1
                        If Not FileMenuItem.MenuItems.Contains(mnuFileRec1) Then FileMenuItem.MenuItems.Add(mnuFileRecOrigin.Index + 2, mnuFileRec1)
                        mnuFileRec1.Text = TrimRecentJobPath(2, recentJobs(i))
                    Case 2
                        If Not FileMenuItem.MenuItems.Contains(mnuFileRec2) Then FileMenuItem.MenuItems.Add(mnuFileRecOrigin.Index + 3, mnuFileRec2)
                        mnuFileRec2.Text = TrimRecentJobPath(3, recentJobs(i))
                    Case 3
                        If Not FileMenuItem.MenuItems.Contains(mnuFileRec3) Then FileMenuItem.MenuItems.Add(mnuFileRecOrigin.Index + 4, mnuFileRec3)
                        mnuFileRec3.Text = TrimRecentJobPath(4, recentJobs(i))
                End Select
                itemCounts = itemCounts + 1
                Continue For
            Else
                Select Case i
                    Case 0
                        If FileMenuItem.MenuItems.Contains(mnuFileRec0) Then FileMenuItem.MenuItems.Remove(mnuFileRec0)
                    Case 1
                        If FileMenuItem.MenuItems.Contains(mnuFileRec1) Then FileMenuItem.MenuItems.Remove(mnuFileRec1)
                    Case 2
                        If FileMenuItem.MenuItems.Contains(mnuFileRec2) Then FileMenuItem.MenuItems.Remove(mnuFileRec2)
                    Case 3
                        If FileMenuItem.MenuItems.Contains(mnuFileRec3) Then FileMenuItem.MenuItems.Remove(mnuFileRec3)
                End Select
            End If
        Next
        ' The separator is added only once, after the entries counted on that pass. It is not
        ' moved on later calls.
        If Not FileMenuItem.MenuItems.Contains(mnuFileSep) Then
            FileMenuItem.MenuItems.Add(mnuFileRecOrigin.Index + 1 + itemCounts, mnuFileSep)
        End If
    End Sub
    ''' <summary>
    ''' ret starts as vbNo, so with no prompt the reset goes ahead. Only Cancel at the prompt stops
    ''' it.
    ''' </summary>
    Private Sub NewJob()
        Dim ret As Integer = vbNo
        If EverChanged = True And tbxSeq.TextLength > 0 Then
            ret = AskSave()
        End If
        If ret = vbCancel Then
            Exit Sub
        End If
        numOutput = 0
        numFasta = 0
        numRID = 0
        radBlastn_NCBI.Enabled = True
        radBlastp_NCBI.Enabled = True
        radBlastx_NCBI.Enabled = True
        radTblastn_NCBI.Enabled = True
        radTblastx_NCBI.Enabled = True
        ' Unchecking and rechecking blastn makes its Checked value change, so its change event
        ' fires even when it was already selected.
        radBlastn_NCBI.Checked = False
        radBlastn_NCBI.Checked = True
        programinJob = ""
        jobname = ""
        Me.Text = "新規ジョブ - BlastStation"
        tbxSeq.Text = ""
        tbxSeq.Focus()
        sbSubmitted.Text = ""
        sbFinished.Text = ""
        sbError.Text = ""
        sbMsg.Text = ""
        jobCompleted = False
        ToolBar1.Buttons(3).Enabled = False
        ToolBar1.Buttons(5).Enabled = False
        mnuJobView.Enabled = False
        TabControl1.SelectedTab = tpInput
        ' SetParam adds the results tab back when an opened job's STATUS is completed.
        TabControl1.TabPages.Remove(tpResults)

        EverChanged = False
    End Sub


    ''' <summary>
    ''' Returns the button pressed, after saving on Yes. Callers stop only on vbCancel, so Yes and
    ''' No both let them go on.
    ''' </summary>
    Private Function AskSave() As Integer
        Dim ret As Integer = MsgBox(asksave_text, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, program_name)
        If ret = vbYes Then
            SaveJob()
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Example: "C:\Jobs\bsj\sample.bsj" loses its ending to give "C:\Jobs\bsj\sample", then keeps
    ''' the text after the last separator: "sample". With no separator, LastIndexOfAny gives -1, and
    ''' the whole string is kept.
    ''' </summary>
    Private Function GetJobname() As String
        Dim pattern As String = ".bsj$"
        Dim filename As String = Regex.Replace(strFilename, pattern, "")
        Return filename.Substring(filename.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
    End Function

    Private Sub SetRootDirectory()
        ' Goes two folders up from the bsj file. Example: C:\Jobs\bsj\a.bsj gives C:\Jobs. A path
        ' with fewer than two separators ("\" or "/") makes Substring throw.
        Dim rd As String = strFilename.Substring(0, strFilename.LastIndexOfAny(New Char() {"\"c, "/"c}))
        rootDirectory = rd.Substring(0, rd.LastIndexOfAny(New Char() {"\"c, "/"c}))
    End Sub

    ''' <summary>
    ''' strFilename must already hold the bsj path. AndAlso means the FASTA file is read only after
    ''' the bsj file has supplied a job name.
    ''' </summary>
    Private Function OpenJob() As Boolean
        Dim ret As Boolean = False

        If Openbsj() AndAlso OpenFasta() Then
            ret = True

            EverChanged = False
        End If
        Return ret
    End Function

    ''' <summary>
    ''' A line that fails inside SetParam, such as a non-numeric SUBFROM, ends the read in the
    ''' Catch; the remaining lines are not applied and the result is False. An empty file passes
    ''' Nothing to SetParam and ends the same way.
    ''' </summary>
    Private Function Openbsj() As Boolean
        Dim ret As Boolean = False

        Try
            Using st As New StreamReader(strFilename)  'default：default UTF-8 
            Dim line As String = st.ReadLine()
            Do
                ''change searchsite option, fasta format, except for character changes 
                SetParam(line)
                line = st.ReadLine()
            Loop Until line Is Nothing
            End Using

            ' Success depends only on a non-empty jobname after the read.
            If jobname = "" Then ret = False Else ret = True

        Catch ex As Exception
            MsgBox("Failed to read BSJ file" & vbCrLf & ex.Message)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Example: BSJDIR "C:\Jobs\bsjdir\" and JOBNAME "s1" give "C:\Jobs\bsjdir\s1\s1" followed by
    ''' fastaext. bsjdirDirectory must end with a separator, as the defaults set in MainForm_Load
    ''' do.
    ''' </summary>
    Private Function OpenFasta() As Boolean
        Dim ret As Boolean = False
        Dim fastaname As String = bsjdirDirectory & jobname & "\" & jobname & fastaext
        Try
            Dim st As New StreamReader(fastaname)
            tbxSeq.Text = st.ReadToEnd()
            st.Close()

            ''change searchsite option, fasta format, except for character changes 
            ValidateFasta()

            ret = True
        Catch ex As Exception
            MsgBox("Failed to read FASTA file" & vbCrLf & ex.Message)
        End Try
        Return ret
    End Function

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        SaveJob()
    End Sub

    ''' <summary>
    ''' Renames the job from the chosen path and saves it there. The new job folder starts without
    ''' results.
    ''' </summary>
    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        SaveFileDialog1.Filter = FiledialogFilter
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.InitialDirectory = default_directory
        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.FileName = jobname

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            strFilename = SaveFileDialog1.FileName
            SetRootDirectory()
            jobname = GetJobname ''For naming tabpage when save as job
            Me.Text = jobname & " - BlastStation"
            If SaveJobFiles() = True Then
                UpdateRecentJob(strFilename)
                EverChanged = False
            End If
            ' Savebsj always writes the pending status, so the completed state and the results tab
            ' are dropped here.
            jobCompleted = False
            ToolBar1.Buttons(5).Enabled = False
            mnuJobView.Enabled = False
            TabControl1.SelectedTab = tpInput
            TabControl1.TabPages.Remove(tpResults)
        End If
    End Sub
    ''' <summary>
    ''' With no job name, the user is asked for a path; cancelling leaves jobname empty, which
    ''' SubmitOneJob checks. A named job is rewritten in place, with its STATUS written as pending.
    ''' </summary>
    Private Sub SaveJob()
        If jobname = "" Then
            SaveFileDialog1.Filter = FiledialogFilter
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.InitialDirectory = default_directory
            SaveFileDialog1.RestoreDirectory = True

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                strFilename = SaveFileDialog1.FileName
                jobname = GetJobname ''For naming tabpage when save as job
                Me.Text = jobname & " - BlastStation"
                If SaveJobFiles() = True Then
                    UpdateRecentJob(strFilename)
                    EverChanged = False
                End If
            End If
        Else
            If SaveJobFiles() = True Then
                UpdateRecentJob(strFilename)
                EverChanged = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' JobExists is False whenever the bsj file is missing, so a first save always reaches
    ''' CreateJobDir, which keeps folders that already exist. The bsj file is written before the
    ''' FASTA file, and a failed bsj write skips the FASTA write.
    ''' </summary>
    Private Function SaveJobFiles() As Boolean
        Dim jobdir_result As Boolean = True
        ''Create New directory ?
        If Not JobExists() Then
            jobdir_result = CreateJobDir()
        End If
        If jobdir_result = False Then
            SaveJobFiles = False
            Exit Function
        End If

        If Savebsj() Then
            If SaveFasta() Then
                Return True
            Else : Return False
            End If
        Else : Return False
        End If
    End Function

    ''' <summary>
    ''' Splits at the first "=", so a value may itself contain "=". Example: "EXPECT=1e-5" gives key
    ''' "EXPECT" and value "1e-5". Lines without "=" and unknown keys are ignored.
    ''' </summary>
    Private Sub SetParam(ByVal line As String)
        Dim keyheader As String
        Dim pos As Integer

        pos = line.IndexOf("=")
        If pos >= 0 Then
            keyheader = line.Substring(0, pos)
            Dim value As String = line.Substring(pos + 1)
            Select Case keyheader
                Case bsj_keys(0) '"JOBNAME"
                    jobname = value
                Case bsj_keys(1) '"BSJDIR"
                    bsjdirDirectory = value
                Case bsj_keys(2) '"PROGRAM"
                    programinJob = value
                    SetProgram()
                Case bsj_keys(3) '"DBNAME"
                    cbDbname_NCBI.SelectedItem = value
                Case bsj_keys(4) '"DNAGENETICCODE"
                    ' An empty value keeps the current selection.
                    If value <> "" Then cbGeneticCode.SelectedItem = value
                Case bsj_keys(5) '"SUBFROM"
                    subfrom = CInt(value)
                Case bsj_keys(6) '"SUBTO"
                    subto = CInt(value)
                Case bsj_keys(7) '"LIMIT"
                    limit = value
                Case bsj_keys(8) '"DUSTFILTER"
                    ' Only "L" turns the filter on.
                    filter = If(value = "L", 1, 0)
                Case bsj_keys(9) '"EXPECT"
                    expect = CDbl(value)
                Case bsj_keys(10) '"WORDSIZE"
                    wordsize = CInt(value)
                Case bsj_keys(11) '"MATRIX"
                    matrix = value
                Case bsj_keys(12) '"GAPCOSTS"
                    gapcosts = value
                Case bsj_keys(13) '"ADDOPTION"
                    addoption = value
                Case bsj_keys(14) '"STATUS"
                    ' CountOutput builds its path from jobname and bsjdirDirectory, so the JOBNAME
                    ' and BSJDIR lines must come before STATUS. Savebsj writes them in that order.
                    If value = statusCompleted Then
                        TabControl1.TabPages.Add(tpResults)
                        jobCompleted = True
                        ''Show Aligned sequence on result page
                        num_output = CountOutput()
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Selects the radio button for a known program name. An unknown name still becomes the current
    ''' program, and an empty one leaves program unchanged.
    ''' </summary>
    Private Sub SetProgram()
        If programinJob <> "" Then
            Select Case programinJob
                Case "blastn"
                    radBlastn_NCBI.Checked = True
                Case "blastp"
                    radBlastp_NCBI.Checked = True
                Case "blastx"
                    radBlastx_NCBI.Checked = True
                Case "tblastn"
                    radTblastn_NCBI.Checked = True
                Case "tblastx"
                    radTblastx_NCBI.Checked = True
            End Select
            program = programinJob
        End If

    End Sub

    ''' <summary>
    ''' Writes one KEY=value line per bsj_keys entry, in array order. Each index needs a Case here,
    ''' because the line ending comes only from the Case.
    ''' </summary>
    Private Function Savebsj()
        Try
            Dim st As New StreamWriter(strFilename)
            For i As Integer = 0 To bsj_keys.Length - 1
                st.Write(bsj_keys(i))
                st.Write("=")
                Select Case i
                    Case 0  'JOBNAME
                        st.WriteLine(jobname)
                    Case 1  'BSJDIR
                        st.WriteLine(bsjdirDirectory)
                    Case 2  'PROGRAM
                        st.WriteLine(program)
                    Case 3  'DATABASE
                        st.WriteLine(cbDbname_NCBI.SelectedItem)
                    Case 4  'DNAGENETICCODE
                        ' A hidden genetic-code box is saved as an empty value, and SetParam skips
                        ' that on reading.
                        If cbGeneticCode.Visible Then st.WriteLine(cbGeneticCode.SelectedItem) Else st.WriteLine()
                    Case 5  'SUBFROM
                        st.WriteLine(subfrom)
                    Case 6  'SUBTO
                        st.WriteLine(subto)
                    Case 7  'LIMIT
                        st.WriteLine(limit)
                    Case 8  'DUSTFILTER
                        If filter = 1 Then st.WriteLine("L") Else st.WriteLine()
                    Case 9 'EXPECT, 0.00001
                        st.WriteLine(expect)
                    Case 10 'WORDSIZE
                        st.WriteLine(wordsize)
                    Case 11 'MATRIX
                        st.WriteLine(matrix)
                    Case 12 'GAPCOSTS
                        st.WriteLine(gapcosts)
                    Case 13 'ADDOPTION
                        st.WriteLine(addoption)
                    Case 14 'STATUS
                        ' The status is always written as pending; per the SubmitOneJob notes,
                        ' SubmitTask rewrites it when a run ends.
                        st.WriteLine(statusPending)
                End Select
            Next
            st.Close()
            Return True
        Catch ex As Exception
            MsgBox("Failed to save bsj file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the sequence text unchanged to the path OpenFasta reads. The job folder must exist
    ''' already, which SaveJobFiles ensures before calling this.
    ''' </summary>
    Private Function SaveFasta()
        Dim fastaname As String = bsjdirDirectory & jobname & "\" & jobname & fastaext
        Try
            Dim st As New StreamWriter(fastaname)
            st.Write(tbxSeq.Text)
            st.Close()
            Return True
        Catch ex As Exception
            MsgBox("Failed to save FASTA file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the folders under bsjdirDirectory &amp; jobname and keeps any that already exist. A
    ''' failure is reported and returns False, so nothing is saved.
    ''' </summary>
    Private Function CreateJobDir() As Boolean
        Dim job_dir As String = bsjdirDirectory & jobname
        Dim OUTPUT_dir As String = job_dir & "\OUTPUT"
        Dim XML_dir As String = job_dir & "\XML"
        Dim RID_dir As String = job_dir & "\RID"
        Try
            If Not Directory.Exists(job_dir) Then
                Directory.CreateDirectory(job_dir)
            End If
            If Not Directory.Exists(OUTPUT_dir) Then
                Directory.CreateDirectory(OUTPUT_dir)
            End If
            If Not Directory.Exists(XML_dir) Then
                Directory.CreateDirectory(XML_dir)
            End If
            If Not Directory.Exists(RID_dir) Then
                Directory.CreateDirectory(RID_dir)
            End If
            Return True
        Catch ex As Exception
            MsgBox("Failed to Create Job Directories" & vbCrLf & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the bsj file, the FASTA file and all three subfolders exist. Any
    ''' missing part makes SaveJobFiles run CreateJobDir.
    ''' </summary>
    Private Function JobExists() As Boolean
        Dim fastaname As String
        Dim job_dir As String = bsjdirDirectory & jobname
        fastaname = job_dir & "\" & jobname & fastaext
        Dim OUTPUT_dir As String = job_dir & "\OUTPUT"
        Dim XML_dir As String = job_dir & "\XML"
        Dim RID_dir As String = job_dir & "\RID"

        ''At least BSJ file and FASTA file exist
        If Not File.Exists(strFilename) Then
            Return False
        End If

        If Not File.Exists(fastaname) Then
            Return False
        End If

        If Not Directory.Exists(OUTPUT_dir) Then
            Return False
        End If

        If Not Directory.Exists(XML_dir) Then
            Return False
        End If

        If Not Directory.Exists(RID_dir) Then
            Return False
        End If
        Return True
    End Function

#End Region

#Region " Job メニュー関連 "
    Private Sub btnRestart_NCBI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart_NCBI.Click
        ' Mode 1 resumes after the last query that has a result.
        SubmitOneJob(1)
    End Sub

    Private Sub mnuJobRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobRestart.Click
        SubmitOneJob(1)
    End Sub

    Private Sub mnuJobSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobSubmit.Click, btnSubmit_NCBI.Click
        SubmitOneJob(0)
    End Sub

    Private Sub btnCancel_NCBI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel_NCBI.Click, mnuJobCancel.Click
        ' The results saved so far stay, so the search can be restarted after them.
        searchThread.Abort()
        searchThread.Join()
        UpdateStatusBar(2, 2, 0)
    End Sub

    ''' <summary>
    ''' mode 0 searches every query afresh; mode 1 resumes after the last query with a result.
    ''' The job is saved first: the results go into its folder, and SubmitTask rewrites the status
    ''' line of its bsj file when the run ends.
    ''' </summary>
    Private Sub SubmitOneJob(ByVal mode As Integer)
        ' Asks before searching a completed job again. A fresh submit while Restart is enabled
        ' asks before starting over.
        If jobCompleted Then
            If MsgBox(research_text, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, program_name) <> MsgBoxResult.Yes Then Exit Sub
        ElseIf mode = 0 And btnRestart_NCBI.Enabled Then
            If MsgBox(interrupt_text, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, program_name) <> MsgBoxResult.Yes Then Exit Sub
        End If
        SaveJob()
        ' Stops when the save dialog was cancelled (no job name) or the save failed (EverChanged
        ' still True).
        If jobname = "" Or EverChanged Then Exit Sub

        ' Field names of the BLAST URL API; SubmitJob appends QUERY= after the last "&".
        Dim post As New System.Text.StringBuilder("CMD=Put&PROGRAM=" & program)
        post.Append("&DATABASE=" & System.Web.HttpUtility.UrlEncode(CStr(cbDbname_NCBI.SelectedItem)))
        ' Takes the digits inside the first parentheses of the selected item. Example: "Code (11)"
        ' sends GENETIC_CODE=11. An item without them sends an empty value.
        If cbGeneticCode.Visible Then post.Append("&GENETIC_CODE=" & Regex.Match(CStr(cbGeneticCode.SelectedItem), "\((\d+)\)").Groups(1).Value)
        If subfrom <> 0 Then post.Append("&QUERY_FROM=" & subfrom)
        If subto <> 0 Then post.Append("&QUERY_TO=" & subto)
        If limit <> "" And limit <> default_limit Then post.Append("&ENTREZ_QUERY=" & System.Web.HttpUtility.UrlEncode(limit))
        post.Append("&FILTER=" & If(filter = 1, "L", "F"))
        ' With the invariant culture, 0.001 is sent as "0.001" even where the locale uses a comma
        ' as the decimal sign.
        post.Append("&EXPECT=" & expect.ToString(System.Globalization.CultureInfo.InvariantCulture))
        post.Append("&WORD_SIZE=" & wordsize)
        If dbtype = 1 And matrix <> "" Then post.Append("&MATRIX_NAME=" & matrix)
        ' "Existence: 11 Extension: 1" is sent as "11 1".
        If dbtype = 1 And gapcosts <> "" Then post.Append("&GAPCOSTS=" & System.Web.HttpUtility.UrlEncode(Regex.Replace(gapcosts, "\D+", " ").Trim()))
        If addoption <> "" Then post.Append("&OTHER_ADVANCED=" & System.Web.HttpUtility.UrlEncode(addoption))
        post.Append("&")

        ' The results view is cleared before the run, since it will be filled again.
        TabControl1.SelectedTab = tpInput
        TabControl1.TabPages.Remove(tpResults)
        jobCompleted = False
        sbSubmitted.Text = ""
        sbError.Text = ""
        ' The Task fields are all assigned here, before the thread starts.
        Task.restart = (mode = 1)
        Task.maxQueue = maxQueue
        Task.seq = tbxSeq.Text
        Task.sbPostData = post
        Task.jobdir = bsjdirDirectory & jobname
        Task.bsjfile = strFilename
        Task.ridext = ridext
        Task.outputext = outputext
        Task.xmlext = xmlext
        Task.jobdir_rid = jobdir_rid
        Task.jobdir_output = jobdir_output
        Task.jobdir_xml = jobdir_xml
        Task.status = statusCompleted
        searchThread = New Thread(AddressOf Task.SubmitJob)
        ' As a background thread, it does not keep the process alive at exit.
        searchThread.IsBackground = True
        searchThread.Start()
    End Sub

    ''' <summary>
    ''' Number of queries, split as SubmitTask.GetDescLine splits them: each "&gt;" line starts
    ''' one, and so does a first line that is not a "&gt;" line.
    ''' </summary>
    Private Function CountFasta() As Integer
        ' Example: "ACGT", ">q2", "GG" counts 1 for the headerless first line and 1 for ">q2",
        ' giving 2. Empty text returns 0.
        Dim count As Integer = 0
        Dim sr As New StringReader(tbxSeq.Text)
        Dim line As String = sr.ReadLine()
        If line IsNot Nothing AndAlso Not line.StartsWith(">") Then count = 1
        Do Until line Is Nothing
            If line.StartsWith(">") Then count += 1
            line = sr.ReadLine()
        Loop
        sr.Close()
        Return count
    End Function

    ''' <summary>
    ''' Results are numbered from 0 in the job's OUTPUT folder, so the first missing number is
    ''' their count.
    ''' </summary>
    Private Function CountOutput() As Integer
        ' Example: outputs 0 and 1 present and 2 missing give 2. With 0 and 2 present, the count
        ' stops at 1.
        Dim n As Integer = 0
        Do While File.Exists(bsjdirDirectory & jobname & "\" & jobdir_output & "\" & n & outputext)
            n += 1
        Loop
        Return n
    End Function

    ''' <summary>
    ''' Each query, split at its "&gt;" line, is DNA when every letter is in not_dna's set, and
    ''' protein when it holds a letter that only not_protein's set has. Letters in neither set
    ''' are ignored by BLAST and only reported.
    ''' </summary>
    Private Sub ValidateFasta()
        Dim numDna As Integer = 0
        Dim numProtein As Integer = 0
        Dim invalid As Boolean = False
        Dim body As String

        ' Splitting at header lines leaves the text before the first header as its own piece.
        ' Pieces that hold only whitespace are skipped.
        For Each query As String In Regex.Split(tbxSeq.Text, "^>.*$", RegexOptions.Multiline)
            body = Regex.Replace(query.ToUpper(), "\s", "")
            If body = "" Then Continue For
            If Not Regex.IsMatch(body, not_dna) Then
                numDna += 1
            ElseIf Regex.IsMatch(Regex.Replace(body, not_protein, ""), not_dna) Then
                numProtein += 1
                If Regex.IsMatch(body, not_protein) Then invalid = True
            Else
                ' Reaching here means every non-DNA letter was one that not_protein matches, so
                ' the query counts as DNA with invalid letters.
                numDna += 1
                invalid = True
            End If
        Next

        ' A mixed sequence returns early and leaves the program buttons as they were.
        If numDna > 0 And numProtein > 0 Then
            FastaType = FastaTypeEnum.mixed
            ErrorProvider1.SetError(tbxSeq, errFastamixed)
            Exit Sub
        End If
        ' Text with no queries counts as DNA.
        Dim isDna As Boolean = (numProtein = 0)
        If invalid Then
            FastaType = FastaTypeEnum.invalidchar
            ErrorProvider1.SetError(tbxSeq, errFastainvalid)
        Else
            FastaType = If(isDna, FastaTypeEnum.dna, FastaTypeEnum.protein)
            ErrorProvider1.SetError(tbxSeq, "")
        End If

        ' Only the programs that take this kind of query stay on.
        radBlastn_NCBI.Enabled = isDna
        radBlastx_NCBI.Enabled = isDna
        radTblastx_NCBI.Enabled = isDna
        radBlastp_NCBI.Enabled = Not isDna
        radTblastn_NCBI.Enabled = Not isDna
        ' When the checked program has just been disabled, the first program of the allowed kind
        ' is selected instead.
        If isDna And (radBlastp_NCBI.Checked Or radTblastn_NCBI.Checked) Then radBlastn_NCBI.Checked = True
        If Not isDna And (radBlastn_NCBI.Checked Or radBlastx_NCBI.Checked Or radTblastx_NCBI.Checked) Then radBlastp_NCBI.Checked = True
    End Sub

#End Region

End Class
