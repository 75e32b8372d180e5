Imports System.Windows.Forms.AxHost
Imports System.Drawing.Font
Imports System.Drawing.FontFamily
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Data.SqlClient

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Dim AppReader As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Me.MainMenu = New System.Windows.Forms.MainMenu()
        Me.FileMenuItem = New System.Windows.Forms.MenuItem()
        Me.mnuFileNew = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpenJob = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpenFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileSave = New System.Windows.Forms.MenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnuFileExport = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuFilePagesetup = New System.Windows.Forms.MenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.MenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.MenuItem()
        Me.mnuFileRecOrigin = New System.Windows.Forms.MenuItem()
        Me.mnuFileRec0 = New System.Windows.Forms.MenuItem()
        Me.mnuFileRec1 = New System.Windows.Forms.MenuItem()
        Me.mnuFileRec2 = New System.Windows.Forms.MenuItem()
        Me.mnuFileRec3 = New System.Windows.Forms.MenuItem()
        Me.mnuFileSep = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.EditMenuItem = New System.Windows.Forms.MenuItem()
        Me.mnuEditUndo = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuEditCut = New System.Windows.Forms.MenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.MenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuEditSelectAll = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuEditPref = New System.Windows.Forms.MenuItem()
        Me.JobMenuItem = New System.Windows.Forms.MenuItem()
        Me.mnuJobSubmit = New System.Windows.Forms.MenuItem()
        Me.mnuJobRestart = New System.Windows.Forms.MenuItem()
        Me.mnuJobCancel = New System.Windows.Forms.MenuItem()
        Me.mnuJobView = New System.Windows.Forms.MenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.MenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuHelpSupport = New System.Windows.Forms.MenuItem()
        Me.mnuHelpRegisterSep = New System.Windows.Forms.MenuItem()
        Me.mnuHelpRegister = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.sbSubmitted = New System.Windows.Forms.StatusBarPanel()
        Me.sbFinished = New System.Windows.Forms.StatusBarPanel()
        Me.sbError = New System.Windows.Forms.StatusBarPanel()
        Me.sbMsg = New System.Windows.Forms.StatusBarPanel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOption_NCBI = New System.Windows.Forms.Button()
        Me.radTblastx_NCBI = New System.Windows.Forms.RadioButton()
        Me.radTblastn_NCBI = New System.Windows.Forms.RadioButton()
        Me.radBlastx_NCBI = New System.Windows.Forms.RadioButton()
        Me.radBlastp_NCBI = New System.Windows.Forms.RadioButton()
        Me.radBlastn_NCBI = New System.Windows.Forms.RadioButton()
        Me.cbDbname_NCBI = New System.Windows.Forms.ComboBox()
        Me.cbGeneticCode = New System.Windows.Forms.ComboBox()
        Me.btnSubmit_NCBI = New System.Windows.Forms.Button()
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.tbxSeq = New System.Windows.Forms.RichTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCancel_NCBI = New System.Windows.Forms.Button()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.btnRestart_NCBI = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.tbbNew = New System.Windows.Forms.ToolBarButton()
        Me.tbbOpen = New System.Windows.Forms.ToolBarButton()
        Me.tbbSave = New System.Windows.Forms.ToolBarButton()
        Me.tbbPrint = New System.Windows.Forms.ToolBarButton()
        Me.sep = New System.Windows.Forms.ToolBarButton()
        Me.tbbView = New System.Windows.Forms.ToolBarButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpInput = New System.Windows.Forms.TabPage()
        Me.pnlSeq = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlParameter = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tpResults = New System.Windows.Forms.TabPage()
        Me.pnlResults = New System.Windows.Forms.Panel()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.pnlGraph = New System.Windows.Forms.Panel()
        Me.tbxWheel = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pnlTrackBar = New System.Windows.Forms.Panel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.mnuFileExportOne = New System.Windows.Forms.MenuItem()
        Me.mnuFileExportAll = New System.Windows.Forms.MenuItem()
        CType(Me.sbSubmitted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbFinished, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpInput.SuspendLayout()
        Me.pnlSeq.SuspendLayout()
        Me.pnlParameter.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpResults.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGraph.SuspendLayout()
        Me.pnlTrackBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenuItem, Me.EditMenuItem, Me.JobMenuItem, Me.HelpMenuItem})
        '
        'FileMenuItem
        '
        Me.FileMenuItem.Index = 0
        Me.FileMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.MenuItem11, Me.mnuFileExport, Me.MenuItem2, Me.mnuFilePagesetup, Me.mnuFilePreview, Me.mnuFilePrint, Me.mnuFileRecOrigin, Me.mnuFileRec0, Me.mnuFileRec1, Me.mnuFileRec2, Me.mnuFileRec3, Me.mnuFileSep, Me.mnuFileExit})
        Me.FileMenuItem.Text = "ファイル(&F)"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Index = 0
        Me.mnuFileNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuFileNew.Text = "新規作成(&N)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Index = 1
        Me.mnuFileOpen.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileOpenJob, Me.mnuFileOpenFile})
        Me.mnuFileOpen.Text = "開く(&O)"
        '
        'mnuFileOpenJob
        '
        Me.mnuFileOpenJob.Index = 0
        Me.mnuFileOpenJob.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftO
        Me.mnuFileOpenJob.Text = "ジョブ(&J)"
        '
        'mnuFileOpenFile
        '
        Me.mnuFileOpenFile.Index = 1
        Me.mnuFileOpenFile.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuFileOpenFile.Text = "FATSA(&D)"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Index = 2
        Me.mnuFileSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuFileSave.Text = "上書き保存(&S)"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Enabled = False
        Me.mnuFileSaveAs.Index = 3
        Me.mnuFileSaveAs.Text = "名前を付けて保存"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 4
        Me.MenuItem11.Text = "-"
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Enabled = False
        Me.mnuFileExport.Index = 5
        Me.mnuFileExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileExportOne, Me.mnuFileExportAll})
        Me.mnuFileExport.Text = "エクスポート"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        '
        'mnuFilePagesetup
        '
        Me.mnuFilePagesetup.Enabled = False
        Me.mnuFilePagesetup.Index = 7
        Me.mnuFilePagesetup.Text = "ページ設定(&U)"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Enabled = False
        Me.mnuFilePreview.Index = 8
        Me.mnuFilePreview.Text = "印刷プレビュー(&V)"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Enabled = False
        Me.mnuFilePrint.Index = 9
        Me.mnuFilePrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuFilePrint.Text = "印刷(&P)"
        '
        'mnuFileRecOrigin
        '
        Me.mnuFileRecOrigin.Index = 10
        Me.mnuFileRecOrigin.Text = "-"
        '
        'mnuFileRec0
        '
        Me.mnuFileRec0.Index = 11
        Me.mnuFileRec0.Text = ""
        '
        'mnuFileRec1
        '
        Me.mnuFileRec1.Index = 12
        Me.mnuFileRec1.Text = ""
        '
        'mnuFileRec2
        '
        Me.mnuFileRec2.Index = 13
        Me.mnuFileRec2.Text = ""
        '
        'mnuFileRec3
        '
        Me.mnuFileRec3.Index = 14
        Me.mnuFileRec3.Text = ""
        '
        'mnuFileSep
        '
        Me.mnuFileSep.Index = 15
        Me.mnuFileSep.Text = "-"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 16
        Me.mnuFileExit.Text = "終了(&X)"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Index = 1
        Me.EditMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditUndo, Me.MenuItem7, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.MenuItem9, Me.mnuEditSelectAll, Me.MenuItem1, Me.mnuEditPref})
        Me.EditMenuItem.Text = "編集(&E)"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Index = 0
        Me.mnuEditUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuEditUndo.Text = "元に戻す(&U)"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Index = 2
        Me.mnuEditCut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuEditCut.Text = "切り取り(&T)"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Index = 3
        Me.mnuEditCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuEditCopy.Text = "コピー(&C)"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Index = 4
        Me.mnuEditPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuEditPaste.Text = "貼り付け(&P)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Index = 6
        Me.mnuEditSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuEditSelectAll.Text = "すべて選択(&L)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 7
        Me.MenuItem1.Text = "-"
        '
        'mnuEditPref
        '
        Me.mnuEditPref.Index = 8
        Me.mnuEditPref.Text = "環境設定"
        '
        'JobMenuItem
        '
        Me.JobMenuItem.Index = 2
        Me.JobMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuJobSubmit, Me.mnuJobRestart, Me.mnuJobCancel, Me.mnuJobView})
        Me.JobMenuItem.Text = "ジョブ(&J)"
        '
        'mnuJobSubmit
        '
        Me.mnuJobSubmit.Enabled = False
        Me.mnuJobSubmit.Index = 0
        Me.mnuJobSubmit.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuJobSubmit.Text = "検索開始(&S)"
        '
        'mnuJobRestart
        '
        Me.mnuJobRestart.Enabled = False
        Me.mnuJobRestart.Index = 1
        Me.mnuJobRestart.Text = "検索再開"
        '
        'mnuJobCancel
        '
        Me.mnuJobCancel.Enabled = False
        Me.mnuJobCancel.Index = 2
        Me.mnuJobCancel.Text = "検索中断"
        '
        'mnuJobView
        '
        Me.mnuJobView.Enabled = False
        Me.mnuJobView.Index = 3
        Me.mnuJobView.Text = "結果リスト表示"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Index = 3
        Me.HelpMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContents, Me.MenuItem5, Me.mnuHelpSupport, Me.mnuHelpRegisterSep, Me.mnuHelpRegister, Me.MenuItem4, Me.mnuHelpAbout})
        Me.HelpMenuItem.Text = "ヘルプ(&H)"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Index = 0
        Me.mnuHelpContents.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelpContents.Text = "ヘルプ目次(&H)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'mnuHelpSupport
        '
        Me.mnuHelpSupport.Index = 2
        Me.mnuHelpSupport.Text = "オンラインサポート(&S)"
        '
        'mnuHelpRegisterSep
        '
        Me.mnuHelpRegisterSep.Index = 3
        Me.mnuHelpRegisterSep.Text = "-"
        '
        'mnuHelpRegister
        '
        Me.mnuHelpRegister.Index = 4
        Me.mnuHelpRegister.Text = "ユーザー登録"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 5
        Me.MenuItem4.Text = "-"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 6
        Me.mnuHelpAbout.Text = "BlastStationについて(&A)"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 515)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbSubmitted, Me.sbFinished, Me.sbError, Me.sbMsg})
        Me.StatusBar1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(592, 23)
        Me.StatusBar1.TabIndex = 3
        '
        'sbSubmitted
        '
        Me.sbSubmitted.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sbFinished
        '
        Me.sbFinished.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sbError
        '
        Me.sbError.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sbMsg
        '
        Me.sbMsg.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbMsg.Width = 276
        '
        'btnOption_NCBI
        '
        Me.btnOption_NCBI.Location = New System.Drawing.Point(280, 182)
        Me.btnOption_NCBI.Name = "btnOption_NCBI"
        Me.btnOption_NCBI.Size = New System.Drawing.Size(88, 25)
        Me.btnOption_NCBI.TabIndex = 31
        Me.btnOption_NCBI.Text = "検索オプション"
        Me.ToolTip1.SetToolTip(Me.btnOption_NCBI, "検索オプションを設定します")
        '
        'radTblastx_NCBI
        '
        Me.radTblastx_NCBI.Location = New System.Drawing.Point(80, 130)
        Me.radTblastx_NCBI.Name = "radTblastx_NCBI"
        Me.radTblastx_NCBI.Size = New System.Drawing.Size(288, 26)
        Me.radTblastx_NCBI.TabIndex = 29
        Me.radTblastx_NCBI.Text = "tblastx:翻訳済みDNA配列対翻訳済みDNA配列DB"
        Me.ToolTip1.SetToolTip(Me.radTblastx_NCBI, "あなたの塩基配列を表裏合わせて６通りの読み枠で翻訳しながら、同様に翻訳された塩基配列データベースと比較します")
        '
        'radTblastn_NCBI
        '
        Me.radTblastn_NCBI.Location = New System.Drawing.Point(80, 104)
        Me.radTblastn_NCBI.Name = "radTblastn_NCBI"
        Me.radTblastn_NCBI.Size = New System.Drawing.Size(256, 26)
        Me.radTblastn_NCBI.TabIndex = 28
        Me.radTblastn_NCBI.Text = "tblastn:アミノ酸配列対翻訳済みDNA配列DB"
        Me.ToolTip1.SetToolTip(Me.radTblastn_NCBI, "あなたのアミノ酸配列に対して、塩基配列データベースを表裏合わせて６通りの読み枠で翻訳しながら比較します")
        '
        'radBlastx_NCBI
        '
        Me.radBlastx_NCBI.Location = New System.Drawing.Point(80, 78)
        Me.radBlastx_NCBI.Name = "radBlastx_NCBI"
        Me.radBlastx_NCBI.Size = New System.Drawing.Size(280, 26)
        Me.radBlastx_NCBI.TabIndex = 27
        Me.radBlastx_NCBI.Text = "blastx:翻訳済みDNA配列対アミノ酸配列DB"
        Me.ToolTip1.SetToolTip(Me.radBlastx_NCBI, "あなたの塩基配列を表裏合わせて６通りの読み枠で翻訳しながら、アミノ酸配列データベースと 比較します")
        '
        'radBlastp_NCBI
        '
        Me.radBlastp_NCBI.Location = New System.Drawing.Point(80, 52)
        Me.radBlastp_NCBI.Name = "radBlastp_NCBI"
        Me.radBlastp_NCBI.Size = New System.Drawing.Size(224, 26)
        Me.radBlastp_NCBI.TabIndex = 26
        Me.radBlastp_NCBI.Text = "blastp:アミノ酸配列対アミノ酸配列DB"
        Me.ToolTip1.SetToolTip(Me.radBlastp_NCBI, "あなたのアミノ酸配列をアミノ酸配列データベースと 比較します")
        '
        'radBlastn_NCBI
        '
        Me.radBlastn_NCBI.Location = New System.Drawing.Point(80, 26)
        Me.radBlastn_NCBI.Name = "radBlastn_NCBI"
        Me.radBlastn_NCBI.Size = New System.Drawing.Size(224, 26)
        Me.radBlastn_NCBI.TabIndex = 25
        Me.radBlastn_NCBI.Text = "blastn:DNA配列対DNA配列DB"
        Me.ToolTip1.SetToolTip(Me.radBlastn_NCBI, "あなたの塩基配列を塩基配列データベースと比較します")
        '
        'cbDbname_NCBI
        '
        Me.cbDbname_NCBI.AllowDrop = True
        Me.cbDbname_NCBI.ItemHeight = 13
        Me.cbDbname_NCBI.Items.AddRange(New Object() {"nr"})
        Me.cbDbname_NCBI.Location = New System.Drawing.Point(88, 182)
        Me.cbDbname_NCBI.Name = "cbDbname_NCBI"
        Me.cbDbname_NCBI.Size = New System.Drawing.Size(121, 21)
        Me.cbDbname_NCBI.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cbDbname_NCBI, "検索するデータベースを選んでください")
        '
        'cbGeneticCode
        '
        Me.cbGeneticCode.Items.AddRange(New Object() {"Standard (1)", "Vertebrate Mitochondrial (2)", "Yeast Mitochondrial (3)", "Mold Mitochondrial; ... (4)", "Invertebrate Mitochondrial (5)", "Ciliate Nuclear; ... (6)", "Echinoderm Mitochondrial (9)", "Euplotid Nuclear (10)", "Bacterial (11)", "Alternative Yeast Nuclear (12)", "Ascidian Mitochondrial (13)", "Flatworm Mitochondrial (14)", "Blepharisma Macronuclear (15)"})
        Me.cbGeneticCode.Location = New System.Drawing.Point(80, 217)
        Me.cbGeneticCode.Name = "cbGeneticCode"
        Me.cbGeneticCode.Size = New System.Drawing.Size(200, 21)
        Me.cbGeneticCode.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cbGeneticCode, "翻訳に使う遺伝暗号を選んでください")
        Me.cbGeneticCode.Visible = False
        '
        'btnSubmit_NCBI
        '
        Me.btnSubmit_NCBI.Enabled = False
        Me.btnSubmit_NCBI.Location = New System.Drawing.Point(136, 269)
        Me.btnSubmit_NCBI.Name = "btnSubmit_NCBI"
        Me.btnSubmit_NCBI.Size = New System.Drawing.Size(75, 25)
        Me.btnSubmit_NCBI.TabIndex = 32
        Me.btnSubmit_NCBI.Text = "検索開始"
        Me.ToolTip1.SetToolTip(Me.btnSubmit_NCBI, "検索を最初から開始します")
        '
        'btnLeft
        '
        Me.btnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(32, 35)
        Me.btnLeft.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnLeft, "２０個前の検索結果")
        '
        'btnRight
        '
        Me.btnRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(552, 0)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(32, 35)
        Me.btnRight.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnRight, "次２０個の検索結果")
        '
        'tbxSeq
        '
        Me.tbxSeq.AllowDrop = True
        Me.tbxSeq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbxSeq.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxSeq.Location = New System.Drawing.Point(0, 25)
        Me.tbxSeq.Name = "tbxSeq"
        Me.tbxSeq.Size = New System.Drawing.Size(584, 134)
        Me.tbxSeq.TabIndex = 5
        Me.tbxSeq.Text = ""
        Me.ToolTip1.SetToolTip(Me.tbxSeq, "検索配列を入力してください")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 25)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "プログラム"
        Me.ToolTip1.SetToolTip(Me.Label6, "使用するプログラムを選んでください")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 25)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "データベース"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "検索するデータベースを選んでください")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 217)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "遺伝暗号"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "翻訳に使う遺伝暗号を選んでください")
        Me.Label2.Visible = False
        '
        'btnCancel_NCBI
        '
        Me.btnCancel_NCBI.Enabled = False
        Me.btnCancel_NCBI.Location = New System.Drawing.Point(328, 269)
        Me.btnCancel_NCBI.Name = "btnCancel_NCBI"
        Me.btnCancel_NCBI.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel_NCBI.TabIndex = 33
        Me.btnCancel_NCBI.Text = "検索中断"
        Me.ToolTip1.SetToolTip(Me.btnCancel_NCBI, "検索を中断します")
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrackBar1.Location = New System.Drawing.Point(32, 0)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(520, 35)
        Me.TrackBar1.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "表示するデータを選んでください")
        '
        'btnRestart_NCBI
        '
        Me.btnRestart_NCBI.Enabled = False
        Me.btnRestart_NCBI.Location = New System.Drawing.Point(232, 269)
        Me.btnRestart_NCBI.Name = "btnRestart_NCBI"
        Me.btnRestart_NCBI.TabIndex = 34
        Me.btnRestart_NCBI.Text = "検索再開"
        Me.ToolTip1.SetToolTip(Me.btnRestart_NCBI, "中断した検索を再開します")
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 54)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Silver
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNew, Me.tbbOpen, Me.tbbSave, Me.tbbPrint, Me.sep, Me.tbbView})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(592, 28)
        Me.ToolBar1.TabIndex = 5
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.ToolTipText = "新規作成"
        '
        'tbbOpen
        '
        Me.tbbOpen.ImageIndex = 1
        Me.tbbOpen.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbOpen.ToolTipText = "ジョブを開く"
        '
        'tbbSave
        '
        Me.tbbSave.Enabled = False
        Me.tbbSave.ImageIndex = 2
        Me.tbbSave.ToolTipText = "上書き保存"
        '
        'tbbPrint
        '
        Me.tbbPrint.Enabled = False
        Me.tbbPrint.ImageIndex = 3
        Me.tbbPrint.ToolTipText = "印刷"
        '
        'sep
        '
        Me.sep.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbView
        '
        Me.tbbView.Enabled = False
        Me.tbbView.ImageIndex = 4
        Me.tbbView.ToolTipText = "結果リスト表示"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpInput)
        Me.TabControl1.Controls.Add(Me.tpResults)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(592, 487)
        Me.TabControl1.TabIndex = 6
        '
        'tpInput
        '
        Me.tpInput.BackColor = System.Drawing.SystemColors.Control
        Me.tpInput.Controls.Add(Me.pnlSeq)
        Me.tpInput.Controls.Add(Me.pnlParameter)
        Me.tpInput.Location = New System.Drawing.Point(4, 22)
        Me.tpInput.Name = "tpInput"
        Me.tpInput.Size = New System.Drawing.Size(584, 461)
        Me.tpInput.TabIndex = 0
        Me.tpInput.Text = "入力データ"
        '
        'pnlSeq
        '
        Me.pnlSeq.AllowDrop = True
        Me.pnlSeq.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeq.Controls.Add(Me.tbxSeq)
        Me.pnlSeq.Controls.Add(Me.Label1)
        Me.pnlSeq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSeq.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeq.Name = "pnlSeq"
        Me.pnlSeq.Size = New System.Drawing.Size(584, 159)
        Me.pnlSeq.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(584, 25)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "配列データ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlParameter
        '
        Me.pnlParameter.AllowDrop = True
        Me.pnlParameter.AutoScroll = True
        Me.pnlParameter.AutoScrollMinSize = New System.Drawing.Size(0, 279)
        Me.pnlParameter.Controls.Add(Me.btnRestart_NCBI)
        Me.pnlParameter.Controls.Add(Me.btnCancel_NCBI)
        Me.pnlParameter.Controls.Add(Me.btnOption_NCBI)
        Me.pnlParameter.Controls.Add(Me.radTblastx_NCBI)
        Me.pnlParameter.Controls.Add(Me.radTblastn_NCBI)
        Me.pnlParameter.Controls.Add(Me.radBlastx_NCBI)
        Me.pnlParameter.Controls.Add(Me.radBlastp_NCBI)
        Me.pnlParameter.Controls.Add(Me.radBlastn_NCBI)
        Me.pnlParameter.Controls.Add(Me.Label6)
        Me.pnlParameter.Controls.Add(Me.cbDbname_NCBI)
        Me.pnlParameter.Controls.Add(Me.Label5)
        Me.pnlParameter.Controls.Add(Me.GroupBox1)
        Me.pnlParameter.Controls.Add(Me.btnSubmit_NCBI)
        Me.pnlParameter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlParameter.Location = New System.Drawing.Point(0, 159)
        Me.pnlParameter.Name = "pnlParameter"
        Me.pnlParameter.Size = New System.Drawing.Size(584, 302)
        Me.pnlParameter.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbGeneticCode)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 251)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索パラメータ"
        '
        'tpResults
        '
        Me.tpResults.BackColor = System.Drawing.SystemColors.Control
        Me.tpResults.Controls.Add(Me.pnlResults)
        Me.tpResults.Location = New System.Drawing.Point(4, 22)
        Me.tpResults.Name = "tpResults"
        Me.tpResults.Size = New System.Drawing.Size(584, 461)
        Me.tpResults.TabIndex = 1
        Me.tpResults.Text = "検索結果"
        Me.tpResults.Visible = False
        '
        'pnlResults
        '
        Me.pnlResults.AllowDrop = True
        Me.pnlResults.Controls.Add(Me.DataGrid1)
        Me.pnlResults.Controls.Add(Me.Splitter2)
        Me.pnlResults.Controls.Add(Me.pnlGraph)
        Me.pnlResults.Controls.Add(Me.PictureBox2)
        Me.pnlResults.Controls.Add(Me.pnlTrackBar)
        Me.pnlResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResults.Location = New System.Drawing.Point(0, 0)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(584, 461)
        Me.pnlResults.TabIndex = 1
        '
        'DataGrid1
        '
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(0, 374)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.Size = New System.Drawing.Size(584, 87)
        Me.DataGrid1.TabIndex = 9
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 371)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(584, 3)
        Me.Splitter2.TabIndex = 8
        Me.Splitter2.TabStop = False
        '
        'pnlGraph
        '
        Me.pnlGraph.AutoScroll = True
        Me.pnlGraph.Controls.Add(Me.tbxWheel)
        Me.pnlGraph.Controls.Add(Me.PictureBox1)
        Me.pnlGraph.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGraph.Location = New System.Drawing.Point(0, 100)
        Me.pnlGraph.Name = "pnlGraph"
        Me.pnlGraph.Size = New System.Drawing.Size(584, 271)
        Me.pnlGraph.TabIndex = 7
        '
        'tbxWheel
        '
        Me.tbxWheel.BackColor = System.Drawing.SystemColors.Control
        Me.tbxWheel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbxWheel.Font = New System.Drawing.Font("Arial", 2.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxWheel.ForeColor = System.Drawing.SystemColors.Control
        Me.tbxWheel.Location = New System.Drawing.Point(0, 0)
        Me.tbxWheel.Name = "tbxWheel"
        Me.tbxWheel.ReadOnly = True
        Me.tbxWheel.Size = New System.Drawing.Size(2, 4)
        Me.tbxWheel.TabIndex = 1
        Me.tbxWheel.Text = ""
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Location = New System.Drawing.Point(0, 35)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(584, 65)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'pnlTrackBar
        '
        Me.pnlTrackBar.Controls.Add(Me.TrackBar1)
        Me.pnlTrackBar.Controls.Add(Me.btnLeft)
        Me.pnlTrackBar.Controls.Add(Me.btnRight)
        Me.pnlTrackBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTrackBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrackBar.Name = "pnlTrackBar"
        Me.pnlTrackBar.Size = New System.Drawing.Size(584, 35)
        Me.pnlTrackBar.TabIndex = 0
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(154, 203)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'mnuFileExportOne
        '
        Me.mnuFileExportOne.Index = 0
        Me.mnuFileExportOne.Text = "表示中検索結果"
        '
        'mnuFileExportAll
        '
        Me.mnuFileExportAll.Index = 1
        Me.mnuFileExportAll.Text = "全検索結果"
        '
        'MainForm
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 538)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(600, 510)
        Me.Name = "MainForm"
        Me.ShowInTaskbar = CType(AppReader.GetValue("MainForm.ShowInTaskbar", GetType(System.Boolean)), Boolean)
        Me.Text = program_name
        CType(Me.sbSubmitted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbFinished, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpInput.ResumeLayout(False)
        Me.pnlSeq.ResumeLayout(False)
        Me.pnlParameter.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tpResults.ResumeLayout(False)
        Me.pnlResults.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGraph.ResumeLayout(False)
        Me.pnlTrackBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
