''' <summary>
''' Checks parsing and layout rules that need no search service: reading RID, RTOE and status from
''' the info block of a reply, splitting FASTA text into queries, shortening recent-job paths for
''' the menu, and filling the gap-cost and word-size lists of the NCBI options dialog. The last
''' three tests build a MainForm through Jobs.Open inside Ui.Run, because the form and its dialogs
''' must live on the one UI thread. They reach the form's private members through Ui.CallPrivate.
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub ServiceRepliesAreReadFromTheirInfoBlock()
        ' SubmitTask is used here only for its parsing methods; nothing is submitted, and
        ' ExtractInfo feeds each Get and Extract call.
        Dim t As New BlastStation.SubmitTask()
        Dim put As String = "<html><!--QBlastInfoBegin" & vbLf & "    RID = 7E11C81A6EC" & vbLf & "    RTOE = 12" & vbLf & "QBlastInfoEnd" & vbLf & "--></html>"
        Assert.Equal("7E11C81A6EC", t.GetRID(t.ExtractInfo(put)))
        Assert.Equal("12", t.GetRTOE(t.ExtractInfo(put)))
        ' Status is written as "Status=WAITING" with no spaces around the equals sign, while the
        ' RID and RTOE lines have spaces, so the parser must accept both forms.
        Assert.Equal("WAITING", t.ExtractStatus(t.ExtractInfo("<!--QBlastInfoBegin" & vbLf & "    Status=WAITING" & vbLf & "QBlastInfoEnd" & vbLf & "-->")))
        ' A reply without the block is a refused submission.
        Assert.Equal("ERROR", t.GetRID(t.ExtractInfo("<html><p>Error</p></html>")))
    End Sub

    <Fact>
    Public Sub QueriesAreSplitAtDescriptionLinesAndCountedAlike()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Dim t As New BlastStation.SubmitTask()
                   ' There are three shapes: two described queries, a bare sequence followed by a
                   ' described one, and a single bare sequence with no description line at all.
                   For Each seq As String In New String() {">a" & vbLf & "AC" & vbLf & ">b" & vbLf & "GT", "ACGT" & vbLf & ">b" & vbLf & "GG", "ACGT"}
                       t.seq = seq
                       f.tbxSeq.Text = seq
                       Dim bounds As String = CStr(Ui.CallPrivate(t, "GetDescLine"))
                       ' GetDescLine returns space-separated line offsets followed by the line
                       ' count, so N queries give N+1 numbers, and CountFasta on the form must
                       ' agree with that N.
                       Assert.Equal(bounds.Split(" "c).Length - 1, CInt(Ui.CallPrivate(f, "CountFasta")))
                   Next
                   t.seq = ">a" & vbLf & "AC" & vbLf & ">b" & vbLf & "GT"
                   ' The description lines are at 0 and 2, and the four lines close the list, so
                   ' this gives two queries.
                   Assert.Equal("0 2 4", CStr(Ui.CallPrivate(t, "GetDescLine")))
                   t.seq = "ACGT" & vbLf & ">b" & vbLf & "GG"
                   Assert.Equal("0 1 3", CStr(Ui.CallPrivate(t, "GetDescLine")))
               End Sub)
    End Sub

    <Fact>
    Public Sub RecentJobPathsAreShortenedFolderByFolder()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   ' The first argument becomes the leading menu number before a space; a short
                   ' path is kept whole.
                   Assert.Equal("2 C:\Jobs\bsj\a.bsj", Ui.CallPrivate(f, "TrimRecentJobPath", 2, "C:\Jobs\bsj\a.bsj"))
                   ' For a long path, the drive and the last folder and file name stay, and the
                   ' folders between them become "...".
                   Assert.Equal("1 C:\...\bsj\sample.bsj", Ui.CallPrivate(f, "TrimRecentJobPath", 1, "C:\Documents and Settings\user\BlastStation Jobs\bsj\sample.bsj"))
               End Sub)
    End Sub

    <Fact>
    Public Sub GapCostListsFollowTheMatrix()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   f.tbxSeq.Text = ">p" & vbLf & "MKTAYIAKQRQISFVKSHFSRQLEERLGLIEVQ"
                   ' The form's gapcosts value is what the options dialog preselects when it
                   ' opens.
                   f.gapcosts = "Existence: 12 Extension: 1"
                   Dim seen As New List(Of String)
                   Ui.Answer(Sub(d)
                                 Dim o As BlastStation.OptionForm_NCBI = CType(d, BlastStation.OptionForm_NCBI)
                                 seen.Add(o.cbGap.Items.Count & " " & CStr(o.cbGap.SelectedItem))
                                 o.cbMatrix.SelectedItem = "BLOSUM45"
                                 seen.Add(o.cbGap.Items.Count & " " & CStr(o.cbGap.SelectedItem))
                                 o.cbMatrix.SelectedItem = "PAM70"
                                 seen.Add(o.cbGap.Items.Count & " " & CStr(o.cbGap.SelectedItem))
                                 o.btnDefault.PerformClick()
                                 seen.Add(CStr(o.cbMatrix.SelectedItem) & " " & CStr(o.cbGap.SelectedItem))
                                 o.btnCancel.PerformClick()
                             End Sub)
                   f.btnOption_NCBI.PerformClick()
                   ' Each entry records the list size and the selection. The protein query opens
                   ' with six entries holding the form's 12/1 choice. BLOSUM45 gives twelve
                   ' entries with 15/2 selected, PAM70 gives six with 10/1, and Default returns
                   ' BLOSUM62 with 11/1.
                   Assert.Equal(New String() {"6 Existence: 12 Extension: 1", "12 Existence: 15 Extension: 2", "6 Existence: 10 Extension: 1", "BLOSUM62 Existence: 11 Extension: 1"}, seen.ToArray())

                   ' A nucleotide search has no matrix and its own word sizes.
                   f.tbxSeq.Text = ">d" & vbLf & "ACGTACGTAC"
                   Ui.Answer(Sub(d)
                                 Dim o As BlastStation.OptionForm_NCBI = CType(d, BlastStation.OptionForm_NCBI)
                                 seen.Add(o.Panel1.Visible & " " & String.Join(",", o.cbWordsize.Items.Cast(Of String)()))
                                 o.btnCancel.PerformClick()
                             End Sub)
                   f.btnOption_NCBI.PerformClick()
                   ' Index 4 is the first entry added by this second dialog, after the four from
                   ' the protein run; Panel1 is hidden, and the word sizes offered are 7, 11 and
                   ' 15.
                   Assert.Equal("False 7,11,15", seen(4))
               End Sub)
    End Sub
End Class
