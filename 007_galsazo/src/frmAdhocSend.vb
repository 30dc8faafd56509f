''' <summary>
''' Lets the user write a one-off message for a report or package schedule and mails it to every
''' email destination stored for that schedule. Callers use AdHocSend, which stores the schedule IDs
''' in the form's fields, checks that at least one email destination exists and only then opens the
''' form modally. The Send handler reads the same IDs to fetch each destination row. For each row it
''' resolves the addresses and sends through whichever transport MailType selects, using the
''' subject, body and format entered on the form.
''' </summary>
Public Class frmAdhocSend
    Inherits System.Windows.Forms.Form
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Set only by AdHocSend; a value above zero makes every query select by package and ignore
    ''' ReportID.
    ''' </summary>
    Dim PackID As Integer
    Dim ReportID As Integer
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


#End Region

    Private Sub frmAdhocSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        ' For MAPI and GroupWise the format is fixed at TEXT; only SMTP leaves the combo enabled
        ' so HTML can be chosen.
        If MailType = gMailType.MAPI Or MailType = gMailType.GROUPWISE Then
            cmbMailFormat.Text = "TEXT"
            cmbMailFormat.Enabled = False
        Else
            cmbMailFormat.Text = "TEXT"
        End If
    End Sub

    Public Sub AdHocSend(Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0)

        Dim oResult As Integer
        Dim oData As New clsMarsData
        Dim dr As ADODB.Recordset
        Dim SQL As String
        ReportID = nReportID
        PackID = nPackID
        ' Example: AdHocSend(5, 12) counts rows with PackID 12, because a positive package ID
        ' takes precedence over the report ID.
        If PackID > 0 Then
            SQL = "SELECT COUNT(*) FROM DestinationAttr WHERE DestinationType = 'Email' AND PackID = " & nPackID
        Else
            SQL = "SELECT COUNT(*) FROM DestinationAttr WHERE DestinationType = 'Email' AND ReportID =" & nReportID
        End If

        dr = clsMarsData.GetData(SQL)
        ' A null or unreadable count falls back to zero, so the user sees the no-address message
        ' instead of an error.
        Try
            oResult = dr.Fields(0).Value
        Catch ex As Exception
            oResult = 0
        End Try

        If oResult = 0 Then
            MessageBox.Show("The selected schedule does not have any email address", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The form is shown modally, so this call returns only after a successful send closes it
        ' or the user closes it.
        ShowDialog()

    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim oData As New clsMarsData
        Dim oResult As Boolean
        Dim sendTo, CC, BCC, Extras As String
        Dim Messaging As New clsMarsMessaging
        Dim parser As New clsMarsParser
        Dim dr As ADODB.Recordset
        Dim SQL As String

        If PackID > 0 Then
            SQL = "SELECT Sendto,Cc,Bcc,Extras FROM DestinationAttr WHERE DestinationType = 'Email' AND PackID=" & PackID
        Else
            SQL = "SELECT Sendto,Cc,Bcc,Extras FROM DestinationAttr WHERE DestinationType = 'Email' AND ReportID=" & ReportID
        End If


        dr = clsMarsData.GetData(SQL)

        Try
            ' Each destination row is mailed separately. oResult is overwritten on every pass, so
            ' the message after the loop reflects only the last row's send. If MailType matches no
            ' branch, oResult stays False and the failure message appears.
            Do While dr.EOF = False
                sendTo = Messaging.ResolveEmailAddress(dr("sendto").Value)
                CC = Messaging.ResolveEmailAddress(dr("cc").Value)
                BCC = Messaging.ResolveEmailAddress(dr("bcc").Value)
                Extras = parser.ParseString(dr("extras").Value)

                If MailType = gMailType.MAPI Then
                    oResult = Messaging.SendMAPI(sendTo, Me.txtSubject.Text, Me.txtBody.Text, "Single", , , Extras, CC, BCC, False)
                ElseIf MailType = gMailType.SMTP Then
                    oResult = Messaging.SendSMTP(sendTo, Me.txtSubject.Text, Me.txtBody.Text, "Single", , , Extras, _
                    CC, BCC, , False, , True, , Me.cmbMailFormat.Text)
                ElseIf MailType = gMailType.GROUPWISE Then
                    oResult = Messaging.SendGROUPWISE(sendTo, CC, BCC, Me.txtSubject.Text, Me.txtBody.Text, "", "Single", Extras, , , , , , , Me.cmbMailFormat.Text)
                End If

                dr.MoveNext()
            Loop

            dr.Close()

            If oResult = True Then
                MessageBox.Show("Emails sent successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else
                MessageBox.Show("Email not sent: " & gErrorDesc, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' The form stays open so the user can edit the message and try again.
                Exit Sub
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpell.Click
        With Speller
            ' Only the body is checked; the subject text is never passed to the speller.
            .TextBoxBaseToCheck = Me.txtBody
            .Modal = True
            .ModalOwner = Me
            .Check()
        End With
    End Sub

End Class
