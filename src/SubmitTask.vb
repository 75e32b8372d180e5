' Splits a multi-record sequence text at lines starting with ">", submits each record to the NCBI
' BLAST CGI by HTTP POST, and saves each record's RID, HTML report and XML report as files named
' by the query's index. Submissions and retrievals overlap: RIDs wait in a first-in-first-out
' queue, and the oldest is fetched once maxQueue of them are pending. The rest are fetched after
' the last submission, and then the status line of the bsj file is rewritten. Retrieval polls the
' HTML form until the status is READY, then fetches the XML form and patches its identity counts
' from the HTML. Progress and the final outcome go out through the UpdateSB event.
Imports System
Imports System.Web
Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class SubmitTask : Inherits Control

#Region "Interfaces"

    ''' <summary>
    ''' Raised with which codes 0 to 3; every abort path raises UpdateSB(2, 2, 0), and a full run
    ''' ends with UpdateSB(2, 1, total).
    ''' </summary>
    Public Event UpdateSB(ByVal which As Integer, ByVal num As Integer, ByVal total As Integer)

    ''' <summary>
    ''' When True, SubmitJob resumes after the highest query index that already has an XML file
    ''' instead of deleting earlier results.
    ''' </summary>
    Friend restart As Boolean
    ''' <summary>
    ''' Number of RIDs kept pending before the oldest one is fetched; 1, or any value of 0 or less,
    ''' fetches each result right after its submission.
    ''' </summary>
    Friend maxQueue As Integer
    ''' <summary>
    ''' Input text, split into one query at each line beginning with "&gt;"; text before the first
    ''' such line becomes query 0.
    ''' </summary>
    Friend seq As String
    ''' <summary>
    ''' Fixed form fields for the submission; "QUERY=" is appended to its text directly, so any
    ''' separator it needs must already be at its end.
    ''' </summary>
    Friend sbPostData As StringBuilder
    ''' <summary>
    ''' Base folder; the RID, output and XML subfolders below it are joined with "\" and must
    ''' already exist.
    ''' </summary>
    Friend jobdir As String
    ''' <summary>
    ''' Text file whose lines are all kept except any "status=" line, which UpdateBSJ replaces at
    ''' the end of a run.
    ''' </summary>
    Friend bsjfile As String
    Friend ret As Integer
    Friend ridext As String
    Friend outputext As String
    Friend xmlext As String
    Friend jobdir_rid As String
    Friend jobdir_output As String
    Friend jobdir_xml As String
    ''' <summary>
    ''' Value written as the "status=" line of the bsj file.
    ''' </summary>
    Friend status As String

#End Region

#Region "Constants"
    Private Const BlastCgi As String = "http://www.ncbi.nlm.nih.gov/blast/Blast.cgi"
    ''' <summary>
    ''' Milliseconds, set only on the submission request.
    ''' </summary>
    Private Const timeout As Integer = 10000
    ''' <summary>
    ''' Milliseconds between HTML polls while a job is not yet READY.
    ''' </summary>
    Private Const ThreadSleepTime As Integer = 5000
    ''' <summary>
    ''' RID that ExtractInfo yields when a reply has no QBlastInfo block, used to mark a refused
    ''' submission.
    ''' </summary>
    Private Const errString As String = "ERROR"
#End Region

#Region "Submit Job"
    ''' <summary>
    ''' Runs the whole batch; every failure ends the method early after raising UpdateSB(2, 2, 0),
    ''' and the bsj file is updated only on full success.
    ''' </summary>
    Public Sub SubmitJob()
        Dim res As Object

        '       descline() ディスクリプションラインの場所を示す配列
        Dim loc() As Integer
        Dim ch As Integer
        Dim pushflag As Boolean
        Dim i As Integer
        Dim lineNum As Integer
        Dim ans As MsgBoxResult

        Dim descline_str As String
        Dim descline_str_array() As String
        descline_str = GetDescLine()
        descline_str_array = Split(descline_str)
        ReDim loc(descline_str_array.Length - 1)
        For i = 0 To descline_str_array.Length - 1
            loc(i) = Convert.ToInt32(descline_str_array(i))
        Next

        '       querySeq() 分割されたシーケンスが入って入る文字列配列
        Dim querySeq() As String

        ' One fewer query than boundaries: loc of 0 2 4 gives two queries.
        ReDim querySeq(descline_str_array.Length - 2)
        lineNum = 0
        ch = 0
        pushflag = False

        Dim sr As New StringReader(Me.seq)
        Dim sb As New StringBuilder("")
        Dim str As String

        '       シーケンスの解析

        str = sr.ReadLine

        Do
            '           配列 loc(y) はディスクリプションラインの場所の数値が入っている
            If Not pushflag And lineNum >= loc(ch) Then
                pushflag = True
            End If

            If pushflag = True Then
                '       str(分割するための目印がない行) + CrLf完成
                str += vbCrLf
                ' 完成した１クエリ分を追加
                sb.Append(str)
            End If

            ' A query closes on the line just before the next boundary, so the header of the next
            ' query starts a fresh buffer.
            If pushflag = True And lineNum >= (loc(ch + 1) - 1) Then
                '       stringbuilder から生成した文字列を querySeq(ch) に格納
                querySeq(ch) = sb.ToString
                '       stringbuilder を空にする
                sb.Remove(0, sb.Length)
                '       フラグをおろす
                pushflag = False

                ch += 1
                ' もしchが配列 loc(y)を超えていたらループを抜ける
                If ch > loc.Length - 1 Then Exit Do
            End If


            str = sr.ReadLine
            lineNum += 1
        Loop While str IsNot Nothing

        sr.Close()

        Dim index As Integer = 0
        ' loop start
        If Me.restart = True Then
            ' Searches downward so that index becomes one past the highest saved XML file; queries
            ' without an XML file below it are not resubmitted.
            For i = querySeq.Length - 1 To 0 Step -1
                If File.Exists(Me.jobdir & "\" & Me.jobdir_xml & "\" & Convert.ToString(i) & Me.xmlext) Then
                    index = i + 1
                    Exit For
                End If

            Next
        Else
            ' A fresh run deletes every file in all three result folders before submitting
            ' anything.
            ClearResults()
        End If

        ' datanum = a record number of bsj whose results are retrieved next.
        Dim datanum As Integer = index

        ' number of queries that returned an error
        Dim num As Integer = 0

        ' querynum = a number of queued jobs
        Dim querynum As Integer = 0
        ' queue = queued RIDs separated by spaces
        Dim queue As String = ""

        Dim reply As String

        ' Reports the total first, then how many results already exist (datanum - 1 is -1 on a
        ' fresh run).
        RaiseEvent UpdateSB(2, 0, querySeq.Length)
        RaiseEvent UpdateSB(1, datanum - 1, querySeq.Length)

        For index = index To querySeq.Length - 1
            Dim postdata As String
            ' Each query gets its own copy of the fixed fields, so sbPostData is never changed.
            postdata = sbPostData.ToString
            ' write query sequence into postdata
            postdata += "QUERY=" & HttpUtility.UrlEncode(querySeq(index))

            ' get binary data and compute length
            Dim SendData As Byte() = Encoding.ASCII.GetBytes(postdata)

            Dim flag As Boolean
            ' Repeats the same POST until a reply is read or the user declines to retry, which
            ' aborts the run.
            Do
                flag = True
                Try
                    ' Create HttpWebRequest object
            '       1. ウェブレスポンスオブジェクトを生成
                    Dim objHttpRequest As WebRequest = WebRequest.Create(BlastCgi)

            '       2. POSTメソッド・コンテント・コントロール設定
                    ' Set POST method and content
                    objHttpRequest.Method = "POST"
                    objHttpRequest.ContentType = "application/x-www-form-urlencoded"
                    ' Set Content-Length
                    objHttpRequest.ContentLength = SendData.Length
                    ' Request writer
                    Dim mwrite As Stream = objHttpRequest.GetRequestStream
                    mwrite.Write(SendData, 0, SendData.Length)
                    mwrite.Close()

                    ' Set after the request body is written, so it governs waiting for the
                    ' response.
                    objHttpRequest.Timeout = timeout

                    ' get response data
                    Dim objHttpResponse As WebResponse = objHttpRequest.GetResponse
                    ' MSGET echo back stream
                    Dim mreadstr As Stream = objHttpResponse.GetResponseStream
                    ' Message reader
                    Dim mread As New StreamReader(mreadstr)
                    ' message
                    reply = mread.ReadToEnd()
                    mread.Close()
                Catch e As WebException
                    flag = False
                    ans = MsgBox("NCBIに接続できませんでした。" + vbCrLf + "再試行しますか？", MsgBoxStyle.YesNo)
                    If ans = MsgBoxResult.No Then
                        RaiseEvent UpdateSB(2, 2, 0)
                        Exit Sub
                    End If
                End Try
                If flag = True Then Exit Do
            Loop While flag <> True

            ' get RID
            res = ExtractInfo(reply)
            Dim RID As String
            Dim RTOE As String
            RID = GetRID(res)
            RTOE = GetRTOE(res)

            ' The RID file is written before anything is queued, so a restart sees an RID for
            ' every submitted query.
            If WriteRID(index, RID) = False Then
                RaiseEvent UpdateSB(2, 2, 0)
                Exit Sub
            End If

            ' For a failed submission the server's reply is saved as the HTML output, and
            ' UpdateSB(3, ...) reports the errors counted before this one. It is still queued, as
            ' "ERROR", so that every later result keeps its query's number; GetResults skips it.
            If RID = errString Then
                If WriteErrOutput(index, reply) = False Then
                    RaiseEvent UpdateSB(2, 2, 0)
                    Exit Sub
                End If
                RaiseEvent UpdateSB(3, num, querySeq.Length)
                num += 1
            End If
            querynum += 1
            ' The queue holds RIDs in submission order separated by single spaces; with maxQueue
            ' 3, submitting query 2 makes querynum 3, and the first RID in the queue is fetched
            ' for datanum 0 and removed.
            queue = queue & RID & " "

            ' which 0 carries the index of the query just submitted.
            RaiseEvent UpdateSB(0, index, querySeq.Length)

            ' When number of queued job came to MaxQueue
            If querynum >= Me.maxQueue Then
                ' retrieve a job with queued datanum
                If GetResults(datanum, queue.Substring(0, queue.IndexOf(" "))) = False Then
                    RaiseEvent UpdateSB(2, 2, 0)
                    Exit Sub
                Else
                    RaiseEvent UpdateSB(1, datanum, querySeq.Length)
                    datanum = datanum + 1
                    queue = queue.Substring(queue.IndexOf(" ") + 1)
                    querynum = querynum - 1
                End If
            End If
        Next

        ' Fetches what is still queued after the last submission, oldest first, so datanum keeps
        ' matching each RID's query index.
        While querynum > 0
            If GetResults(datanum, queue.Substring(0, queue.IndexOf(" "))) = False Then
                RaiseEvent UpdateSB(2, 2, 0)
                Exit Sub
            Else
                RaiseEvent UpdateSB(1, datanum, querySeq.Length)
                datanum = datanum + 1
                queue = queue.Substring(queue.IndexOf(" ") + 1)
                querynum = querynum - 1
            End If
        End While

        ' update status of bsj file
        UpdateBSJ()

        ' Raised only after all results and the bsj update are done.
        RaiseEvent UpdateSB(2, 1, querySeq.Length)
    End Sub

    ''' <summary>
    ''' Reads the whole file before reopening it for writing, so the rewrite keeps every non-status
    ''' line in its order and puts the new status at the end.
    ''' </summary>
    Private Sub UpdateBSJ()
        Dim sb As New StringBuilder("")
        Dim str As String
        Dim sr As New StreamReader(Me.bsjfile)

        Do
            str = sr.ReadLine
            If str Is Nothing Then Exit Do
            If Not Regex.IsMatch(str, "^status=") Then
                sb.Append(str)
                sb.Append(vbCrLf)
            End If
        Loop

        sr.Close()

        Try
            ' A write failure is only shown to the user; SubmitJob still reports success
            ' afterwards.
            Dim sw As New StreamWriter(Me.bsjfile, False)
            sw.Write(sb.ToString)
            sw.WriteLine("status=" & Me.status)
            sw.Close()
        Catch ex As Exception
            MsgBox("Failed to update bsj file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Returns space-separated line indexes of "&gt;" lines, always led by 0 and ended with the
    ''' line count; with no header lines the result is "0 n", making the whole text one query.
    ''' </summary>
    Private Function GetDescLine() As String
        Dim count As Integer = 0
        Dim str As String
        Dim returnStr As String
        Dim sbReturn As New StringBuilder("")

        Dim sr As New StringReader(Me.seq)

        str = sr.ReadLine

        Do
            ' Only the first character counts; a ">" later in a line is ignored.
            If Regex.IsMatch(str, "^>") Then
                sbReturn.Append(" " + Convert.ToString(count)) ' Convert.Tostring(18) = "18"
            End If

            str = sr.ReadLine
            count += 1

        Loop While str IsNot Nothing

        sr.Close()
        ' No header lines at all leaves only the leading 0.
        If sbReturn.ToString = "" Then _
        sbReturn.Append(" 0")

        ' Adds the 0 boundary when the first line is not a header, so text before the first ">"
        ' line forms its own query.
        If Not sbReturn.ToString().Substring(0, 2) = " 0" Then _
        sbReturn.Insert(0, " 0")

        ' The closing boundary is the line count, one past the last line index.
        sbReturn.Append(" " + Convert.ToString(count))
        returnStr = sbReturn.ToString()
        returnStr = LTrim(returnStr)

        Return returnStr
    End Function


    ''' <summary>
    ''' Saves a refused submission's raw reply in the HTML output slot of that query index; False
    ''' makes SubmitJob abort.
    ''' </summary>
    Private Function WriteErrOutput(ByVal dataNum As Integer, ByVal reply As String) As Boolean
        Dim outputfile As String
        Dim sw As StreamWriter
        Dim ex As Exception

        Try
            outputfile = Me.jobdir & "\" & Me.jobdir_output & "\" & Convert.ToString(dataNum) & Me.outputext
            sw = New StreamWriter(outputfile)
            sw.WriteLine(reply)
            sw.Close()
        Catch ex
            MsgBox("Failed to save html file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Drops lines that begin with "&lt;IMG" or end with "Taxonomy reports&lt;/a&gt;", rejoining
    ''' the rest with CrLf.
    ''' </summary>
    Private Function RemoveImage(ByVal s As String) As String
        Dim str As String
        Dim sr As New StringReader(s)
        Dim sb As New StringBuilder("")

        Do
            str = sr.ReadLine
            If str Is Nothing Then Exit Do
            If Not Regex.IsMatch(str, "^<IMG") And _
               Not Regex.IsMatch(str, "Taxonomy reports</a>$") Then
                sb.Append(str + vbCrLf)
            End If
        Loop

        sr.Close()
        Return sb.ToString
    End Function


    ''' <summary>
    ''' Returns True once the HTML and XML for this query index are saved, or at once for an "ERROR"
    ''' RID; False when a save fails or the user declines a reconnect.
    ''' </summary>
    Private Function GetResults(ByVal dataNum As Integer, ByVal RID As String) As Boolean
        Dim str As String
        Dim status As String = "WAITING"
        ' Stays empty when the status is UNKNOWN, so no HTML count replaces an XML one.
        Dim m As Match = Match.Empty

        ' A refused query has its reply saved already and nothing to fetch.
        If RID = errString Then Return True

        ' Polls the HTML form; only READY or UNKNOWN leave this loop.
        Do Until status = "READY"
            str = Probe(1, RID)

            If str Is Nothing Then Return False
            ' A declined-then-retried connection polls again at once, without the usual sleep.
            If str = "retry" Then Continue Do

            status = CStr(ExtractStatus(ExtractInfo(str)))

            If status = "READY" Then
                Try
                    str = RemoveImage(str)
                    Dim outputfile As String = Me.jobdir & "\" & Me.jobdir_output & "\" & Convert.ToString(dataNum) & Me.outputext
                    Dim sw As New StreamWriter(outputfile)
                    sw.WriteLine(str)
                    sw.Close()

                Catch ex As Exception
                    MsgBox("Failed to save html file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                    Return False
                End Try
                ' Multiline lets ^ match each "Identities = n/m" line, giving one match per
                ' alignment in report order.
                Dim r As New Regex("^\s*Identities\s*=\s*(?<ident>\d+)/(?<len>\d+)", RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.IgnorePatternWhitespace)
                m = r.Match(str)
                ' download完了
            ElseIf status = "UNKNOWN" Then
                ' UNKNOWN writes "LOST" to the HTML file and stops polling. The XML is still
                ' requested below and saved as it comes.
                Try
                    Dim outputfile As String = Me.jobdir & "\" & Me.jobdir_output & "\" & Convert.ToString(dataNum) & Me.outputext
                    Dim sw As New StreamWriter(outputfile)
                    sw.WriteLine("LOST")
                    sw.Close()
                Catch ex As Exception
                    MsgBox("Failed to save html file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                    Return False
                End Try
                Exit Do
            Else
                ' Any other status, such as WAITING, waits before the next poll.
                Thread.Sleep(ThreadSleepTime)
            End If
        Loop

        ' The body always returns on the first reply that is not "retry", so this loop repeats
        ' only on retries.
        Do
            str = Probe(0, RID)

            If str Is Nothing Then Return False
            If str = "retry" Then Continue Do

            Dim xd As New XmlDocument
            ' No resolver, so the reply's DTD or external entities are not fetched while loading.
            xd.XmlResolver = Nothing
            xd.LoadXml(str)
            Dim xe As XmlElement = xd.DocumentElement
            Dim xn1 As XmlNodeList = xe.GetElementsByTagName("Hsp_identity")
            Dim xn2 As XmlNodeList = xe.GetElementsByTagName("Hsp_align-len")
            Dim j As Integer
            ' Pairs the j-th XML alignment with the j-th HTML Identities line; the HTML count is
            ' copied only when both alignment lengths agree and the counts differ.
            For j = 0 To xn1.Count - 1
                If (xn2(j).InnerText = m.Groups("len").Value) AndAlso (xn1(j).InnerText <> m.Groups("ident").Value) Then
                    xn1(j).InnerText = m.Groups("ident").Value
                End If
                m = m.NextMatch
            Next

            Try
                Dim xmlfile As String = Me.jobdir & "\" & Me.jobdir_xml & "\" & Convert.ToString(dataNum) & Me.xmlext
                xd.Save(xmlfile)
            Catch ex As Exception
                MsgBox("Failed to save xml file" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                Return False
            End Try

            Return True
        Loop Until str <> "retry"

    End Function


    ''' <summary>
    ''' Asks the server for a job's report: form 0 requests XML, any other value HTML. Returns the
    ''' reply text, "retry" when the connection failed and the user chose to retry, or Nothing when
    ''' they declined.
    ''' </summary>
    Public Function Probe(ByVal form As Integer, ByVal RID As String) As String
        Dim str As String
        Dim ans As MsgBoxResult
        Try
            Dim formstr As String
            If form = 0 Then
                formstr = "XML"
            Else
                formstr = "HTML"
            End If
            ' Create HttpWebRequest object
            '       1. ウェブレスポンスオブジェクトを生成
            Dim objHttpRequest As WebRequest = WebRequest.Create(BlastCgi)
            '       2. POSTメソッド・コンテント・コントロール設定
            ' Set POST method and content
            Dim postData As String = "CMD=get&FORMAT_TYPE=" & formstr & "&RID=" & RID
            ' get binary data and compute length
            Dim SendData As Byte() = Encoding.ASCII.GetBytes(postData)
            objHttpRequest.Method = "POST"
            objHttpRequest.ContentType = "application/x-www-form-urlencoded"
            ' Set Content-Length
            objHttpRequest.ContentLength = SendData.Length
            ' Request writer
            Dim mwrite As Stream = objHttpRequest.GetRequestStream
            mwrite.Write(SendData, 0, SendData.Length)
            mwrite.Close()

            ' get response data
            Dim objHttpResponse As WebResponse = objHttpRequest.GetResponse
            ' MSGET echo back stream
            Dim mreadstr As Stream = objHttpResponse.GetResponseStream
            ' Message reader
            Dim mread As New StreamReader(mreadstr)
            ' message
            str = mread.ReadToEnd()
            mread.Close()
        Catch e As WebException
            ' The caller decides what "retry" and Nothing mean; here only the user's choice is
            ' recorded.
            ans = MsgBox("NCBIに接続できませんでした。" + vbCrLf + "再試行しますか？", MsgBoxStyle.YesNo)
            If ans = MsgBoxResult.No Then
                str = Nothing
            Else
                str = "retry"
            End If
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Asks the server to delete a job; the reply is read and discarded, and a connection failure
    ''' is shown and then ignored.
    ''' </summary>
    Private Sub DeleteRID(ByVal RID As String)
        Try
            ' Create HttpWebRequest object
            '       1. ウェブレスポンスオブジェクトを生成
            Dim objHttpRequest As WebRequest = WebRequest.Create(BlastCgi)
            '       2. POSTメソッド・コンテント・コントロール設定
            ' Set POST method and content
            Dim postData As String = "CMD=Delete&RID=" + RID
            ' get binary data and compute length
            Dim SendData As Byte() = Encoding.ASCII.GetBytes(postData)
            objHttpRequest.Method = "POST"
            objHttpRequest.ContentType = "application/x-www-form-urlencoded"
            ' Set Content-Length
            objHttpRequest.ContentLength = SendData.Length
            ' Request writer
            Dim mwrite As Stream = objHttpRequest.GetRequestStream
            mwrite.Write(SendData, 0, SendData.Length)
            mwrite.Close()

            ' get response data
            Dim objHttpResponse As WebResponse = objHttpRequest.GetResponse
            ' MSGET echo back stream
            Dim mreadstr As Stream = objHttpResponse.GetResponseStream
            ' Message reader
            Dim mread As New StreamReader(mreadstr)
            ' message
            Dim reply As String
            reply = mread.ReadToEnd()
            mread.Close()
        Catch e As WebException
            MsgBox("ジョブの削除に失敗しました。" + vbCrLf + "無視して続行します")
        End Try
    End Sub

