Public Class BSJDataGridTextBoxColumn
	Inherits DataGridTextBoxColumn

	Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
		Dim currentColumn As Integer = CInt(Me.MappingName.Substring(Me.MappingName.IndexOf("-") + 1))
		Dim isRowSelected As Boolean = (Me.DataGridTableStyle.DataGrid.CurrentCell.RowNumber = rowNum)
		Dim currentCell As DataGridCell = Me.DataGridTableStyle.DataGrid.CurrentCell
		If (isRowSelected And (currentCell.ColumnNumber = (4 + (currentColumn - 1) * 3))) Then
			foreBrush = New SolidBrush(Color.White)
			backBrush = New SolidBrush(Color.FromArgb(0, 78, 152))
		End If
		MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub
End Class
