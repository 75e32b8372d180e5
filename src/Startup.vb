' Starts the program. Main reads the command-line switches and may close another process's main
' window, then uses registered and expired to choose between the main form, the trial reminder and
' the expired notice. A license counts as valid when the stored code equals what LicenseKey.GetKey
' returns for the stored email. A successful registration writes the code, email and user name
' under the current user's license registry key. The trial starts at the earlier creation time of
' the program's shortcut files. Before the main form opens, the user's Windows Internet Settings
' proxy is applied process-wide and a probe request checks the connection.
Imports System.Net
Imports System.Diagnostics
Imports Microsoft.Win32

Module Startup
    ''' <summary>
    ''' Probe address; IsConnectionOK appends a query built from the version and the description to
    ''' it.
    ''' </summary>
    Private Const aliveurl As String = "http://www.vendor.example/alive.html"
    ''' <summary>
    ''' Timeout of the probe request, in milliseconds.
    ''' </summary>
    Private Const timeout As Integer = 3000
    ''' <summary>
    ''' Trial length in days, used only in the label texts; expired adds its own literal 30.
    ''' </summary>
    Private Const dayout As Integer = 30
    Private Const license_registry As String = "Software\BraviRa\BlastStation\License"

    ''' <summary>
    ''' Shared form instances, created when the module is first used and reused by Main's dialogs.
    ''' </summary>
    Public BSForm As New MainForm
    Public RForm As New ReminderForm
    Public EForm As New ExpiredForm
    Public RegForm As New RegisterForm

    Private reminderlabel1 As String = "BlastStationはインストール後" & dayout & "日間無料でご試用いただけます。" & vbCrLf
    Private reminderlabel2 As String = "この期間以降もご使用いただくにはライセンスをご購入いただく必要があります。"
    Private expiredlabel As String = dayout & "日間の試用期間は終了しました。引き続きご使用いただくにはライセンスをご購入いただく必要があります。"

    ''' <summary>
    ''' Returns True once the trial is over, and False at once when a valid license is stored.
    ''' Otherwise it reads the creation times of a per-user shortcut and of a desktop shortcut. Each
    ''' falls back to a path with the user name replaced by All Users, and then to the current time.
    ''' </summary>
    Private Function expired() As Boolean
        Dim baseDate As DateTime
        Dim creationDate As DateTime
        Dim creationDateAllUsers As DateTime
        Dim expiredDate As DateTime
        Dim nowDate As DateTime
        Dim RETVAL As Boolean = True
        Dim LNKFILE As String
        Dim LNKFILE_ALLUSERS As String

        If registered() = True Then
            expired = False
            Return False
        End If

        LNKFILE = Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\BlastStation\BlastStation.lnk"
        LNKFILE_ALLUSERS = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\BlastStation.lnk"
        ' Replacing the account name gives the shared-profile path, e.g. C:\Documents and
        ' Settings\<user>\... becomes C:\Documents and Settings\All Users\...; if the name doesn't
        ' occur, the path is unchanged.
        Dim LNKMSI_ALLUSER As String = LNKFILE.Replace(Environment.UserName, "All Users")
        Dim LNKMSI As String = LNKFILE_ALLUSERS.Replace(Environment.UserName, "All Users")

        If System.IO.File.Exists(LNKFILE) Then
            creationDate = System.IO.File.GetCreationTime(LNKFILE)
        ElseIf System.IO.File.Exists(LNKMSI_ALLUSER) Then
            creationDate = System.IO.File.GetCreationTime(LNKMSI_ALLUSER)
        Else
            creationDate = Date.Now
        End If

        If System.IO.File.Exists(LNKFILE_ALLUSERS) Then
            creationDateAllUsers = System.IO.File.GetCreationTime(LNKFILE_ALLUSERS)
        ElseIf System.IO.File.Exists(LNKMSI) Then
            creationDateAllUsers = System.IO.File.GetCreationTime(LNKMSI)
        Else
            creationDateAllUsers = Date.Now
        End If

        ' ユーザーアカウントによる差異を防止
        If creationDate > creationDateAllUsers Then
            baseDate = creationDateAllUsers
        Else
            baseDate = creationDate
        End If

        ' Example: a shortcut created on day 0 gives an expiry at day 30. At day 29.9 expiredDate
        ' is still later than now, so the trial is not expired; at day 30 exactly it is.
        expiredDate = baseDate.AddDays(30)

        nowDate = DateTime.Now

        If expiredDate > nowDate Then
            RETVAL = False
        Else
            RETVAL = True
        End If

        ' ユーザーアカウントによる差異を防止
        If System.IO.File.Exists(LNKFILE) = False And System.IO.File.Exists(LNKFILE_ALLUSERS) = False And System.IO.File.Exists(LNKMSI_ALLUSER) = False And System.IO.File.Exists(LNKMSI) = False Then
            RETVAL = True
        End If

        Return RETVAL
    End Function

    Private Function registered() As Boolean
        Dim RETVAL As Boolean = False
        Dim key As Microsoft.Win32.RegistryKey
        Dim code As String
        Dim email As String

        ' The key is opened read-only, and a missing key means not registered. Missing values
        ' default to empty strings, which validate rejects.
        key = Registry.CurrentUser.OpenSubKey(license_registry, False)
        If key Is Nothing = False Then
            code = key.GetValue("Code", "")
            email = key.GetValue("Email", "")
            If validate(code, email) = True Then
                RETVAL = True
            End If
        End If

        Return RETVAL
    End Function

    ''' <summary>
    ''' Empty code or email is rejected before the expected key is computed, so an empty pair never
    ''' matches.
    ''' </summary>
    Private Function validate(ByVal code As String, ByVal email As String) As Boolean
        Dim generator As LicenseKey
        Dim keycode As String
        Dim RETVAL As Boolean = False

        If code = "" Then
            Return False
        End If
        If email = "" Then
            Return False
        End If

        generator = New LicenseKey
        keycode = generator.GetKey(email)
        If code = keycode Then
            RETVAL = True
        End If

        Return RETVAL
    End Function

    <STAThread()> _
    Public Sub Main(ByVal CmdArgs() As String)
        Dim i As Integer
        Dim pID As Long = 0
        Dim proc As Process
        Dim noShow As Boolean = False

        ' Switches match as case-insensitive substrings, and /noshow is tested first. Any other
        ' argument that contains /p supplies a process id from the characters after its first two,
        ' e.g. /p4321 gives 4321. A non-numeric tail makes Convert.ToInt64 throw.
        If CmdArgs.Length > 0 Then
            For i = 0 To UBound(CmdArgs)
                If System.Text.RegularExpressions.Regex.IsMatch(CmdArgs(i), "/noshow", System.Text.RegularExpressions.RegexOptions.IgnoreCase) = True Then
                    noShow = True
                ElseIf System.Text.RegularExpressions.Regex.IsMatch(CmdArgs(i), "/p", System.Text.RegularExpressions.RegexOptions.IgnoreCase) = True Then
                    pID = Convert.ToInt64(CmdArgs(i).Substring(2))
                End If
            Next
        End If

        ' Given a process id, that process is asked to close its main window. Without one, the
        ' main form stays hidden unless a later branch clears noShow.
        If pID > 0 Then
            Try
                proc = Process.GetProcessById(pID)
                proc.CloseMainWindow()
            Catch ex As ArgumentException
                ' The process has already exited.
            End Try
        Else
            noShow = True
        End If

        ' Registration takes precedence. When the trial has expired, only a registration that
        ' passes validate opens the main form; otherwise the reminder dialog runs.
        If registered() = True Then
            noShow = False
        ElseIf expired() = True Then
            noShow = True
            EForm.lblExp.Text = expiredlabel
            Dim eresult As DialogResult
            eresult = EForm.ShowDialog()
            If eresult = Windows.Forms.DialogResult.Yes Then
                If RegForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Inputs are trimmed on both sides before validation and again before storage,
                    ' so the stored values equal the checked ones.
                    If validate(LTrim(RTrim(RegForm.txtLicense.Text)), LTrim(RTrim(RegForm.txtEmail.Text))) = True Then
                        Dim key As Microsoft.Win32.RegistryKey
                        key = Registry.CurrentUser.CreateSubKey(license_registry)
                        key.SetValue("Code", LTrim(RTrim(RegForm.txtLicense.Text)))
                        key.SetValue("Email", LTrim(RTrim(RegForm.txtEmail.Text)))
                        key.SetValue("User", LTrim(RTrim(RegForm.txtName.Text)))
                        key.Close()
                        noShow = False
                    End If
                End If
            End If
        Else
            RForm.lblReminder.Text = reminderlabel1 & reminderlabel2
            Dim result As DialogResult
            result = RForm.ShowDialog()

            ' OK continues the trial, Yes opens registration, and any other result ends without
            ' the main form.
            If result = Windows.Forms.DialogResult.OK Then
                noShow = False
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                noShow = True
                If RegForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If validate(LTrim(RTrim(RegForm.txtLicense.Text)), LTrim(RTrim(RegForm.txtEmail.Text))) = True Then
                        Dim key As Microsoft.Win32.RegistryKey
                        key = Registry.CurrentUser.CreateSubKey(license_registry)
                        key.SetValue("Code", LTrim(RTrim(RegForm.txtLicense.Text)))
                        key.SetValue("Email", LTrim(RTrim(RegForm.txtEmail.Text)))
                        key.SetValue("User", LTrim(RTrim(RegForm.txtName.Text)))
                        key.Close()
                    End If
                    ' In this branch noShow is cleared on any OK from the register dialog, whether
                    ' or not validation passed.
                    noShow = False
                End If
            Else
                noShow = True
            End If
        End If

        If noShow = False Then
            Dim intRetVal As MsgBoxResult = MsgBoxResult.Yes
            ' GetProcessesByName includes this process, so UBound is 0 when it is the only
            ' instance. With a second copy running, UBound is 1 and nothing opens.
            If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess().ProcessName)) <= 0 Then
                SetupProxy()
                ' A failed probe only asks the user; answering Yes still opens the main form.
                If IsConnectionOK() = False Then
                    intRetVal = MsgBox("インターネットに接続できません。" & vbCrLf & vbCrLf & "それでもプログラムを起動しますか？", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Connection Not Available")
                End If
                If intRetVal = MsgBoxResult.Yes Then
                    BSForm.ShowDialog()
                End If
            End If
        End If
    End Sub

    Private Sub SetupProxy()
        Dim objWebProxy As WebProxy
        Dim sProxyServer As String = GetProxyServer()

        If sProxyServer <> "0.0.0.0:0" Then
            objWebProxy = New WebProxy("http://" & sProxyServer)
            System.Net.GlobalProxySelection.Select = objWebProxy
        End If
    End Sub

    Private Function GetProxyServer() As String
        Dim objReg As Microsoft.Win32.RegistryKey
        Dim objProxyEnable As Integer
        Dim sProxyServer As String = "0.0.0.0:0"

        objReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
            "Software\Microsoft\Windows\CurrentVersion\Internet Settings", False)

        If objReg Is Nothing Then
            Return (sProxyServer)
        End If

        objProxyEnable = objReg.GetValue("ProxyEnable")
        If objProxyEnable = 1 Then
            sProxyServer = objReg.GetValue("ProxyServer", "0.0.0.0:0")
        End If
        objReg.Close()

        Return (sProxyServer)
    End Function

    Private Function IsConnectionOK() As Boolean
        Dim hitcounter As String
        Dim retVal As Boolean = True
        Dim strURL As String = aliveurl
        Dim verMajor As String
        Dim systemInfo As String
        Dim systemInfoEncoded As String
        Dim attrib As System.Reflection.AssemblyDescriptionAttribute
        Dim regex As System.Text.RegularExpressions.Regex
        Dim match As System.Text.RegularExpressions.Match

        Dim version As System.Version = _
            System.Reflection.Assembly.GetExecutingAssembly().GetName().Version()
        verMajor = Convert.ToString(version)
        regex = New System.Text.RegularExpressions.Regex("(?<major>\d+)\.(?<minor>\d+)\.\d+\.\d+")
        match = regex.Match(verMajor)
        verMajor = match.Groups("major").Value & match.Groups("minor").Value

        attrib = System.Attribute.GetCustomAttribute( _
          System.Reflection.Assembly.GetExecutingAssembly(), _
          GetType(System.Reflection.AssemblyDescriptionAttribute))
        ' The assembly description, with its square brackets removed, follows the version in the
        ' query, e.g. 32 and [abc] give ?32abc.
        systemInfo = Convert.ToString(attrib.Description)
        systemInfo = systemInfo.Replace("[", "")
        systemInfo = systemInfo.Replace("]", "")

        systemInfoEncoded = verMajor & systemInfo

        strURL = strURL & "?" & systemInfoEncoded

        Try
            Dim connection As WebRequest
            ' Only a WebException, a timeout after 3000 ms included, counts as no connection.
            ' Reading the response body to the end means success.
            connection = WebRequest.Create(strURL)
            connection.Timeout = timeout

            Dim srStreamRead As System.IO.StreamReader

            Dim responseStream As WebResponse = connection.GetResponse()
            Dim stream As System.IO.Stream = responseStream.GetResponseStream()

            srStreamRead = New System.IO.StreamReader(stream)

            hitcounter = srStreamRead.ReadToEnd()

            srStreamRead.Close()
        Catch ex As WebException
            retVal = False
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Opens an address or a document in its program. Mono's shell execute on Linux gives up before
    ''' it asks xdg-open, so the same target then goes to xdg-open, with "/" for the "\" of paths.
    ''' </summary>
    Public Sub OpenTarget(ByVal target As String)
        Try
            Process.Start(target)
        Catch ex As System.ComponentModel.Win32Exception
            ' The quotes around the target keep a path with spaces as a single xdg-open argument.
            Process.Start("xdg-open", """" & target.Replace("\", "/") & """")
        End Try
    End Sub

End Module
