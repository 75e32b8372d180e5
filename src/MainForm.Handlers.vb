' Handles the main window's events for a BLAST job front end. It saves window layout, fonts and
' recent jobs to the registry on close, and opens jobs from the recent-file menu or from dropped
' files. It also resets search options when the program changes, switches menus and toolbar
' buttons on tab and text changes, pages results in windows of 20 outputs, and prints. The hit
' graph is painted in two picture boxes. PictureBox1_MouseMove recomputes CurrentSelection and
' CurrentLink with the same geometry as PictureBox1_Paint, then invalidates so Paint draws the
' highlight, and MouseDown acts on whatever MouseMove last set.
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region " event handler for closing MainForm "
    ''' <summary>
    ''' Runs before the window closes: it can veto the close while a search runs, otherwise it
    ''' persists settings and recent jobs and closes the mutex.
    ''' </summary>
    Private Sub MainForm_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Both conditions must hold for the veto; setting e.Cancel keeps the form open, and Exit
        ' Sub skips every registry write and the mutex close below.
        If btnCancel_NCBI.Enabled = True Then
            If searchThread.IsAlive Then
                MsgBox(searching_text, MsgBoxStyle.Exclamation, program_name)
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' save info of this App to the registry
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(property_registry)
        ' When maximized only the flag is written, so the stored X, Y, W and H keep the last
        ' values saved while the window was in normal state.
        If WindowState = FormWindowState.Maximized Then
            key.SetValue("MainFormMax", 1)
        Else
            key.SetValue("MainFormX", Me.Location.X)
            key.SetValue("MainFormY", Me.Location.Y)
            key.SetValue("MainFormW", Me.Size.Width)
            key.SetValue("MainFormH", Me.Size.Height)
            key.SetValue("MainFormMax", 0)
        End If

        ' The panel height, queue size and the three font pairs are written whatever the window
        ' state.
        key.SetValue("pnlGraphH", pnlGraph.Height)
        key.SetValue("maxQueue", maxQueue)

        key.SetValue("fastaFontface", fastaFontface)
        key.SetValue("fastaFontsize", fastaFontsize)
        key.SetValue("graphFontface", graphFontface)
        key.SetValue("graphFontsize", graphFontsize)
        key.SetValue("tableFontface", tableFontface)
        key.SetValue("tableFontsize", tableFontsize)
        key.Close()

        'save recent job
        key = Registry.CurrentUser.CreateSubKey(recent_registry)
        ' Exactly four slots, File0 to File3, are considered; an empty entry is skipped, which
        ' leaves any value already stored under that name in the registry instead of clearing it.
        Dim i As Integer
        Dim rr As String
        For i = 0 To 3
            rr = "File" & CStr(i)
            If recentJobs(i) <> "" Then
                key.SetValue(rr, recentJobs(i))
            End If
        Next
        key.Close()

        ' Reached only when the close is not vetoed, and only after both registry keys are closed.
        _mutex.Close()
    End Sub
#End Region

