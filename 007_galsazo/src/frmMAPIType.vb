Imports Microsoft.Win32

''' <summary>
''' Modal dialog that the caller drives through MAPISetup. The combo choice sets MAPIType and the OK
''' state, and on the Exchange path OK is enabled only after Verify logs on successfully.
''' </summary>
Public Class frmMAPIType
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set before ShowDialog and cleared only by the OK button. MAPISetup reads it after the dialog
    ''' closes and clears it.
    ''' </summary>
    Dim isCancel As Boolean
    Dim oUI As New clsMarsUI
    Dim oReg As RegistryKey = Registry.LocalMachine
    Dim sKey As String = "Software\SelreTor\" & Application.ProductName
    ''' <summary>
    ''' Holds "Single" or "Server" from the combo. It stays Nothing until the user picks an entry,
    ''' and OK stays disabled until then.
    ''' </summary>
    Dim MAPIType As String

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmMAPIType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sVals As Object
        Dim sValue As String

        sVals = Environment.NewLine

        FormatForWinXP(Me)

        sValue = "To obtain your MAPI alias:" & sVals & _
            "- Go into into control panels" & sVals & _
            "- Double-click 'Mail' to open it" & sVals & _
            "- Click the 'Email Accounts' button" & sVals & _
            "- Select 'View or change existing email accounts'" & sVals & _
            "- Click  'Next' button" & sVals & _
            "- Select your Microsoft Exchange Server account" & sVals & _
            "- Click  'Change' button" & sVals & _
            "- Your MAPI alias is in the field called 'User Name'"

        ToolTip1.SetToolTip(txtAlias, sValue)

        sValue = "To obtain your Microsoft Exchange Server name:" & sVals & _
            "- Go into into control panels" & sVals & _
            "- Double-click 'Mail' to open it" & sVals & _
            "- Click the 'Email Accounts' button" & sVals & _
            "- Select 'View or change existing email accounts'" & sVals & _
            "- Click 'Next' button" & sVals & _
            "- Select your Microsoft Exchange Server account" & sVals & _
            "- Click 'Change' button" & sVals & _
            "- Your MS Exchange server name is in the field called 'Microsoft Exchange Server'"

        ToolTip1.SetToolTip(txtServer, sValue)

        ' Prefills the Exchange fields from values saved by an earlier MAPISetup, so reopening the
        ' dialog shows the last alias and server.
        txtAlias.Text = oUI.ReadRegistry("MAPIAlias", "", False, "")
        txtServer.Text = oUI.ReadRegistry("MAPIServer", "", False, "")

    End Sub

    Private Sub cmbMapiType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMapiType.SelectedIndexChanged
        ' Matches on display text, so renaming an item in the designer's Items list silently
        ' breaks this switch. Choosing Exchange again after a successful Verify disables OK again.
        If cmbMapiType.Text = "Stand-Alone Outlook" Then
            Me.grpExchange.Visible = False
            Me.Height = 112
            MAPIType = "Single"
            cmdOK.Enabled = True
        ElseIf cmbMapiType.Text = "Exchange Server" Then
            Me.grpExchange.Visible = True
            Me.Height = 224
            MAPIType = "Server"
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerify.Click
        ' Lets a failed CreateObject or logon fall through to the Err.Number check instead of
        ' throwing. If CreateObject fails, oMapi stays Nothing and the next call also sets Err.
        On Error Resume Next
        Dim oMapi As Object = CreateObject("Redemption.RDOSession")

        ' This is a late-bound call that uses the alias and server exactly as typed.
        oMapi.LogonExchangeMailbox(Me.txtAlias.Text, Me.txtServer.Text)

        If Err.Number = 0 Then
            MessageBox.Show("MAPI test completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdOK.Enabled = True
        Else
            MessageBox.Show("MAPI test failed with the following reason:" & vbCrLf & _
                "Error Message: " & Err.Description & vbCrLf & _
                "Error Number: " & Err.Number, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            cmdOK.Enabled = False
        End If

        If Not oMapi Is Nothing Then
            oMapi.Logoff()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oMapi)
        End If

    End Sub

    Private Sub txtExchange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlias.TextChanged, txtServer.TextChanged
        If MAPIType = "Server" Then cmdOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Blocks until the form closes. On cancel it returns False without writing anything. Otherwise
    ''' it saves all three values, including the alias and server when stand-alone was chosen.
    ''' </summary>
    Public Function MAPISetup() As Boolean

        isCancel = True
        Me.ShowDialog()

        ' Cancel closes the form through its DialogResult, and its Click handler sets isCancel
        ' before ShowDialog returns.
        If isCancel = True Then
            isCancel = False
            Return False
        End If

        oUI.SaveRegistry("MAPIAlias", txtAlias.Text, False, "")
        oUI.SaveRegistry("MAPIServer", txtServer.Text, False, "")
        oUI.SaveRegistry("MAPIType", MAPIType, False, "")

        Return True
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        isCancel = True
    End Sub

    ''' <summary>
    ''' OK has no DialogResult, so Close is what ends ShowDialog. Clearing isCancel first lets
    ''' MAPISetup save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        isCancel = False
        Me.Close()
    End Sub
End Class
