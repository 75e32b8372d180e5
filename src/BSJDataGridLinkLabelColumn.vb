Public Class BSJDataGridLinkLabelColumn
    Inherits DataGridTextBoxColumn
    Dim _margin As Point
    Dim _dataGrid As DataGrid

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

    End Sub

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        'NOTE	This routine paints the text. It may be more efficient to call the 
        '		base (text box) column's paint method then write the URL
        '		in the remaining space. This would avoid duplication of code.
        '	Get the value from the source
        Dim s As String = Me.GetColumnValueAtRow(source, rowNum).ToString()


        '	Setup transient drawing objects
        Dim fmt As New StringFormat()
        Select Case (Me.Alignment)
            Case HorizontalAlignment.Left
                fmt.Alignment = StringAlignment.Near
            Case HorizontalAlignment.Center
                fmt.Alignment = StringAlignment.Center
            Case HorizontalAlignment.Right
                fmt.Alignment = StringAlignment.Far
        End Select
        If alignToRight Then
            fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.DirectionRightToLeft
        End If

        '	Draw the cell contents
        g.FillRectangle(backBrush, bounds)    'clear area
        Dim bBrush As Brush = Brushes.Blue
        Dim linkFont As New Font(Me.DataGridTableStyle.DataGrid.Font.FontFamily, Me.DataGridTableStyle.DataGrid.Font.Size, Me.DataGridTableStyle.DataGrid.Font.Style Or System.Drawing.FontStyle.Underline)
        Dim rect As RectangleF = New RectangleF(bounds.X, bounds.Y, bounds.Width, bounds.Height)
        rect.Inflate(-_margin.X, -_margin.Y)
        g.DrawString(s, linkFont, bBrush, rect, fmt)  'draw string


        '	Clean up
        fmt.Dispose()
        linkFont.Dispose()
    End Sub




End Class
