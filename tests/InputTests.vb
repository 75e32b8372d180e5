''' <summary>
''' Drives the main form from the input side: typing queries into the sequence box, the search
''' options dialog, saving, renewing and reopening a job, and the Edit menu. The assertions read the
''' form's own fields (FastaType, expect, subfrom, EverChangedFlag and others) as well as its
''' controls, so they pin down how each action sets the job's state. Each Ui.Answer comes before the
''' click that raises the dialog it serves.
''' </summary>
Public Class InputTests

    <Fact>
    Public Sub ProteinQueryTurnsToProteinPrograms()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   ' Setting Text alone reclassifies the query and resets the program choice. With
                   ' letters such as M, K and Q the query is protein, so blastp is picked, the
                   ' DNA-query programs blastn and blastx are switched off, and tblastn stays on.
                   f.tbxSeq.Text = ">p" & vbLf & "MKTAYIAKQRQISFVKSHFSRQLEERLGLIEVQ"
                   Assert.True(f.radBlastp_NCBI.Checked)
                   Assert.False(f.radBlastn_NCBI.Enabled)
                   Assert.False(f.radBlastx_NCBI.Enabled)
                   Assert.True(f.radTblastn_NCBI.Enabled)
                   Assert.Equal(BlastStation.MainForm.FastaTypeEnum.protein, f.FastaType)
                   ' The database list is swapped for the protein set, in exactly this order.
                   Assert.Equal(New String() {"nr", "refseq", "swissprot", "pat", "pdb", "env_nr", "month"}, f.cbDbname_NCBI.Items.Cast(Of String)().ToArray())

                   ' Lower case letters and the letters u and n still count as DNA, and no error
                   ' is set on the box.
                   f.tbxSeq.Text = ">d" & vbLf & "acgtacgtuuacgtnnacgt"
                   Assert.True(f.radBlastn_NCBI.Checked)
                   Assert.False(f.radBlastp_NCBI.Enabled)
                   Assert.Equal(BlastStation.MainForm.FastaTypeEnum.dna, f.FastaType)
                   Assert.Equal("", f.ErrorProvider1.GetError(f.tbxSeq))
               End Sub)
    End Sub

    <Fact>
    Public Sub MixedAndInvalidQueriesAreReported()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   ' One DNA record and one protein record in the same box make the type mixed,
                   ' and that is reported on the sequence box.
                   f.tbxSeq.Text = ">d" & vbLf & "ACGTACGT" & vbLf & ">p" & vbLf & "MKTAYIAKQRQISF"
                   Assert.Equal(BlastStation.MainForm.FastaTypeEnum.mixed, f.FastaType)
                   Assert.StartsWith("DNAとアミノ酸", f.ErrorProvider1.GetError(f.tbxSeq))

                   ' Digits are in neither set: BLAST ignores them, the query stays DNA.
                   f.tbxSeq.Text = ">d" & vbLf & "1 ACGTACGT 9"
                   Assert.Equal(BlastStation.MainForm.FastaTypeEnum.invalidchar, f.FastaType)
                   Assert.StartsWith("正しくない文字", f.ErrorProvider1.GetError(f.tbxSeq))
                   Assert.True(f.radBlastn_NCBI.Enabled)
                   Assert.False(f.radBlastp_NCBI.Enabled)

                   ' J is a letter of neither set; E makes it protein.
                   f.tbxSeq.Text = ">p" & vbLf & "MKTEJ"
                   ' The type is invalidchar, yet the program choice still follows the valid
                   ' letters.
                   Assert.Equal(BlastStation.MainForm.FastaTypeEnum.invalidchar, f.FastaType)
                   Assert.True(f.radBlastp_NCBI.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchOptionsDialogSetsTheJobsOptions()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   f.tbxSeq.Text = ">p" & vbLf & "MKTAYIAKQRQISFVKSHFSRQLEERLGLIEVQ"
                   ' A value that is not a number is reported and nothing is written.
                   Dim expect As Double = f.expect
                   Ui.Answer(Sub(d)
                                 Dim o As BlastStation.OptionForm_NCBI = CType(d, BlastStation.OptionForm_NCBI)
                                 o.txtSubFrom.Text = "5"
                                 o.txtExpect.Text = "ten"
                                 o.btnOK.PerformClick()
                                 o.btnCancel.PerformClick()
                             End Sub, Ui.Reply(DialogResult.OK))
                   f.btnOption_NCBI.PerformClick()
                   ' subfrom stays 0 even though its box held a valid 5, so one bad field keeps
                   ' every field from being stored, not just the bad one.
                   Assert.Equal(0, f.subfrom)
                   Assert.Equal(expect, f.expect)
                   Ui.Answer(Sub(d)
                                 Dim o As BlastStation.OptionForm_NCBI = CType(d, BlastStation.OptionForm_NCBI)
                                 o.txtSubFrom.Text = "5"
                                 o.txtExpect.Text = "0.001"
                                 o.cbWordsize.SelectedItem = "2"
                                 o.cbMatrix.SelectedItem = "PAM30"
                                 ' Index 0 is the first gap entry, and it is stored as the exact
                                 ' text checked below, two spaces included.
                                 o.cbGap.SelectedIndex = 0
                                 o.cbLimit.SelectedItem = "Homo sapiens [ORGN]"
                                 o.radFilterOFF.Checked = True
                                 o.btnOK.PerformClick()
                             End Sub)
                   f.btnOption_NCBI.PerformClick()
                   Assert.Equal(5, f.subfrom)
                   Assert.Equal(0, f.subto)
                   Assert.Equal(0.001, f.expect)
                   Assert.Equal(2, f.wordsize)
                   Assert.Equal("PAM30", f.matrix)
                   Assert.Equal("Existence:  7 Extension: 2", f.gapcosts)
                   Assert.Equal("Homo sapiens [ORGN]", f.limit)
                   ' Filter off is stored as 0, and any change made through the dialog marks the
                   ' job as edited.
                   Assert.Equal(0, f.filter)
                   Assert.True(f.EverChangedFlag)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedJobReopensWithItsParametersAndIsListedAsRecent()
        Ui.Reset()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Dim bsj As String = Path.Combine(Ui.JobsDir, "bsj", "saved.bsj")
                   f.tbxSeq.Text = ">q" & vbLf & "MKTAYIAKQRQISFVKSHFSRQLEERLGLIEVQ"
                   ' Exit answered Cancel keeps the window and the typed job.
                   Ui.Answer(Ui.Reply(DialogResult.Cancel))
                   f.mnuFileExit.PerformClick()
                   Assert.True(f.Visible)
                   Assert.StartsWith(">q", f.tbxSeq.Text)
                   f.radTblastn_NCBI.Checked = True
                   f.expect = 0.5
                   Ui.Answer(Ui.FileName(bsj))
                   f.mnuFileSave.PerformClick()
                   Assert.True(File.Exists(bsj))
                   ' The title is the job file's name without .bsj, and the query is written to
                   ' bsjdir\<name>\<name>.fasta next to the bsj folder, not inside it.
                   Assert.Equal("saved - BlastStation", f.Text)
                   Assert.True(File.Exists(Path.Combine(Ui.JobsDir, "bsjdir", "saved", "saved.fasta")))
                   Assert.Contains("program=tblastn", File.ReadAllText(bsj))
                   ' The first recent-job entry is whatever the private TrimRecentJobPath returns
                   ' for 1 and this path, so the test does not fix its format.
                   Assert.Equal(CStr(Ui.CallPrivate(f, "TrimRecentJobPath", 1, bsj)), f.mnuFileRec0.Text)

                   ' New empties the box, returns the program to blastn and puts the default job
                   ' name in the title.
                   f.mnuFileNew.PerformClick()
                   Assert.Equal("", f.tbxSeq.Text)
                   Assert.True(f.radBlastn_NCBI.Checked)
                   Assert.Equal("新規ジョブ - BlastStation", f.Text)

                   ' Reopening from the recent list restores program, expect and sequence, and
                   ' leaves the job unchanged.
                   f.mnuFileRec0.PerformClick()
                   Assert.Equal("saved - BlastStation", f.Text)
                   Assert.True(f.radTblastn_NCBI.Checked)
                   Assert.Equal(0.5, f.expect)
                   Assert.StartsWith(">q", f.tbxSeq.Text)
                   Assert.False(f.EverChangedFlag)

                   ' A FASTA file read into the job is left as it is when the job is saved.
                   Dim fasta As String = Path.Combine(Ui.JobsDir, "query.fasta")
                   File.WriteAllText(fasta, ">r" & vbLf & "MKTAYIAKQRQISF" & vbLf)
                   Ui.Answer(Ui.FileName(fasta))
                   f.mnuFileOpenFile.PerformClick()
                   ' No file name is asked for here: the job keeps the path it was saved under.
                   f.mnuFileSave.PerformClick()
                   Assert.Equal(">r" & vbLf & "MKTAYIAKQRQISF" & vbLf, File.ReadAllText(fasta))
                   Assert.StartsWith(">r", File.ReadAllText(Path.Combine(Ui.JobsDir, "bsjdir", "saved", "saved.fasta")))

                   ' A Save As that cannot write the FASTA file leaves the job unsaved.
                   Directory.CreateDirectory(Path.Combine(Ui.JobsDir, "bsjdir", "copy", "copy.fasta"))
                   ' This edit marks the job as changed, so the flag still being set afterwards
                   ' shows the failed Save As did not clear it.
                   f.tbxSeq.Text &= "A"
                   Ui.Answer(Ui.FileName(Path.Combine(Ui.JobsDir, "bsj", "copy.bsj")), Ui.Reply(DialogResult.OK))
                   f.mnuFileSaveAs.PerformClick()
                   Assert.True(f.EverChangedFlag)
                   f.Close()

                   ' The list is read back from the registry by the next window.
                   Dim g As BlastStation.MainForm = Jobs.Open()
                   Assert.Equal(f.mnuFileRec0.Text, g.mnuFileRec0.Text)
                   ' Only saved.bsj reached the list, because copy.bsj failed, so the second
                   ' recent entry is not in the File menu.
                   Assert.True(g.FileMenuItem.MenuItems.Contains(g.mnuFileRec0))
                   Assert.False(g.FileMenuItem.MenuItems.Contains(g.mnuFileRec1))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditMenuWorksOnTheSequenceBox()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   f.tbxSeq.Text = "ACGT"
                   f.tbxSeq.Focus()
                   f.ActiveControl = f.tbxSeq
                   f.mnuEditSelectAll.PerformClick()
                   ' Select All takes the 4 letters; Cut then empties the box and Paste puts them
                   ' back.
                   Assert.Equal(4, f.tbxSeq.SelectionLength)
                   f.mnuEditCut.PerformClick()
                   Assert.Equal("", f.tbxSeq.Text)
                   f.mnuEditPaste.PerformClick()
                   Assert.Equal("ACGT", f.tbxSeq.Text.TrimEnd())
               End Sub)
    End Sub
End Class
