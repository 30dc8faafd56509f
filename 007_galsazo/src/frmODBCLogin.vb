''' <summary>
''' Holds the login fields in UcDSN; EditLogins fills them and shows the form modally, Connect
''' enables OK only after validation succeeds, and OK checks the schedule tables before closing when
''' editing.
''' </summary>
Public Class frmODBCLogin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set before ShowDialog and cleared only by OK; while it is True, EditLogins returns False
    ''' without saving anything.
    ''' </summary>
    Dim UserCancel As Boolean = False
    ''' <summary>
    ''' Set by EditLogins before showing the dialog; it makes OK run the table check.
    ''' </summary>
    Dim EditLogin As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' A failed retest disables OK again, so OK always reflects the latest Connect result.
        If UcDSN._Validate = True Then
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If


    End Sub

    Private Sub frmODBCLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Public Function EditLogins() As Boolean
        Dim oUI As New clsMarsUI
        Dim sCon As String

        sCon = oUI.ReadRegistry("ConString", "", False, "")

        'if the user is deleting the db selection
        'click cancel, and then saying yes to clear connection.. this will be true
        '-	shouldnt really happen anyways (ref: 6485)
        If sCon.Length = 0 Then
            ' Same five-part layout as the string rebuilt below, so the field markers read below
            ' still find Password, User ID and Data Source.
            sCon = "Provider=MSDASQL.1;Password=;Persist Security Info=True;User ID=;Data Source=BRILETEC"
        End If



        If sCon.Length > 0 Then
            With UcDSN
                ' Each value is taken between the fixed field markers, so for "...;Data Source=BRILETEC"
                ' the text after ";Data Source=" gives "BRILETEC", and "=" or ";" inside a value is kept.
                ' A string of another layout, such as a local SQL Server's, leaves the fields empty.
                Dim iPwd As Integer = sCon.IndexOf("Password=") + 9
                Dim iUid As Integer = sCon.IndexOf(";Persist Security Info=True;User ID=")
                Dim iDsn As Integer = sCon.IndexOf(";Data Source=", iUid + 1)
                If iPwd > 8 And iUid >= iPwd And iDsn > iUid Then
                    .cmbDSN.Text = sCon.Substring(iDsn + 13)
                    .txtUserID.Text = sCon.Substring(iUid + 36, iDsn - iUid - 36)
                    .txtPassword.Text = sCon.Substring(iPwd, iUid - iPwd)
                End If
            End With
        End If


        Me.EditLogin = True

        ' Blocks until Cancel or OK closes the form.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return False

        With UcDSN
            ' The field order matches the reads above, so the saved string parses again on the
            ' next edit.
            sCon = "Provider=MSDASQL.1;Password=" & .txtPassword.Text & _
                ";Persist Security Info=True;User ID=" & .txtUserID.Text & _
                       ";Data Source=" & .cmbDSN.Text
        End With

        oUI.SaveRegistry("ConString", sCon, False, "")

        MessageBox.Show("The new login information will take effect after " & _
        "BRILETEC is restarted", Application.ProductName, _
         MessageBoxButtons.OK, MessageBoxIcon.Information)

        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If EditLogin = True Then
            Dim testCon As New ADODB.Connection
            Dim testRs As New ADODB.Recordset

            Try
                testCon.Open(Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)

                ' Fails if the ScheduleAttr table is absent, which marks the database as not
                ' holding the tool's tables.
                testRs.Open("SELECT TOP 1 * FROM ScheduleAttr", testCon, ADODB.CursorTypeEnum.adOpenStatic)

            Catch ex As Exception
                _ErrorHandle("Could not validate BRILETEC tables on the selected datasource. Please check that the database is a valid BRILETEC database.", -214690210, "_ValidateData", 0, "", False)
                ' Leaves the dialog open so the user can change the entries and retry; Finally
                ' still runs first.
                Return
            Finally
                If testCon.State <> ADODB.ObjectStateEnum.adStateClosed Then testCon.Close()
                testCon = Nothing
                testRs = Nothing
            End Try
        End If
        UserCancel = False
        Me.Close()
    End Sub
End Class
