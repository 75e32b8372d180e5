#Region " Imports "
Imports System.Runtime.serialization.Formatters.Binary
Imports System.Math

Imports System.Data.OleDb
Imports System.Windows.Forms.DataGrid
#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
