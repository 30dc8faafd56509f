Imports galsazo.clsMarsScheduler
Imports Microsoft.Win32

''' <summary>
''' Runs due report jobs once at load, then on each timer tick, with the interval read in seconds
''' from the stored "Poll" setting. Each tick turns the timer off, runs the jobs, then turns it back
''' on, so the next wait starts after the run ends. The tray menu starts the editor or exits.
''' </summary>
Public Class frmBgApp
    Inherits System.Windows.Forms.Form
    Private sKey As String = "Software\SelreTor\" & Application.ProductName

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub frmBgApp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oUI As New clsMarsUI
        Dim sCount As Integer

        bgTimer.Enabled = False

        Me.Visible = False

        Me.Opacity = 0

        ' Seconds, default 30; multiplying by 1000 gives milliseconds, so 30 becomes 30000.
        sCount = CInt(oUI.ReadRegistry("Poll", "30", False, ""))

        sCount = sCount * 1000

        Me.bgTimer.Interval = sCount

        RunSchedule()

        bgTimer.Enabled = True

    End Sub

    
#Region "Form Size and Position"
    

    Private Sub bgTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles bgTimer.Elapsed
        bgTimer.Enabled = False

        RunSchedule()

        bgTimer.Enabled = True

    End Sub

    Private Sub RunSchedule()
        Dim oRunner As New clsMarsScheduler

        oRunner.Schedule(False)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Hidden first so the tray icon does not linger after exit.
        bgIcon.Visible = False
        Application.Exit()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim oProcess As New Process

        With oProcess
            .StartInfo.FileName = sAppPath & "briletec.exe"
            .Start()
        End With
    End Sub

#End Region

End Class
