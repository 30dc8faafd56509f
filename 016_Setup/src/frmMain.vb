Imports System.Threading
Imports Microsoft.Win32
Imports System.ServiceProcess

Public Class frmMain

    Private Const CS_DROPSHADOW As Integer = &H20000

    ''' <summary>
    ''' InitializeComponent must run here because it assigns the WithEvents controls that the
    ''' Handles clauses in this class bind to.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Added to increase the class art for other than
    ' .Net framework 1.0 systems
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' The framework reads this property when it creates the window handle, so the
            ' class style set here takes effect only at creation.
            Dim cp As CreateParams = MyBase.CreateParams
            Dim osv As System.Version = System.Environment.OSVersion.Version
            'Update the class style for different platforms
            Select Case osv.Major
                ' A major version of 5 gets the shadow only when Minor is above 0: 5.0 keeps
                ' the base style, while 5.1 gives ClassStyle Or &H20000.
                Case 5 'Win NT 5.x (2k or XP)
                    If osv.Minor > 0 Then _
                        cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
                ' Major versions from 6 upward always get the shadow. Versions below 5 fall
                ' through with the base style unchanged.
                Case Is > 5
                    cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            End Select
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' The designer hides the button, so the link normally raises this. The prompt comes first
    ''' because Application.Exit then ends the wizard, and the user must start it again.
    ''' </summary>
    Private Sub cmdMDAC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMDAC.Click, lnkMDAC.Click
        MessageBox.Show("Please re-run the setup program after the MDAC installation completes", Application.ProductName, MessageBoxButtons.OK)
        Process.Start("http://www.microsoft.com/downloads/details.aspx?FamilyID=9ad000f2-cae7-493d-b0f3-ae36c570ade8&DisplayLang=en")
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Same prompt, open and exit sequence as the MDAC handler, but bound only to the hidden
    ''' button.
    ''' </summary>
    Private Sub cmdNet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNet.Click
        MessageBox.Show("Please re-run the setup program after .NET installation completes", Application.ProductName, MessageBoxButtons.OK)
        Process.Start("http://www.microsoft.com/downloads/details.aspx?FamilyId=262D25E3-F589-4842-8157-034D1E7CF3A3&displaylang=en")
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens the download page and, like the next handler, leaves the wizard running, so the
    ''' user can still press Next.
    ''' </summary>
    Private Sub cmdCrystal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCrystal.Click, lnkCrystal.Click
        Process.Start("http://www.businessobjects.com/products/reporting/crystalreports/eval/eval_download.asp")
    End Sub

    Private Sub cmdAcrobat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAcrobat.Click, lnkAcrobat.Click
        Process.Start("http://www.adobe.com/products/acrobat/readstep2.html")
    End Sub

    ''' <summary>
    ''' Exits without touching any process or service. Escape also lands here because the
    ''' designer makes this button the CancelButton.
    ''' </summary>
    Private Sub cmdAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbort.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Kills the desktop processes, asks the four services to stop, kills leftover service
    ''' processes, then starts the installer. Every failure in the shutdown part is swallowed,
    ''' so installation is attempted regardless.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        Try
            ' AppProcesses.Running returns an empty array when nothing matches, so each loop
            ' does nothing for an absent program.
            Dim aProcess As Process() = AppProcesses.Running(Application.StartupPath, "crdappmon.exe")
            'Kill the application monitor
            If Not aProcess Is Nothing Then
                Dim eachProcess As Process
                For Each eachProcess In aProcess
                    ' If any Kill throws, for example because the process already exited,
                    ' control jumps to the outer Catch and every later kill and stop in this
                    ' block is skipped.
                    eachProcess.Kill()
                Next
            End If
            'kill the briletec app
            aProcess = AppProcesses.Running(Application.StartupPath, "crdapp.exe")
            If Not aProcess Is Nothing Then
                Dim eachProcess As Process
                For Each eachProcess In aProcess
                    eachProcess.Kill()
                Next
            End If

            'Check if the service is running. If yes, stop it
            Try
                ' Each service has its own Try because reading Status throws for a service
                ' that is not installed, and that must not stop the next check.
                Dim sSvcCtrl As New ServiceProcess.ServiceController("BRILETEC Monitor")
                If sSvcCtrl.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    ' Stop only requests the stop and returns without waiting, so the
                    ' service's process may still be alive when the kills below run.
                    sSvcCtrl.Stop()
                End If
            Catch

            End Try

            'Check if the service is running. If yes, stop it
            Try
                Dim sSvcCtrl As New ServiceProcess.ServiceController("BRILETEC")
                If sSvcCtrl.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    sSvcCtrl.Stop()
                End If
            Catch

            End Try

            'Check if the service is running. If yes, stop it
            Try
                Dim sSvcCtrl As New ServiceProcess.ServiceController("GALSAZO")
                If sSvcCtrl.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    sSvcCtrl.Stop()
                End If
            Catch

            End Try

            'Check if the service is running. If yes, stop it
            Try
                Dim sSvcCtrl As New ServiceProcess.ServiceController("GALSAZO Monitor")
                If sSvcCtrl.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    sSvcCtrl.Stop()
                End If
            Catch

            End Try

            'Kill the service if any
            aProcess = AppProcesses.Running(Application.StartupPath, "briletec.exe")
            ' Catches service processes still running after the Stop requests above.
            If Not aProcess Is Nothing Then
                Dim eachProcess As Process
                For Each eachProcess In aProcess
                    eachProcess.Kill()
                Next
            End If

            'Kill the service monitor
            aProcess = AppProcesses.Running(Application.StartupPath, "ServiceMonitor.exe")
            If Not aProcess Is Nothing Then
                Dim eachProcess As Process
                For Each eachProcess In aProcess
                    eachProcess.Kill()
                Next
            End If

            'kill the briletec 5 app
            aProcess = AppProcesses.Running(Application.StartupPath, "briletec5app.exe")
            If Not aProcess Is Nothing Then
                Dim eachProcess As Process
                For Each eachProcess In aProcess
                    eachProcess.Kill()
                Next
            End If
        Catch
        End Try

        Try
            Dim oClass As New clsMain
            Dim oThread As System.Threading.Thread
            ' InitInstaller runs on a new foreground thread, so this handler returns at once
            ' and that thread keeps the application alive until it ends.
            oThread = New Thread(AddressOf oClass.InitInstaller)
            oThread.Start()
            ' Disabled only after Start succeeds, which blocks a second installer launch. If
            ' Start throws, the button stays usable and the message below is shown.
            cmdContinue.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "BRILETEC Installer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtMsg.Text = "Welcome to the BRILETEC installation wizard." & vbCrLf & _
            vbCrLf & "BRILETEC requires your PC to have latest Microsoft .NET Framework, MDAC 2.7, " & _
            "Crystal Reports runtime files and Adobe Acrobat installed. Use the links below to download " & _
            "the prerequisites or Click 'Next' to install BRILETEC."
        ' Enter then presses Next, running the full shutdown-and-install path above.
        Me.AcceptButton = Me.cmdContinue
    End Sub
End Class