#End Region

#Region "Utility"
    ''' <summary>
    ''' Reads each line of an info block; the last line containing "Status" anywhere supplies the
    ''' value, and a block without one returns Nothing.
    ''' </summary>
    Public Function ExtractStatus(ByVal info As String)
        '       ExtractStatus() : info(xTmp) の内容から "Status..." と始まる行を取り出してステータス情報を
        '       抽出してreturnする

        Dim line As String
        Dim val As String
        Dim sr As New StringReader(info)

        Do
            line = sr.ReadLine()
            If line Is Nothing Then Exit Do
            ' Plain substring test, so a line only mentioning Status would also be taken.
            If line.IndexOf("Status") <> -1 Then
                val = GetInfoVal(line, "Status")
            End If
        Loop

        Return val
    End Function

    ''' <summary>
    ''' Removes all whitespace from the line, then every occurrence of pat followed by "=", which is
    ''' treated as a regular expression; "  RID = X1 " becomes "X1".
    ''' </summary>
    Public Function GetInfoVal(ByVal line As String, ByVal pat As String)
        '       Returns the real value of info
        Dim _pat As String
        Dim ltrm As String
        Dim rtrm As String
        Dim val As String

        _pat = pat & "="
        ltrm = LTrim(RTrim(line))
        ' Removing spaces around "=" first lets "Status = READY" and "Status=READY" give the same
        ' value.
        rtrm = Regex.Replace(ltrm, "\s", "")
        val = Regex.Replace(rtrm, _pat, "")

        Return val
    End Function

    ''' <summary>
    ''' Returns the text between the QBlastInfoBegin and QBlastInfoEnd markers, one character
    ''' trimmed from each side; a reply without the begin marker gives a block that GetRID reads as
    ''' "ERROR" and GetRTOE as "0".
    ''' </summary>
    Public Function ExtractInfo(ByVal res As String) As String
        Dim xTmp As String

        ' 書き込まれているQBlastInfoBegin...QBlastInfoEndを取り出す
        Dim xBeg As Integer = res.IndexOf("QBlastInfoBegin")
        If xBeg = -1 Then
            ' Built to have the same key=value form as a real block, so GetRID and GetRTOE need no
            ' special case.
            xTmp = "RID=ERROR" + vbCrLf + _
            "RTOE=0"
        Else
            ' The extra 1 skips the character right after the begin marker, and the length leaves
            ' out the one before the end marker.
            xBeg = xBeg + "QBlastInfoBegin".Length + 1
            Dim xEnd As Integer = res.IndexOf("QBlastInfoEnd")
            xTmp = res.Substring(xBeg, xEnd - xBeg - 1)
        End If
        Return xTmp
    End Function

    ''' <summary>
    ''' The last line containing "RID" supplies the value, read through GetInfoVal.
    ''' </summary>
    Public Function GetRID(ByVal info As String) As String
        '       返却されたQBlastinfoのなかから"RID..."の行を取り出す

        Dim line As String
        Dim val As String
        Dim sr As New StringReader(info)

        Do
            line = sr.ReadLine()
            If line Is Nothing Then Exit Do
            If line.IndexOf("RID") <> -1 Then
                val = GetInfoVal(line, "RID")
            End If
        Loop

        Return val
    End Function

    ''' <summary>
    ''' Same scan as GetRID, keyed on "RTOE"; SubmitJob reads this value but does not use it.
    ''' </summary>
    Public Function GetRTOE(ByVal info As String) As String
        '       返却されたQBlastinfoのなかから"RTOE..."の行を取り出す

        Dim line As String
        Dim val As String
        Dim sr As New StringReader(info)

        Do
            line = sr.ReadLine()
            If line Is Nothing Then Exit Do
            If line.IndexOf("RTOE") <> -1 Then
                val = GetInfoVal(line, "RTOE")
            End If
        Loop

        Return val
    End Function

#End Region

#Region "Write RID, Results and Output file"
    ''' <summary>
    ''' One file per query index holding its RID, including "ERROR"; False makes SubmitJob abort.
    ''' </summary>
    Private Function WriteRID(ByVal job As Integer, ByVal RID As String) As Boolean
        Dim str As String
        str = Me.jobdir & "\" & Me.jobdir_rid & "\" & Convert.ToString(job) & Me.ridext
        Try
            Dim sw As New StreamWriter(str)
            sw.WriteLine(RID)
            sw.Close()
        Catch ex As Exception
            MsgBox("Faled to write RID" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Deletes every file in the RID, output and XML folders, so a fresh run cannot mix with older
    ''' results.
    ''' </summary>
    Private Function ClearResults()
        Dim str As String
        Dim files() As String

        files = Directory.GetFiles(Me.jobdir & "\" & Me.jobdir_rid & "\", "*")
        For Each str In files
            File.Delete(str)
        Next

        files = Directory.GetFiles(Me.jobdir & "\" & Me.jobdir_output & "\", "*")
        For Each str In files
            File.Delete(str)
        Next

        files = Directory.GetFiles(Me.jobdir & "\" & Me.jobdir_xml & "\", "*")
        For Each str In files
            File.Delete(str)
        Next
    End Function

#End Region


End Class
