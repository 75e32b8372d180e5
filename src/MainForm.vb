' Holds the declared state of the main window of a BLAST search client; no procedures are declared
' here. It covers the designer-created controls, registry key paths, BLAST XML element names,
' drawing and printing geometry, job file extensions and folder names, and the Japanese
' user-facing texts. It also covers NCBI parameter defaults and the runtime fields for the loaded
' job and its results. The result fields are grouped by source: XMLdoc and strFilename for the job
' document, thirteen XmlNodeList fields named after the Hit_ and Hsp_ tag constants, and
' alignTable, the page counters and searchThread for display, printing and background searching.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Security.Cryptography
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' WithEvents lets procedures bind to these controls' events through Handles clauses, and
    ''' reassigning a field moves those bindings to the new object.
    ''' </summary>
    Friend WithEvents radTblastn_NCBI As System.Windows.Forms.RadioButton
    Friend WithEvents mnuToolbarOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolbarOpenJob As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExportAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExportOne As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpRegisterSep As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJobRestart As System.Windows.Forms.MenuItem
    Friend WithEvents btnRestart_NCBI As System.Windows.Forms.Button
    Friend WithEvents mnuHelpSupport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileRecOrigin As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.MenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents mnuFileExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditPref As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbxSeq As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlSeq As System.Windows.Forms.Panel
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tbxWheel As System.Windows.Forms.TextBox
    Friend WithEvents pnlGraph As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents pnlTrackBar As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents FileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents EditMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents JobMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents sep As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditUndo As System.Windows.Forms.MenuItem
    Friend WithEvents tbbView As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuEditCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.MenuItem
    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents mnuEditPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents tpResults As System.Windows.Forms.TabPage
    Friend WithEvents mnuEditSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuFileOpenJob As System.Windows.Forms.MenuItem
    Friend WithEvents btnSubmit_NCBI As System.Windows.Forms.Button
    Friend WithEvents mnuFileOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJobSubmit As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuFilePrint As System.Windows.Forms.MenuItem
    Friend WithEvents cbGeneticCode As System.Windows.Forms.ComboBox
    Friend WithEvents mnuFilePagesetup As System.Windows.Forms.MenuItem
    Friend WithEvents sbMsg As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbSubmitted As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbFinished As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuJobCancel As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents sbError As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents cbDbname_NCBI As System.Windows.Forms.ComboBox
    Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJobView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileRec0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileRec1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mnuFileRec3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileRec2 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents radBlastn_NCBI As System.Windows.Forms.RadioButton
    Friend WithEvents tbbOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpInput As System.Windows.Forms.TabPage
    Friend WithEvents radBlastp_NCBI As System.Windows.Forms.RadioButton
    Friend WithEvents pnlParameter As System.Windows.Forms.Panel
    Friend WithEvents btnCancel_NCBI As System.Windows.Forms.Button
    Friend WithEvents radBlastx_NCBI As System.Windows.Forms.RadioButton
    Friend WithEvents btnOption_NCBI As System.Windows.Forms.Button
    Friend WithEvents radTblastx_NCBI As System.Windows.Forms.RadioButton

#End Region

#Region "Variables"

    'Preferences Registry
    Private Const property_registry As String = "Software\BraviRa\BlastStation\Property"
    'Recent File List Registry
    Private Const recent_registry As String = "Software\BraviRa\BlastStation\Recent File List"
    'License Registry
    Private Const license_registry As String = "Software\BraviRa\BlastStation\License"

    'Components
    Private components As System.ComponentModel.IContainer

    'Mutex
    Private Const mutexAppName As String = "BlastStationBraviRa20041220"
    ''' <summary>
    ''' Shared, so one Mutex reference exists per process however many forms are created; it is
    ''' declared under the same heading as mutexAppName.
    ''' </summary>
    Shared _mutex As Mutex

