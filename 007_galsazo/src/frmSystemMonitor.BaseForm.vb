Imports System.Data.SqlClient
Imports System.Threading
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Management
Imports System.Net.NetworkInformation

Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

End Class
