''' <summary>
''' Collects database login details for one report table, then stores them. Callers use a
''' SaveLoginInfo overload: the one taking a sub-report name writes to SubReportTable, and the other
''' writes to ReportTable. Each overload pre-fills the fields from an existing row, shows the form
''' modally, and then builds an UPDATE or INSERT statement with the password encrypted. The OK and
''' Cancel handlers only decide how ShowDialog ends, and the UserCancel field tells SaveLoginInfo
''' which way it ended.
''' </summary>
Public Class frmSetTableLogin
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Set before ShowDialog and cleared only by OK, so only closing through OK lets SaveLoginInfo
    ''' go on to write.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Shows the validation messages beside empty fields in cmdOK_Click.
    ''' </summary>
    Dim ep As New ErrorProvider

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub frmSetTableLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' An nTableID of 0 inserts a new SubReportTable row keyed by CreateDataID. A positive nTableID
    ''' updates that row in place.
    ''' </summary>
    Public Function SaveLoginInfo(ByVal sName As String, ByVal nReportID As Integer, ByVal sTable As String, Optional ByVal nTableID As Integer = 0) As Boolean
        Dim SQL As String
        Dim SQLCols As String
        Dim sValues As String
        Dim oRs As ADODB.Recordset

        With Me.UcLogin
            ' The login checkbox is forced on and hidden, so the user always has to give
            ' credentials.
            .chkLogin.Checked = True
            .chkLogin.Visible = False
        End With

        ' Only an existing row is read. If there is no recordset or no matching row, the fields
        ' stay as they were.
        If nTableID > 0 Then
            SQL = "SELECT * FROM SubReportTable WHERE RptTableID =" & nTableID
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
            If oRs Is Nothing = False Then
                If oRs.EOF = False Then
                    With UcLogin
                        .txtServer.Text = oRs("rptserver").Value
                        .txtDatabase.Text = oRs("rptdatabase").Value
                        .txtUserID.Text = oRs("rptuserid").Value
                        ' Passwords are stored encrypted, so they are decrypted for editing here
                        ' and encrypted again when saved.
                        .txtPassword.Text = _DecryptDBValue(oRs("rptpassword").Value)
                        .cmbDatabaseType.Text = IsNull(oRs("rptdatabasetype").Value, "")
                    End With
                End If

                oRs.Close()
            End If
        End If

        ' Blocks until cmdOK closes the form or Cancel dismisses it.
        UserCancel = True
        ShowDialog()

        ' Cancelling returns False and writes nothing.
        If UserCancel = True Then Return False

        With UcLogin
            If nTableID > 0 Then
                SQL = "RptServer = '" & SQLPrepare(.txtServer.Text) & "'," & _
                "RptDatabase ='" & SQLPrepare(.txtDatabase.Text) & "'," & _
                "RptUserID = '" & SQLPrepare(.txtUserID.Text) & "'," & _
                "RptPassword = '" & SQLPrepare(_EncryptDBValue(.txtPassword.Text)) & "', " & _
                "RptDatabaseType = '" & SQLPrepare(.cmbDatabaseType.Text) & "' "

                SQL = "UPDATE SubReportTable SET " & SQL & " WHERE " & _
                "RptTableID = " & nTableID
            Else
                ' The column order must match sValues below: new id, sub-report name, report id,
                ' table name, then the login fields.
                SQLCols = "RptTableID,SubReportName,ReportID,TableName,RptServer,RptDatabase,RptUserID,RptPassword,RptDatabaseType"

                sValues = clsMarsData.CreateDataID("", "") & ",'" & SQLPrepare(sName) & "'," & nReportID & ",'" & SQLPrepare(sTable) & "','" & SQLPrepare(.txtServer.Text) & "','" & SQLPrepare(.txtDatabase.Text) & "','" & SQLPrepare(.txtUserID.Text) & "','" & SQLPrepare(_EncryptDBValue(.txtPassword.Text)) & "','" & SQLPrepare(.cmbDatabaseType.Text) & "' "

                SQL = "INSERT INTO SubReportTable (" & SQLCols & ") " & _
                "VALUES (" & sValues & ")"
            End If
        End With

        ' Whatever WriteData returns is reported as the result of the save.
        Return clsMarsData.WriteData(SQL, True, False)
    End Function

    ''' <summary>
    ''' Same flow as the overload above, but against ReportTable, which has no sub-report name
    ''' column.
    ''' </summary>
    Public Function SaveLoginInfo(ByVal nReportID As Integer, ByVal sTable As String, Optional ByVal nTableID As Integer = 0) As Boolean
        Dim SQL As String
        Dim SQLCols As String
        Dim sValues As String
        Dim oRs As ADODB.Recordset

        With Me.UcLogin
            .chkLogin.Checked = True
            .chkLogin.Visible = False
        End With

        If nTableID > 0 Then
            SQL = "SELECT * FROM ReportTable WHERE RptTableID =" & nTableID
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then
                If oRs.EOF = False Then
                    With UcLogin
                        .txtServer.Text = oRs("rptserver").Value
                        .txtDatabase.Text = oRs("rptdatabase").Value
                        .txtUserID.Text = oRs("rptuserid").Value
                        .txtPassword.Text = _DecryptDBValue(oRs("rptpassword").Value)
                        .cmbDatabaseType.Text = IsNull(oRs("rptdatabasetype").Value, "")
                    End With
                End If

                oRs.Close()
            End If
        End If

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Return False

        With UcLogin
            If nTableID > 0 Then
                SQL = "RptServer = '" & SQLPrepare(.txtServer.Text) & "'," & _
                "RptDatabase ='" & SQLPrepare(.txtDatabase.Text) & "'," & _
                "RptUserID = '" & SQLPrepare(.txtUserID.Text) & "'," & _
                "RptPassword = '" & SQLPrepare(_EncryptDBValue(.txtPassword.Text)) & "', " & _
                "RptDatabaseType = '" & SQLPrepare(.cmbDatabaseType.Text) & "' "

                SQL = "UPDATE ReportTable SET " & SQL & " WHERE " & _
                "RptTableID = " & nTableID
            Else
                ' Same as the sub-report column list minus SubReportName. Keep this in step with
                ' sValues.
                SQLCols = "RptTableID,ReportID,TableName,RptServer,RptDatabase,RptUserID,RptPassword,RptDatabaseType"

                sValues = clsMarsData.CreateDataID("", "") & "," & nReportID & ",'" & SQLPrepare(sTable) & "','" & SQLPrepare(.txtServer.Text) & "','" & SQLPrepare(.txtDatabase.Text) & "','" & SQLPrepare(.txtUserID.Text) & "','" & SQLPrepare(_EncryptDBValue(.txtPassword.Text)) & "','" & SQLPrepare(.cmbDatabaseType.Text) & "' "

                SQL = "INSERT INTO ReportTable (" & SQLCols & ") " & _
                "VALUES (" & sValues & ")"
            End If

        End With

        Return clsMarsData.WriteData(SQL, True, False)

    End Function

    ''' <summary>
    ''' The button's DialogResult is Cancel, so the form closes by itself. This handler only records
    ''' the choice.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' The user id is checked before the password. The first empty field gets the error and focus,
    ''' and the form stays open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        With UcLogin
            If .txtUserID.Text.Length = 0 Then
                ep.SetError(.txtUserID, "Please specify the user id")
                .txtUserID.Focus()
                Exit Sub
            ElseIf .txtPassword.Text.Length = 0 Then
                ep.SetError(.txtPassword, "Please specify the password")
                .txtPassword.Focus()
                Exit Sub
            End If
        End With

        ' Closing here ends ShowDialog with UserCancel cleared, so the entered values are
        ' saved.
        UserCancel = False
        Me.Close()
    End Sub
End Class
