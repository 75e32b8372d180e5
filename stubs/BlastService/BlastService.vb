' Stand-in for NCBI's BLAST URL API (Blast.cgi) and for the vendor's alive page, for this machine
' only. It listens on 127.0.0.1 and the program reaches it as its HTTP proxy, so the addresses in
' the program stay as they are. Searches are run for real by BLAST+ (blastn, blastp, blastx,
' tblastn, tblastx) against two small databases that makeblastdb builds at start from nt.fasta
' and prot.fasta. ENTREZ_QUERY and OTHER_ADVANCED are accepted and ignored.
Module BlastService

    Private Class Search
        Public Done As Boolean
        Public Html As String
        Public Xml As String
    End Class

    Private ReadOnly searches As New Dictionary(Of String, Search)
    Private workDir As String

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 18080)
        Dim dataDir As String = AppDomain.CurrentDomain.BaseDirectory
        workDir = Path.Combine(Path.GetTempPath(), "blastservice-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(workDir)
        Dim err As String = Nothing
        If Not RunTool("makeblastdb", "-in """ & Path.Combine(dataDir, "nt.fasta") & """ -dbtype nucl -parse_seqids -out """ & Path.Combine(workDir, "nt") & """", err) OrElse _
           Not RunTool("makeblastdb", "-in """ & Path.Combine(dataDir, "prot.fasta") & """ -dbtype prot -parse_seqids -out """ & Path.Combine(workDir, "prot") & """", err) Then
            Console.Error.WriteLine(err)
            Environment.Exit(1)
        End If

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("BlastService listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(AddressOf Serve, client)
        Loop
    End Sub

    Private Sub Serve(ByVal state As Object)
        Dim client As TcpClient = CType(state, TcpClient)
        Try
            Dim stream As NetworkStream = client.GetStream()
            Dim head As String = ReadHead(stream)
            Dim lines() As String = head.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            ' A connection that sends nothing (a readiness check) gets nothing.
            If lines.Length = 0 Then Exit Sub
            Dim target As String = lines(0).Split(" "c)(1)
            Dim length As Integer = 0
            For Each line As String In lines
                If line.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then length = CInt(line.Substring(15).Trim())
                If line.StartsWith("Expect:", StringComparison.OrdinalIgnoreCase) Then Write(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            Next
            Dim body(length - 1) As Byte
            Dim got As Integer = 0
            While got < length
                got += stream.Read(body, got, length - got)
            End While

            ' Through a proxy the target is the whole address; else the path alone.
            Dim path As String = If(target.StartsWith("http"), New Uri(target).AbsolutePath, target.Split("?"c)(0))
            Dim status As String = "200 OK"
            Dim reply As String
            If path = "/alive.html" Then
                reply = "alive"
            ElseIf path = "/blast/Blast.cgi" Then
                Dim form As Specialized.NameValueCollection = HttpUtility.ParseQueryString(Encoding.ASCII.GetString(body))
                If target.Contains("?") Then form.Add(HttpUtility.ParseQueryString(target.Substring(target.IndexOf("?"c))))
                reply = BlastCgi(form)
            Else
                status = "404 Not Found"
                reply = "Not Found"
            End If
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(reply)
            Write(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & _
                  "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(bytes, 0, bytes.Length)
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        Finally
            client.Close()
        End Try
    End Sub

    Private Function ReadHead(ByVal stream As NetworkStream) As String
        Dim sb As New StringBuilder()
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Exit Do
            sb.Append(ChrW(b))
        Loop Until sb.Length >= 4 AndAlso sb.ToString(sb.Length - 4, 4) = vbCrLf & vbCrLf
        Return sb.ToString()
    End Function

    Private Sub Write(ByVal stream As NetworkStream, ByVal text As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    ' The block that the program cuts out of every reply (QBlastInfoBegin ... QBlastInfoEnd).
    Private Function InfoPage(ByVal info As String, ByVal rest As String) As String
        Return "<html><body><!--QBlastInfoBegin" & vbLf & info & "QBlastInfoEnd" & vbLf & "-->" & rest & "</body></html>"
    End Function

    Private Function BlastCgi(ByVal form As Specialized.NameValueCollection) As String
        Dim rid As String = form("RID")
        Dim search As Search = Nothing
        Select Case UCase(form("CMD"))
            Case "PUT"
                Dim program As String = LCase(form("PROGRAM"))
                Dim query As String = form("QUERY")
                If Not Regex.IsMatch(program, "^(blastn|blastp|blastx|tblastn|tblastx)$") OrElse query Is Nothing OrElse _
                   Regex.Replace(Regex.Replace(query, "^>.*$", "", RegexOptions.Multiline), "[^A-Za-z]", "") = "" Then
                    Return "<html><body><p>Error: no usable query or program.</p></body></html>"
                End If
                rid = Guid.NewGuid().ToString("N").Substring(0, 11).ToUpper()
                SyncLock searches
                    searches(rid) = New Search()
                End SyncLock
                Dim job As New Thread(Sub() RunSearch(rid, program, query, form))
                job.Start()
                ' RTOE, the estimated wait in seconds, is always 1 in this stub; NCBI's service
                ' sends its own estimate.
                Return InfoPage("    RID = " & rid & vbLf & "    RTOE = 1" & vbLf, "")
            Case "GET"
                SyncLock searches
                    If rid IsNot Nothing Then searches.TryGetValue(rid, search)
                End SyncLock
                If search Is Nothing Then Return InfoPage("    Status=UNKNOWN" & vbLf, "")
                If Not search.Done Then Return InfoPage("    Status=WAITING" & vbLf, "")
                If UCase(form("FORMAT_TYPE")) = "XML" Then Return search.Xml
                Return InfoPage("    Status=READY" & vbLf, "") & vbLf & search.Html
            Case "DELETE"
                SyncLock searches
                    searches.Remove(rid)
                End SyncLock
                Return "<html><body><p>Deleted</p></body></html>"
        End Select
        Return "<html><body><p>Error: unknown CMD.</p></body></html>"
    End Function

    Private Sub RunSearch(ByVal rid As String, ByVal program As String, ByVal query As String, ByVal form As Specialized.NameValueCollection)
        Dim queryFile As String = Path.Combine(workDir, rid & ".fa")
        File.WriteAllText(queryFile, query)
        ' The database comes from the program alone and the DATABASE field is ignored, whereas
        ' NCBI's service searches the database that field names.
        Dim db As String = If(program = "blastp" Or program = "blastx", "prot", "nt")
        Dim args As New StringBuilder("-db """ & Path.Combine(workDir, db) & """ -query """ & queryFile & """")
        If form("EXPECT") <> "" Then args.Append(" -evalue " & Double.Parse(form("EXPECT"), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
        If form("WORD_SIZE") <> "" Then args.Append(" -word_size " & CInt(form("WORD_SIZE")))
        If program <> "blastn" And form("MATRIX_NAME") <> "" Then args.Append(" -matrix " & Regex.Replace(form("MATRIX_NAME"), "\W", ""))
        If program <> "blastn" And program <> "tblastx" And form("GAPCOSTS") <> "" Then
            Dim costs() As String = form("GAPCOSTS").Split(" "c)
            args.Append(" -gapopen " & CInt(costs(0)) & " -gapextend " & CInt(costs(1)))
        End If
        If program = "blastn" Then
            args.Append(If(form("FILTER") = "F", " -dust no", " -dust yes"))
        Else
            args.Append(If(form("FILTER") = "F", " -seg no", " -seg yes"))
        End If
        If (program = "blastx" Or program = "tblastx") And form("GENETIC_CODE") <> "" Then args.Append(" -query_gencode " & CInt(form("GENETIC_CODE")))
        Dim qfrom As Integer = If(form("QUERY_FROM") <> "", CInt(form("QUERY_FROM")), 0)
        Dim qto As Integer = If(form("QUERY_TO") <> "", CInt(form("QUERY_TO")), 0)
        If qfrom > 0 Or qto > 0 Then args.Append(" -query_loc " & Math.Max(qfrom, 1) & "-" & If(qto > 0, qto, Integer.MaxValue))

        Dim search As New Search()
        Dim err As String = Nothing
        Dim xmlFile As String = Path.Combine(workDir, rid & ".xml")
        Dim htmlFile As String = Path.Combine(workDir, rid & ".html")
        If RunTool(program, args.ToString() & " -outfmt 5 -out """ & xmlFile & """", err) AndAlso _
           RunTool(program, args.ToString() & " -html -out """ & htmlFile & """", err) Then
            search.Xml = File.ReadAllText(xmlFile)
            search.Html = File.ReadAllText(htmlFile)
        Else
            ' A failed run is reported as a finished search whose page tells why; it has no hits.
            search.Html = "<html><body><pre>" & System.Security.SecurityElement.Escape(err) & "</pre></body></html>"
            ' A failed search is then answered with Status=READY and this page, even for an XML
            ' request; NCBI's service reports Status=FAILED instead.
            search.Xml = search.Html
        End If
        search.Done = True
        SyncLock searches
            If searches.ContainsKey(rid) Then searches(rid) = search
        End SyncLock
    End Sub

    Private Function RunTool(ByVal tool As String, ByVal args As String, ByRef err As String) As Boolean
        Dim info As New ProcessStartInfo(tool, args)
        info.UseShellExecute = False
        info.RedirectStandardError = True
        info.RedirectStandardOutput = True
        Dim p As Process = Process.Start(info)
        p.StandardOutput.ReadToEnd()
        err = p.StandardError.ReadToEnd()
        p.WaitForExit()
        Return p.ExitCode = 0
    End Function

End Module
