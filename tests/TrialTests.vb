''' <summary>
''' Starts the program through Startup.Main with no desktop shortcut present, reads the expiry
''' dialog's label, and then presses Register and enters a wrong code. It checks that nothing is
''' registered and that the main form stays hidden.
''' </summary>
Public Class TrialTests

    <Fact>
    Public Sub WithoutShortcutTheTrialHasExpiredAndAWrongCodeIsRefused()
        Ui.Reset()
        Assert.False(File.Exists(Path.Combine(Ui.Home, "Desktop", "BlastStation.lnk")))
        Ui.Run(Sub()
                   Dim expiry As String = ""
                   ' The two handlers answer, in order, the expiry dialog and the Register dialog
                   ' that its button opens.
                   Ui.Answer(Sub(d)
                                 Dim ex As BlastStation.ExpiredForm = CType(d, BlastStation.ExpiredForm)
                                 expiry = ex.lblExp.Text
                                 ex.btnRegister.PerformClick()
                             End Sub,
                             Sub(d)
                                 Dim r As BlastStation.RegisterForm = CType(d, BlastStation.RegisterForm)
                                 r.txtEmail.Text = "user@example.org"
                                 r.txtLicense.Text = "AAAA-BBBB-CCCC"
                                 r.btnOK.PerformClick()
                             End Sub)
                   ' Started to close a copy that has already exited.
                   Dim exited As Process = Process.Start("true")
                   exited.WaitForExit()
                   BlastStation.Startup.Main(New String() {"/p" & exited.Id})
                   Assert.StartsWith("30日間の試用期間は終了しました", expiry)
                   Assert.Null(Registry.CurrentUser.OpenSubKey("Software\BraviRa\BlastStation\License"))
                   ' After the refused code, Main leaves BSForm hidden.
                   Assert.False(BlastStation.Startup.BSForm.Visible)
               End Sub)
    End Sub
End Class
