#Region " Imports "

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Data.SqlClient


#End Region

Partial Public Class frmWindow
	Inherits System.Windows.Forms.Form

#Region " Component Designer generated code "

#End Region

End Class
