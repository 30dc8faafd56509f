#Region " Imports "
Imports Microsoft.Win32
Imports System.environment
#End Region

Public Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level helper used by cmdApply_Click and ProvideLicense; frmAbout_Load declares its own
    ''' local oUI, which hides this one inside that method.
    ''' </summary>
    Dim oUI As New clsMarsUI

    ''' <summary>
    ''' ORs an extra class-style bit into the base parameters only when the OS version is 5.1 or
    ''' later. For example, version 5.0 leaves ClassStyle unchanged, while 5.1 or 6.x adds the bit.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams

            If System.Environment.OSVersion.Version.Major = 5 Then
                If System.Environment.OSVersion.Version.Minor > 0 Then
                    cp.ClassStyle = cp.ClassStyle Or 131072
                End If
            ElseIf System.Environment.OSVersion.Version.Major > 5 Then
                cp.ClassStyle = cp.ClassStyle Or 131072
            End If

            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Fills the dialog from the registry. The stored key is shown only when CheckLicense accepts
    ''' it together with the stored first name, last name, company and customer number, so a key
    ''' that no longer matches those details leaves the license box empty.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FileVer As System.Diagnostics.FileVersionInfo
        Dim sCustNo, sFirst, sLast, sCo As String

        FormatForWinXP(Me)

        LoadPic()

        ' sAppPath is joined directly to the file name, so it must already end with a path
        ' separator.
        FileVer = System.Diagnostics.FileVersionInfo.GetVersionInfo(sAppPath & "briletec.exe")

        lblVersion.Text = FileVer.FileMajorPart & "." & FileVer.FileMinorPart & _
        " " & FileVer.Comments

        lblEdition.Text = gsEdition & " Edition"

        FormatForWinXP(Me)

        Dim oUI As New clsMarsUI
        Dim oSecurity As New clsMarsSecurity

        ''set settings

        With oUI
            sCustNo = .ReadRegistry("CustNo", "")
            sFirst = .ReadRegistry("RegFirstName", "")
            sLast = .ReadRegistry("RegLastName", "")
            sCo = .ReadRegistry("RegCo", "")
        End With

        txtCustNo.Text = sCustNo
        txtUser.Text = sFirst
        txtLast.Text = sLast
        txtCompany.Text = sCo

        'get license key
        Dim sValue As String = ""
        sValue = oUI.ReadRegistry("RegNo", "")

        ' ProvideLicense runs this same five-value check again after the dialog closes.
        If clsLicenser.m_licenser.CheckLicense(sValue, sFirst, sLast, sCo, sCustNo) = True Then
            txtLicense.Text = sValue
        End If

        ' A failing fingerprint lookup is swallowed and leaves the box blank instead of stopping
        ' the load.
        Try
            txtFingerprint.Text = gSystemInfo("FingerPrint")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Steps a registry counter "0" → "10" → "1" → "0", so image a appears on two successive
    ''' openings and image b on the third. Any unexpected stored value also shows b and resets the
    ''' counter to "0". Because of On Error Resume Next, a failing registry call does not stop the
    ''' picture from being set.
    ''' </summary>
    Private Sub LoadPic()
        On Error Resume Next

        Dim oUI As New clsMarsUI
        Dim sPic As String

        sPic = oUI.ReadRegistry("LastPic", "0")

        If sPic = "0" Then
            PictureBox1.Image = My.Resources.briletec6_abouta
            oUI.SaveRegistry("LastPic", "10")
        ElseIf sPic = "10" Then
            PictureBox1.Image = My.Resources.briletec6_abouta
            oUI.SaveRegistry("LastPic", "1")
        Else
            PictureBox1.Image = My.Resources.briletec6_aboutb
            oUI.SaveRegistry("LastPic", "0")
        End If

    End Sub

    Private Sub frmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        CloseInStyle()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        CloseInStyle()
    End Sub

    ''' <summary>
    ''' Clicking either the form or the picture closes the dialog through here.
    ''' </summary>
    Public Sub CloseInStyle()
        Me.Close()
    End Sub

    ''' <summary>
    ''' A two-step button keyed on its caption. The first click unlocks the read-only masked box and
    ''' changes the caption, and the second click validates. The caption compared here and the one
    ''' assigned below must stay in step, or the toggle breaks.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim sLicenseNo As String
        Dim oSecurity As New clsMarsSecurity

        If cmdApply.Text = "Enter License..." Then
            txtLicense.ReadOnly = False
            txtLicense.BackColor = Color.White
            cmdApply.Text = "Apply License"
        Else
            Try
                sLicenseNo = txtLicense.Text

                ' The values are passed as typed; the failure message says the fields are case
                ' sensitive, so they must match the key exactly.
                If clsLicenser.m_licenser.CheckLicense(sLicenseNo, txtUser.Text, txtLast.Text, txtCompany.Text, txtCustNo.Text) = True Then
                    MessageBox.Show("Thank you for purchasing and registering BRILETEC", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The registration is written only after a successful check. RegUser joins
                    ' first and last name with a space, while the load path reads the separate
                    ' first and last values.
                    oUI.SaveRegistry("RegNo", sLicenseNo)
                    oUI.SaveRegistry("RegCo", Me.txtCompany.Text)
                    oUI.SaveRegistry("RegUser", Me.txtUser.Text & " " & Me.txtLast.Text)
                    oUI.SaveRegistry("RegFirstName", Me.txtUser.Text)
                    oUI.SaveRegistry("RegLastName", Me.txtLast.Text)
                    oUI.SaveRegistry("CustNo", txtCustNo.Text)

                    Me.Close()
                Else
                    MessageBox.Show("Invalid license number. Please check to make sure that all fields have been entered correctly (fields are case sensitive)", _
                                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                End If
            Catch
                MessageBox.Show("Invalid license number. Please check to make sure that all fields have been entered correctly (fields are case sensitive)", _
                                                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Shows the form modally, then re-reads the values cmdApply_Click saved. If they fail
    ''' CheckLicense, or the check throws, End terminates the whole application.
    ''' </summary>
    Public Function ProvideLicense() As Boolean
        Dim sLicenseNo As String
        Dim sCustNo, sFirst, sLast, sCo As String


        ShowInTaskbar = True

        Text = "Please enter your BRILETEC License Information"

        Me.ShowDialog()

        sLicenseNo = oUI.ReadRegistry("RegNo", "")

        sCo = oUI.ReadRegistry("RegCo", "")
        sFirst = oUI.ReadRegistry("RegFirstName", "")
        sLast = oUI.ReadRegistry("RegLastName", "")
        sCustNo = oUI.ReadRegistry("CustNo", "")

        Try
            If clsLicenser.m_licenser.CheckLicense(sLicenseNo, sFirst, sLast, sCo, sCustNo) = True Then
                Me.Close()
            Else
                End
            End If
        Catch
            End
        End Try

    End Function
End Class
