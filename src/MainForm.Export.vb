' Exports BLAST-style alignment results to CSV and loads one numbered XML result into the form's
' shared state. SetupResults reads a result file into XMLdoc and the node lists, rebuilds the hsp
' array, then refreshes alignTable and the graph through ShowTable and DrawSummary. The export
' handlers read alignTable and XMLdoc after that load, so a result must be set up before its rows
' are written. Export all steps through every result in turn, which replaces the loaded result,
' and then loads result 0 again.
Imports System
Imports System.Windows.Forms
Imports System.Xml
Imports System.IO
Imports System.IO.StreamWriter
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Delegate Sub UpdateSBDelegate(ByVal which As Integer, ByVal num As Integer, ByVal total As Integer)


    Public Enum DbTypeEnum
        dna
        protein
    End Enum

    Public Enum FastaTypeEnum
        dna
        protein
        mixed
        invalidchar
    End Enum


    Public Structure pageRange
        Public fromthis, tothis As Integer
    End Structure


    ''' <summary>
    ''' One entry per HSP, built by SetupResults: hitnum counts hits from 1, hspnum is the HSP's
    ''' position within its hit, and identity is a whole percentage truncated toward zero.
    ''' </summary>
    Public Structure HighScoringPair
        Dim hitnum, hspnum As Integer
        Dim score As Single
        Dim evalue As Double
        Dim identity, Qfrom, Qto, Hfrom, Hto As Integer
    End Structure


    ''' <summary>
    ''' Writes only the result currently loaded into alignTable and XMLdoc, as one header row
    ''' followed by one row per table row.
    ''' </summary>
    Private Sub mnuFileExportOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportOne.Click

        ' Set the Filter String.
        SaveFileDialog1.Filter = "CSV File (*.csv)|*.csv"
        ' Set the DefaultExt.
        SaveFileDialog1.DefaultExt = "csv"
        SaveFileDialog1.FilterIndex = 1

        Dim r As DataRow
        Dim s As DataColumn

        Dim sb As StringBuilder

        Try

            ' Determine if the user selected a file name from the saveFileDialog.
            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

                Dim filename As String = SaveFileDialog1.FileName
                Dim sw As New StreamWriter(filename)
                sb = New StringBuilder("")

                ' The header quotes every column name, prefixed by a fixed query description
                ' column.
                sb.Append(""""c)
                sb.Append("Query Desc")
                sb.Append(""""c)
                sb.Append(","c)

                For Each s In alignTable.Columns

                    sb.Append(""""c)
                    sb.Append(s.ColumnName)
                    sb.Append(""""c)
                    sb.Append(","c)
                Next

                ' Each name added a trailing comma, so the last character is dropped; with no
                ' columns this removes the comma after "Query Desc".
                sb.Remove(sb.ToString.Length - 1, 1)
                sw.WriteLine(sb.ToString)

                Dim RootElement As System.Xml.XmlElement = XMLdoc.DocumentElement 'get the document root element
                Dim q As XmlNodeList = RootElement.GetElementsByTagName(XML_qdeftag)

                Dim qdef As String
                Dim queryNode As XmlNode
                ' If several query definition nodes exist, the text of the last one wins.
                For Each queryNode In q
                    qdef = queryNode.InnerText
                Next

                For Each r In alignTable.Rows
                    sb = New StringBuilder("")

                    sb.Append(""""c)
                    ' Embedded double quotes are doubled, so the value stays one CSV field inside
                    ' its enclosing quotes.
                    sb.Append(Replace(qdef, """", """"""))
                    sb.Append(""""c)
                    sb.Append(","c)

                    For Each s In alignTable.Columns

                        ' Only these three text columns are wrapped in quotes; numeric columns are
                        ' written bare, though any quote inside them is still doubled.
                        If s.ColumnName = "ID" Or s.ColumnName = "Accession" Or s.ColumnName = "Definition" Then
                            sb.Append(""""c)
                        End If

                        sb.Append(r(s).ToString().Replace("""", """"""))

                        If s.ColumnName = "ID" Or s.ColumnName = "Accession" Or s.ColumnName = "Definition" Then
                            sb.Append(""""c)
                        End If

                        sb.Append(","c)
                    Next

                    sb.Remove(sb.ToString.Length - 1, 1)
                    sw.WriteLine(sb.ToString)

                Next


                sw.Close()

            End If

        Catch Ex As Exception
            ' Any failure, including a file that cannot be opened for writing, is reported here
            ' and stops the export.
            MsgBox("Failed to export file" & vbCrLf & Ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

    End Sub


    ''' <summary>
    ''' Writes every numbered result into one file, repeating the header row before each result's
    ''' rows.
    ''' </summary>
    Private Sub mnuFileExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportAll.Click

        ' Set the Filter String.
        SaveFileDialog1.Filter = "CSV File (*.csv)|*.csv"
        ' Set the DefaultExt.
        SaveFileDialog1.DefaultExt = "csv"
        SaveFileDialog1.FilterIndex = 1

        Dim r As DataRow
        Dim s As DataColumn

        Dim sb As StringBuilder

        Try

            ' Determine if the user selected a file name from the saveFileDialog.
            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

                Dim filename As String = SaveFileDialog1.FileName
                Using sw As New StreamWriter(filename)

                Dim numResults As Integer = CountOutput()

                Dim i As Integer

                ' Result files are expected to be numbered 0 to CountOutput() - 1. A missing file
                ' throws and ends the export through the Catch, which keeps the rows written so
                ' far.
                For i = 0 To numResults - 1

                    ' Loading result i replaces XMLdoc, alignTable and the graph, so the rows
                    ' below come from that result.
                    SetupResults(i)

                    sb = New StringBuilder("")

                    sb.Append(""""c)
                    sb.Append("Query Desc")
                    sb.Append(""""c)
                    sb.Append(","c)

                    For Each s In alignTable.Columns

                        sb.Append(""""c)
                        sb.Append(s.ColumnName)
                        sb.Append(""""c)
                        sb.Append(","c)
                    Next

                    sb.Remove(sb.ToString.Length - 1, 1)
                    sw.WriteLine(sb.ToString)

                    Dim RootElement As System.Xml.XmlElement = XMLdoc.DocumentElement 'get the document root element
                    Dim q As XmlNodeList = RootElement.GetElementsByTagName(XML_qdeftag)

                    Dim qdef As String
                    Dim queryNode As XmlNode
                    For Each queryNode In q
                        qdef = queryNode.InnerText
                    Next

                    For Each r In alignTable.Rows
                        sb = New StringBuilder("")

                        sb.Append(""""c)
                        sb.Append(Replace(qdef, """", """"""))
                        sb.Append(""""c)
                        sb.Append(","c)

                        For Each s In alignTable.Columns

                            If s.ColumnName = "ID" Or s.ColumnName = "Accession" Or s.ColumnName = "Definition" Then
                                sb.Append(""""c)
                            End If

                            sb.Append(r(s).ToString().Replace("""", """"""))

                            If s.ColumnName = "ID" Or s.ColumnName = "Accession" Or s.ColumnName = "Definition" Then
                                sb.Append(""""c)
                            End If

                            sb.Append(","c)
                        Next

                        sb.Remove(sb.ToString.Length - 1, 1)
                        sw.WriteLine(sb.ToString)

                    Next

                Next

                End Using

                ' The display is left on result 0 afterwards, whichever result was shown before
                ' the export.
                SetupResults(0)

            End If

        Catch Ex As Exception
            ' A result that failed to load has emptied XMLdoc; the shown query is loaded again
            ' before the message box repaints the graph.
            DisplayResults()
            MsgBox("Failed to export file" & vbCrLf & Ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Loads result n from the job's XML folder and rebuilds every per-HSP value that ShowTable and
    ''' DrawSummary use.
    ''' </summary>
    Private Sub SetupResults(ByVal n As Integer)

        Dim XMLinput As String

        ' For n = 3 this is bsjdirDirectory + jobname + "\XML\3" + xmlext.
        XMLinput = bsjdirDirectory + jobname + "\XML\" + Convert.ToString(n) + xmlext

        XMLdoc = New XmlDocument()
        ' With no resolver set, the document's external DTDs or entities are not fetched during
        ' loading.
        XMLdoc.XmlResolver = Nothing
        XMLdoc.Load(XMLinput)

        Dim RootElement As System.Xml.XmlElement = XMLdoc.DocumentElement 'get the document root element
        Dim q As XmlNodeList = RootElement.GetElementsByTagName(XML_qlentag)

        Dim qlennode As XmlNode
        For Each qlennode In q
            ' Only the last query length node's value is kept.
            Qlen = CType(qlennode.InnerText, Integer)
        Next

        ' These lists are indexed in parallel by hspctr below, so each one needs at least as many
        ' nodes as HSPnumList or reading a field fails.
        idList = RootElement.GetElementsByTagName(XML_IDtag)
        defList = RootElement.GetElementsByTagName(XML_deftag)
        accList = RootElement.GetElementsByTagName(XML_acctag)

        lenList = RootElement.GetElementsByTagName(XML_lentag)

        HSPnumList = RootElement.GetElementsByTagName(XML_HSPnumtag)
        scoreList = RootElement.GetElementsByTagName(XML_HSPbscoretag)
        evalueList = RootElement.GetElementsByTagName(XML_HSPevaluetag)
        identList = RootElement.GetElementsByTagName(XML_HSPidenttag)
        alignList = RootElement.GetElementsByTagName(XML_HSPaligntag)

        QfromList = RootElement.GetElementsByTagName(XML_HSPQfrom)
        QtoList = RootElement.GetElementsByTagName(XML_HSPQto)
        HfromList = RootElement.GetElementsByTagName(XML_HSPHfrom)
        HtoList = RootElement.GetElementsByTagName(XML_HSPHto)

        ' VB's ReDim takes an upper bound, so the array holds HSPnumList.Count + 1 entries and the
        ' last stays unused.
        ReDim hsp(HSPnumList.Count)

        Dim hspno As Integer 'the index number within hit set
        Dim hspctr As Integer

        MaxHSPnum = 0

        Dim hitctr As Integer = 0

        For hspctr = 0 To HSPnumList.Count - 1

            ' The text is converted to a number for this comparison, so MaxHSPnum ends as the
            ' largest HSP number in the file.
            If HSPnumList(hspctr).InnerText > MaxHSPnum Then
                MaxHSPnum = CType(HSPnumList(hspctr).InnerText, Integer)
            End If

            ' An HSP numbered 1 starts a new hit: for HSP numbers 1, 2, 1 the hit numbers become
            ' 1, 1, 2 and the positions 1, 2, 1. Entries before the first 1 get hit number 0 and
            ' positions counted from 0.
            If CType(HSPnumList(hspctr).InnerText, Double) = 1 Then
                hitctr = hitctr + 1 'increment hit counter
                hspno = 1 'reset HSP counter to 1
            End If

            hsp(hspctr).hitnum = hitctr 'set number associated with this hit
            hsp(hspctr).hspnum = hspno

            ' The string is converted implicitly to Single.
            hsp(hspctr).score = scoreList(hspctr).InnerText
            hsp(hspctr).evalue = CType(evalueList(hspctr).InnerText, Double)
            ' For 45 identities over an alignment length of 50, this gives Int(100 * 0.9) = 90.
            hsp(hspctr).identity = Int(100 * ((CType(identList(hspctr).InnerText, Double) / (CType(alignList(hspctr).InnerText, Double)))))

            hsp(hspctr).Qfrom = CType(QfromList(hspctr).InnerText, Integer)
            hsp(hspctr).Qto = CType(QtoList(hspctr).InnerText, Integer)
            hsp(hspctr).Hfrom = CType(HfromList.Item(hspctr).InnerText, Integer)
            hsp(hspctr).Hto = CType(HtoList(hspctr).InnerText, Integer)

            hspno += 1

        Next

        ' The table must be rebuilt from the new lists before the summary graph is drawn.
        Call ShowTable()
        Call DrawSummary()
    End Sub

End Class