#Region "Search Result"

    'Constants(XML tag)
    'query
    Private Const XML_qdeftag As String = "BlastOutput_query-def"
    ''' <summary>
    ''' These strings are element names from NCBI BLAST XML output and must match its spelling and
    ''' hyphens exactly, because XML element names are case-sensitive.
    ''' </summary>
    Private Const XML_qlentag As String = "BlastOutput_query-len"

    'Hit
    Private Const XML_IDtag As String = "Hit_id"
    ''' <summary>
    ''' Hit-level elements occur once per database hit, so lists built from them have one entry per
    ''' hit.
    ''' </summary>
    Private Const XML_deftag As String = "Hit_def"
    Private Const XML_acctag As String = "Hit_accession"
    Private Const XML_lentag As String = "Hit_len"

    'HSP
    Private Const XML_HSPnumtag As String = "Hsp_num"
    ''' <summary>
    ''' HSP-level elements occur once per high-scoring pair, and one hit can contain several, each
    ''' numbered by Hsp_num starting at 1 within that hit.
    ''' </summary>
    Private Const XML_HSPbscoretag As String = "Hsp_bit-score"
    Private Const XML_HSPevaluetag As String = "Hsp_evalue"
    Private Const XML_HSPidenttag As String = "Hsp_identity"
    Private Const XML_HSPaligntag As String = "Hsp_align-len"
    ''' <summary>
    ''' From/to positions in BLAST XML are 1-based and inclusive; on a reverse-strand nucleotide
    ''' match the hit-from value is larger than hit-to.
    ''' </summary>
    Private Const XML_HSPQfrom As String = "Hsp_query-from"
    Private Const XML_HSPQto As String = "Hsp_query-to"
    Private Const XML_HSPHfrom As String = "Hsp_hit-from"
    Private Const XML_HSPHto As String = "Hsp_hit-to"


    ' Constants concerning printing
    Private Const headerspace As Integer = 30 ' the size of the header, in pixels
    ''' <summary>
    ''' Printing geometry in pixels, kept separate from the on-screen values below so printed and
    ''' displayed layouts can differ.
    ''' </summary>
    Private Const printlinespace As Integer = 20 ' the height of alignment, in pixels
    Private Const printlinewidth As Integer = 4 ' thickness of bars for printing, in pixels
    Private Const printrightmargin As Integer = 50  ' the margin for the right side

    'Constants
    Private Const QHeight As Integer = 60   'height of QBar
    ''' <summary>
    ''' The track bar and scroll bar both reserve 20 pixels of width.
    ''' </summary>
    Private Const trackbarWidth As Integer = 20
    Private Const scrollbarWidth As Integer = 20

    'Constants about alignment of diagram and hit table
    Private Const IDwidth As Integer = 150  'width of hit ID cell in DGblast


    'Constants which decides graphical parameter
    Private Const linespace As Integer = 20 '20 pixcels
    ''' <summary>
    ''' Each alignment bar is 6 pixels thick on a 20-pixel line pitch, which leaves 14 pixels
    ''' between neighbouring bars.
    ''' </summary>
    Private Const linewidth As Integer = 6
    Private Const topmargin As Integer = 10
    Private Const rightmargin As Integer = 40
    Private Const leftmargin As Integer = 10

    'Constants 
    Private Const nohits_text As String = "似ている配列は見つかりませんでした"

    'Hidden Constants
    'Constant which decides gradation of colorbar
    Private Const colorbarwidth As Integer = 15
    ''' <summary>
    ''' Caption shown with the colour bar whose gradation width is set by colorbarwidth.
    ''' </summary>
    Private Const colorbarStr As String = "Identity (%)"

    'Constants (about label tip)
    Private Const grpLinkTip As String = "クリックするとEntrezデータを表示します"
    ''' <summary>
    ''' Tooltip texts for the graph: one for opening Entrez data on click, one for highlighting the
    ''' matching table row.
    ''' </summary>
    Private Const grpBarTip As String = "クリックすると表の該当するデータをハイライトします"
    Private Const grpNoTip As String = ""