#Region " File -> Recent File n open blast job"
    ''' <summary>
    ''' The four recent-file items each open the path in the matching recentJobs slot, the same slot
    ''' order saved as File0 to File3 on close.
    ''' </summary>
    Private Sub mnuFileRec0_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuFileRec0.Click

        OpenIt(recentJobs(0))
    End Sub

    Private Sub mnuFileRec1_Click(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles mnuFileRec1.Click

        OpenIt(recentJobs(1))
    End Sub

    Private Sub mnuFileRec2_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuFileRec2.Click

        OpenIt(recentJobs(2))
    End Sub

    Private Sub mnuFileRec3_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuFileRec3.Click

        OpenIt(recentJobs(3))
    End Sub

    ''' <summary>
    ''' Shared by the recent-file items and the three drop targets. NewJob resets the form first,
    ''' then strFilename is set before SetRootDirectory and OpenJob run, both of which take no
    ''' argument.
    ''' </summary>
    Private Sub OpenIt(ByVal it As String)
        NewJob()
        strFilename = it
        Call SetRootDirectory()

        If OpenJob() Then
            Me.Text = jobname & " - BlastStation"
            ' Only a job that opened successfully retitles the window and goes into the recent
            ' list.
            UpdateRecentJob(strFilename)
        Else
            MsgBox(errInvalidjob, MsgBoxStyle.Critical)
        End If

        ' Runs after both success and failure, so restart state is computed from whatever counts
        ' are present.
        Enable_Restart()
    End Sub

    ''' <summary>
    ''' Restart is offered only when some but not all sequences have output: 3 outputs for 10 FASTA
    ''' entries enables it, while 0 or 10 leaves the controls as they were, since nothing here
    ''' disables them.
    ''' </summary>
    Private Sub Enable_Restart()
        numOutput = CountOutput()
        numFasta = CountFasta()
        If numOutput > 0 And numOutput < numFasta Then
            btnRestart_NCBI.Enabled = True
            mnuJobRestart.Enabled = True
            sbMsg.Text = sbmInterrupted
        End If
    End Sub

    ''' <summary>
    ''' Paths over 40 characters keep their first three characters, an ellipsis and a tail, dropping
    ''' one leading directory per pass. Example: num 1 and
    ''' "C:\Data\Sequences\Experiments\Runs\job01.xml" (44 chars) give a prefix "1 C:\..." of 8
    ''' chars, so the tail must reach 32 or fewer. Pass one gives
    ''' "\Sequences\Experiments\Runs\job01.xml" (37), and pass two gives
    ''' "\Experiments\Runs\job01.xml" (27). The result is "1 C:\...\Experiments\Runs\job01.xml".
    ''' </summary>
    Private Function TrimRecentJobPath(ByVal num As Integer, ByVal path As String) As String
        Dim result As String
        If path.Length > 40 Then
            result = num & " " & path.Substring(0, 3) & "..."
            Dim second As String = path.Substring(3)
            Do
                ' Searching from index 1 skips the backslash the tail already starts with, so each
                ' pass removes exactly one directory; with no backslash left the loop ends even if
                ' the tail is still too long.
                Dim cut As Integer = second.IndexOf("\", 1)
                If cut < 0 Then Exit Do
                second = second.Substring(cut)
            Loop Until second.Length <= 40 - result.Length
            result = result + second
        Else
            result = num & " " & path
        End If
        Return result
    End Function
#End Region

#Region " menu/buttons in Parameters than down "
    ''' <summary>
    ''' CheckedChanged fires on both the button being checked and the one being unchecked; the guard
    ''' lets only the newly checked one act. Each program handler refills the database list for its
    ''' sequence type, selects the first entry and resets the shared underscore option fields to
    ''' defaults, so options chosen earlier in the options dialog are replaced.
    ''' </summary>
    Private Sub radBlastn_NCBI_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles radBlastn_NCBI.CheckedChanged

        If Not radBlastn_NCBI.Checked Then Exit Sub
        cbDbname_NCBI.Items.Clear()
        cbDbname_NCBI.Items.AddRange(dnadbname_NCBI)
        ' After Clear the index is -1, so setting it to 0 raises
        ' cbDbname_NCBI_SelectedIndexChanged, which also sets EverChanged.
        cbDbname_NCBI.SelectedIndex = 0
        cbGeneticCode.Visible = False
        Label2.Visible = False
        EverChanged = True

        program = "blastn"
        ' blastn is the only program handler that sets _dbtype to 0; blastp, blastx, tblastn and
        ' tblastx all set 1.
        _dbtype = 0
        _subfrom = default_subfrom
        _subto = default_subto
        _limit = default_limit
        _expect = default_expect
        ' blastn takes the DNA word-size default; the other four handlers take the protein
        ' default.
        _wordsize = default_wordsize_dna
        _matrix = default_matrix
        ' Gap costs are cleared to an empty string rather than set from a default constant, in all
        ' five handlers.
        _gapcosts = ""
        _filter = default_filter
        _addoption = default_option
    End Sub

    ''' <summary>
    ''' Same steps as blastn but with the protein database list and protein word size; the
    ''' genetic-code selector stays hidden.
    ''' </summary>
    Private Sub radBlastp_NCBI_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles radBlastp_NCBI.CheckedChanged

        If Not radBlastp_NCBI.Checked Then Exit Sub
        cbDbname_NCBI.Items.Clear()
        cbDbname_NCBI.Items.AddRange(proteindbname_NCBI)
        cbDbname_NCBI.SelectedIndex = 0
        cbGeneticCode.Visible = False
        Label2.Visible = False
        EverChanged = True

        program = "blastp"
        _dbtype = 1
        _subfrom = default_subfrom
        _subto = default_subto
        _limit = default_limit
        _expect = default_expect
        _wordsize = default_wordsize_p
        _matrix = default_matrix
        _gapcosts = ""
        _filter = default_filter
        _addoption = default_option
    End Sub

    ''' <summary>
    ''' The genetic-code selector and its label are shown only for blastx and tblastx, and are reset
    ''' to the first code.
    ''' </summary>
    Private Sub radBlastx_NCBI_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles radBlastx_NCBI.CheckedChanged

        If Not radBlastx_NCBI.Checked Then Exit Sub
        cbDbname_NCBI.Items.Clear()
        cbDbname_NCBI.Items.AddRange(proteindbname_NCBI)
        cbDbname_NCBI.SelectedIndex = 0
        cbGeneticCode.Visible = True
        Label2.Visible = True
        cbGeneticCode.SelectedIndex = 0
        EverChanged = True

        program = "blastx"
        _dbtype = 1
        _subfrom = default_subfrom
        _subto = default_subto
        _limit = default_limit
        _expect = default_expect
        _wordsize = default_wordsize_p
        _matrix = default_matrix
        _gapcosts = ""
        _filter = default_filter
        _addoption = default_option
    End Sub

    ''' <summary>
    ''' Uses the DNA database list with the protein word size and _dbtype 1; the genetic-code
    ''' selector is hidden.
    ''' </summary>
    Private Sub radTblastn_NCBI_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles radTblastn_NCBI.CheckedChanged

        If Not radTblastn_NCBI.Checked Then Exit Sub
        cbDbname_NCBI.Items.Clear()
        cbDbname_NCBI.Items.AddRange(dnadbname_NCBI)
        cbDbname_NCBI.SelectedIndex = 0
        cbGeneticCode.Visible = False
        Label2.Visible = False
        EverChanged = True

        program = "tblastn"
        _dbtype = 1
        _subfrom = default_subfrom
        _subto = default_subto
        _limit = default_limit
        _expect = default_expect
        _wordsize = default_wordsize_p
        _matrix = default_matrix
        _gapcosts = ""
        _filter = default_filter
        _addoption = default_option
    End Sub

    ''' <summary>
    ''' DNA database list plus the visible genetic-code selector, with the same option defaults as
    ''' blastx.
    ''' </summary>
    Private Sub radTblastx_NCBI_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles radTblastx_NCBI.CheckedChanged

        If Not radTblastx_NCBI.Checked Then Exit Sub
        cbDbname_NCBI.Items.Clear()
        cbDbname_NCBI.Items.AddRange(dnadbname_NCBI)
        cbDbname_NCBI.SelectedIndex = 0
        cbGeneticCode.Visible = True
        Label2.Visible = True
        cbGeneticCode.SelectedIndex = 0
        EverChanged = True

        program = "tblastx"
        _dbtype = 1
        _subfrom = default_subfrom
        _subto = default_subto
        _limit = default_limit
        _expect = default_expect
        _wordsize = default_wordsize_p
        _matrix = default_matrix
        _gapcosts = ""
        _filter = default_filter
        _addoption = default_option
    End Sub

    ''' <summary>
    ''' The dialog is modal and owned by this form; its result is ignored and nothing here is
    ''' refreshed after it closes.
    ''' </summary>
    Private Sub btnOption_NCBI_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnOption_NCBI.Click

        Dim optn As New OptionForm_NCBI()
        optn.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Any database or genetic-code change marks the job as changed, including the changes the
    ''' program handlers make themselves.
    ''' </summary>
    Private Sub cbDbname_NCBI_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cbDbname_NCBI.SelectedIndexChanged

        EverChanged = True
    End Sub

    Private Sub cbGeneticCode_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cbGeneticCode.SelectedIndexChanged

        EverChanged = True
    End Sub

#End Region

#Region " Click the tabs in loner than the above one "
    ''' <summary>
    ''' Entering the results tab resets paging to the first output and redraws; leaving it for any
    ''' other tab disables the view, export and print commands.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ClearSB()

        ' result 
        If TabControl1.SelectedTab Is tpResults Then
            tpResults.Visible = False
            trackbarBegin = 0
            ' Pages hold at most 20 outputs. With 1 output the bar is hidden; with 2 to 20 there
            ' is one page and no paging buttons; with 45 the first page shows outputs 1 to 20 with
            ' only the right button, which btnRight_Click then advances.
            If num_output = 1 Then
                SetupTrackBar(1, 1)
                pnlTrackBar.Visible = False
            Else
                pnlTrackBar.Visible = True
                If num_output > 20 Then
                    SetupTrackBar(1, 20)
                    btnLeft.Visible = False
                    btnRight.Visible = True
                Else
                    SetupTrackBar(1, num_output)
                    btnLeft.Visible = False
                    btnRight.Visible = False
                End If
            End If

            DisplayResults()
            tpResults.Visible = True

            ' Toolbar index 5 is the HTML view button and index 3 is print, matching
            ' ToolBar1_ButtonClick.
            mnuJobView.Enabled = True
            ToolBar1.Buttons(5).Enabled = True
            ' Export and print are enabled only when the displayed result has HSPs, and Export All
            ' also needs more than one output.
            If HSPnumList.Count > 0 Then
                mnuFileExport.Enabled = True
                If num_output = 1 Then
                    mnuFileExportAll.Enabled = False
                Else
                    mnuFileExportAll.Enabled = True
                End If
                ToolBar1.Buttons(3).Enabled = True
                mnuFilePagesetup.Enabled = True
                mnuFilePreview.Enabled = True
                mnuFilePrint.Enabled = True
            Else
                mnuFileExport.Enabled = False
                mnuFilePrint.Enabled = False
                mnuFilePreview.Enabled = False
                mnuFilePagesetup.Enabled = False
            End If

        Else
            ' others
            mnuJobView.Enabled = False
            ToolBar1.Buttons(5).Enabled = False
            mnuFileExport.Enabled = False
            ToolBar1.Buttons(3).Enabled = False
            mnuFilePagesetup.Enabled = False
            mnuFilePreview.Enabled = False
            mnuFilePrint.Enabled = False
        End If

    End Sub

#End Region

#Region " handler items of toolbar "
    ' under is for the six toolbar button
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Button indexes map to new (0), open (1), save (2), print (3) and HTML view (5); index 4
        ' has no action here.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                NewJob()
            Case 1
                OpenOneJob()
            Case 2
                SaveJob()
            Case 3
                PrintJob()
            Case 4
            Case 5
                Viewhtml()
        End Select
    End Sub

    ' open job now onlu have one time
    Private Sub mnuToolbarOpenJob_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuToolbarOpenJob.Click
        ' Same action as toolbar button 1.
        OpenOneJob()

    End Sub

    Private Sub mnuToolbarOpenFile_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuToolbarOpenFile.Click

        OpenFileDialog1.Filter = "Fasta files (*.fasta)|*.fasta|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.InitialDirectory = default_directory
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The FASTA path stays apart from strFilename, the job file that Save writes.
            Dim fastaFilename As String = OpenFileDialog1.FileName
            ' Assigning Text raises tbxSeq_TextChanged when the text differs, and that handler
            ' already calls ValidateFasta for non-empty text, so validation can run twice.
            Dim myStream As New StreamReader(fastaFilename)
            tbxSeq.Text = myStream.ReadToEnd
            myStream.Close()
            ValidateFasta()
        End If
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ' Each trackbar move re-displays the result for the newly selected output.
        DisplayResults()
    End Sub

#End Region

#Region " all graph Paint "
    ''' <summary>
    ''' Paints the header strip: query definition, identity colour legend, and the query axis
    ''' labelled 1 and Qlen. Widths come from PictureBox1 so the axis lines up with the hit bars
    ''' painted there.
    ''' </summary>
    Private Sub PictureBox2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint

        Dim graphW As Integer = PictureBox1.Width - 40
        Dim QdefW As Integer = graphW - 40
        Dim posY As Integer
        Dim Qscale As Single
        ' font
        Dim fontTohit As Font
        Dim Qdef As String
        Dim graphF As New Font(graphFontface, graphFontsize)
        Dim XMLelements As XmlElement = XMLdoc.DocumentElement
        Dim XMLnList As XmlNodeList = XMLelements.GetElementsByTagName(XML_qdeftag)
        ' QDEF
        For Each record As XmlNode In XMLnList
            Qdef = record.InnerText
        Next
        posY = 10
        ' The text box is narrowed by the legend width plus 10 px so the definition never runs
        ' into the colour bars at the right.
        Dim rectangle As New RectangleF(10, 2, QdefW - barColor.Length * colorbarwidth - 10, PictureBox2.Height)
        e.Graphics.DrawString(Qdef, graphF, Brushes.Black, rectangle)
        graphF.Dispose()

        ' With no HSPs only the definition and a message are drawn; the legend and axis are
        ' skipped.
        If HSPnumList.Count = 0 Then
            ' nohit
            Dim nohitF As New Font("ＭＳ Ｐゴシック", 12, FontStyle.Bold)
            e.Graphics.DrawString(nohits_text, nohitF, Brushes.Red, 10, PictureBox2.Height / 2)
            nohitF.Dispose()
            Exit Sub
        End If
        ' colorbar upper the PictureBox2
        fontTohit = New Font("Arial", 8)
        Dim cbarSize As SizeF = e.Graphics.MeasureString(colorbarStr, fontTohit)
        ' Centres the legend title over the row of colour boxes.
        e.Graphics.DrawString(colorbarStr, fontTohit, Brushes.Black, QdefW - (barColor.Length * colorbarwidth) / 2 - cbarSize.Width / 2 + 10 + 5, 0)
        Dim i As Integer
        For i = 0 To barColor.Length - 1
            e.Graphics.FillRectangle(barColor(i), _
            QdefW - barColor.Length * colorbarwidth + colorbarwidth * (i + 1), cbarSize.Height, _
            colorbarwidth, colorbarwidth)
            ' Box i is labelled 20 + 10·i, so five colours would read 20, 30, 40, 50, 60.
            e.Graphics.DrawString(Convert.ToString(20 + i * 10), fontTohit, Brushes.Black, _
            QdefW - barColor.Length * colorbarwidth + colorbarwidth * (i + 1), 15 + cbarSize.Height)
        Next
        fontTohit.Dispose()
        ' Pixels per query residue: a graphW of 800 with IDwidth 200 and Qlen 300 gives 2 px per
        ' residue, the same scale PictureBox1 uses.
        Qscale = (graphW - IDwidth) / Qlen
        Dim textheight As Integer = 0

        ' The query axis starts after the ID column, the same origin used for the hit bars.
        e.Graphics.FillRectangle(Brushes.Black, leftmargin + IDwidth, PictureBox2.Height - posY, Qscale * Qlen, linewidth)
        ' draw 1 ,len  of query
        Dim nFont As New Font("Arial", 8)
        Dim nSize As SizeF = e.Graphics.MeasureString("1", nFont)
        ' The "1" label is centred on the axis start; the Qlen label below is centred on its end
        ' at leftmargin + IDwidth + Qscale·Qlen.
        e.Graphics.DrawString("1", nFont, Brushes.Black, leftmargin + IDwidth - nSize.Width / 2, PictureBox2.Height - posY - nSize.Height)
        nSize = e.Graphics.MeasureString(Qlen, nFont)
        e.Graphics.DrawString(Qlen, nFont, Brushes.Black, leftmargin + Qscale * Qlen + IDwidth - nSize.Width / 2, PictureBox2.Height - posY - nSize.Height)
        nFont.Dispose()
    End Sub

    ''' <summary>
    ''' Draws one row per HSP: a bar over its query range, coloured by identity or navy when
    ''' hovered, the hit ID at the first row of each hit, and a white grid.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If HSPnumList.Count = 0 Then Exit Sub

        Dim barbrush As Brush
        Dim Hfrom As Integer
        Dim Hto As Integer
        Dim HSPid As String
        Dim Qfrom As Integer, Qto As Integer
        Dim posY As Integer
        Dim Qscale As Single
        Dim graphW As Integer = PictureBox1.Width - 40
        Dim NumText As Font
        Qscale = (graphW - IDwidth) / Qlen
        Dim lastMatch As Integer = 0
        posY = 10
        NumText = New Font(graphFontface, graphFontsize, FontStyle.Underline)
        Dim Qsize As SizeF
        Dim numF As New Font("Arial", 7)
        Dim i As Integer
        For i = 0 To HSPnumList.Count - 1
            ' HSP ranges may be stored with from greater than to; both query and hit ranges are
            ' swapped so the bar always extends rightwards.
            If hsp(i).Qfrom < hsp(i).Qto Then
                Qfrom = hsp(i).Qfrom
                Qto = hsp(i).Qto
            Else
                Qfrom = hsp(i).Qto
                Qto = hsp(i).Qfrom
            End If
            If hsp(i).Hfrom < hsp(i).Hto Then
                Hfrom = hsp(i).Hfrom
                Hto = hsp(i).Hto
            Else
                Hfrom = hsp(i).Hto
                Hto = hsp(i).Hfrom
            End If
            ' The hovered HSP also gets query start and end numbers beside the bar ends, with hit
            ' start and end 20 px lower.
            If i = CurrentSelection Then
                ' Selection
                barbrush = Brushes.Navy
                Qsize = e.Graphics.MeasureString(Qfrom, numF)
                e.Graphics.DrawString(Qfrom, numF, Brushes.Black, leftmargin + Qscale * (Qfrom - 1) + IDwidth - Qsize.Width, i * linespace + topmargin + posY - Qsize.Height + 2)
                Qsize = e.Graphics.MeasureString(Qto, numF)
                e.Graphics.DrawString(Qto, numF, Brushes.Black, leftmargin + Qscale * Qto + IDwidth, i * linespace + topmargin + posY - Qsize.Height + 2)
                Qsize = e.Graphics.MeasureString(Hfrom, numF)
                e.Graphics.DrawString(Hfrom, numF, Brushes.Black, leftmargin + Qscale * (Qfrom - 1) + IDwidth - Qsize.Width, i * linespace + topmargin + posY - Qsize.Height + 20 + 2)
                Qsize = e.Graphics.MeasureString(Hto, numF)
                e.Graphics.DrawString(Hto, numF, Brushes.Black, leftmargin + Qscale * Qto + IDwidth, i * linespace + topmargin + posY - Qsize.Height + 20 + 2)
            Else
                barbrush = GetbarColor(hsp(i).identity)
            End If

            ' A bar starts at Qscale·(Qfrom − 1) past the ID column and is Qscale·(Qto − Qfrom +
            ' 1) wide: with 2 px per residue, residues 11 to 20 start 20 px in and span 20 px, and
            ' 1 to Qlen spans the whole axis.
            e.Graphics.FillRectangle(barbrush, leftmargin + Qscale * (Qfrom - 1) + IDwidth, _
            i * linespace + topmargin + posY, Qscale * (Qto - Qfrom + 1), linewidth)

            ' The label and separator line are drawn only where hitnum differs from the previous
            ' row; hitnum is 1-based, hence the minus one into idList.
            If hsp(i).hitnum <> lastMatch Then
                lastMatch = hsp(i).hitnum
                HSPid = idList(lastMatch - 1).InnerText
                ' Removes "gi|" and keeps what follows the next "|": "gi|123|abc|XYZ|" becomes
                ' "abc|XYZ|". With no "|" left, IndexOf gives -1 and the whole string is kept.
                HSPid = HSPid.Replace("gi|", "")
                HSPid = HSPid.Substring(HSPid.IndexOf("|") + 1)
                HSPid = TrimStr(HSPid, NumText, IDwidth, e)
                e.Graphics.DrawString(HSPid, NumText, Brushes.Blue, leftmargin, _
                linespace * i + topmargin)


                ' draw lines in paintgraph
                e.Graphics.DrawLine(Pens.White, leftmargin, i * linespace + topmargin, leftmargin + graphW, i * linespace + topmargin)
            End If
        Next
        'last line
        e.Graphics.DrawLine(Pens.White, leftmargin, HSPnumList.Count * linespace + topmargin, leftmargin + graphW, HSPnumList.Count * linespace + topmargin)
        'first line
        e.Graphics.DrawLine(Pens.White, leftmargin, topmargin, leftmargin, HSPnumList.Count * linespace + topmargin)

        ' Vertical lines at the ID column's right edge and at the graph's right edge close the
        ' grid.
        e.Graphics.DrawLine(Pens.White, leftmargin + IDwidth, topmargin, leftmargin + IDwidth, HSPnumList.Count * linespace + topmargin)
        e.Graphics.DrawLine(Pens.White, leftmargin + graphW, topmargin, leftmargin + graphW, HSPnumList.Count * linespace + topmargin)
        numF.Dispose()
        NumText.Dispose()
    End Sub

    Private Sub PictureBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Resize
        ' All geometry depends on the width, so any resize forces a full repaint.
        CType(sender, PictureBox).Invalidate()
    End Sub
#End Region


#Region " mouse move and mouse down "
    ''' <summary>
    ''' Recomputes hover state on every move with the same bar and label geometry as
    ''' PictureBox1_Paint; the two must change together or hovering will miss the drawn bars.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        CurrentSelection = -1
        CurrentLink = -1
        Dim graphW As Integer = PictureBox1.Width - 40
        Dim Qscale As Single
        Dim Qfrom As Integer, Qto As Integer
        Dim posY As Integer
        Dim lastMatch As Integer = 0

        Dim i As Integer
        Dim rect As System.Drawing.Rectangle

        Qscale = (graphW - IDwidth) / Qlen
        posY = 10

        ' The first bar containing the pointer wins, and its row index becomes CurrentSelection.
        For i = 0 To HSPnumList.Count - 1
            If hsp(i).Qfrom < hsp(i).Qto Then
                Qfrom = hsp(i).Qfrom
                Qto = hsp(i).Qto
            Else
                Qfrom = hsp(i).Qto
                Qto = hsp(i).Qfrom
            End If
            rect = New System.Drawing.Rectangle(leftmargin + Qscale * (Qfrom - 1) + IDwidth, i * linespace + topmargin + posY, _
            Qscale * (Qto - Qfrom + 1), linewidth)
            If rect.Contains(e.X, e.Y) Then
                CurrentSelection = i
                Exit For
            End If
        Next

        ' A link area is the ID cell, IDwidth wide and 18 px tall, at each row where a new hit
        ' starts; CurrentLink is the 0-based hit index into idList.
        For i = 0 To HSPnumList.Count - 1

            If hsp(i).hitnum <> lastMatch Then
                lastMatch = hsp(i).hitnum
                rect = New System.Drawing.Rectangle(leftmargin, linespace * i + topmargin, IDwidth, 18)
                If rect.Contains(e.X, e.Y) Then
                    CurrentLink = lastMatch - 1
                    Exit For
                End If
            End If
        Next
        If CurrentLink = -1 Then
            PictureBox1.Cursor = Cursors.Default
        Else
            PictureBox1.Cursor = Cursors.Hand
        End If

        ' When both are set the link tip overrides the bar tip; SetToolTip runs only when the text
        ' differs from grplastTip.
        Dim tiptext As String = ""
        If CurrentSelection <> -1 Then
            tiptext = grpBarTip
        End If
        If CurrentLink <> -1 Then
            tiptext = grpLinkTip
        End If
        If grplastTip <> tiptext Then
            ToolTip1.SetToolTip(PictureBox1, tiptext)
            grplastTip = tiptext
        End If
        ' Repainting on every move lets Paint show or clear the navy highlight.
        PictureBox1.Invalidate()
        If Not CurrentLink = -1 Then
            ' Hovering a hit ID moves the grid's current cell to that hit's row, column 2.
            Me.DataGrid1.CurrentCell = New DataGridCell(CurrentLink, 2)
        End If
    End Sub

    ''' <summary>
    ''' Acts on the state left by the last MouseMove, not on the click position itself.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If Not CurrentSelection < 0 Then
            ' Each HSP occupies three grid columns starting at column 4: hspnum 1 gives column 4
            ' and hspnum 3 gives column 10, on row hitnum − 1.
            Dim col As Integer = 4 + (hsp(CurrentSelection).hspnum - 1) * 3
            Me.DataGrid1.CurrentCell = New DataGridCell(hsp(CurrentSelection).hitnum - 1, col)
        End If

        If CurrentLink >= 0 Then
            Dim url As String = Entrez
            ' Unlike the paint label, this keeps the text before the next "|": "gi|123|abc|XYZ|"
            ' yields "123".
            Dim id As String = idList(CurrentLink).InnerText
            id = id.Replace("gi|", "")
            id = id.Substring(0, id.IndexOf("|"))
            ' blastn, tblastn and tblastx select the nucleotide database with GenBank display;
            ' blastp and blastx select protein with GenPept.
            If program = "blastn" Or program = "tblastn" Or program = "tblastx" Then
                url = url + "&db=Nucleotide" & "&dopt=GenBank"
            Else
                url = url + "&db=Protein" & "&dopt=GenPept"
            End If
            url = url + "&list_uids=" & id
            OpenTarget(url)
        End If
    End Sub
#End Region

#Region " Trackbar and Btnleft/right  "
    ''' <summary>
    ''' trackbarBegin moves forward by TrackBar1.Maximum. If Maximum is 20 and there are 45 outputs,
    ''' clicks move the start 0 → 20 (25 remain, a full page of 20) → 40 (5 remain, a page of 5,
    ''' right button hidden).
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnRight.Click

        trackbarBegin += TrackBar1.Maximum
        If num_output > trackbarBegin + 20 Then
            SetupTrackBar(1, 20)
            btnRight.Visible = True
        Else
            SetupTrackBar(1, num_output - trackbarBegin)
            btnRight.Visible = False
        End If
        btnLeft.Visible = True
        DisplayResults()
    End Sub

    ''' <summary>
    ''' Always steps back 20 and shows a full page of 20; the left button hides once the start
    ''' returns to 0.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, _
                     ByVal e As System.EventArgs) Handles btnLeft.Click

        trackbarBegin -= 20
        SetupTrackBar(1, 20)
        If trackbarBegin > 0 Then
            btnLeft.Visible = True
        Else
            btnLeft.Visible = False
        End If
        btnRight.Visible = True
        DisplayResults()
    End Sub
#End Region

#Region " have to check fasta seq is valid "
    ''' <summary>
    ''' Non-empty text enables save and submit, marks the job changed and validates; empty text
    ''' disables those and restart but leaves EverChanged untouched.
    ''' </summary>
    Private Sub tbxSeq_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxSeq.TextChanged

        If tbxSeq.TextLength > 0 Then
            ToolBar1.Buttons(2).Enabled = True
            mnuFileSave.Enabled = True
            mnuFileSaveAs.Enabled = True
            mnuJobSubmit.Enabled = True
            btnSubmit_NCBI.Enabled = True
            EverChanged = True
            ValidateFasta()
        Else
            ToolBar1.Buttons(2).Enabled = False
            mnuFileSave.Enabled = False
            mnuFileSaveAs.Enabled = False
            mnuJobSubmit.Enabled = False
            btnSubmit_NCBI.Enabled = False
            mnuJobRestart.Enabled = False
            btnRestart_NCBI.Enabled = False
        End If
    End Sub
#End Region

#Region " preferences--- "
    ''' <summary>
    ''' On OK the sequence box and grid fonts are rebuilt from the shared font fields; the graphs
    ''' only need repainting because both paints create their fonts from graphFontface on each call.
    ''' </summary>
    Private Sub mnuEditPref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPref.Click

        Dim pref As New PreferencesForm()
        If pref.ShowDialog(Me) = DialogResult.OK Then
            Me.tbxSeq.Font = New Font(fastaFontface, fastaFontsize)
            PictureBox1.Invalidate()
            PictureBox2.Invalidate()
            DataGrid1.Font = New Font(tableFontface, tableFontsize)
        End If
    End Sub
#End Region

#Region "drag and drop file "
    Private Sub pnlParameter_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlParameter.DragEnter

        ' Only file drops are accepted, shown as a copy; the other two panels use the same test.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub pnlParameter_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlParameter.DragDrop

        ' Only the first of several dropped files is opened, through the same OpenIt path as the
        ' recent-file menu.
        Dim drag As String() = e.Data.GetData(DataFormats.FileDrop, False)
        OpenIt(drag(0))
    End Sub

    Private Sub pnlResults_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlResults.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub pnlResults_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlResults.DragDrop

        Dim drag As String() = e.Data.GetData(DataFormats.FileDrop, False)
        OpenIt(drag(0))
    End Sub

    Private Sub pnlSeq_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlSeq.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub pnlSeq_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlSeq.DragDrop

        Dim drag As String() = e.Data.GetData(DataFormats.FileDrop, False)
        OpenIt(drag(0))
    End Sub
#End Region

#Region "Printing"
    ' event for print document
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    ' print preview
    Private Sub mnuFilePreview_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFilePreview.Click

        ' Page counters are reset so the preview renders from the first page each time it opens.
        growPageNum = 0
        rowPageNum = 0
        colPageNum = 0
        PrintPreviewDialog1.ControlBox = False
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.Document = docToPrint
        PrintPreviewDialog1.Document.PrinterSettings.FromPage = 1
        ' The range 1 to 999 is set on the document's printer settings before the dialog shows.
        PrintPreviewDialog1.Document.PrinterSettings.ToPage = 999
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub mnuFilePagesetup_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFilePagesetup.Click

        PageSetupDialog1.Document = docToPrint
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub mnuFilePrint_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFilePrint.Click

        PrintJob()
    End Sub

    ''' <summary>
    ''' Shared by the Print menu and toolbar button 3; the page counters are reset only when the
    ''' dialog returns OK, right before printing starts.
    ''' </summary>
    Private Sub PrintJob()
        PrintDialog1.AllowSomePages = True
        PrintDialog1.ShowHelp = False
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.Document = docToPrint
        PrintDialog1.PrinterSettings.FromPage = 1
        PrintDialog1.PrinterSettings.ToPage = 999
        Dim rtn As DialogResult = PrintDialog1.ShowDialog()
        If rtn = DialogResult.OK Then
            growPageNum = 0
            rowPageNum = 0
            colPageNum = 0
            docToPrint.Print()
        End If
    End Sub
#End Region

End Class
