#Region " Imports "
Imports System.Data.OleDb
Imports System.Data.SqlClient
#End Region

Partial Public Class frmWindow
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
