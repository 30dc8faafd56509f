Imports Microsoft.Win32
Imports System.ServiceProcess
Imports SelreTor.Settings

''' <summary>
''' Setting True ends the whole process at once through End; setting False does nothing, and there
''' is no getter.
''' </summary>
Public Class frmMain

    Public Shared WriteOnly Property m_ShutDown() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                End
            End If
        End Set
    End Property

    ''' <summary>
    ''' Adds the &amp;H20000 class style only when the OS version and Opacity allow it. For example,
    ''' version 6.1 with Opacity 1 adds it, while 5.0 or Opacity 0 leaves cp unchanged.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            Dim os As Version = System.Environment.OSVersion.Version

            Select Case os.Major
                Case 5 'XP/32bit
                    ' On major version 5 the style is added only from minor 1 upward. Both sides
                    ' of And are always evaluated.
                    If os.Minor > 0 And Me.Opacity > 0 Then
                        cp.ClassStyle = cp.ClassStyle Or &H20000
                    End If
                Case Is > 5 'Greater than vista
                    If Me.Opacity > 0 Then
                        cp.ClassStyle = cp.ClassStyle Or &H20000
                    End If
            End Select
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Handles Start for either the picture or the link. It acts only from Paused or Stopped and
    ''' does nothing in any pending state.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStart.Click, picStart.Click
        Try
            If svc.Status = ServiceProcess.ServiceControllerStatus.Paused Or svc.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                ' The start controls are disabled before the call so a second click cannot start
                ' the service again. If Start or the wait throws, the catch leaves them disabled.
                picStart.Enabled = False
                lblStart.Enabled = False
                svc.Start()
                ' Blocks the UI thread with no timeout until the service reports Running.
                svc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running)

                picStop.Enabled = True
                lblStop.Enabled = True
                picRestart.Enabled = True
                lblRestart.Enabled = True
                setStatus(svc.Status)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Service Monitor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Stop for either control, acting only from Running or Paused. On an exception the
    ''' stop controls stay disabled.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStop.Click, picStop.Click
        Try
            If svc.Status = ServiceProcess.ServiceControllerStatus.Running Or svc.Status = ServiceProcess.ServiceControllerStatus.Paused Then
                picStop.Enabled = False
                lblStop.Enabled = False
                svc.Stop()
                svc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped)
                picStart.Enabled = True
                lblStart.Enabled = True
                picStop.Enabled = False
                lblStop.Enabled = False
                picRestart.Enabled = False
                lblRestart.Enabled = False
                setStatus(svc.Status)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Service Monitor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Stops the service first only if it is Running. From Stopped it goes straight to Start, and
    ''' from a pending state Start is attempted as is, so any exception lands in the catch.
    ''' </summary>
    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRestart.Click, picRestart.Click
        Try
            picRestart.Enabled = False
            lblRestart.Enabled = False

            If svc.Status = ServiceProcess.ServiceControllerStatus.Running Then
                ' Stop the service and wait for it to actually stop.
                svc.Stop()
                svc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped)
            End If

            ' Now, restart the service and wait until it's running.
            svc.Start()
            svc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running)
            ' Write a message indicating that the restart is complete.
            picStart.Enabled = False
            lblStart.Enabled = False
            picStop.Enabled = True
            lblStop.Enabled = True
            picRestart.Enabled = True
            lblRestart.Enabled = True
            setStatus(svc.Status)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Service Monitor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a status to the ImageList2 icon and caption, then sets which commands are enabled. The
    ''' indices follow the designer order: 0 is check2, 1 is stop, 2 is media_pause.
    ''' </summary>
    Private Sub setStatus(ByVal status As ServiceProcess.ServiceControllerStatus)
        Dim img As Image = Nothing
        Try
            'Select the icon and status text
            Select Case status
                Case ServiceProcess.ServiceControllerStatus.Running
                    img = Me.ImageList2.Images(0)
                    txtStatus.Text = "The service is running."

                Case ServiceProcess.ServiceControllerStatus.Paused
                    img = Me.ImageList2.Images(2)
                    txtStatus.Text = "The service is paused."

                Case ServiceProcess.ServiceControllerStatus.Stopped
                    img = Me.ImageList2.Images(1)
                    txtStatus.Text = "The service is not running."

            End Select
            'Update the icon.
            Me.picBox.Image = img

            'Enable the command buttons according to the current status. 
            Select Case status
                Case ServiceProcess.ServiceControllerStatus.Running
                    picStart.Enabled = False
                    lblStart.Enabled = False
                    picStop.Enabled = True
                    lblStop.Enabled = True
                    picRestart.Enabled = True
                    lblRestart.Enabled = True

                Case ServiceProcess.ServiceControllerStatus.Stopped
                    picStop.Enabled = False
                    lblStop.Enabled = False
                    picStart.Enabled = True
                    lblStart.Enabled = True
                    picRestart.Enabled = False
                    lblRestart.Enabled = False

                ' For Paused and the pending states the buttons keep whatever the click handlers
                ' left them at. For pending states img stays Nothing, so the icon is cleared and
                ' the caption keeps its old text.
                Case ServiceProcess.ServiceControllerStatus.Paused
                    ' Do nothing.

                Case ServiceProcess.ServiceControllerStatus.StartPending
                    ' Do nothing.


                Case ServiceProcess.ServiceControllerStatus.StopPending
                    ' Do nothing.

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Service Monitor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' These hold the names of the two monitored services. They are read by the combo handler and
    ''' the timer but never set in this class, so they must be filled before Load selects index 0.
    ''' </summary>
    Public mainSvc As String
    Public monSvc As String

    ''' <summary>
    ''' Index 0 and 1 match the combo's two items in order. Any other index keeps the current
    ''' ServiceName, and the status is still re-read and shown.
    ''' </summary>
    Private Sub cmbService_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbService.SelectedIndexChanged
        Select Case cmbService.SelectedIndex
            Case 0
                svc.ServiceName = mainSvc

            Case 1
                svc.ServiceName = monSvc

        End Select
        setStatus(svc.Status)
    End Sub

    ''' <summary>
    ''' Every close request is cancelled and the window goes to the tray instead, so the form itself
    ''' never closes. Exiting goes through End.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        btnHide_Click(Nothing, Nothing)
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex fires cmbService_SelectedIndexChanged, which binds svc to mainSvc
        ' and draws its status.
        AddHandler SystemEvents.SessionEnding, AddressOf ShutDown.OnShuttingdown
        cmbService.SelectedIndex = 0
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        Try
            Dim msg As String
            ' Reuses one controller for both services by changing ServiceName, reading Status
            ' after each change. The result reads "<main> status: Running", a line break, "<mon>
            ' status: Stopped", a blank line, then the text of ntservice.info from the startup
            ' folder.
            Using mySvc As New ServiceProcess.ServiceController
                mySvc.ServiceName = mainSvc
                msg = mainSvc & " status: " & mySvc.Status.ToString & vbCrLf
                mySvc.ServiceName = monSvc
                msg = msg & monSvc & " status: " & mySvc.Status.ToString & vbCrLf
                Dim info As String = clsMain.ReadTextFromFile(Application.StartupPath & "\" & "ntservice.info")

                msg = msg & vbCrLf & info

                ' Only the balloon text is updated here; the balloon is shown by
                ' notify_MouseClick.
                Me.notify.BalloonTipText = msg
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Service Monitor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHide.Click
        Me.WindowState = FormWindowState.Minimized
        Me.Hide()
        notify.Visible = True
    End Sub

    ''' <summary>
    ''' A left click rebuilds the balloon text synchronously, then shows it with a 30000 ms timeout.
    ''' Other buttons open the context menu instead.
    ''' </summary>
    Private Sub notify_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notify.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Timer_Tick(Nothing, Nothing)
            notify.ShowBalloonTip(30000)
        End If
    End Sub

    ''' <summary>
    ''' Opacity is set back to 1, which is the value CreateParams checks.
    ''' </summary>
    Private Sub notify_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notify.MouseDoubleClick
        Me.ShowInTaskbar = True
        Me.Opacity = 1

        Me.Show()
        Me.WindowState = FormWindowState.Normal
        notify.Visible = False
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' The tray icon is hidden first because End stops the process immediately without further
        ' form cleanup.
        notify.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Does the same restore as a double-click on the tray icon.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Me.ShowInTaskbar = True
        Me.Opacity = 1

        Me.Show()
        Me.WindowState = FormWindowState.Normal
        notify.Visible = False
    End Sub

    Private Sub LoadEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadEditorToolStripMenuItem.Click
        Try
            ' Launches briletec.exe from the application's startup folder. Any failure is swallowed
            ' silently.
            System.Diagnostics.Process.Start(System.Windows.Forms.Application.StartupPath & IO.Path.DirectorySeparatorChar & "briletec.exe")
        Catch
        End Try
    End Sub
End Class
