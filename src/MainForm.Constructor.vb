' Builds the main window and restores the user's last layout and preferences. Each setting is read
' from a per-user registry key when that key exists, with the application's config file supplying
' the default. Window bounds, graph panel height, the maximized flag, the queue limit and three
' font choices are stored into form members. Up to four recent job paths then fill the File menu,
' and any empty slots are removed. Last, the toolbar's open dropdown is built and a SubmitTask is
' created, with its status-bar event routed back to this form.
#Region " Imports "

Imports System.IO
Imports System.IO.Path
Imports System.Drawing.Drawing2D

Imports Microsoft.Win32

#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Private hsp(1) As HighScoringPair
    ''' <summary>
    ''' NCBI nucleotide database names; several of them, such as "nr", "pat" and "pdb", also appear
    ''' in the protein list below.
    ''' </summary>
    Private dnadbname_NCBI() As String = {"nr", "refseq_rna", "refseq_genomic", "est", "est_human", "est_mouse", "est_others", "gss", "htgs", "pat", "pdb", "month", "alu_repeats", "dbsts", "chromosome", "wgs", "env_nt"}
    Private proteindbname_NCBI() As String = {"nr", "refseq", "swissprot", "pat", "pdb", "env_nr", "month"}
    ''' <summary>
    ''' Nine shared system brushes from Brushes, so this form must not dispose them.
    ''' </summary>
    Private barColor() As Brush = {Brushes.Green, Brushes.LimeGreen, Brushes.LightBlue, Brushes.Gray, Brushes.Brown, Brushes.Salmon, Brushes.SandyBrown, Brushes.MediumPurple, Brushes.Crimson}
    Private CurrPage As Integer = 0
    Private growPageNum As Integer = 0
    Private rowPageNum As Integer = 0
    Private colPageNum As Integer = 0
    Private trackbarBegin As Integer = 0
    ''' <summary>
    ''' Four slots, 0 to 3, matching the registry values File0 to File3 and the menu items
    ''' mnuFileRec0 to mnuFileRec3.
    ''' </summary>
    Private recentJobs(3) As String
    ''' <summary>
    ''' Starts at -1, which is outside every zero-based index.
    ''' </summary>
    Private CurrentSelection As Integer = -1
    Private CurrentLink As Integer = -1
    Private jobname As String = ""
    Private EverChanged As Boolean = False
    ''' <summary>
    ''' Fifteen setting keys; the second is the bsjdir_directory constant rather than a literal.
    ''' </summary>
    Private bsj_keys() As String = {"jobname", bsjdir_directory, "program", "database", "genetic_code", "from", "to", "limit", "filter", "expect", "word_size", "matrix_name", "gapcosts", "adv_options", "status"}
    Private _subfrom As Integer = default_subfrom
    Private _subto As Integer = default_subto
    Private _limit As String = default_limit
    Private _expect As Double = default_expect
    ''' <summary>
    ''' The word size starts at the DNA default; only _gapcosts starts as an empty string instead of
    ''' a named default.
    ''' </summary>
    Private _wordsize As Integer = default_wordsize_dna
    Private _matrix As String = default_matrix
    Private _gapcosts As String = ""
    Private _filter As Integer = default_filter
    Private _addoption As String = default_option

#Region " Windows Fomrs Designerによる管理コード "

    Public Sub New()
        MyBase.New()

        '	InitializeComponent() の後に初期化を追加してください。
        InitializeComponent()
        ' Mono measures the form's font wider than the designer's 5 x 13 base, so autoscaling would
        ' enlarge the bounds restored below at every start; the designer's layout is kept as is.
        Me.AutoScale = False


        'Add any initialization after the InitializeComponent() call
        Dim Key As Microsoft.Win32.RegistryKey
        Dim Settings As System.Configuration.AppSettingsReader

        '1.前回の設定を読み込む
        Key = Registry.CurrentUser.OpenSubKey(property_registry, False)
        ' AppSettingsReader.GetValue throws when a key is absent from appSettings, so the config
        ' file must define every key read below.
        Settings = New System.Configuration.AppSettingsReader

        '前回と同じ場所に配置
        Me.StartPosition = FormStartPosition.Manual

        Dim locX As Integer
        Dim locY As Integer
        ' Key is Nothing when the registry key has never been written, for example on a first run,
        ' and then only config values are used.
        If Not (Key Is Nothing) Then

            ' The config value is evaluated before the registry lookup, so it is read even when
            ' the registry has the value. Registry value names drop the dot used in config keys,
            ' e.g. MainFormX versus MainForm.X.
            locX = Key.GetValue("MainFormX", CInt(Settings.GetValue("MainForm.X", GetType(System.Int32))))
            locY = Key.GetValue("MainFormY", CInt(Settings.GetValue("MainForm.Y", GetType(System.Int32))))
        Else

            locX = CInt(Settings.GetValue("MainForm.X", GetType(System.Int32)))
            locY = CInt(Settings.GetValue("MainForm.Y", GetType(System.Int32)))
        End If
        ' This only takes effect because StartPosition was set to Manual above.
        Me.Location = New System.Drawing.Point(locX, locY)

        Dim sizeX As Integer
        Dim sizeY As Integer
        If Not (Key Is Nothing) Then

            sizeX = Key.GetValue("MainFormW", CInt(Settings.GetValue("MainForm.W", GetType(System.Int32))))
            sizeY = Key.GetValue("MainFormH", CInt(Settings.GetValue("MainForm.H", GetType(System.Int32))))
        Else

            sizeX = CInt(Settings.GetValue("MainForm.W", GetType(System.Int32)))
            sizeY = CInt(Settings.GetValue("MainForm.H", GetType(System.Int32)))
        End If
        Me.Size = New System.Drawing.Size(sizeX, sizeY)


        Dim graphH As Integer
        If Not (Key Is Nothing) Then

            graphH = Key.GetValue("pnlGraphH", CInt(Settings.GetValue("pnlGraph.H", GetType(System.Int32))))
        Else

            graphH = CInt(Settings.GetValue("pnlGraph.H", GetType(System.Int32)))
        End If
        ' Restored before WindowState is applied, so the saved height is set on the normal-size
        ' layout.
        pnlGraph.Height = graphH


        Dim maxWindow As Integer
        If Not (Key Is Nothing) Then

            maxWindow = Key.GetValue("MainFormMax", CInt(Settings.GetValue("MainForm.Max", GetType(System.Int32))))
        Else

            maxWindow = CInt(Settings.GetValue("MainForm.Max", GetType(System.Int32)))
        End If

        ' Only the value 1 maximizes; any other value keeps the restored location and size.
        If maxWindow = 1 Then

            Me.WindowState = FormWindowState.Maximized
        End If

        Dim maxqueue_ As Integer
        If Not (Key Is Nothing) Then

            maxqueue_ = Key.GetValue("maxQueue", CInt(Settings.GetValue("maxQueue", GetType(System.Int32))))
        Else

            maxqueue_ = CInt(Settings.GetValue("maxQueue", GetType(System.Int32)))
        End If
        maxQueue = maxqueue_


        Dim face As String
        Dim fontSize As Integer
        If Not (Key Is Nothing) Then

            face = Key.GetValue("fastaFontface", CStr(Settings.GetValue("fastaFont.face", GetType(System.String))))
            fontSize = Key.GetValue("fastaFontsize", CInt(Settings.GetValue("fastaFont.size", GetType(System.Int32))))
        Else

            face = CStr(Settings.GetValue("fastaFont.face", GetType(System.String)))
            fontSize = CInt(Settings.GetValue("fastaFont.size", GetType(System.Int32)))
        End If
        ' Only the face name and size are kept here; no Font object is created in this
        ' constructor.
        fastaFontface = face
        fastaFontsize = fontSize

        Dim graphFace As String
        Dim graphSize As Integer
        If Not (Key Is Nothing) Then

            graphFace = Key.GetValue("graphFontface", CStr(Settings.GetValue("graphFont.face", GetType(System.String))))
            graphSize = Key.GetValue("graphFontsize", CInt(Settings.GetValue("graphFont.size", GetType(System.Int32))))
        Else

            graphFace = CStr(Settings.GetValue("graphFont.face", GetType(System.String)))
            graphSize = CInt(Settings.GetValue("graphFont.size", GetType(System.Int32)))
        End If
        graphFontface = graphFace
        graphFontsize = graphSize

        Dim tableFace As String
        Dim tableSize As Integer
        If Not (Key Is Nothing) Then

            tableFace = Key.GetValue("tableFontface", CStr(Settings.GetValue("tableFont.face", GetType(System.String))))
            tableSize = Key.GetValue("tableFontsize", CInt(Settings.GetValue("tableFont.size", GetType(System.Int32))))
        Else

            tableFace = CStr(Settings.GetValue("tableFont.face", GetType(System.String)))
            tableSize = CInt(Settings.GetValue("tableFont.size", GetType(System.Int32)))
        End If
        tableFontface = tableFace
        tableFontsize = tableSize

        ' Closed before the same variable is reused to open the recent-jobs key.
        If Not (Key Is Nothing) Then Key.Close()

        '2.最近のジョブ群を取得する
        Key = Registry.CurrentUser.OpenSubKey(recent_registry, False)
        ' Counts the non-empty entries, which decides below whether the separator stays.
        Dim numRecent As Integer = 0
        If Not (Key Is Nothing) Then

            For i As Integer = 0 To 3
                Dim valueName As String = "File" & i
                Dim ofile As String = Key.GetValue(valueName)
                ' A missing value comes back as Nothing and is turned into "", so recentJobs never
                ' holds Nothing.
                If ofile Is Nothing Then ofile = ""

                recentJobs(i) = ofile

                If ofile <> "" Then

                    Select Case i
                        Case 0

                            mnuFileRec0.Enabled = True
                            ' TrimRecentJobPath receives the one-based menu number, so slot 0 is
                            ' shown as entry 1.
                            mnuFileRec0.Text = TrimRecentJobPath(1, ofile)
                        Case 1

                            mnuFileRec1.Enabled = True
                            mnuFileRec1.Text = TrimRecentJobPath(2, ofile)
                        Case 2

                            mnuFileRec2.Enabled = True
                            mnuFileRec2.Text = TrimRecentJobPath(3, ofile)
                        Case 3

                            mnuFileRec3.Enabled = True
                            mnuFileRec3.Text = TrimRecentJobPath(4, ofile)
                    End Select
                    numRecent += 1
                Else

                    Select Case i
                        Case 0

                            ' An empty slot's item is taken out of the File menu, not just
                            ' disabled. For example, with only File0 set, items 1 to 3 are
                            ' removed.
                            FileMenuItem.MenuItems.Remove(mnuFileRec0)
                        Case 1
                            FileMenuItem.MenuItems.Remove(mnuFileRec1)
                        Case 2
                            FileMenuItem.MenuItems.Remove(mnuFileRec2)
                        Case 3
                            FileMenuItem.MenuItems.Remove(mnuFileRec3)
                    End Select
                End If
            Next
            Key.Close()
        Else

            'メニューに登録されていない場合は削除
            FileMenuItem.MenuItems.Remove(mnuFileRec0)
            ' With no registry key, all four recent items are removed and numRecent stays 0.
            FileMenuItem.MenuItems.Remove(mnuFileRec1)
            FileMenuItem.MenuItems.Remove(mnuFileRec2)
            FileMenuItem.MenuItems.Remove(mnuFileRec3)
        End If

        ' The separator goes when no recent entry remains, whether the key is missing or all four
        ' values are empty.
        If numRecent = 0 Then

            FileMenuItem.MenuItems.Remove(mnuFileSep)
        End If

        '3.ToolBarのサブメニューを編集
        Dim subMenu As New ContextMenu
        ' These menu items are created in code, so their Text and Shortcut are set here rather
        ' than by the designer.
        Me.mnuToolbarOpenJob = New MenuItem
        Me.mnuToolbarOpenFile = New MenuItem

        mnuToolbarOpenJob.Text = "ジョブを開く"
        mnuToolbarOpenJob.Shortcut = Shortcut.CtrlShiftO
        mnuToolbarOpenFile.Text = "FASTAファイルを開く"
        mnuToolbarOpenFile.Shortcut = Shortcut.CtrlO

        subMenu.MenuItems.Add(mnuToolbarOpenJob)
        subMenu.MenuItems.Add(mnuToolbarOpenFile)
        ' Buttons.Item(1) is the second toolbar button; a ToolBarButton shows its DropDownMenu
        ' only when its Style is DropDownButton.
        ToolBar1.Buttons.Item(1).DropDownMenu = subMenu

        'Add the 'UpdateStatusBar' as an event handler for the 'UpdateSB' event
        ' of the 'Task' object.
        Task = New SubmitTask()
        ' Task must exist before the handler is attached; later UpdateSB events then call
        ' UpdateStatusBar on this form.
        AddHandler Task.UpdateSB, AddressOf Me.UpdateStatusBar

    End Sub

    'フォームがコンポーネントをクリーンアップしているオーバーロードは dispose を削除します。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call; the components container is
        ' released only then.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form cleanup runs in both cases.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
