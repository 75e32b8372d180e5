' Prints an alignment report whose graph pages come first: each hit's HSPs are drawn as coloured
' bars against a scaled query line. Table pages of alignTable follow, split into column pages and
' row pages. The docToPrint events drive it: BeginPrint resets the shared counters growPageNum,
' rowPageNum and colPageNum. Each PrintPage call first runs CountPages to refresh the page totals,
' derives CurrPage from the counters, then sends the page to PrintGraph or PrintTable, which
' advance the counters and set HasMorePages. The remaining handlers serve the Help menu and
' registration (checked with LicenseKey and stored under the current user's registry), plus a
' first-column link in DataGrid1 built from the hit id.
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Xml
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resets the page counters when a print job begins, so every job, preview included, starts at
    ''' the first graph page instead of carrying on from the last job's counters.
    ''' </summary>
    Private Sub docToPrint_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles docToPrint.BeginPrint
        growPageNum = 0
        rowPageNum = 0
        colPageNum = 0
    End Sub

    ''' <summary>
    ''' Runs once per printed page. CountPages comes first so that gNumPagesRow, NumPagesRow and
    ''' NumPagesCol match the current margins before CurrPage and the page choice use them.
    ''' </summary>
    Private Sub docToPrint_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        CountPages(sender, e)

        ' CurrPage is the 1-based overall page number: graph pages first, then table pages in
        ' column-major order. Example: gNumPagesRow 2 (so growPageNum 2), NumPagesRow 3,
        ' colPageNum 1, rowPageNum 1 gives 2 + 1 + 1*3 + 1 = 7.
        CurrPage = growPageNum + rowPageNum + colPageNum * NumPagesRow + 1

        ' A graph page is printed only while CurrPage is still inside the graph pages and the
        ' requested FromPage does not start beyond them; otherwise all graph pages are skipped.
        If CurrPage <= gNumPagesRow And e.PageSettings.PrinterSettings.FromPage <= gNumPagesRow Then
            PrintGraph(sender, e)
        Else
            ' Counts every graph page as done, even ones skipped by FromPage, so CurrPage numbers
            ' the table pages after them.
            growPageNum = gNumPagesRow
            CurrPage = growPageNum + rowPageNum + colPageNum * NumPagesRow + 1
            PrintTable(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the split of hits over graph pages, because Pages is local, and it matches
    ''' CountPages. It then draws the legend, the query line and one bar row per HSP for the hits of
    ''' page growPageNum. Afterwards it prints the header and advances growPageNum.
    ''' </summary>
    Private Sub PrintGraph(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim font As Font
        Dim rangefont As Font

        Dim i As Integer, j As Integer, k As Integer, l As Integer
        Dim LineAlignID As String

        ' Define number of pages and the range of items on one page
        Dim Pages(0) As pageRange

        Dim pageHeight As Integer = e.MarginBounds.Height
        Dim pageWidth As Integer = e.MarginBounds.Width
        Dim leftmargin As Integer = e.MarginBounds.Left
        Dim topmargin As Integer = e.MarginBounds.Top
        Dim graphW As Integer 'Width of the graph
        Dim LineNumperPage As Integer 'Max number of alignment line numbers in one page

        ' For the Graph
        Dim lineCounts() As Integer
        Dim lineNumsPer As Integer
        Dim rowStartStr As StringBuilder
        Dim pageStarts() As String
        Dim Hto As Integer
        Dim Hfrom As Integer

        Dim rangeSize As SizeF
        Dim tbarstart As Integer, barstart As Integer
        Dim Qto As Integer, Qfrom As Integer


        graphW = pageWidth

        ' Each HSP line takes printlinespace (20) units, and twice QHeight is kept free for the
        ' header and query line. Example: a height of 900 gives (900 - 120) / 20 = 39 lines.
        LineNumperPage = CInt(Int((pageHeight - QHeight - QHeight) / printlinespace)) 'Line number per page

        ' lineCounts holds the number of HSP rows per hit, indexed from 0 while hitnum is 1-based.
        ReDim lineCounts(idList.Count - 1)
        For j = 0 To idList.Count - 1
            lineCounts(j) = 0
        Next

        ' Relies on hsp being ordered by hitnum, each new hitnum exactly one above the last,
        ' because the Else branch moves j on by one only.
        j = 0
        For i = 0 To HSPnumList.Count - 1
            If (hsp(i).hitnum = j + 1) Then
                lineCounts(j) += 1
            Else
                j += 1
                lineCounts(j) += 1
            End If
        Next

        ' Packs whole hits greedily, so a hit is never split across pages. Example: 39 lines per
        ' page and counts 20, 15, 10: 20+15=35 fits, 35+10=45 does not, so the starts become "0 2
        ' ". A hit taller than a page still gets a page of its own.
        lineNumsPer = lineCounts(0)
        rowStartStr = New StringBuilder("0 ")
        For j = 1 To idList.Count - 1
            If (lineNumsPer + lineCounts(j)) > LineNumperPage Then
                rowStartStr.Append(CStr(j) & " ")
                lineNumsPer = lineCounts(j)
            Else
                lineNumsPer = lineNumsPer + lineCounts(j)
            End If
        Next

        ' A length above 2 means some start was appended after the initial "0 ", so there is more
        ' than one graph page.
        If rowStartStr.ToString.Length > 2 Then

            ' Drops the trailing space so Split yields no empty last element, which
            ' Convert.ToInt32 would reject.
            rowStartStr.Remove(rowStartStr.ToString.Length - 1, 1)
            pageStarts = rowStartStr.ToString.Split(CChar(" "))

            ReDim Pages(pageStarts.Length - 1)
            For i = 0 To pageStarts.Length - 1
                Pages(i).fromthis = Convert.ToInt32(pageStarts(i))
            Next
            ' Each page ends just before the next page's first hit; the last page ends at the last
            ' hit. Example: starts 0 and 2 with 5 hits give ranges 0..1 and 2..4.
            Pages(pageStarts.Length - 1).tothis = idList.Count - 1
            For i = 0 To pageStarts.Length - 2
                Pages(i).tothis = Pages(i + 1).fromthis - 1
            Next

            ' Same total as CountPages computes, used by PrintPage and by the header page count.
            gNumPagesRow = pageStarts.Length

        Else
            Pages(0).fromthis = 0
            Pages(0).tothis = idList.Count - 1
            gNumPagesRow = 1
        End If


        ' Draw header

        topmargin = topmargin + headerspace

        'Add color bar

        barstart = CInt(graphW + leftmargin / 2 - 50)
        tbarstart = 10 'margin of down side of the circled bar 

        ' The legend caption is centred above a row of square swatches, one per barColor brush,
        ' each labelled 20, 30, 40 and so on (20 + i*10).
        font = New Font("Arial", 6)
        rangeSize = e.Graphics.MeasureString(colorbarStr, font)

        e.Graphics.DrawString(colorbarStr, font, Brushes.Black, barstart - ((barColor.Length) * colorbarwidth / 2) - rangeSize.Width / 2 + 15, topmargin)

        For i = 0 To barColor.Length - 1
            e.Graphics.FillRectangle(barColor(i), barstart - barColor.Length * colorbarwidth + colorbarwidth * (i + 1), rangeSize.Height + topmargin, colorbarwidth, colorbarwidth)
            e.Graphics.DrawString(Convert.ToString(20 + (i) * 10), font, Brushes.Black, barstart - barColor.Length * colorbarwidth + colorbarwidth * (i + 1), 15 + rangeSize.Height + topmargin)
        Next

        font.Dispose()

        ' Page units per query position: the width left after the IDwidth label column and
        ' printrightmargin, divided by Qlen. Example: width 700, IDwidth 150, margin 50, Qlen 500
        ' gives 1.0.
        Dim scale As Single = CSng((graphW - IDwidth - printrightmargin) / Qlen)

        'Draw the query line
        e.Graphics.FillRectangle(Brushes.Black, leftmargin + IDwidth, QHeight - tbarstart + topmargin, scale * Qlen, 6)

        'Draw range values of the query
        rangefont = New Font("Arial", 6)
        ' The query line is labelled "1" centred on its left end and Qlen centred on its right
        ' end, just above the line.
        rangeSize = e.Graphics.MeasureString("1", rangefont)
        e.Graphics.DrawString("1", rangefont, Brushes.Black, leftmargin + IDwidth - rangeSize.Width / 2, QHeight - tbarstart - rangeSize.Height + topmargin)

        rangeSize = e.Graphics.MeasureString(CStr(Qlen), rangefont)
        e.Graphics.DrawString(CStr(Qlen), rangefont, Brushes.Black, leftmargin + scale * Qlen + IDwidth - rangeSize.Width / 2, QHeight - tbarstart - rangeSize.Height + topmargin)

        'Draw alignments
        If e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages Then
            ' For a page range, skips graph pages until CurrPage reaches FromPage; the CurrPage
            ' value read here was set by PrintPage.
            Do While CurrPage < e.PageSettings.PrinterSettings.FromPage
                growPageNum += 1
                CurrPage = growPageNum + rowPageNum + colPageNum * NumPagesRow + 1
            Loop
        End If

        font = New Font(graphFontface, graphFontsize)

        ' k counts bar rows drawn on this page and sets their vertical offset; l indexes hsp.
        j = 0
        k = 0
        l = 0
        ' Finds the first HSP of the page's first hit, adding 1 because hitnum is 1-based and
        ' Pages holds 0-based hit indexes.
        Do While hsp(l).hitnum <> Pages(growPageNum).fromthis + 1
            l += 1
        Loop

        For i = Pages(growPageNum).fromthis To Pages(growPageNum).tothis
            ' Label text: "gi|" is removed, then everything through the next "|". Example:
            ' "gi|123|ref|X|" becomes "123|ref|X|", then "ref|X|". With no "|" left, IndexOf gives
            ' -1 and the whole string is kept. The result is cut to IDwidth.
            LineAlignID = idList(i).InnerText
            LineAlignID = LineAlignID.Replace("gi|", "")
            LineAlignID = LineAlignID.Substring(LineAlignID.IndexOf("|") + 1)
            LineAlignID = PrintTrimStr(LineAlignID, font, IDwidth, e)

            ' A rule is drawn above each hit's first row; the closing rule after the loop marks
            ' the bottom of the last hit.
            e.Graphics.DrawLine(Pens.Black, leftmargin + 0, printlinespace * k + topmargin + QHeight, leftmargin + pageWidth - printrightmargin, printlinespace * k + topmargin + QHeight)

            e.Graphics.DrawString(LineAlignID, font, Brushes.Black, leftmargin + 0, printlinespace * k + topmargin + QHeight)

            ' Each HSP of hit i takes one row; the loop ends when hitnum moves to the next hit,
            ' leaving l on that hit's first HSP.
            Do While hsp(l).hitnum = i + 1
                j = hsp(l).hitnum

                ' Coordinates are put in ascending order so reversed HSPs still give a positive
                ' bar width and the labels land at the left and right ends.
                If hsp(l).Qfrom < hsp(l).Qto Then
                    Qfrom = hsp(l).Qfrom
                    Qto = hsp(l).Qto
                Else
                    Qfrom = hsp(l).Qto
                    Qto = hsp(l).Qfrom
                End If

                If hsp(l).Hfrom < hsp(l).Hto Then
                    Hfrom = hsp(l).Hfrom
                    Hto = hsp(l).Hto
                Else
                    Hfrom = hsp(l).Hto
                    Hto = hsp(l).Hfrom
                End If

                'Draw hit-areas range number

                rangeSize = e.Graphics.MeasureString(CStr(Qfrom), rangefont)
                ' Query start and end are drawn above the bar, the start right-aligned to the
                ' bar's left edge and the end beginning at its right edge. The hit coordinates
                ' below use the same query x positions, since the bar spans the query range only.
                e.Graphics.DrawString(CStr(Qfrom), rangefont, Brushes.Black, leftmargin + scale * Qfrom + IDwidth - rangeSize.Width, k * printlinespace - 2 + topmargin + tbarstart - rangeSize.Height / 2 + QHeight)

                rangeSize = e.Graphics.MeasureString(CStr(Qto), rangefont)
                e.Graphics.DrawString(CStr(Qto), rangefont, Brushes.Black, leftmargin + scale * Qto + IDwidth, k * printlinespace - 2 + topmargin + tbarstart - rangeSize.Height / 2 + QHeight)

                rangeSize = e.Graphics.MeasureString(CStr(Hfrom), rangefont)
                e.Graphics.DrawString(CStr(Hfrom), rangefont, Brushes.Black, leftmargin + scale * Qfrom + IDwidth - rangeSize.Width, k * printlinespace - 1 - 4 + topmargin + tbarstart + rangeSize.Height / 2 + QHeight)

                rangeSize = e.Graphics.MeasureString(CStr(Hto), rangefont)
                e.Graphics.DrawString(CStr(Hto), rangefont, Brushes.Black, leftmargin + scale * Qto + IDwidth, k * printlinespace - 1 - 4 + topmargin + tbarstart + rangeSize.Height / 2 + QHeight)


                Dim color As Brush
                ' The bar brush comes from GetbarColor, using the HSP's identity value.
                color = GetbarColor(hsp(l).identity)

                ' Bar width is scale*(Qto-Qfrom), so an HSP with equal ends draws with zero width.
                e.Graphics.FillRectangle(color, leftmargin + scale * Qfrom + IDwidth, k * printlinespace + topmargin + tbarstart + QHeight, scale * (Qto - Qfrom), printlinewidth)

                l += 1
                k += 1
            Loop

        Next

        e.Graphics.DrawLine(Pens.Black, leftmargin + 0, printlinespace * k + topmargin + QHeight, leftmargin + pageWidth - printrightmargin, printlinespace * k + topmargin + QHeight)

        font.Dispose()
        rangefont.Dispose()
        ' The header shows CurrPage, which stays valid here; growPageNum is advanced only
        ' afterwards, for the next PrintPage call.
        PrintHeader(sender, e)
        growPageNum += 1

        'Decide whether to print table on the next page (for growpages)
        If CurrPage < e.PageSettings.PrinterSettings.ToPage Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Draws the job name at the top left, "current/total" at the top right, and the
    ''' query-definition text in a strip at the bottom of the margin bounds.
    ''' </summary>
    Private Sub PrintHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim font As Font
        Dim fs As Integer
        Dim pageHeight As Integer
        Dim pageWidth As Integer
        Dim leftmargin, topmargin As Integer
        Dim pagenumstr As String
        Dim PageNum As Integer
        Dim size As SizeF
        Dim nwidth As Integer
        font = New Font("Arial", 12)
        fs = font.Height
        pageHeight = e.MarginBounds.Height
        pageWidth = e.MarginBounds.Width
        leftmargin = e.MarginBounds.Left
        topmargin = e.MarginBounds.Top

        e.Graphics.DrawString("Job = " & jobname, font, Brushes.Black, leftmargin, topmargin)

        Dim tmargins As RectangleF
        Dim root As XmlElement
        root = XMLdoc.DocumentElement

        Dim childNodes As XmlNodeList
        Dim child As XmlNode
        Dim qdef As String

        'Print page number
        PageNum = NumPagesRow * NumPagesCol + gNumPagesRow
        ' Total = table pages (NumPagesRow * NumPagesCol) + graph pages. Example: 2 graph pages
        ' with 3 row pages by 2 column pages gives 8, so the seventh page reads "7/8".
        pagenumstr = CStr(CurrPage) & "/" & CStr(PageNum)
        size = e.Graphics.MeasureString(pagenumstr, font)
        nwidth = CInt(size.Width)
        e.Graphics.DrawString(pagenumstr, font, Brushes.Black, leftmargin + pageWidth - nwidth, topmargin)

        'Print query-def tag
        childNodes = root.GetElementsByTagName(XML_qdeftag)

        ' When several elements match XML_qdeftag, the text of the last one is used.
        For Each child In childNodes
            qdef = child.InnerText
        Next

        ' The strip is one font height tall at the bottom of the margin bounds, so the text is
        ' laid out inside that rectangle.
        tmargins = New RectangleF(leftmargin, topmargin + pageHeight - fs, pageWidth, fs)
        e.Graphics.DrawString(qdef, font, Brushes.Black, tmargins)

        font.Dispose()
    End Sub

    ''' <summary>
    ''' Measures every column, splits columns and rows into pages as CountPages does, skips to
    ''' FromPage if a range was asked for, then draws the header row and cells for page (rowPageNum,
    ''' colPageNum). It then advances those counters in column-major order.
    ''' </summary>
    Private Sub PrintTable(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim font As Font
        Dim fs As Integer
        Dim pageHeight As Integer
        Dim pageWidth As Integer
        Dim leftmargin, topmargin As Integer

        ' Define number of pages and the range of items on one page
        Dim PagesCol(), PagesRow(0) As pageRange

        ' Draw the grid
        Dim columns, rows, rowsPer, rowPageCount As Integer
        Dim colSizes() As Integer

        'Vars for loops
        Dim i, row, column, col As Integer
        Dim colSizeL, tx As Integer
        Dim ty As Integer


        Dim colStartStr, rowStartStr As StringBuilder
        Dim pageStarts(), rowStarts() As String

        font = New Font(tableFontface, tableFontsize)
        fs = font.Height
        pageHeight = e.MarginBounds.Height
        pageWidth = e.MarginBounds.Width
        leftmargin = e.MarginBounds.Left
        topmargin = e.MarginBounds.Top

        ' Draw headers

        topmargin = topmargin + headerspace

        ' One row is reserved for the column header. Example with QHeight 60 and font height 15 on
        ' a 900-unit page: Int(840/15) - 1 = 55 data rows.
        rowsPer = CInt(Int((pageHeight - QHeight) / fs) - 1) 'Row number per page

        'Calculate the size of each column
        columns = alignTable.Columns.Count
        rows = alignTable.Rows.Count
        ReDim colSizes(columns - 1)

        ' A column's width is the widest of its name and every cell's text, measured in the table
        ' font.
        For column = 0 To columns - 1
            colSizes(column) = CInt(e.Graphics.MeasureString(alignTable.Columns(column).ColumnName, font).Width)
        Next
        For row = 0 To rows - 1
            For column = 0 To columns - 1
                colSizeL = CInt(e.Graphics.MeasureString(Convert.ToString(alignTable.Rows(row)(column)), font).Width)
                If colSizeL > colSizes(column) Then
                    colSizes(column) = colSizeL
                End If
            Next
        Next

        ' Columns are packed greedily like hits on graph pages; a column wider than the page gets
        ' its own page. The trailing space is always removed, so "0 " becomes "0", a single page.
        colStartStr = New StringBuilder("0 ")
        colSizeL = colSizes(0)
        For i = 1 To columns - 1
            If (colSizeL + colSizes(i)) > pageWidth Then
                colStartStr.Append(CStr(i) & " ")
                colSizeL = colSizes(i)
            Else
                colSizeL = (colSizeL + colSizes(i))
            End If
        Next
        colStartStr.Remove(colStartStr.ToString.Length - 1, 1)
        pageStarts = colStartStr.ToString.Split(CChar(" "))

        ReDim PagesCol(pageStarts.Length - 1)
        For i = 0 To pageStarts.Length - 1
            PagesCol(i).fromthis = Convert.ToInt32(pageStarts(i))
        Next
        PagesCol(pageStarts.Length - 1).tothis = columns - 1
        For i = 0 To pageStarts.Length - 2
            PagesCol(i).tothis = PagesCol(i + 1).fromthis - 1
        Next

        NumPagesCol = pageStarts.Length

        rowStartStr = New StringBuilder("0 ")
        ' Ceiling of rows/rowsPer for rows of 1 or more. Example: 120 rows at 55 per page gives
        ' Int(119/55)+1 = 3 pages starting at 0, 55 and 110. With 0 rows, Int(-1/55) is -1, so the
        ' count is 0, and the Else branch gives one page of range 0..-1 holding only the header
        ' row.
        rowPageCount = CInt(Int((rows - 1) / rowsPer) + 1)
        For i = 1 To rowPageCount - 1
            rowStartStr.Append(CStr(rowsPer * i) & " ")
        Next

        If rowPageCount > 1 Then

            rowStartStr.Remove(rowStartStr.ToString.Length - 1, 1)
            rowStarts = rowStartStr.ToString.Split(CChar(" "))

            ReDim PagesRow(rowStarts.Length - 1)
            For i = 0 To rowStarts.Length - 1
                PagesRow(i).fromthis = Convert.ToInt32(rowStarts(i))
            Next
            PagesRow(rowStarts.Length - 1).tothis = rows - 1
            For i = 0 To rowStarts.Length - 2
                PagesRow(i).tothis = PagesRow(i + 1).fromthis - 1
            Next

            NumPagesRow = rowStarts.Length

        Else
            PagesRow(0).fromthis = 0
            PagesRow(0).tothis = rows - 1
            NumPagesRow = 1
        End If

        ' Steps through table pages in the same column-major order as the CurrPage formula: the
        ' row page first, wrapping to the next column page.
        If e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages Then
            Do While CurrPage < e.PageSettings.PrinterSettings.FromPage
                rowPageNum += 1
                If rowPageNum > NumPagesRow - 1 Then
                    rowPageNum = 0
                    colPageNum += 1
                End If
                CurrPage = growPageNum + rowPageNum + colPageNum * NumPagesRow + 1
            Loop
        End If

        ' tx adds up the widths of the columns on this column page, so cells are laid out from the
        ' left margin.
        tx = 0

        For col = PagesCol(colPageNum).fromthis To PagesCol(colPageNum).tothis
            e.Graphics.DrawRectangle(Pens.Gray, leftmargin + tx, topmargin, colSizes(col), fs)
            e.Graphics.DrawString(alignTable.Columns(col).ColumnName, font, Brushes.Black, leftmargin + tx, topmargin)
            tx += colSizes(col)
        Next

        ' Data rows start one font height below the header row.
        ty = fs
        For row = PagesRow(rowPageNum).fromthis To PagesRow(rowPageNum).tothis
            tx = 0
            For column = PagesCol(colPageNum).fromthis To PagesCol(colPageNum).tothis
                e.Graphics.DrawRectangle(Pens.Gray, leftmargin + tx, topmargin + ty, colSizes(column), fs)
                e.Graphics.DrawString(Convert.ToString(alignTable.Rows(row)(column)), font, Brushes.Black, leftmargin + tx, topmargin + ty)
                tx += colSizes(column)
            Next
            ty += fs
        Next

        'Print header
        PrintHeader(sender, e)

        'Decide whether to print on the next page (for table pages)
        rowPageNum += 1

        ' After the last row page of a column page, printing moves to the first row page of the
        ' next column page.
        If rowPageNum > NumPagesRow - 1 Then
            rowPageNum = 0
            colPageNum += 1
        End If

        ' Printing stops after the last column page or once ToPage is reached.
        If colPageNum < NumPagesCol And CurrPage < e.PageSettings.PrinterSettings.ToPage Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

        'Dispose the font
        font.Dispose()
    End Sub

    '----------------------------------------------------------------
    ' Routine to count how many pages the report will take, and
    ' find the range of records  printed on each page
    '----------------------------------------------------------------
    Private Sub CountPages(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Repeats the splitting of PrintGraph and PrintTable but keeps only the totals
        ' gNumPagesRow, NumPagesCol and NumPagesRow. Its rules must stay the same as theirs, or
        ' the header totals and CurrPage will not match the pages actually drawn.
        Dim font As Font
        Dim fs As Integer
        Dim pageHeight As Integer
        Dim pageWidth As Integer
        Dim leftmargin, topmargin As Integer

        'For the Grapg
        Dim lineCounts() As Integer
        Dim lineNumsPer As Integer
        Dim colStartStr, rowStartStr As StringBuilder
        Dim pageStarts(), rowStarts() As String
        Dim LineNumperPage As Integer

        ' For the table
        Dim PagesCol() As pageRange
        Dim columns, rows, rowsPer, rowPageCount As Integer
        Dim colSizes() As Integer

        Dim i, j, row, column As Integer
        Dim colSizeL As Integer

        pageHeight = e.MarginBounds.Height
        pageWidth = e.MarginBounds.Width
        leftmargin = e.MarginBounds.Left
        topmargin = e.MarginBounds.Top

        ' Bar graph part

        LineNumperPage = CInt(Int((pageHeight - QHeight - QHeight) / printlinespace)) 'Line number per page

        ReDim lineCounts(idList.Count - 1)
        For j = 0 To idList.Count - 1
            lineCounts(j) = 0
        Next

        j = 0
        For i = 0 To HSPnumList.Count - 1
            If hsp(i).hitnum = j + 1 Then
                lineCounts(j) += 1
            Else
                j += 1
                lineCounts(j) += 1
            End If
        Next

        lineNumsPer = lineCounts(0)
        rowStartStr = New StringBuilder("0 ")
        For i = 1 To idList.Count - 1
            If (lineNumsPer + lineCounts(i)) > LineNumperPage Then
                rowStartStr.Append(CStr(i) & " ")
                lineNumsPer = lineCounts(i)
            Else
                lineNumsPer = lineNumsPer + lineCounts(i)
            End If
        Next

        If rowStartStr.ToString.Length > 2 Then
            rowStartStr.Remove(rowStartStr.ToString.Length - 1, 1)
            pageStarts = rowStartStr.ToString.Split(CChar(" "))
            gNumPagesRow = pageStarts.Length
        Else
            gNumPagesRow = 1
        End If

        font = New Font(tableFontface, tableFontsize)
        fs = font.Height
        topmargin = topmargin + headerspace

        rowsPer = CInt(Int((pageHeight - QHeight) / fs) - 1) 'Row number per page

        'Calculate the size of each column
        columns = alignTable.Columns.Count
        rows = alignTable.Rows.Count
        ReDim colSizes(columns - 1)

        For column = 0 To columns - 1
            colSizes(column) = CInt(e.Graphics.MeasureString(alignTable.Columns(column).ColumnName, font).Width)
        Next
        For row = 0 To rows - 1
            For column = 0 To columns - 1
                colSizeL = CInt(e.Graphics.MeasureString(Convert.ToString(alignTable.Rows(row)(column)), font).Width)
                If colSizeL > colSizes(column) Then
                    colSizes(column) = colSizeL
                End If
            Next
        Next

        colStartStr = New StringBuilder("0 ")
        colSizeL = colSizes(0)

        For i = 1 To columns - 1
            If colSizeL + colSizes(i) > pageWidth Then
                colStartStr.Append(CStr(i) & " ")
                colSizeL = colSizes(i)
            Else
                colSizeL = colSizeL + colSizes(i)
            End If
        Next
        colStartStr.Remove(colStartStr.ToString.Length - 1, 1)
        pageStarts = colStartStr.ToString.Split(CChar(" "))

        ReDim PagesCol(pageStarts.Length - 1)
        For i = 0 To pageStarts.Length - 1
            PagesCol(i).fromthis = Convert.ToInt32(pageStarts(i))
        Next
        PagesCol(pageStarts.Length - 1).tothis = columns - 1
        For i = 0 To pageStarts.Length - 2
            PagesCol(i).tothis = PagesCol(i + 1).fromthis - 1
        Next

        NumPagesCol = pageStarts.Length

        rowStartStr = New StringBuilder("0 ")
        rowPageCount = CInt(Int((rows - 1) / rowsPer) + 1)
        For i = 1 To rowPageCount - 1
            rowStartStr.Append(CStr(rowsPer * i) & " ")
        Next

        If rowPageCount > 1 Then
            rowStartStr.Remove(rowStartStr.ToString.Length - 1, 1)
            rowStarts = rowStartStr.ToString.Split(CChar(" "))
            NumPagesRow = rowStarts.Length
        Else
            NumPagesRow = 1
        End If

        font.Dispose()

    End Sub

    ''' <summary>
    ''' Counterpart of PrintTrimStr for screen painting, taking PaintEventArgs. Each removal
    ''' re-measures the whole string, so the work grows with the number of characters dropped.
    ''' </summary>
    Private Function TrimStr(ByVal str As String, ByVal fnt As Font, ByVal w As Integer, ByVal e As PaintEventArgs) As String
        Dim sz As SizeF
        Dim sb As StringBuilder
        sz = e.Graphics.MeasureString(str, fnt)
        If sz.Width <= w Then Return str

        sb = New StringBuilder(str)

        ' Fitting text is returned unchanged. Otherwise characters are dropped from the end until
        ' it measures at most w units.
        Do While (sz.Width > w)
            sb.Remove(sb.Length - 1, 1)
            sz = e.Graphics.MeasureString(sb.ToString, fnt)
        Loop

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Used by PrintGraph to fit hit labels into the IDwidth column.
    ''' </summary>
    Private Function PrintTrimStr(ByVal str As String, ByVal fnt As Font, ByVal w As Integer, ByVal e As PrintPageEventArgs) As String
        Dim sz As SizeF
        Dim sb As StringBuilder
        sz = e.Graphics.MeasureString(str, fnt)
        If sz.Width <= w Then Return str

        sb = New StringBuilder(str)

        ' Fitting text is returned unchanged. Otherwise characters are dropped from the end until
        ' it measures at most w units, with no ellipsis added.
        Do While (sz.Width > w)
            sb.Remove(sb.Length - 1, 1)
            sz = e.Graphics.MeasureString(sb.ToString, fnt)
        Loop

        Return sb.ToString
    End Function

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click

        Dim aboutform As System.Windows.Forms.Form

        ' Shown modally with this form as owner, so the main form waits until the dialog closes.
        aboutform = New AboutForm
        aboutform.ShowDialog(Me)

    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click

        Help.ShowHelp(Me, "BlastStationHelp.chm")

    End Sub

    Private Sub mnuHelpSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSupport.Click

        ' Opens SupportJ through OpenTarget, the same helper the grid's link click uses.
        OpenTarget(SupportJ)

    End Sub

    ''' <summary>
    ''' Nothing happens if the dialog is cancelled or the code does not match. On a match, the code,
    ''' email and name are stored and both registration menu entries are removed.
    ''' </summary>
    Private Sub mnuHelpRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpRegister.Click

        Dim dlg As System.Windows.Forms.Form

        dlg = New RegisterForm

        If dlg.ShowDialog() = DialogResult.OK Then

            ' The trimmed values checked here are the ones stored, so RemoveRegister later
            ' compares exactly the same strings.
            If valid_code(LTrim(RTrim(CType(dlg, RegisterForm).txtLicense.Text)), LTrim(RTrim(CType(dlg, RegisterForm).txtEmail.Text))) Then

                ' CreateSubKey opens the key under the current user, or creates it if it is
                ' missing.
                Dim regkey As RegistryKey = Registry.CurrentUser.CreateSubKey(license_registry)
                regkey.SetValue("Code", LTrim(RTrim(CType(dlg, RegisterForm).txtLicense.Text)))
                regkey.SetValue("Email", LTrim(RTrim(CType(dlg, RegisterForm).txtEmail.Text)))
                regkey.SetValue("User", LTrim(RTrim(CType(dlg, RegisterForm).txtName.Text)))
                regkey.Close()

                Me.HelpMenuItem.MenuItems.Remove(mnuHelpRegister)
                Me.HelpMenuItem.MenuItems.Remove(mnuHelpRegisterSep)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the stored registration read-only. If the key is missing nothing changes; missing
    ''' values read as empty strings, and the check decides whether the menu entries are removed.
    ''' </summary>
    Private Sub RemoveRegister()

        Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey(license_registry, False)

        Dim code As String
        Dim email As String

        If regkey IsNot Nothing Then

            code = CStr(regkey.GetValue("Code", ""))
            email = CStr(regkey.GetValue("Email", ""))

            If valid_code(code, email) Then
                Me.HelpMenuItem.MenuItems.Remove(mnuHelpRegister)
                Me.HelpMenuItem.MenuItems.Remove(mnuHelpRegisterSep)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Valid only when code equals the string LicenseKey.GetKey returns for email; the comparison
    ''' is exact and case-sensitive.
    ''' </summary>
    Private Function valid_code(ByVal code As String, ByVal email As String) As Boolean

        Dim valid As Boolean = False

        Dim key As LicenseKey
        key = New LicenseKey
        Dim c As String

        c = key.GetKey(email)

        If code = c Then
            valid = True
        End If

        Return valid

    End Function

    ''' <summary>
    ''' Over first-column cells the grid's parent shows a hand cursor and the tooltip shows
    ''' grpLinkTip; elsewhere the default cursor returns and an empty tip clears the tooltip.
    ''' </summary>
    Private Sub DataGrid1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseMove

        Dim hti As DataGrid.HitTestInfo

        hti = DataGrid1.HitTest(e.X, e.Y)

        If hti.Type = DataGrid.HitTestType.Cell And hti.Column = 0 Then
            DataGrid1.Parent.Cursor = Cursors.Hand
        Else
            DataGrid1.Parent.Cursor = Cursors.Default
        End If

        Dim tiptext As String
        tiptext = ""

        If hti.Type = DataGrid.HitTestType.Cell And hti.Column = 0 Then
            tiptext = grpLinkTip
        End If

        ToolTip1.SetToolTip(DataGrid1, tiptext)

    End Sub


    ''' <summary>
    ''' Clicking a first-column cell opens a link for that hit. hti.Row indexes idList directly, so
    ''' the grid rows must stay in idList order.
    ''' </summary>
    Private Sub DataGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp

        Dim hti As DataGrid.HitTestInfo
        hti = DataGrid1.HitTest(e.X, e.Y)

        Select Case hti.Type
            Case DataGrid.HitTestType.Cell

                If hti.Column = 0 Then

                    Dim link As String
                    link = Entrez

                    Dim id As String

                    ' Keeps the text between "gi|" and the next "|". Example: "gi|123|ref|X|"
                    ' gives "123".
                    id = idList(hti.Row).InnerText
                    id = id.Replace("gi|", "")
                    id = id.Substring(0, id.IndexOf("|"))

                    ' blastn, tblastn and tblastx link to the nucleotide database with GenBank
                    ' display; every other program links to the protein database with GenPept
                    ' display.
                    If program = "blastn" Or program = "tblastn" Or program = "tblastx" Then
                        link = link + "&db=Nucleotide&dopt=GenBank"
                    Else
                        link = link + "&db=Protein&dopt=GenPept"
                    End If

                    link = link + "&list_uids=" + id

                    OpenTarget(link)

                End If

        End Select

    End Sub

End Class
