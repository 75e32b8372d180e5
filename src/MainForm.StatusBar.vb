Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Status bar "
    ''' <summary>
    ''' Raised by Task.UpdateSB on the search thread. which 0: query num submitted, 1: result num
    ''' retrieved, 3: error num, all counted from 0; 2: the run started (num 0), completed (1) or
    ''' stopped (2).
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal which As Integer, ByVal num As Integer, ByVal total As Integer)
        ' Calls from the search thread are re-run on the form's thread, where controls may be
        ' changed. Invoke waits, so the search thread stays blocked until this body returns,
        ' message box included.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateSBDelegate(AddressOf UpdateStatusBar), New Object() {which, num, total})
            Exit Sub
        End If

        Select Case which
            Case 0
                ' Counts start at 0: num 4 with total 10 shows 5/10.
                sbSubmitted.Text = sbmSubmitted & " " & (num + 1) & "/" & total
            Case 1
                sbFinished.Text = sbmFinished & " " & (num + 1) & "/" & total
            Case 3
                sbError.Text = sbmError & " " & (num + 1)
            Case 2
                ' Cancel is on only while the search runs.
                btnCancel_NCBI.Enabled = (num = 0)
                mnuJobCancel.Enabled = (num = 0)
                ' Submit comes back on completion (1) and on stop (2). Restart is switched off in
                ' every case here, and only the stopped branch calls Enable_Restart.
                btnSubmit_NCBI.Enabled = (num <> 0)
                mnuJobSubmit.Enabled = (num <> 0)
                btnRestart_NCBI.Enabled = False
                mnuJobRestart.Enabled = False
                If num = 0 Then
                    sbMsg.Text = sbmRunning
                ElseIf num = 1 Then
                    sbMsg.Text = sbmCompleted
                    jobCompleted = True
                    ' The results tab is added only on completion, and num_output is counted
                    ' before the question so it is set whatever the answer is.
                    TabControl1.TabPages.Add(tpResults)
                    num_output = CountOutput()
                    If MsgBox(done_text, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, program_name) = MsgBoxResult.Yes Then
                        TabControl1.SelectedTab = tpResults
                    End If
                Else
                    Enable_Restart()
                    sbMsg.Text = sbmCancelled
                End If
        End Select
    End Sub

    Private Sub ClearSB()
        sbMsg.Text = ""
    End Sub
#End Region

End Class
