Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.SqlClient
''' <summary>
''' Loads any stored login for one subreport of one report, shows it for editing, and after the
''' dialog closes replaces the stored SubReportLogin row. _SetSubLogin runs the whole cycle around a
''' blocking ShowDialog, with UserCancel set. cmdOK_Click validates, clears it and closes the form;
''' any other close writes nothing. The password is decrypted on load and encrypted before saving.
''' </summary>
Public Class frmSubReportLogin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set before ShowDialog, cleared only by cmdOK_Click and read after ShowDialog returns to skip
    ''' every write.
    ''' </summary>
    Dim UserCancel As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmSubReportLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The same SubName and nReportId key the select, delete and insert, so a login saved under the
    ''' default 99999 is found again only under 99999.
    ''' </summary>
    Public Sub _SetSubLogin(ByVal SubName As String, Optional ByVal nReportId As Integer = 99999)
        Dim SQL As String
        Dim sCols As String
        Dim sVals As String
        Dim Rs As ADODB.Recordset
        Dim oData As New clsMarsData

        SQL = "SELECT * FROM SubReportLogin WHERE SubName LIKE '" & SQLPrepare(SubName) & "' AND" & _
        " ReportID = " & nReportId

        Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Rs.EOF = False Then
            With UcLogin
                .txtDatabase.Text = Rs("rptdatabase").Value
                .txtServer.Text = Rs("rptserver").Value
                .txtUserID.Text = Rs("rptuserid").Value
                .txtPassword.Text = _DecryptDBValue(Rs("rptpassword").Value)

                ' A stored row with an empty user id leaves the login box unchecked.
                If .txtUserID.Text.Length > 0 Then .chkLogin.Checked = True
            End With

        End If

        Rs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub


        ' Once the dialog is confirmed, the old row is always deleted, so pressing OK with the
        ' login box unchecked removes any stored login.
        SQL = "DELETE FROM SubReportLogin WHERE SubName = '" & SQLPrepare(SubName) & "' AND" & _
        " ReportID = " & nReportId

        clsMarsData.WriteData(SQL, True, False)

        'save the new database details
        If UcLogin.chkLogin.Checked = True Then
            sCols = "SubLoginID,ReportID,SubName,RptServer,RptDatabase,RptUserID,RptPassword"

            With UcLogin
                ' CreateDataID supplies the new SubLoginID, and every text value passes through
                ' SQLPrepare before being quoted.
                sVals = clsMarsData.CreateDataID("", "") & "," & _
                nReportId & ",'" & _
                SQLPrepare(SubName) & "','" & _
                SQLPrepare(.txtServer.Text) & "','" & _
                SQLPrepare(.txtDatabase.Text) & "','" & _
                SQLPrepare(.txtUserID.Text) & "','" & _
                SQLPrepare(_EncryptDBValue(.txtPassword.Text)) & "'"
            End With

            SQL = "INSERT INTO SubReportLogin (" & sCols & ") VALUES (" & sVals & ")"

            clsMarsData.WriteData(SQL, True, False)

        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        With UcLogin
            ' Credentials are required only when the login box is checked; a missing user id or
            ' password shows an error and keeps the dialog open.
            If .chkLogin.Checked = True Then
                If .txtUserID.Text.Length = 0 Then
                    .ep.SetError(.txtUserID, "Please the database userid")
                    .txtUserID.Focus()
                    Exit Sub
                End If
                If .txtPassword.Text.Length = 0 Then
                    .ep.SetError(.txtPassword, "Please provide the database password")
                    .txtPassword.Focus()
                    Exit Sub
                End If
            End If
        End With

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult of Cancel already closes the form, so only the flag needs
        ' setting.
        UserCancel = True
    End Sub

End Class