#End Region

    'Constants
    Private Const menuWidth As Integer = 40
    ''' <summary>
    ''' Extensions for the job file and the files a job produces; each includes its leading dot so
    ''' it can be appended to a base name directly.
    ''' </summary>
    Private Const bsjext As String = ".bsj"
    Private Const fastaext As String = ".fasta"
    Private Const ridext As String = ".rid"
    Private Const outputext As String = ".html"
    Private Const xmlext As String = ".xml"

    'Job directories
    Private Const jobdir_rid As String = "RID"
    Private Const jobdir_output As String = "OUTPUT"
    Private Const jobdir_xml As String = "XML"

    'Main direcitories
    Private Const bsjhome As String = "BlastStation Jobs"
    ''' <summary>
    ''' Folder names under the job home folder that separate job files from their per-job data
    ''' folders.
    ''' </summary>
    Private Const bsj_directory As String = "bsj"
    Private Const bsjdir_directory As String = "bsjdir"

    'Status
    Private Const statusPending As String = "Pending"
    ''' <summary>
    ''' Status values stay in English, unlike the Japanese display messages, so stored and compared
    ''' values do not depend on the UI language.
    ''' </summary>
    Private Const statusCompleted As String = "Completed"

    'Messages
    Private Const sbmRunning As String = "　　検索中..."
    ''' <summary>
    ''' Each running-state message starts with two full-width spaces as padding inside its status
    ''' bar panel.
    ''' </summary>
    Private Const sbmCompleted As String = "　　検索完了"
    Private Const sbmCancelled As String = "　　検索は中断されました"
    Private Const sbmInterrupted As String = "　　これは中断されたジョブです。検索は再開できます。"
    Private Const sbmSubmitted As String = "投入済み"
    Private Const sbmFinished As String = "検索終了"
    Private Const sbmError As String = "エラー"

    ''' <summary>
    ''' vbCrLf splits each error text into two lines when shown in a message box.
    ''' </summary>
    Private Const errFastamixed As String = "DNAとアミノ酸のデータが混ざっています。" & vbCrLf & "二つ以上のジョブに分けてください。"
    Private Const errFastainvalid As String = "正しくない文字がデータに含まれていますが" & vbCrLf & "BLASTは正しくない文字を無視して実行します。"
    Private Const errInvalidjob As String = "正しくないジョブファイルを読み込もうとしました。"

    'Links
    Private Const Entrez As String = "http://www.ncbi.nlm.nih.gov/entrez/query.fcgi?cmd=Retrieve"
    ''' <summary>
    ''' Entrez already carries cmd=Retrieve, so any further query parameters must be appended with
    ''' an ampersand, not a question mark.
    ''' </summary>
    Private Const SupportJ As String = "http://www.support-site.example/ja/support.html"

    'Program Name
    Private Const program_name As String = "BlastStation"

    ''' <summary>
    ''' Default title for a job that has not yet been saved under a file name.
    ''' </summary>
    Private Const newjobname As String = "新規ジョブ"

    'File dialog constants
    Private Const asksave_text As String = "変更を保存しますか？"
    ''' <summary>
    ''' Prompt texts covering unsaved changes, re-running a completed or interrupted search, a
    ''' search still running at exit, and a search that has finished.
    ''' </summary>
    Private Const research_text As String = "検索は完了しています。再検索しますか？"
    Private Const interrupt_text As String = "検索は前回中断されています。最初から検索し直しますか？"
    Private Const searching_text As String = "検索中です。検索を中断してからプログラムを終了してください。"
    Private Const done_text As String = "検索は終了しました。検索結果を表示しますか？"

    ''' <summary>
    ''' File dialog filter in the description|pattern form, restricting the dialogs to .bsj job
    ''' files.
    ''' </summary>
    Private Const FiledialogFilter As String = "BlastStation Job (*.bsj)|*.bsj"

    'NCBI Default
    Public Const default_subfrom As Integer = 0
    ''' <summary>
    ''' Public so other types can reset parameters to these values.
    ''' </summary>
    Public Const default_subto As Integer = 0
    Public Const default_limit As String = "All organisms"
    ''' <summary>
    ''' An expect value of 10, word sizes of 11 for nucleotide and 3 for protein searches, and
    ''' BLOSUM62 match the standard NCBI BLAST defaults.
    ''' </summary>
    Public Const default_expect As Double = 10
    Public Const default_wordsize_dna As Integer = 11
    Public Const default_wordsize_p As Integer = 3
    Public Const default_matrix As String = "BLOSUM62"
    Public Const default_filter As Integer = 1
    Public Const default_option As String = ""

    'DB name restriction to non ambiguous DNA
    Private Const not_dna As String = "[^AGCTURYMKWSBDHVN\*-]"

    'DB name restriction to proteins
    Private Const not_protein As String = "[^ARNDCQEGHILKMFPSTWYVBZX_\*-]"

    'Types of Databases
    Public [Type] As DbTypeEnum

    ''' <summary>
    ''' Public, like [Type], so other types can read the kind of sequence data detected.
    ''' </summary>
    Public FastaType As FastaTypeEnum

    Private default_directory As String

    ' Variables that decide the splitting in the printing function
    Private gNumPagesRow As Integer
    ''' <summary>
    ''' Print-splitting counters: how many pages the output spans per row and per column.
    ''' </summary>
    Private NumPagesRow As Integer
    Private NumPagesCol As Integer

    ''' <summary>
    ''' Table of alignment rows used for display; num_output is kept alongside it.
    ''' </summary>
    Private alignTable As DataTable
    Private num_output As Integer

    'Graphic parameter
    Private grplastTip As String

    ''' <summary>
    ''' Tracks whether the current job's search has finished, which the re-search and show-results
    ''' prompts depend on.
    ''' </summary>
    Private jobCompleted As Boolean

    ''' <summary>
    ''' XMLdoc holds the parsed job or result document, and strFilename is the path it was loaded
    ''' from or saved to.
    ''' </summary>
    Private XMLdoc As XmlDocument
    Private strFilename As String

    ''' <summary>
    ''' In VB one As clause applies to every name before it, so both of these are String; the same
    ''' holds for the lists below.
    ''' </summary>
    Private rootDirectory, bsjdirDirectory As String


    ''' <summary>
    ''' Counts of FASTA entries, RIDs and outputs for the current job.
    ''' </summary>
    Private numFasta As Integer
    Private numRID As Integer
    Private numOutput As Integer

    ''' <summary>
    ''' Background thread that runs the search so the form stays responsive.
    ''' </summary>
    Private searchThread As System.Threading.Thread

    ''' <summary>
    ''' Hit-level and HSP-level lists differ in length: two hits with three and one HSPs give
    ''' idList.Count = 2 but HSPnumList.Count = 4, so an index into one group cannot be reused in
    ''' the other.
    ''' </summary>
    Private idList, defList, accList, lenList, HSPnumList, scoreList, evalueList, identList, alignList, QfromList, QtoList, HfromList, HtoList As XmlNodeList
    ''' <summary>
    ''' MaxHSPnum and Qlen are both Integer; Qlen comes from the query-len element.
    ''' </summary>
    Private MaxHSPnum, Qlen As Integer

#End Region

#Region "Properties"

    ''' <summary>
    ''' WithEvents lets this form handle events raised by the submission task through Handles
    ''' clauses.
    ''' </summary>
    WithEvents Task As SubmitTask
    Private _searchsite As String
    'Preferences
    Private program, programinJob As String
    ''' <summary>
    ''' Preference values, with font face and size kept separately for the sequence box, the graph
    ''' and the table.
    ''' </summary>
    Private _dbtype, _maxQueue As Integer
    Private _fastaFontface, _graphFontface, _tableFontface As String
    Private _fastaFontsize, _graphFontsize, _tableFontsize As Integer

#End Region

End Class
