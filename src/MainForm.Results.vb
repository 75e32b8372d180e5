#Region " Imports "
Imports System.Runtime.serialization.Formatters.Binary
Imports System.Math

Imports System.Data.OleDb
Imports System.Windows.Forms.DataGrid
#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Results view "
    ''' <summary>
    ''' The results tab shows one query at a time: trackbarBegin is the offset of the page of 20
    ''' and TrackBar1 the query on that page, so the query index is their sum less one.
    ''' </summary>
    Private Sub SetupTrackBar(ByVal first As Integer, ByVal last As Integer)
        TrackBar1.SetRange(first, last)
        TrackBar1.Value = first
    End Sub

    Private Sub DisplayResults()
        Dim n As Integer = trackbarBegin + TrackBar1.Value - 1
        If System.IO.File.Exists(bsjdirDirectory & jobname & "\" & jobdir_xml & "\" & n & xmlext) Then
            SetupResults(n)
        Else
            ' A query the service refused has no XML, only its reply (Viewhtml); it shows no hits.
            XMLdoc = New System.Xml.XmlDocument()
            XMLdoc.LoadXml("<BlastOutput/>")
            idList = XMLdoc.GetElementsByTagName(XML_IDtag)
            HSPnumList = XMLdoc.GetElementsByTagName(XML_HSPnumtag)
            MaxHSPnum = 0
            ShowTable()
            DrawSummary()
        End If
    End Sub

    ''' <summary>
    ''' One row per hit in idList order, so a grid row is also an idList index. Each HSP adds
    ''' three columns from column 4, named with one "-" before the HSP number, which
    ''' BSJDataGridTextBoxColumn reads.
    ''' </summary>
    Private Sub ShowTable()
        Dim i, k As Integer
        Dim row As DataRow
        Dim style As New DataGridTableStyle()
        Dim col As DataGridTextBoxColumn

        alignTable = New DataTable("Hits")
        alignTable.Columns.Add("ID")
        alignTable.Columns.Add("Accession")
        alignTable.Columns.Add("Definition")
        alignTable.Columns.Add("Length")
        For k = 1 To MaxHSPnum
            alignTable.Columns.Add("Score-" & k)
            alignTable.Columns.Add("Evalue-" & k)
            alignTable.Columns.Add("Identity-" & k)
        Next

        For i = 0 To idList.Count - 1
            row = alignTable.NewRow()
            row("ID") = idList(i).InnerText
            row("Accession") = accList(i).InnerText
            row("Definition") = defList(i).InnerText
            row("Length") = lenList(i).InnerText
            alignTable.Rows.Add(row)
        Next
        For i = 0 To HSPnumList.Count - 1
            row = alignTable.Rows(hsp(i).hitnum - 1)
            row("Score-" & hsp(i).hspnum) = hsp(i).score
            row("Evalue-" & hsp(i).hspnum) = hsp(i).evalue
            row("Identity-" & hsp(i).hspnum) = hsp(i).identity
        Next

        style.MappingName = alignTable.TableName
        For i = 0 To alignTable.Columns.Count - 1
            If i = 0 Then
                col = New BSJDataGridLinkLabelColumn()
                col.Width = IDwidth
            ElseIf i < 4 Then
                col = New DataGridTextBoxColumn()
            Else
                col = New BSJDataGridTextBoxColumn()
            End If
            col.MappingName = alignTable.Columns(i).ColumnName
            col.HeaderText = alignTable.Columns(i).ColumnName
            col.NullText = ""
            style.GridColumnStyles.Add(col)
        Next

        DataGrid1.Font = New Font(tableFontface, tableFontsize)
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(style)
        DataGrid1.DataSource = alignTable
    End Sub

    ''' <summary>
    ''' PictureBox1_Paint draws one 20-pixel row per HSP below a 10-pixel margin.
    ''' </summary>
    Private Sub DrawSummary()
        PictureBox1.Width = pnlGraph.ClientSize.Width - scrollbarWidth
        PictureBox1.Height = HSPnumList.Count * linespace + topmargin * 2
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
    End Sub

    ''' <summary>
    ''' Legend box i is labelled 20 + 10 i, so it holds identities from that label up to the next.
    ''' </summary>
    Private Function GetbarColor(ByVal identity As Integer) As Brush
        Dim i As Integer = (identity - 20) \ 10
        If i < 0 Then i = 0
        If i > barColor.Length - 1 Then i = barColor.Length - 1
        Return barColor(i)
    End Function

    Private Sub Viewhtml()
        OpenTarget(bsjdirDirectory & jobname & "\" & jobdir_output & "\" & (trackbarBegin + TrackBar1.Value - 1) & outputext)
    End Sub

    Private Sub mnuJobView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobView.Click
        Viewhtml()
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the graph as wide as the window once results are shown.
        If Not HSPnumList Is Nothing Then DrawSummary()
    End Sub
#End Region

End Class
