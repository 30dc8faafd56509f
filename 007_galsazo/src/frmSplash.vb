Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class frmSplash
    ''' <summary>
    ''' Stays False unless a password check or a DomainAttr lookup succeeds; Cancel and every
    ''' failure path set it back to False.
    ''' </summary>
    Public IsValidated As Boolean = False
    Private AutoLogin As Boolean

    ''' <summary>
    ''' The LastPic registry value cycles "0" to "10" to "1" and back to "0". Values "0" and "10"
    ''' show the first image and "1" the second, so the first image shows on two starts out of
    ''' three. Any other stored value counts like "1".
    ''' </summary>
    Private Sub LoadPic()
        ' On Error Resume Next keeps a registry or resource failure from stopping the form load.
        On Error Resume Next
        Dim oUI As clsMarsUI = New clsMarsUI
        Dim pic As String = oUI.ReadRegistry("LastPic", "0", False, "")

        If pic = "0" Then
            Me.PictureBox3.Image = Global.galsazo.My.Resources.briletec6a
            oUI.SaveRegistry("LastPic", "10", False, "")
        ElseIf pic = "10" Then
            Me.PictureBox3.Image = Global.galsazo.My.Resources.briletec6a
            oUI.SaveRegistry("LastPic", "1", False, "")
        Else
            Me.PictureBox3.Image = Global.galsazo.My.Resources.briletec6b
            oUI.SaveRegistry("LastPic", "0", False, "")
        End If


    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadPic()

        ' Reads the version of the executable in sAppPath. For example, major 3 and minor 2 give
        ' "3.2 " followed by the file's Comments text.
        Dim oVer As FileVersionInfo = FileVersionInfo.GetVersionInfo(sAppPath & "briletec.exe")

        lblVersion.Text = oVer.FileMajorPart & "." & oVer.FileMinorPart & " " & oVer.Comments
        lblEdition.Text = gsEdition & " Edition"

        FormatForWinXP(Me)

        Dim oUI As New clsMarsUI
        Dim oData As New clsMarsData
        Dim UnifiedLogin As Boolean
        Dim oRs As ADODB.Recordset
        Dim CustNo As String
        Dim RegFirst As String
        Dim RegLast As String
        Dim RegKey As String
        Dim RegCo As String

        Try
            ' The registry value is converted to Boolean. If the conversion throws, unified login
            ' is treated as off.
            UnifiedLogin = oUI.ReadRegistry("UnifiedLogin", 0, False, "")
        Catch ex As Exception
            UnifiedLogin = False
        End Try

        ' Only the first row with AutoLogin = 1 is used; cmdOK_Click clears the flag on all other
        ' users whenever Remember is checked.
        oRs = clsMarsData.GetData("SELECT * FROM BRILETECUsers WHERE AutoLogin = 1", ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Any error while reading the row is swallowed, which leaves the text boxes as filled so
        ' far.
        Try
            If oRs Is Nothing = False Then
                If oRs.EOF = False Then
                    Me.txtUserID.Text = oRs("userid").Value
                    ' The stored password is decrypted with a fixed key. Enabling the timer then
                    ' submits these credentials without user input unless something is edited
                    ' first.
                    Me.txtPassword.Text = Decrypt(CStr(oRs("password").Value), "qwer][po")
                    Me.chkRem.Checked = True
                    Me.tmAutoClose.Enabled = True
                Else
                    Me.txtUserID.Text = oUI.ReadRegistry("LastUserID", "", False, "")
                End If

                oRs.Close()

            Else
                Me.txtUserID.Text = oUI.ReadRegistry("LastUserID", "", False, "")
            End If

        Catch
        End Try

        Dim oSec As New clsMarsSecurity

        With oUI
            CustNo = .ReadRegistry("CustNo", "", False, "")
            RegFirst = .ReadRegistry("RegFirstName", "", False, "")
            RegLast = .ReadRegistry("RegLastName", "", False, "")
            RegCo = .ReadRegistry("RegCo", "", False, "")
            RegKey = .ReadRegistry("RegNo", "", False, "")

        End With


        ' The license check only decides whether the registration label shows the stored key or
        ' "Not Licensed".
        Dim perfect As Boolean = clsLicenser.m_licenser.CheckLicense(RegKey, RegFirst, RegLast, RegCo, CustNo)

        If perfect = False Then RegKey = "Not Licensed"

        Me.lblCustomerNo.Text = "Customer #: " & CustNo
        Me.lblUserName.Text = RegFirst & " " & RegLast

        Me.lblCompany.Text = RegCo
        Me.lblReg.Text = RegKey

        ' Or evaluates both sides. "1012345" (starts with 10, length 7) skips the prompt, while
        ' "10123" or "2012345" shows it for client-server and evaluation editions.
        If CustNo.StartsWith("10") = False Or CustNo.Length < 7 Then
            If gnEdition = gEdition.CLIENT_SERVER Or gnEdition = gEdition.EVALUATION Then
                Dim MsgResponse As DialogResult = MessageBox.Show("You have not yet registered your evaluation edition.  " & _
                "Register now and get Free technical and pre-sales support", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information)

                If MsgResponse = Windows.Forms.DialogResult.OK Then
                    System.Diagnostics.Process.Start("http://www.selretor.com/briletec/purchase/preregister.htm")
                End If
            End If
        End If

        If gsEdition = "Evaluation" Then
            Me.lblEdition.Text &= " (" & nTimeLeft & " Days Left)"
        End If

        If UnifiedLogin = True Then
            txtUserID.Text = Environment.UserDomainName & "\" & Environment.UserName
            txtUserID.Enabled = False
            txtPassword.Enabled = False
            txtPassword.Text = "gibrishish"
            chkRem.Checked = False
            chkRem.Enabled = False

            tmAutoClose.Enabled = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        IsValidated = False
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oSec As New clsMarsSecurity
        Dim oUI As New clsMarsUI
        Dim UnifiedLogin As Boolean
        Dim SQL As String
        Dim oData As clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sMsg As String
        Dim sDC As String

        Try
            UnifiedLogin = oUI.ReadRegistry("UnifiedLogin", 0, False, "")
        Catch ex As Exception
            UnifiedLogin = False
        End Try

        ' The timer is stopped first so a tick cannot start a second validation while this one
        ' runs.
        Me.tmAutoClose.Enabled = False

        If UnifiedLogin = False Then
            If oSec._ValidatePassword(Me.txtUserID.Text, Me.txtPassword.Text) = True Then
                gUser = Me.txtUserID.Text

                ' Close is requested before the user is saved and the flags are written; the rest
                ' of this handler still runs.
                Me.CloseInStyle()

                Me.SavePrevUser()

                Me.IsValidated = True

                oData = New clsMarsData

                ' Convert.ToInt32 turns the Remember box into 1 or 0 for this user only; the user
                ' ID is passed through SQLPrepare before being quoted.
                SQL = "UPDATE BRILETECUsers SET [AutoLogin] =" & Convert.ToInt32(Me.chkRem.Checked) & " WHERE [UserID] = '" & _
                SQLPrepare(Me.txtUserID.Text) & "'"

                clsMarsData.WriteData(SQL, False, False)

                If Me.chkRem.Checked = True Then
                    ' Clearing AutoLogin on every other user leaves at most one row flagged for
                    ' the next load to pick up.
                    SQL = "UPDATE BRILETECUsers SET [AutoLogin] =" & 0 & " WHERE [UserID] <> '" & SQLPrepare(Me.txtUserID.Text) & "'"

                    clsMarsData.WriteData(SQL, False, False)
                End If
            Else
                ' The error stays on the password box until txtPassword_TextChanged clears it.
                ep.SetError(Me.txtPassword, "Invalid login credentials provided. Please check your username and password.")
                Me.txtPassword.Focus()
                Me.txtPassword.SelectAll()
                Me.IsValidated = False
            End If
        Else
            oData = New clsMarsData

            sMsg = "The current NT user has not been authorized to access BRILETEC. Switch back to BRILETEC aunthentication?"
            sDC = Me.txtUserID.Text
            oRs = clsMarsData.GetData("SELECT * FROM DomainAttr WHERE DomainName ='" & SQLPrepare(sDC) & "'", ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing Then
                If oRs.EOF = False Then
                    gUser = Me.txtUserID.Text()
                    gRole = oRs("userrole").Value
                    Me.IsValidated = True
                    Me.CloseInStyle()
                Else
                    Dim msgResponse As Windows.Forms.DialogResult = MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                    If msgResponse = Windows.Forms.DialogResult.Yes Then
                        ' Saving 0 switches off unified login only from the next start; this
                        ' session still closes with IsValidated False.
                        oUI.SaveRegistry("UnifiedLogin", 0, False, "")
                        MessageBox.Show("Please restart in order to log in using BRILETEC aunthentication.", Application.ProductName, MessageBoxButtons.OK)
                    End If

                    Me.CloseInStyle()
                    Me.IsValidated = False
                End If

                oRs.Close()
            Else
                ' A missing recordset is handled the same way as a name with no matching row.
                Dim msgResponse As Windows.Forms.DialogResult = MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If msgResponse = Windows.Forms.DialogResult.Yes Then
                    oUI.SaveRegistry("UnifiedLogin", 0, False, "")
                    MessageBox.Show("Please restart BRILETEC in order to log in using BRILETEC aunthentication.", Application.ProductName, MessageBoxButtons.OK)
                End If

                Me.CloseInStyle()
                Me.IsValidated = False
            End If

        End If
    End Sub

    Sub CloseInStyle()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the user ID that frmSplash_Load prefills on the next start when no row is flagged for
    ''' auto-login.
    ''' </summary>
    Private Sub SavePrevUser()
        Dim oUI As New clsMarsUI

        oUI.SaveRegistry("LastUserID", Me.txtUserID.Text, False, "")
    End Sub

    Private Sub lblEval_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.selretor.com/purchase_mars.htm")
    End Sub

    ''' <summary>
    ''' Fires once the prefilled credentials have waited out the timer interval. cmdOK_Click already
    ''' disables the timer, so it does not fire again.
    ''' </summary>
    Private Sub tmAutoClose_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmAutoClose.Elapsed
        Me.cmdOK_Click(sender, e)

        Me.tmAutoClose.Enabled = False
    End Sub

    ''' <summary>
    ''' One handler serves both text boxes and uses sender to highlight whichever box has focus;
    ''' LostFocus restores white.
    ''' </summary>
    Private Sub txtUserID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.GotFocus, txtPassword.GotFocus
        Dim o As TextBox = sender
        o.BackColor = Color.Yellow
    End Sub

    Private Sub txtUserID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.LostFocus, txtPassword.LostFocus
        Dim o As TextBox = sender
        o.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Editing the user ID cancels a pending automatic login.
    ''' </summary>
    Private Sub txtUserID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged
        Me.tmAutoClose.Enabled = False
    End Sub

    ''' <summary>
    ''' Editing the password cancels the automatic login and clears the invalid-credentials error.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        Me.tmAutoClose.Enabled = False

        ep.SetError(Me.txtPassword, "")
    End Sub

    ''' <summary>
    ''' Opens the link stored in link.xml under sAppPath. An empty file or any read error falls back
    ''' to the fixed main page.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try


            Dim sLink As String = ReadTextFromFile(sAppPath & "link.xml")


            If sLink.Length > 0 Then
                System.Diagnostics.Process.Start(sLink)
            Else
                System.Diagnostics.Process.Start("http://www.selretor.com/main.htm")
            End If
        Catch
            System.Diagnostics.Process.Start("http://www.selretor.com/main.htm")
        End Try
    End Sub

    ''' <summary>
    ''' Toggling Remember also cancels a pending automatic login, so the new choice is applied only
    ''' on a manual OK.
    ''' </summary>
    Private Sub chkRem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRem.CheckedChanged
        Me.tmAutoClose.Enabled = False
    End Sub
End Class
