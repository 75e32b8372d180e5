''' <summary>
''' Opens finished jobs and checks the results tab: the hits table and graph, the hit link and
''' report opener, HSP numbering, paging twenty queries at a time, CSV export and print preview.
''' OpenResults hands a name and counts of queries and results to Jobs.Make, opens that job through
''' Open Job and selects the results tab. QueryShown reads the query-def of the XML the form has
''' loaded, which is how the tests tell which query is on show.
''' </summary>
Public Class ResultsTests

    Private Shared Function OpenResults(ByVal name As String, ByVal queries As Integer, ByVal results As Integer) As BlastStation.MainForm
        Ui.Reset()
        Dim bsj As String = Jobs.Make(name, Jobs.Queries(queries), results, "Completed")
        Dim f As BlastStation.MainForm = Jobs.Open()
        Ui.Answer(Ui.FileName(bsj))
        f.mnuFileOpenJob.PerformClick()
        f.TabControl1.SelectedTab = f.tpResults
        ' DoEvents lets the window messages raised by the tab change run before the caller reads
        ' the form.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function QueryShown(ByVal f As BlastStation.MainForm) As String
        Return CType(Ui.GetPrivate(f, "XMLdoc"), Xml.XmlDocument).GetElementsByTagName("BlastOutput_query-def")(0).InnerText
    End Function

    <Fact>
    Public Sub StoredResultFillsTableAndGraph()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = OpenResults("one", 1, 1)
                   Dim table As DataTable = CType(f.DataGrid1.DataSource, DataTable)
                   ' Two hits give two rows. The widest hit has two HSPs, so 4 fixed columns plus
                   ' two groups of three make 10.
                   Assert.Equal(2, table.Rows.Count)
                   Assert.Equal(New String() {"ID", "Accession", "Definition", "Length", "Score-1", "Evalue-1", "Identity-1", "Score-2", "Evalue-2", "Identity-2"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
                   Assert.Equal("gi|1001|ref|NM_990001.1|", table.Rows(0)("ID"))
                   Assert.Equal("NM_990001", table.Rows(0)("Accession"))
                   ' Columns added by name alone hold strings, so the identity reads back as text.
                   Assert.Equal("100", table.Rows(0)("Identity-1"))
                   Assert.NotEqual(DBNull.Value, table.Rows(0)("Score-2"))
                   ' The second hit has one HSP, so its Score-2 cell was never set and holds
                   ' DBNull.
                   Assert.Equal(DBNull.Value, table.Rows(1)("Score-2"))
                   Assert.IsType(Of BlastStation.BSJDataGridLinkLabelColumn)(f.DataGrid1.TableStyles(0).GridColumnStyles(0))
                   ' Column 0 is the link column and column 7, Score-2, is the HSP column type;
                   ' columns 1 to 3 stay plain.
                   Assert.IsType(Of BlastStation.BSJDataGridTextBoxColumn)(f.DataGrid1.TableStyles(0).GridColumnStyles(7))
                   ' One 20-pixel row for each of the three HSPs, and the margins.
                   Assert.Equal(3 * 20 + 20, f.PictureBox1.Height)
                   ' With a single query there is no page bar and nothing for Export All to add.
                   Assert.False(f.pnlTrackBar.Visible)
                   Assert.True(f.mnuFileExport.Enabled)
                   Assert.False(f.mnuFileExportAll.Enabled)
                   Assert.True(f.mnuJobView.Enabled)
                   Assert.Equal("query 0", QueryShown(f))

                   ' Reopening the job, then a new job, from the results tab while it has the focus.
                   f.DataGrid1.Focus()
                   Ui.Answer(Ui.FileName(Path.Combine(Ui.JobsDir, "bsj", "one.bsj")))
                   f.mnuFileOpenJob.PerformClick()
                   ' Reopening a completed job keeps its results tab; New then removes it.
                   Assert.True(f.TabControl1.TabPages.Contains(f.tpResults))
                   f.TabControl1.SelectedTab = f.tpResults
                   f.DataGrid1.Focus()
                   f.mnuFileNew.PerformClick()
                   Assert.False(f.TabControl1.TabPages.Contains(f.tpResults))
                   Assert.True(f.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub HitLinkAndReportOpenThroughXdgOpen()
        Dim bin As String = Path.Combine(Path.GetTempPath(), "xdg-recorder")
        Dim record As String = Path.Combine(bin, "opened")
        Directory.CreateDirectory(bin)
        ' Any record left by an earlier run is removed, so the line counts start at zero.
        File.Delete(record)
        ' The script named xdg-open, placed first on PATH, appends each argument it is given to
        ' record, so the test sees what the form asked to open without anything being opened.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" >> """ & record & """" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            Ui.Run(Sub()
                       Dim f As BlastStation.MainForm = OpenResults("linked", 1, 1)
                       Dim cell As Drawing.Rectangle = f.DataGrid1.GetCellBounds(0, 0)
                       ' A left button release 5 pixels inside cell (0, 0) counts as a click on
                       ' the ID link there.
                       Ui.CallPrivate(f.DataGrid1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
                       ' Each opener runs on its own; the second starts once the first has written.
                       Assert.True(Ui.Pump(Function() File.Exists(record) AndAlso File.ReadAllLines(record).Length = 1, 10))
                       f.mnuJobView.PerformClick()
                       Assert.True(Ui.Pump(Function() File.Exists(record) AndAlso File.ReadAllLines(record).Length = 2, 10))
                       ' The link carries 1001, the gi number in the ID gi|1001|ref|NM_990001.1|,
                       ' and the report is OUTPUT\0.html for query index 0.
                       Assert.Equal(New String() {"http://www.ncbi.nlm.nih.gov/entrez/query.fcgi?cmd=Retrieve&db=Nucleotide&dopt=GenBank&list_uids=1001", _
                                                  Path.Combine(Ui.JobsDir, "bsjdir", "linked", "OUTPUT", "0.html")}, File.ReadAllLines(record))
                       Assert.True(f.Visible)
                   End Sub)
        Finally
            ' PATH is restored even when an assertion fails, so later tests do not reach the
            ' recorder.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub HspsAreNumberedWithinTheirHit()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = OpenResults("numbered", 1, 1)
                   Dim hsp As Array = CType(Ui.GetPrivate(f, "hsp"), Array)
                   Dim numbers As New List(Of String)
                   For i As Integer = 0 To 2
                       Dim pair As Object = hsp.GetValue(i)
                       numbers.Add(pair.GetType().GetField("hitnum").GetValue(pair) & "." & pair.GetType().GetField("hspnum").GetValue(pair))
                   Next
                   ' HSP numbers restart at 1 for each hit, and MaxHSPnum is the largest of them,
                   ' 2.
                   Assert.Equal(New String() {"1.1", "1.2", "2.1"}, numbers.ToArray())
                   Assert.Equal(2, CInt(Ui.GetPrivate(f, "MaxHSPnum")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ResultsArePagedTwentyQueriesAtATime()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = OpenResults("paged", 25, 25)
                   Assert.True(f.pnlTrackBar.Visible)
                   ' With 25 queries the first page spans 20 of them, so the bar runs to 20 and
                   ' only the right button shows.
                   Assert.Equal(20, f.TrackBar1.Maximum)
                   Assert.True(f.btnRight.Visible)
                   Assert.False(f.btnLeft.Visible)
                   Assert.True(f.mnuFileExportAll.Enabled)
                   f.TrackBar1.Value = 5
                   ' Query index is trackbarBegin + Value − 1: 0 + 5 − 1 = 4.
                   Assert.Equal("query 4", QueryShown(f))

                   f.btnRight.PerformClick()
                   Assert.Equal(5, f.TrackBar1.Maximum)
                   ' Right moves the page to 20 with the bar back at its first value, 20 + 1 − 1 =
                   ' 20; the last page holds the 5 that are left.
                   Assert.Equal("query 20", QueryShown(f))
                   Assert.False(f.btnRight.Visible)
                   Assert.True(f.btnLeft.Visible)
                   f.TrackBar1.Value = 5
                   ' 20 + 5 − 1 = 24.
                   Assert.Equal("query 24", QueryShown(f))

                   f.btnLeft.PerformClick()
                   Assert.Equal(20, f.TrackBar1.Maximum)
                   ' Left returns to page 0 at its first value, which shows query 0.
                   Assert.Equal("query 0", QueryShown(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportsShownResultAndAllResultsAsCsv()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = OpenResults("exported", 2, 2)
                   Dim one As String = Path.Combine(Ui.JobsDir, "one.csv")
                   Dim all As String = Path.Combine(Ui.JobsDir, "all.csv")
                   Ui.Answer(Ui.FileName(one))
                   f.mnuFileExportOne.PerformClick()
                   Ui.Answer(Ui.FileName(all))
                   f.mnuFileExportAll.PerformClick()

                   Dim lines() As String = File.ReadAllLines(one)
                   Assert.Equal(3, lines.Length)
                   ' The header puts Query Desc before the grid's columns and quotes each name.
                   Assert.Equal("""Query Desc"",""ID"",""Accession"",""Definition"",""Length"",""Score-1"",""Evalue-1"",""Identity-1"",""Score-2"",""Evalue-2"",""Identity-2""", lines(0))
                   Assert.StartsWith("""query 0"",""gi|1001|ref|NM_990001.1|"",""NM_990001"",""Test gene one"",600,", lines(1))
                   ' The second hit has one HSP: its second group stays empty.
                   Assert.EndsWith(",91,,,", lines(2))

                   lines = File.ReadAllLines(all)
                   ' Each query writes its own header and two hit rows, so two queries give 6
                   ' lines with the header repeated.
                   Assert.Equal(6, lines.Length)
                   Assert.Equal(lines(0), lines(3))
                   Assert.StartsWith("""query 1"",", lines(4))

                   ' A result that cannot be read ends the export; the rows before it are kept and
                   ' the shown query is drawn again.
                   Dim part As String = Path.Combine(Ui.JobsDir, "part.csv")
                   File.Delete(Path.Combine(Ui.JobsDir, "bsjdir", "exported", "XML", "1.xml"))
                   Ui.Answer(Ui.FileName(part), Ui.Reply(DialogResult.OK))
                   f.mnuFileExportAll.PerformClick()
                   ' Only query 0's header and rows, 3 lines, reach the file.
                   Assert.Equal(3, File.ReadAllLines(part).Length)
                   ' Refresh repaints at once, so any drawing for the shown query happens before
                   ' the check.
                   f.PictureBox2.Refresh()
                   Assert.Equal("query 0", QueryShown(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewDrawsGraphAndTablePages()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = OpenResults("printed", 1, 1)
                   Dim doc As PrintDocument = CType(f.GetType().GetProperty("docToPrint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), PrintDocument)
                   Dim pages As Integer = 0
                   ' The preview may lay the pages out more than once; each run starts at BeginPrint.
                   AddHandler doc.BeginPrint, Sub(s, e) pages = 0
                   AddHandler doc.PrintPage, Sub(s, e) pages += 1
                   Ui.Answer(Ui.Reply(DialogResult.OK))
                   f.mnuFilePreview.PerformClick()
                   ' Expected pages are the graph pages plus the table's row pages times its
                   ' column pages.
                   Dim total As Integer = CInt(Ui.GetPrivate(f, "gNumPagesRow")) + CInt(Ui.GetPrivate(f, "NumPagesRow")) * CInt(Ui.GetPrivate(f, "NumPagesCol"))
                   Assert.True(total >= 2)
                   Assert.Equal(total, pages)
                   ' CurrPage ends at the same total, so the form's page count and the pages
                   ' handed out agree.
                   Assert.Equal(total, CInt(Ui.GetPrivate(f, "CurrPage")))
               End Sub)
    End Sub
End Class
