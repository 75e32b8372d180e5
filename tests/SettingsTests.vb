''' <summary>
''' Checks settings that outlive one MainForm. These are the queue size set through Preferences and
''' the window bounds, fonts and queue size written to the registry on close and read back by the
''' next form. They also include the About box's fixed text and registered user, and a Register
''' dialog that refuses a wrong code. Each test drives the form on the UI thread through Ui.Run and
''' answers its modal dialog through Ui.Answer; most first call Ui.Reset so that registry values
''' from earlier tests do not carry over.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' This is the current-user registry path whose User value the About box shows.
    ''' </summary>
    Private Const licenseKey As String = "Software\BraviRa\BlastStation\License"

    <Fact>
    Public Sub PreferencesSetQueueSize()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Ui.Answer(Sub(d)
                                 Dim p As BlastStation.PreferencesForm = CType(d, BlastStation.PreferencesForm)
                                 ' The dialog opens with the form's current maxQueue selected, as
                                 ' a string.
                                 Assert.Equal(CStr(f.maxQueue), p.cbQueue.SelectedItem)
                                 p.cbQueue.SelectedItem = "7"
                                 p.btnOK.PerformClick()
                             End Sub)
                   f.mnuEditPref.PerformClick()
                   Assert.Equal(7, f.maxQueue)
                   ' Applying preferences also sets the sequence box font size to fastaFontsize.
                   Assert.Equal(f.fastaFontsize, CInt(f.tbxSeq.Font.Size))
               End Sub)
    End Sub

    <Fact>
    Public Sub WindowBoundsAndFontsAreKeptOnClose()
        Ui.Reset()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   f.Location = New Drawing.Point(30, 40)
                   f.Size = New Drawing.Size(700, 560)
                   f.graphFontsize = 11
                   f.tableFontface = "DejaVu Serif"
                   f.maxQueue = 4
                   ' Closing writes the bounds, fonts and queue size into the Property key that is
                   ' read below.
                   f.Close()
                   Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\BraviRa\BlastStation\Property")
                   Assert.Equal(700, CInt(key.GetValue("MainFormW")))
                   ' A window that was not maximized is stored with MainFormMax set to 0.
                   Assert.Equal(0, CInt(key.GetValue("MainFormMax")))

                   ' Shown, as the next start shows it: the restored bounds stay as they were.
                   Dim g As BlastStation.MainForm = Jobs.Open()
                   ' The bounds are checked after Show, so they must survive the form's Load and
                   ' not only its constructor.
                   Assert.Equal(New Drawing.Point(30, 40), g.Location)
                   Assert.Equal(New Drawing.Size(700, 560), g.Size)
                   Assert.Equal(11, g.graphFontsize)
                   Assert.Equal("DejaVu Serif", g.tableFontface)
                   Assert.Equal(4, g.maxQueue)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsVersionCopyrightAndUser()
        Ui.Reset()
        ' User is written before the form opens so that the About box can read it.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(licenseKey)
        key.SetValue("User", "Test User")
        key.Close()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Dim shown As String = ""
                   Ui.Answer(Sub(d)
                                 Dim a As BlastStation.AboutForm = CType(d, BlastStation.AboutForm)
                                 shown = a.lblVersion.Text & "|" & a.lblCopyright.Text & "|" & a.lblUser.Text
                                 a.Button1.PerformClick()
                             End Sub)
                   f.mnuHelpAbout.PerformClick()
                   Assert.Equal("BlastStation version 1.0 NCBI BLAST client|Copyright (C) BlastStation developers|Test User", shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegisterRefusesAWrongCode()
        Ui.Reset()
        Ui.Run(Sub()
                   Dim f As BlastStation.MainForm = Jobs.Open()
                   Ui.Answer(Sub(d)
                                 Dim r As BlastStation.RegisterForm = CType(d, BlastStation.RegisterForm)
                                 r.txtName.Text = "Test User"
                                 r.txtEmail.Text = "user@example.org"
                                 r.txtLicense.Text = "AAAA-BBBB-CCCC"
                                 r.btnOK.PerformClick()
                             End Sub)
                   f.mnuHelpRegister.PerformClick()
                   ' A refused code leaves no license key in the registry at all.
                   Assert.Null(Registry.CurrentUser.OpenSubKey(licenseKey))
                   ' The Register item stays in the Help menu after a refusal.
                   Assert.True(f.HelpMenuItem.MenuItems.Contains(f.mnuHelpRegister))
               End Sub)
    End Sub
End Class
