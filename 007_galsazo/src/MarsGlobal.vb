' Holds the application-wide state and the process entry point for a report scheduling tool. Main
' first calls _SetGlobalVars, which fills sKey, sAppPath, sCon and MailType; most later calls
' depend on those values. With no arguments, or a first argument containing "syspath", it runs the
' interactive editor: loader form, Crystal COM object, database open and upgrade, _GetEdition,
' licence and limit checks, then frmMain, then clean-up. Any other first argument runs headless
' and dispatches to registration, scheduling, backup or help routines. _ErrorHandle is the shared
' error sink: it routes a message to a dialog, a log file, mail or SMS depending on registry
' settings, RunEditor and gVisible.
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Threading

Module MarsGlobal

    ''' <summary>
    ''' OLE DB connection string built by _SetGlobalVars. It is a Jet provider over the crdlive.dat
    ''' path when ConType is "DAT" or when the stored ConString is empty, and the registry ConString
    ''' otherwise.
    ''' </summary>
    Public sCon As String
    Public gsCon As String
    ''' <summary>
    ''' Registry subkey made in _SetGlobalVars from a fixed prefix plus Application.ProductName.
    ''' Main writes AutoCompact under it and _ErrorHandle deletes ErrorHandle from it, both under
    ''' LocalMachine. DoCheckReg declares its own local sKey, which hides this field there.
    ''' </summary>
    Public sKey As String

    'Our Variables that store the information selected in the ListBoxes
    Public gClipboard(1) As String
    ''' <summary>
    ''' VB arrays are declared by upper bound, so (1) gives two slots, index 0 and 1.
    ''' </summary>
    Public gsID(1) As String

    'Our main Crystal Report objects
    Public oApp As Object
    ''' <summary>
    ''' Typed report object; oApp above is late-bound and is set by _CreateCrystal.
    ''' </summary>
    Public greportItem As Global.galsazo.My.Crystal11.CRAXDRT.Report

    Public gScheduleName As String = ""

    Public SMTPErr As String

    ''' <summary>
    ''' _SetGlobalVars maps the registry "MailType" text onto these values. _ErrorHandle sends
    ''' CRDMAIL alerts through the same SMTP call as SMTP.
    ''' </summary>
    Public Enum gMailType As Integer
        NONE = 0
        MAPI = 1
        SMTP = 2
        CRDMAIL = 3 'used to avoid CRDistribution.smtp in code by having a base class
        GROUPWISE = 4
    End Enum

    ''' <summary>
    ''' Stays NONE when the registry text matches none of the cases in _SetGlobalVars. In
    ''' _ErrorHandle, NONE means no alert mail is sent.
    ''' </summary>
    Public MailType As gMailType = gMailType.NONE

    ''' <summary>
    ''' Filled by _GetEdition with the keys Edition, TimeLeft, IsHP and FingerPrint; all but
    ''' FingerPrint are strings split from the edition file.
    ''' </summary>
    Public gSystemInfo As Hashtable
    Public gRole As String
    Public gUser As String

    Public gParNames() As String
    Public gParValues() As Object

    'This is THE connection
    Public gCon As ADODB.Connection

    Public CurVersion As String
    Public sAppPath As String

    Public ServiceType As String

    ''' <summary>
    ''' Main sets this False only when a first argument exists that does not contain "syspath".
    ''' False skips the loader form and Crystal set-up, and it lets _ErrorHandle send mail and SMS
    ''' alerts.
    ''' </summary>
    Public RunEditor As Boolean = True

    Public gGroupValue As String

    Public CustID As Integer

    ''' <summary>
    ''' Only created in editor mode. _CheckHPStatus calls SetMsg on it, so _GetEdition has to run
    ''' before Main closes the loader and sets this to Nothing.
    ''' </summary>
    Private oLoader As frmLoader

    'Error handling information
    Public gErrorNumber As Long
    Public gErrorLine As Integer
    Public gErrorDesc As String = ""
    Public gErrorSource As String = ""
    Public gErrorSuggest As String = ""
    Public gErrorCollection As String = ""

    'Array holding the files we drop
    Public rptFileNames() As String


    'Server name
    Public gPCName As String = ""

    'Connection Type
    Public gConType As String = "DAT"

    Public gPath As String = ""

    'Registry key
    Public gKeyValue As String = ""

    'here we store the name of the file that we want emailed
    Public gExportedFileName As String = ""

    'Our images to be used in the treeview
    Public gImages As ImageList

    'Atttributes
    Public gVisible As Boolean

    Public gThread As Thread 'main treadh

    Public gConfigFile As String

    'I use these to prevent the development trap of entering
    'parameters whilst in the designer that leaves the params
    'blank and the user is prompted
    Public gTables(1) As String

    Public gParent As String = ""
    Public gParentID As Integer = 0

    'Some scheduling info
    Public nTimeLeft As String

    ''' <summary>
    ''' Scheduling start time kept for the rest of the program; this module never assigns it.
    ''' </summary>
    Public ScheduleStart As Date

    ''' <summary>
    ''' EVALUATION is 10, not 0, and _GetEdition turns a raw 0 into 10. CheckViolation compares
    ''' these numbers with &lt; 3 and &lt; 7, so changing a value changes which editions are
    ''' restricted.
    ''' </summary>
    Public Enum gEdition As Integer
        EVALUATION = 10
        BRONZE = 1
        SILVER = 2
        GOLD = 3
        PLATINUM = 4
        ENTERPRISE = 5
        ENTERPRISEPRO = 6
        ENTERPRISEPROPLUS = 7
        CORPORATE = 8
        CLIENT_SERVER = 9
    End Enum

    Public gsEdition As String
    Public gnEdition As gEdition
    ''' <summary>
    ''' Maximum combined count of reports, automations and active events that CheckViolation allows.
    ''' Zero means there is no limit.
    ''' </summary>
    Public nMax As Integer

    'used by dynamic schedules to determine if it is being fired by an event
    'or by the scheduling component
    Public gRunByEvent As Boolean = False
    ''' <summary>
    ''' Paired with gRunByEvent; this module only sets the default.
    ''' </summary>
    Public gEventID As Integer = 0

    Public nWindowCount As Integer = 0
    Public nWindowCurrent As Integer = 0
    Public oMain As frmMain
    ''' <summary>
    ''' Window array whose counters are nWindowCount and nWindowCurrent above; none of them are
    ''' touched here.
    ''' </summary>
    Public oWindow() As frmWindow

    'Our global email variables
    Public gSubject As String = ""
    Public gBody As String = ""
    Public gFrom As String = ""
    Public gTo As String = ""
    Public gCc As String = ""
    Public gBcc As String = ""

    ''' <summary>
    ''' _SetGlobalVars removes this text from the lower-cased executable path to get the install
    ''' folder. The replace only works when the executable file name is exactly this in lower case.
    ''' </summary>
    Public Const assemblyName As String = "briletec.exe"

    Public Const sDSN As String = ""

    ''' <summary>
    ''' Gets the licensed edition. It runs link.exe from the install folder, waits for that program
    ''' to write edid.dll, reads the file and deletes it. The text is split on "|" into Edition,
    ''' TimeLeft and IsHP. For example, a file reading "3|12|False" gives Gold with nMax 50,
    ''' TimeLeft "12", and IsHP False, so no online check is made. Any edition value without a case,
    ''' 9 included, shows a message and ends the process.
    ''' </summary>
    Public Sub _GetEdition()
        Dim EditId As String
        Dim Edition As Integer
        Dim lProcess As Process = New Process
        Dim oU As New clsMarsUI
        Dim edid As String
        Dim edidLoader As String
        Dim n As Integer = 0

        edidLoader = sAppPath & "link.exe"

        edid = sAppPath & "edid.dll"


        ' The loader has to exist before anything else runs; End stops the whole process right
        ' away.
        If IO.File.Exists(edidLoader) = False Then
            MessageBox.Show("Could not locate critical system components. Please reinstall BRILETEC. (Code -1090)", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        ' Shell with Wait True blocks until link.exe exits, and the file is polled only after
        ' that.
        Shell("""" & edidLoader & """", AppWinStyle.NormalFocus, True)

        ' Waits at most ten rounds of one second each while pumping messages, so the edition file
        ' has about ten seconds to appear.
        While IO.File.Exists(edid) = False And n < 10
            Application.DoEvents()
            Threading.Thread.Sleep(1000)
            n += 1
        End While

        If System.IO.File.Exists(edid) = False Then
            MessageBox.Show("Could not locate critical system components. Please reinstall BRILETEC. (Code -1090)", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        EditId = MarsCommon.ReadTextFromFile(edid).Trim

        ' Deleting the file makes every start wait for fresh output from link.exe and never reuse
        ' an old result.
        System.IO.File.Delete(edid)

        gSystemInfo = New Hashtable
        ' Each Split call re-splits the same text; fields 0, 1 and 2 are taken in order.
        gSystemInfo.Add("Edition", EditId.Split("|")(0))
        gSystemInfo.Add("TimeLeft", EditId.Split("|")(1))
        gSystemInfo.Add("IsHP", EditId.Split("|")(2))

        ' The machine fingerprint comes from the registry and is not part of the edition file.
        gSystemInfo.Add("FingerPrint", oU.ReadRegistry("HardwareFingerPrint", "", False, ""))

        ' The Hashtable value is a string and is converted to Integer on assignment.
        Edition = gSystemInfo("Edition")
        nTimeLeft = gSystemInfo("TimeLeft")

        ' A raw 0 is treated as an evaluation copy.
        If Edition = 0 Then Edition = 10

        gnEdition = Edition

        ' nMax is 15, 30 and 50 for Bronze, Silver and Gold, and 0 (no limit) for Evaluation and
        ' the higher editions.
        Select Case gnEdition
            Case gEdition.EVALUATION
                gsEdition = "Evaluation"
                nMax = 0
            Case gEdition.BRONZE
                gsEdition = "Bronze"
                nMax = 15
            Case gEdition.SILVER
                gsEdition = "Silver"
                nMax = 30
            Case gEdition.GOLD
                gsEdition = "Gold"
                nMax = 50
            Case gEdition.PLATINUM
                gsEdition = "Platinum"
                nMax = 0
            Case gEdition.ENTERPRISE
                gsEdition = "Enterprise"
                nMax = 0
            Case gEdition.ENTERPRISEPRO
                gsEdition = "Enterprise Pro"
                nMax = 0
            Case gEdition.ENTERPRISEPROPLUS
                gsEdition = "Enterprise Pro Plus"
                nMax = 0
            Case gEdition.CORPORATE
                gsEdition = "Corporate"
                nMax = 0
            ' CLIENT_SERVER and any number outside the enum land here and end the process.
            Case Else
                MessageBox.Show("Could not validate system edition (Code -1080)", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
        End Select

        'we might want to check that the subscription for the
        'customer is still alive.  This check is done every 6 weeks
        'and they must get validated with us (online)
        _CheckHPStatus(gSystemInfo("IsHP"))

    End Sub

    ''' <summary>
    ''' Online subscription check, run only when IsHP is True; the string from gSystemInfo is
    ''' converted to Boolean. In editor mode it checks on every start. Headless, it checks only once
    ''' the stored HyperCheck date has been reached. Any exception inside the outer Try ends the
    ''' method with no message, and start-up carries on.
    ''' </summary>
    Private Sub _CheckHPStatus(ByVal IsHP As Boolean)
        Try

            Dim oUI As New clsMarsUI
            Dim shellString As String = "BRILETEC cannot verify your subscription status." & vbCrLf & vbCrLf & _
            "This may be for one of the following reasons.  Please check and rectify:" & vbCrLf & vbCrLf & _
            "1.  The internet connection from this PC is not available and BRILETEC cannot contact the subscription server.  Please check and then start BRILETEC again." & vbCrLf & _
            "2.  The subscription server is temporarily down for maintenance.  Please wait 15 minutes and then try again." & vbCrLf & _
            "3.  Your subscription has lapsed.  Please purchase a new subscription"


            If IsHP = True Then
                If RunEditor = True Then
                    ' The extra spaces in the loader text match the spacing Main uses for every
                    ' other SetMsg message.
                    oLoader.SetMsg("Validating  subscription  status,  this  may  take  a  few  moments...")
                    If _CheckMaint() = False Then
                        ' During start-up gVisible is still False, so _ErrorHandle only logs or
                        ' sends alerts; the MessageBox that follows is what the user sees.
                        _ErrorHandle(shellString, -214760911, "MarsGlobal._CheckMaint", 0)

                        MessageBox.Show(shellString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        End
                    End If
                Else
                    Dim nextCheck As Date

                    Try
                        ' A missing value falls back to today, so the check runs. A value that
                        ' cannot be read as a date also means today.
                        nextCheck = oUI.ReadRegistry("HyperCheck", Now.Date, False, "")
                    Catch ex As Exception
                        nextCheck = Now.Date
                    End Try

                    ' Reaching or passing the stored date triggers the check.
                    If Now.Date >= nextCheck.Date Then
                        If _CheckMaint() = False Then
                            ' Headless failure logs the problem and ends the process with no
                            ' dialog.
                            _ErrorHandle(shellString, -214760911, "MarsGlobal._CheckMaint", 0)
                            End
                        Else
                            ' The next check is 42 days after the stored date, not after today. If
                            ' the stored date was 10 days ago, the next check falls 32 days from
                            ' now.
                            nextCheck = nextCheck.AddDays(42)
                            oUI.SaveRegistry("HyperCheck", MarsCommon.ConDate(nextCheck), False, "")
                        End If
                    End If
                End If
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Tests reachability by resolving a fixed host and opening a TCP connection to port 80 on the
    ''' last address returned; the loop keeps overwriting strIp. An empty address list leaves strIp
    ''' as Nothing, Connect then throws, and any exception returns False.
    ''' </summary>
    Private Function CheckInternet() As Boolean

        Try
            Dim strDNSHost As String = "www.selretor.com"

            Dim ipheDNS As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(strDNSHost)

            Dim ipadIpAddress As System.Net.IPAddress
            Dim strIp As String
            For Each ipadIpAddress In ipheDNS.AddressList
                strIp = ipadIpAddress.ToString
            Next

            Dim pingClient As New System.Net.Sockets.TcpClient

            pingClient.Connect(strIp, 80)
            pingClient.Close()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Enforces edition limits on the schedule tables, and Main calls it only for non-evaluation
    ''' editions. It adds the ReportAttr rows, the AutomationAttr rows and the active EventAttr6
    ''' rows. With Bronze (nMax 15), 10 reports plus 4 automations plus 2 active events gives 16, so
    ''' every schedule and event is disabled. Editions below 3 also lose active automation
    ''' schedules, and editions below 7 lose active event schedules. All errors are swallowed.
    ''' </summary>
    Public Function CheckViolation() As Boolean
        'we might want to check that the subscription for the
        'customer is still alive.  This check is done every 6 weeks
        'and they must get validated with us (online)

        Try
            'throw the lockouts here
            Dim oRs As ADODB.Recordset
            ' Running total across the three count queries.
            Dim ReportCount As Integer = 0
            Dim SQL As String
            Dim nSchedCount As Integer

            SQL = "SELECT COUNT(*) FROM ReportAttr"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' GetData can return Nothing; the total then stays unchanged and that table counts as
            ' zero.
            If oRs Is Nothing = False Then
                ReportCount = oRs(0).Value
                oRs.Close()
            End If

            SQL = "SELECT COUNT(*) FROM AutomationAttr"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then
                ReportCount += oRs(0).Value
                oRs.Close()
            End If

            SQL = "SELECT COUNT(*) FROM EventAttr6 WHERE Status =1"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then
                ReportCount += oRs(0).Value
                oRs.Close()
            End If

            ' nMax 0 skips the count limit entirely.
            If nMax > 0 Then
                If ReportCount > nMax Then
                    MessageBox.Show("You have exceeded the number of allowed reports in a " & _
                                    CType(gnEdition, gEdition).ToString & " edition(" & nMax & ")." & vbCrLf & _
                                    "BRILETEC will disable all your schedules so that you can bring the report count within the allowed limits." & vbCrLf & _
                                    "We apologise for any inconviniences caused", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    ' Both tables are switched off wholesale; the user has to turn schedules back
                    ' on once the count is within the limit.
                    clsMarsData.WriteData("UPDATE ScheduleAttr SET Status = 0", True, False)
                    clsMarsData.WriteData("UPDATE EventAttr6 SET Status = 0", True, False)
                End If
            End If

            ' Only BRILETEC-free numbers count here: BRONZE 1 and SILVER 2 pass the test, and
            ' EVALUATION (10) does not.
            If gnEdition < 3 Then
                SQL = "SELECT COUNT(*) FROM AutomationAttr a INNER JOIN ScheduleAttr s ON a.AutoID = s.AutoID WHERE s.Status = 1"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing = False Then
                    nSchedCount = oRs(0).Value
                    oRs.Close()
                End If

                If nSchedCount > 0 Then
                    MessageBox.Show("You cannot have automation schedules in this edition." & _
                    "All automation schedules will be disabled until you upgrade to a Gold edition or above.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    ' The update joins through AutoID so that only schedules tied to automations
                    ' are disabled.
                    clsMarsData.WriteData("UPDATE s SET s.Status = 0 FROM ScheduleAttr s INNER JOIN AutomationAttr a ON s.AutoID = a.AutoID", True, False)
                End If
            End If

            ' Covers every edition numbered 1 to 6.
            If gnEdition < 7 Then
                SQL = "SELECT COUNT(*) FROM EventAttr6 WHERE Status = 1"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing = False Then
                    nSchedCount = oRs(0).Value
                    oRs.Close()
                End If

                If nSchedCount > 0 Then
                    MessageBox.Show("You cannot have event-based schedules in this edition." & _
                    "All event-based schedules will be disabled until you upgrade to an Enterprise Pro Plus edition or above.", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    clsMarsData.WriteData("UPDATE EventAttr6 SET Status = 0", True, False)
                End If
            End If
        Catch : End Try
    End Function

    ''' <summary>
    ''' Validates the stored customer number online. It drives a hidden Internet Explorer through
    ''' COM, fills each input named "number", submits every form on the page and reads the body text
    ''' of the result. A body containing "DNS Error" gives False. Any body longer than 50 characters
    ''' gives False, even one containing "OK", because the length test comes first. A short body
    ''' containing "OK" gives True. The inner Catch logs and returns False, and the outer Finally
    ''' always quits and releases the browser, even after a Return.
    ''' </summary>
    Private Function _CheckMaint() As Boolean

        Dim oUI As New clsMarsUI
        Dim sCustNum As String

        Dim oWeb As SHDocVw.InternetExplorer
        Dim oPage As mshtml.HTMLDocument

        Try
            Try
                sCustNum = oUI.ReadRegistry("CustNo", "", False, "")

                ' Only a Nothing result returns here; an empty string carries on to the web
                ' request.
                If sCustNum Is Nothing Then Return False

                'go get the web page

                oWeb = New SHDocVw.InternetExplorer

                ' Checking connectivity first sends an unreachable network straight to the Catch,
                ' with the internet suggestion text.
                If CheckInternet() = False Then Throw New Exception("Cannot establish internet connection")

                oWeb.Visible = False
                oWeb.Navigate("http://www.selretor.com/_supp/checknum.cgi")

                'wait for it to load

                Do

                    ' Pumps messages while the page loads; the loop exits only once Busy is False.
                    Application.DoEvents()

                Loop Until oWeb.Busy = False

                'pass the customer number into the field
                For Each oTag As Object In oWeb.Document.All.tags("input")
                    ' Input names are compared in lower case, so "Number" or "NUMBER" also match.
                    If oTag.name.ToLower = "number" Then

                        oTag.Value = sCustNum

                    End If
                Next

                'submit the form
                For Each oForm As Object In oWeb.Document.All.Tags("form")
                    ' Every form on the page is submitted, not just the one holding the number
                    ' field.
                    oForm.Submit()
                Next

                'wait for it to process

                Do

                    ' Waits the same way for the submitted form's response page.
                    Application.DoEvents()

                Loop Until oWeb.Busy = False

                'get the response
                oPage = CType(oWeb.Document, mshtml.HTMLDocument)

                Dim resp As String

                ' innerText drops the markup, so the tests below see only the visible text of the
                ' response.
                resp = oPage.body.innerText

                If resp.IndexOf("DNS Error") > -1 Then
                    Return False
                ElseIf resp.Length > 50 Then
                    Return False
                ElseIf resp.IndexOf("OK") > -1 Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' The last argument is the suggestion that frmError shows when gVisible is True.
                _ErrorHandle("An error was encountered during client validation. (" & ex.Message & ")", -2147645911, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, "Please make sure you are connected to the internet.")
                Return False
            End Try
        Finally
            oWeb.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oWeb)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oPage)
            oWeb = Nothing
            oPage = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Makes sure a usable administrator exists. The setup form opens modally when the query finds
    ''' no Administrator other than the built-in account it excludes, and also when the query itself
    ''' returns Nothing.
    ''' </summary>
    Public Sub _CheckAdminExists()

        Dim oData As New clsMarsData
        Dim sSQL As String
        Dim oRs As ADODB.Recordset

        sSQL = "SELECT * FROM BRILETECUsers WHERE UserRole = 'Administrator' AND UserID <> 'BRILETECAdmin'"

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False Then
            If oRs.EOF = True Then
                Dim oAdmin As New frmSetupAdmin

                oAdmin.ShowDialog()
            End If
            oRs.Close()
        Else
            Dim oadmin As New frmSetupAdmin

            oadmin.ShowDialog()
        End If
    End Sub

    Public Sub _CheckServices()

        Dim oProcess As Process = New Process
        Dim oUI As New clsMarsUI
        ' The registry value is read as 0 or 1 and converted to Boolean; nonzero means the
        ' scheduler check is turned off.
        Dim SS As Boolean = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("CheckScheduler", 0, False, "")))

        If SS = True Then Exit Sub

        Try
            ' "WindowsApp" starts crdapp.exe unless a process named crdapp is already running.
            ' "WindowsService" starts two Windows services if they are stopped. Any other value,
            ' "NONE" included, does nothing. All errors are swallowed.
            Select Case oUI.ReadRegistry("BRILETECService", "NONE", False, "")
                Case "WindowsApp"
                    For Each oProcess In Process.GetProcesses
                        ' ProcessName has no ".exe" extension, so it is compared to the bare name.
                        If oProcess.ProcessName.ToLower = "crdapp" Then
                            Exit Sub
                        End If
                    Next

                    Process.Start(sAppPath & "crdapp.exe")
                Case "WindowsService"
                    Dim oService As New System.ServiceProcess.ServiceController("BRILETEC")

                    If oService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        oService.Start()
                    End If

                    oService = New System.ServiceProcess.ServiceController("BRILETEC Monitor")

                    If oService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        oService.Start()
                    End If
            End Select

        Catch : End Try

    End Sub

    ''' <summary>
    ''' One-time set-up. A missing or unreadable "FirstRun" value counts as True. It installs the
    ''' background scheduler, removes the NT service, records "WindowsApp" as the service type in
    ''' both the registry and ServiceType, and starts the scheduler. BusyProgress shows 50, then 95,
    ''' then resets to 0.
    ''' </summary>
    Public Sub _FirstRun()
        Dim oUI As New clsMarsUI
        Dim FirstRun As Boolean
        Dim nPath As String = Chr(34)
        Dim oService As New clsServiceController

        Try
            FirstRun = oUI.ReadRegistry("FirstRun", 1, False, "")
        Catch
            FirstRun = True
        End Try

        If FirstRun = False Then Exit Sub

        oUI.BusyProgress(50, "Installing application...", False)

        clsServiceController.InstallBGScheduler()

        'remove Service
        clsServiceController.RemoveNTService()

        oUI.BusyProgress(95, "Cleaning up...", False)

        oUI.SaveRegistry("BRILETECService", "WindowsApp", False, "")

        ServiceType = "WindowsApp"

        oService.StartScheduler()

        oUI.BusyProgress(0, "Ready", True)
    End Sub
    ''' <summary>
    ''' Used by the "register" command line once link.exe has finished.
    ''' </summary>
    Public Sub _RestartServices()
        Dim oService As New clsServiceController

        oService.StartScheduler()
    End Sub

    ''' <summary>
    ''' Stops the scheduler and then waits for the user to confirm before the caller goes on.
    ''' </summary>
    Public Sub _StopServices()
        Dim oService As New clsServiceController

        oService.StopScheduler()
        MessageBox.Show("Please ensure that the BRILETEC Schedule editor is closed before proceeding." & Environment.NewLine & _
        "Click OK to continue", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Creates the Crystal Reports 11 runtime by ProgID. If that fails, it offers a self-repair
    ''' with crfr.exe at most once per calendar day. Editor mode shows a message, may launch the
    ''' repair and returns with oApp left as Nothing. Any other mode logs error number 7 and ends
    ''' the process.
    ''' </summary>
    Public Sub _CreateCrystal()
        Try
            oApp = CreateObject("CrystalRuntime.Application.11")
        Catch ex As Exception
            Try
                Dim oUI As New clsMarsUI
                Dim sMsg As String
                Dim bAllow As Boolean
                ' Defaults to yesterday, so a first failure is never mistaken for a repair already
                ' tried today.
                Dim LastFixAttempt As String = oUI.ReadRegistry("CRFixAttempt", MarsCommon.ConDate(DateAdd(DateInterval.Day, -1, Now.Date)), False, "")

                ' A day difference of 0 means a repair was already attempted today, so the repair
                ' is not offered again.
                If DateDiff(DateInterval.Day, Convert.ToDateTime(LastFixAttempt).Date, Date.Now.Date) = 0 Then
                    sMsg = "Could not create a COM handle for Crystal Reports and BRILETEC could not repair itself. " & _
                                        "Please reinstall Crystal Reports Developer or Developer Advanced including " & _
                                        "the latest service pack and all the hotfixes. " & _
                                        "Then download and install " & _
                                        "the very latest build of BRILETEC. " & _
                                        "Ensure all installation are done whilst logged on as a LOCAL Administrator " & _
                                        "so that these modules are visible to BRILETEC and all users."
                    bAllow = False
                Else
                    sMsg = "Could not create a COM handle for Crystal Reports." & vbCrLf & _
                    ex.Message & vbCrLf & _
                    "Click 'OK' to let BRILETEC attempt to repair itself."

                    bAllow = True

                    ' The attempt is recorded before the repair tool starts, which blocks a second
                    ' offer on the same day.
                    oUI.SaveRegistry("CRFixAttempt", MarsCommon.ConDate(Now.Date), False, "")
                End If

                If RunEditor = True Then
                    MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)

                    If bAllow = True Then
                        Process.Start(Application.StartupPath & "\crfr.exe")
                    End If
                Else
                    Dim oPoll As String

                    oPoll = oUI.ReadRegistry("BRILETECService", "NONE", False, "")

                    ' When the service type is "windowsnt" the auto-close message and the repair
                    ' are skipped, but the error is still logged and the process ends.
                    If oPoll.ToLower <> "windowsnt" Then
                        Dim oAutoClose As New frmAutoClose

                        ' frmAutoClose receives the text along with 45 as its second argument.
                        oAutoClose._ShowMsg(sMsg, 45)

                        If bAllow = True Then
                            Process.Start(Application.StartupPath & "\crfr.exe")
                        End If

                    End If
                    _ErrorHandle("Could not create a handle for Crystal Reports." & vbCrLf & _
                     ex.Message, 7, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0)

                    End
                End If

            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' Licence check for non-evaluation editions. It reads the registration fields from the
    ''' application's own registry area. When RegNo is empty, it falls back to an older LocalMachine
    ''' key and copies RegCo, RegNo, RegUser and CustNo across; first and last name are not copied.
    ''' If CheckLicense returns False or throws, frmAbout asks the user for a licence.
    ''' </summary>
    Private Sub DoCheckReg(ByVal oUI As clsMarsUI)

        Dim LicNo As String
        Dim LicCo As String
        Dim LicUser As String
        Dim LicFname As String = ""
        Dim LicLname As String = ""
        Dim CustNo As String = ""
        ' This local shadows the module-level sKey inside this method only.
        Dim sKey As String

        LicNo = oUI.ReadRegistry("RegNo", "", False, "")
        LicCo = oUI.ReadRegistry("RegCo", "", False, "")
        LicUser = oUI.ReadRegistry("RegUser", "", False, "")
        LicFname = oUI.ReadRegistry("RegFirstName", "", False, "")
        LicLname = oUI.ReadRegistry("RegLastName", "", False, "")
        CustNo = oUI.ReadRegistry("CustNo", "", False, "")

        If LicNo.Length = 0 Then
            sKey = "Software\SelreTor\Crystal Reports Distributor"

            LicNo = oUI.ReadRegistry(Registry.LocalMachine, sKey, "RegNo", "")
            LicCo = oUI.ReadRegistry(Registry.LocalMachine, sKey, "RegCo", "")
            LicUser = oUI.ReadRegistry(Registry.LocalMachine, sKey, "RegUser", "")
            CustNo = oUI.ReadRegistry(Registry.LocalMachine, sKey, "CustNo", "")

            ' Values are copied only when the old key actually held a licence number.
            If LicNo.Length > 0 Then
                oUI.SaveRegistry("RegCo", LicCo, False, "")
                oUI.SaveRegistry("RegNo", LicNo, False, "")
                oUI.SaveRegistry("RegUser", LicUser, False, "")
                oUI.SaveRegistry("CustNo", CustNo, False, "")
            End If
        End If
        Try
            If clsLicenser.m_licenser.CheckLicense(LicNo, LicFname, LicLname, LicCo, CustNo) = False Then
                Dim oAbout As New frmAbout

                oAbout.ProvideLicense()
            End If
        Catch

            Dim oAbout As New frmAbout

            oAbout.ProvideLicense()

        End Try

    End Sub

    ''' <summary>
    ''' Entry point. STAThread gives the thread the single-threaded apartment that WinForms and the
    ''' COM objects used here (Crystal, Internet Explorer) need. The numeric labels let Erl() report
    ''' the last label reached to frmSystemError. After the outer Try, execution always carries on
    ''' into the editor or headless branch, even if opening the database failed.
    ''' </summary>
    <STAThread()> Public Sub Main()

        Dim oData As clsMarsData
        Dim vbC() As String

        Dim oSS As clsSystemTools
        Dim oUI As clsMarsUI

        Dim oCombo As ComboBox

10:
        oUI = New clsMarsUI
20:
        oSS = New clsSystemTools

        Try
30:
            ' Element 0 is the executable path, so user arguments start at index 1.
            vbC = System.Environment.GetCommandLineArgs()
40:
            Try
50:
                If vbC.Length > 1 Then
60:
                    ' "syspath" picks another data folder but still runs the editor;
                    ' _SetGlobalVars parses the path from the same arguments.
                    If vbC(1).ToLower.IndexOf("syspath") > -1 Then
70:
                        RunEditor = True
80:
                    Else
90:
                        RunEditor = False
100:
                    End If
110:
                Else
120:
                    RunEditor = True
130:
                End If
            Catch ex As Exception
140:
                RunEditor = True
            End Try
150:
            If RunEditor = True Then
160:
                oLoader = New frmLoader
            End If
170:
            If RunEditor = True Then
180:
                oLoader.SetMsg("Setting  global  variables...")
190:
            End If
            'set Global vars
200:
            ' Has to run first: sAppPath, sCon, sKey and MailType are read by almost everything
            ' below.
            _SetGlobalVars()
210:
            Application.DoEvents()
220:
            If RunEditor = True Then
230:
                oLoader.SetMsg("Registering  COM  handlers...")
240:
                'check if crystal reports is installed
                _CreateCrystal()
250:
                oCombo = New ComboBox
260:
                ' Loads the ODBC data source names into a throwaway ComboBox so the sample source
                ' can be looked up by name.
                clsMarsData.DataItem.GetDsns(oCombo)
270:
                If oCombo.Items.IndexOf("BRILETEC Samples") = -1 Then
280:
                    clsMarsData.CreateSampeDSN()
290:
                End If
            End If
300:
            ' Sets the FTP library licence key before any FTP class is used.
            Xceed.Ftp.Licenser.LicenseKey = "YOUR-XCEED-FTP-LICENSE-KEY"
310:
            Application.DoEvents()
320:
            If RunEditor = True Then
330:
                oLoader.SetMsg("Connecting  to  BRILETEC  system...")
            End If
340:
            oData = New clsMarsData
350:
            ' The database file or schema is created before the main connection is opened.
            oData.CreateDB()
360:
            Application.DoEvents()
370:
            oData.OpenMainDataConnection()
380:
            Application.DoEvents()
390:
            Try
400:
                With oUI
410:
                    ' Any non-"DAT" (server database) connection writes AutoCompact 0 under
                    ' LocalMachine\sKey.
                    If gConType <> "DAT" Then
420:
                        .SaveRegistry(Registry.LocalMachine, sKey, "AutoCompact", 0)
430:
                    End If
440:
                End With
450:
            Catch : End Try
460:
        Catch ex As Exception
            frmSystemError.showError(ex, Err.Number, Erl())
        End Try

        If RunEditor = True Then
470:
            Try
480:
                ' Clean-up, upgrade, one-time value encryption and pack re-ordering all run before
                ' the integrity checks and edition handling.
                oLoader.SetMsg("Cleaning  up  system  database...")
490:
                clsMarsData.DataItem.CleanDB()
500:
                oLoader.SetMsg("Upgrading  system  database...")
510:
                clsMarsData.DataItem.UpgradeBRILETECDb("", "", "")
520:
                Dim oSec As New clsMarsSecurity
530:
                oSec._EncryptDBValuesOnce()
540:
                clsMarsData.DataItem.UpdatePackOrder()
550:
                oLoader.SetMsg("Validating  system  integrity...")
560:
                oSS._CheckSysSize()
570:
                oSS._CheckSysIntegrity()
580:
                oLoader.SetMsg("Building  application UX...")
590:
                ' Has to run while oLoader is still open, because _CheckHPStatus writes to it.
                _GetEdition()
600:
                'we need to load our key images here
                Try
610:
                    gImages = MarsCommon.InitImages

                Catch : End Try
620:
                ' From here on _ErrorHandle shows frmError dialogs, so problems hit during
                ' start-up only reach the log or alert channels.
                gVisible = True
630:
                ' Evaluation copies skip the licence and count-limit checks.
                If gnEdition <> gEdition.EVALUATION Then
640:
                    DoCheckReg(oUI)
650:
                    CheckViolation()
660:
                End If
670:
                oLoader.Close()
680:
                oLoader = Nothing
690:
                ' Runs after the loader is closed, so the admin setup form is not hidden behind
                ' it.
                _CheckAdminExists()
700:
                oMain = New frmMain
710:
                _CheckServices()
            Catch ex As Exception
                frmSystemError.showError(ex, Err.Number, Erl())
            End Try
720:
            ' Blocks until the main form closes; the clean-up below runs on exit.
            Application.Run(oMain)

            Try
730:
                ' Shutdown order: clean up the database, archive, clear history and snapshots,
                ' then close the connection last, because the steps before it still use it.
                oData.CleanDB()
740:
                oUI.Archive()
750:
                oData.ClearHistory()
760:
                Dim oSnaps As New clsMarsSnapshots
770:
                oSnaps._ClearSnapshots()
780:
                oData.CloseMainDataConnection()
790:
                oApp = Nothing

            Catch ex As Exception
                frmSystemError.showError(ex, Err.Number, Erl())
            End Try
        Else
            ' Headless runs act as the administrator account.
            gRole = "Administrator"
            gUser = "BRILETECAdmin"

            ' vbC(1) always exists here, because RunEditor is only False when there are at least
            ' two arguments.
            Select Case vbC(1).ToLower
                Case "register" 'register DLLs
                    Dim lP As New Process

                    ' The scheduler is stopped while link.exe registers and restarted only after
                    ' WaitForExit returns.
                    _StopServices()

                    lP.StartInfo.Arguments = "register"
                    lP.StartInfo.FileName = sAppPath & "link.exe"
                    lP.Start()
                    lP.WaitForExit()

                    _RestartServices()
                Case "regwiz"
                    Dim oTools As New clsSystemTools

                    oTools._ActivateSystem(True, True)
                Case "fixclock"
                    Dim lP As New Process

                    ' Unlike "register", fixclock and unregister start link.exe without waiting
                    ' for it or touching the scheduler.
                    lP.StartInfo.Arguments = "fixclock"
                    lP.StartInfo.FileName = sAppPath & "link.exe"
                    lP.Start()
                Case "unregister"
                    Dim lP As New Process

                    lP.StartInfo.Arguments = "unregister"
                    lP.StartInfo.FileName = sAppPath & "link.exe"
                    lP.Start()
                Case "unregwiz"
                    Dim oTools As New clsSystemTools

                    oTools._DeactivateSystem(True)
                Case Else
                    ' Headless runs turn off error dialogs, so _ErrorHandle only logs or sends
                    ' alerts.
                    gVisible = False

                    oData.OpenMainDataConnection()
                    Application.DoEvents()

                    Dim oParam As String = vbC(1).ToLower.Trim

                    ' Dispatch uses prefixes checked in order. The "!x" forms take the schedule
                    ' identifier from the second user argument, vbC(2).
                    If oParam.StartsWith("-s") Then
                        'user schedule
                        Dim oLine As New clsCommandLines

                        oLine._Single()

                    ElseIf oParam.StartsWith("!xp") Then
                        'package scheduling command line

                        Dim oSchedule As New clsMarsScheduler

                        oSchedule.ScheduleThread(vbC(2), clsMarsScheduler.enScheduleType.PACKAGE)

                    ElseIf oParam.StartsWith("!xs") Then
                        'single schedule command line

                        Dim oSchedule As New clsMarsScheduler

                        oSchedule.ScheduleThread(vbC(2), clsMarsScheduler.enScheduleType.REPORT)

                    ElseIf oParam.StartsWith("!xa") Then
                        'automation
                        Dim oSchedule As New clsMarsScheduler

                        oSchedule.ScheduleThread(vbC(2), clsMarsScheduler.enScheduleType.AUTOMATION)
                    ElseIf oParam.StartsWith("!xe") Then
                        'event
                        Dim oSchedule As New clsMarsScheduler

                        oSchedule.ScheduleThread(vbC(2), clsMarsScheduler.enScheduleType.EVENTBASED)
                    ElseIf oParam.StartsWith("!xf") Then
                        'smart folder
                        Dim oSchedule As New clsMarsScheduler

                        oSchedule.ScheduleThread(vbC(2), clsMarsScheduler.enScheduleType.SMARTFOLDER)
                    ElseIf oParam.StartsWith("!xo") Then
                        'other schedules scheduling command line
                        Dim oSchedule As New clsMarsScheduler

                        oSchedule.OtherScheduleProcesses(False)

                    ElseIf oParam.StartsWith("-p") Then
                        'user package

                        Dim oLine As New clsCommandLines

                        oLine._Package()

                    ElseIf oParam.StartsWith("-x") Then
                        'user schedule

                        Dim oLine As New clsCommandLines

                        oLine._CreateSingleSchedule()

                    ElseIf oParam.StartsWith("-b") Then

                        oParam = ""

                        ' The backup path may contain spaces and arrive split across several
                        ' arguments, so all of them are joined again with single spaces.
                        For i As Integer = 1 To System.Environment.GetCommandLineArgs.GetUpperBound(0)
                            oParam &= System.Environment.GetCommandLineArgs(i) & " "
                        Next

                        oParam = oParam.Trim

                        ' Substring(3) drops the switch and its separator. The arguments
                        ' "-b/c:\my" and "backups" rejoin to "-b/c:\my backups", which gives
                        ' "c:\my backups".
                        oSS._BackupSystem(oParam.Substring(3), False)
                    ElseIf oParam.StartsWith("-r") Then
                        Dim oTools As New clsSystemTools

                        oTools._RefreshAll()
                    ElseIf oParam.StartsWith("/?") Or oParam.StartsWith("?") Or oParam.ToLower.StartsWith("help") Or oParam.ToLower.StartsWith("/help") Then
                        Dim oMsg As String

                        oMsg = "To execute a Single Schedules:" & vbCrLf & vbCrLf & _
                        "...\Program Files\SelreTor\BRILETEC\briletec.exe -s schedulename=[nameofschedule];sendto=[emailaddress];faxto=[faxnumber];smsto=[cellnumber];showmsg=[yes/no];parameter=[parametername]:[parametervalue]" & vbCrLf & vbCrLf & _
                        "Use | to specify range values for parameters e.g. parameter=Order Date:2004-01-01|2004-12-31" & vbCrLf & vbCrLf & _
                        "To execute a Package Schedule:" & vbCrLf & vbCrLf & _
                        "...\Program Files\SelreTor\BRILETEC\briletec.exe -p schedulename=[nameofschedule];sendto=[emailaddress];showmsg=[yes/no]" & vbCrLf & vbCrLf & _
                        "To perform a system backup:" & vbCrLf & vbCrLf & _
                        "...\Program Files\SelreTor\BRILETEC\briletec.exe -b/[pathforbackup]" & vbCrLf & vbCrLf & _
                        "To specify a schedule location:" & vbCrLf & vbCrLf & _
                        "briletec.exe syspath=[path to folder]  e.g. briletec.exe syspath=c:\mycrddata.  By default BRILETEC will use the data held in the folder it was installed in. (Program Files\SelreTor\BRILETEC)" & vbCrLf & vbCrLf & _
                        "To refresh all schedules:" & vbCrLf & vbCrLf & _
                        "...\Program Files\SelreTor\BRILETEC\briletec.exe -r"

                        MessageBox.Show(oMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End
                    Else
                        Dim oEnvi As String

                        ' Any other argument starts the scheduling loop. An empty
                        ' SystemEnvironment runs the plain scheduler; otherwise the clustering
                        ' path is taken.
                        oEnvi = oUI.ReadRegistry("SystemEnvironment", "", False, "")

                        If oEnvi = "" Then
                            '//do normal processing since it is not clustered
                            Dim oSchedule As New clsMarsScheduler

                            oSchedule.Schedule(False)

                        Else
                            '//fire up cluster engine
                            Dim oCluster As New clsClustering
                            Dim clusterType As String

                            clusterType = oUI.ReadRegistry("ClusterType", "", False, "")

                            ' A "Master" node runs the cluster and the other schedule processes;
                            ' every other ClusterType only follows the master.
                            If clusterType = "Master" Then
                                Dim oSchedule As New clsMarsScheduler

                                oCluster.RunCluster()
                                oSchedule.OtherScheduleProcesses(True)
                            Else
                                oCluster.ObeyCluster()
                            End If

                        End If

                    End If

                    ' Runs after every headless argument except the help text, which ends the
                    ' process first.
                    oData.ClearHistory()

                    oData.CloseMainDataConnection()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Fills the connection and path globals from the command line and the registry. The data file
    ''' defaults to crdlive.dat beside the executable. A "syspath=" argument replaces the folder, or
    ''' the whole file when it already names crdlive.dat, and falls back to the default with a
    ''' warning when that file is missing. Any exception is swallowed, which leaves the later
    ''' globals unset.
    ''' </summary>
    Public Sub _SetGlobalVars()
        Try
            Dim oUI As New clsMarsUI
            Dim sPath As String
            Dim ConType As String
            Dim MailType As String

            ' Application.ProductName decides which registry subkey every later ReadRegistry and
            ' SaveRegistry uses.
            sKey = "Software\SelreTor\" & Application.ProductName

            ' No user arguments, or arguments without "syspath", give the default data file.
            If System.Environment.GetCommandLineArgs.Length = 1 Then
                sPath = Application.ExecutablePath.ToLower.Replace(assemblyName, "crdlive.dat")
            ElseIf System.Environment.GetCommandLineArgs(1).ToLower.IndexOf("syspath") = -1 Then
                sPath = Application.ExecutablePath.ToLower.Replace(assemblyName, "crdlive.dat")
            Else
                Dim oParam As String

                For i As Integer = 1 To System.Environment.GetCommandLineArgs.GetUpperBound(0)
                    ' oParam starts as Nothing, which VB treats as an empty string when appending.
                    oParam &= System.Environment.GetCommandLineArgs(i) & " "
                Next

                ' Takes the text between the first and second "=". "syspath=c:\mydata" gives
                ' "c:\mydata", which then becomes "c:\mydata\crdlive.dat".
                sPath = oParam.Split("=")(1).Trim

                If sPath.ToLower.IndexOf("crdlive.dat") = -1 Then
                    If sPath.EndsWith("\") = False Then sPath &= "\"

                    sPath &= "crdlive.dat"
                End If

                Try
                    If System.IO.File.Exists(sPath) = False Then
                        MessageBox.Show("BRILETEC could not connect to the specified system file. BRILETEC will use the default system file", Application.ProductName, MessageBoxButtons.OK, _
                                        MessageBoxIcon.Warning)

                        sPath = Application.ExecutablePath.ToLower.Replace(assemblyName, "crdlive.dat")
                    End If
                Catch
                    MessageBox.Show("BRILETEC could not connect to the specified system file. BRILETEC will use the default system file", Application.ProductName, MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)

                    sPath = Application.ExecutablePath.ToLower.Replace(assemblyName, "crdlive.dat")
                End Try
            End If

            ' sAppPath is the install folder, in lower case and always ending in a backslash.
            sAppPath = Application.ExecutablePath.ToLower.Replace(assemblyName, "")

            If sAppPath.EndsWith("\") = False Then sAppPath &= "\"

            gPath = sAppPath & "Samples"

            gConfigFile = sAppPath & "crdlive.config"

            clsMarsUI.TransferSettings()

            ' This local shadows the module field, so the assignments below name
            ' MarsGlobal.MailType explicitly; unknown text leaves that field unchanged.
            MailType = oUI.ReadRegistry("MailType", "NONE", False, "")

            Select Case MailType
                Case "MAPI"
                    MarsGlobal.MailType = gMailType.MAPI
                Case "SMTP"
                    MarsGlobal.MailType = gMailType.SMTP
                Case "NONE"
                    MarsGlobal.MailType = gMailType.NONE
                Case "CRDMAIL"
                    MarsGlobal.MailType = gMailType.CRDMAIL
                Case "GROUPWISE"
                    MarsGlobal.MailType = gMailType.GROUPWISE
            End Select

            ' "DAT" means the local Jet file; any other value means the full connection string is
            ' kept in ConString.
            ConType = oUI.ReadRegistry("ConType", "DAT", False, "")

            If ConType = "DAT" Then
                gConType = "DAT"
                sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & _
                             ";Persist Security Info=False"
            Else
                gConType = ConType
                sCon = oUI.ReadRegistry("ConString", "", False, "")
            End If

            ' An empty stored string also falls back to the Jet file.
            If sCon.Length = 0 Then sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & _
            ";Persist Security Info=False"

            Try
                ' A customer number that is not numeric fails the Integer conversion and is caught
                ' as 0.
                CustID = oUI.ReadRegistry("CustNo", "0", False, "")
            Catch ex As Exception
                CustID = 0
            End Try


        Catch : End Try
    End Sub

    ''' <summary>
    ''' Shared error sink. It shows frmError only when gVisible is True. A one-shot "ErrorHandle"
    ''' registry value of log, email or both takes priority and is then deleted. Without it,
    ''' ErrorByLog (default 1), ErrorByMail and ErrorBySMS (default 0) decide. Mail and SMS are sent
    ''' only in headless runs. On Error Resume Next means a failing statement is skipped and the
    ''' rest still runs.
    ''' </summary>
    Public Sub _ErrorHandle(ByVal sMsg As String, ByVal nNumber As Long, ByVal sSource As String, _
    ByVal nLine As Integer, Optional ByVal sSuggest As String = "", Optional ByVal DoNotEmail As Boolean = False)

        On Error Resume Next

        Dim oUI As New clsMarsUI

        ' An empty message does nothing at all, not even a log entry.
        If sMsg.Length = 0 Then Exit Sub

        Dim sErrorLog As String
        Dim oError As frmError
        Dim ErrMsg As String

        ErrMsg = "PC Name: " & System.Environment.MachineName & _
        vbCrLf & "Date: " & Date.Now & vbCrLf & _
        System.Environment.NewLine & _
        "Error Description: " & sMsg & System.Environment.NewLine & _
        "Error Number: " & nNumber & System.Environment.NewLine & _
      "Error Source: " & sSource & System.Environment.NewLine & _
      "Line Number: " & nLine

        ' The dashed lines set each entry apart in the appended log file.
        ErrMsg = "-----------------------------------------------------" & _
        System.Environment.NewLine & ErrMsg & System.Environment.NewLine & _
        "-----------------------------------------------------"

        If gVisible = True Then
            oError = New frmError
            oError.ShowError(nNumber, sSource, sMsg, nLine, sSuggest)
        End If

        Dim where As String

        where = oUI.ReadRegistry("ErrorHandle", "", False, "")

        If where.Length > 0 Then
            Select Case where.ToLower
                Case "log"
                    sErrorLog = sAppPath & "crderror.log"

                    MarsCommon.SaveTextToFile(ErrMsg, sErrorLog, "", True, True)

                Case "email"
                    ' Each Exit Sub in this branch also skips the deletion of the one-shot
                    ' registry value further down.
                    If DoNotEmail = True Then Exit Sub

                    If RunEditor = True Then Exit Sub

                    Dim emailThis As String

                    Dim sMail As New clsMarsMessaging

                    emailThis = oUI.ReadRegistry("AlertWho", "", False, "")

                    If emailThis.Length = 0 Then Exit Sub

                    ' The AlertWho entry is resolved before sending, and the sender chosen depends
                    ' on MailType; NONE sends nothing.
                    emailThis = clsMarsMessaging.ResolveEmailAddress(emailThis)

                    If MailType = gMailType.MAPI Then
                        clsMarsMessaging.SendMAPI(emailThis, "BRILETEC Error Alert", ErrMsg, "", "", 0, "", "", "", False, "", "", True, "", False, 0)
                    ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                        clsMarsMessaging.SendSMTP(emailThis, "BRILETEC Error Alert", ErrMsg, "", "", 0, "", "", "", "", False, "", True, True, "TEXT", "Default", "", "", "", Nothing)
                    ElseIf MailType = gMailType.GROUPWISE Then
                        clsMarsMessaging.SendGROUPWISE(emailThis, "", "", "BRILETEC Error Alert", ErrMsg, "", "Single", "", False, False, "", True, 0, "", "")
                    End If

                Case "both"
                    sErrorLog = sAppPath & "crderror.log"

                    ' With "both", the log is written first, so it survives even when the mail
                    ' step exits early.
                    MarsCommon.SaveTextToFile(ErrMsg, sErrorLog, "", True, True)

                    If DoNotEmail = True Then Exit Sub
                    If RunEditor = True Then Exit Sub

                    Dim sSend As String
                    Dim oMsg As New clsMarsMessaging

                    sSend = oUI.ReadRegistry("AlertWho", "", False, "")

                    If sSend.Length = 0 Then Exit Sub

                    sSend = clsMarsMessaging.ResolveEmailAddress(sSend)

                    If MailType = gMailType.MAPI Then
                        clsMarsMessaging.SendMAPI(sSend, "BRILETEC Error Alert", ErrMsg, "", "", 0, "", "", "", False, "", "", True, "", False, 0)
                    ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                        clsMarsMessaging.SendSMTP(sSend, "BRILETEC Error Alert", ErrMsg, "", "", 0, "", "", "", "", False, "", True, True, "TEXT", "Default", "", "", "", Nothing)
                    ElseIf MailType = gMailType.GROUPWISE Then
                        clsMarsMessaging.SendGROUPWISE(sSend, "", "", "BRILETEC Error Alert", ErrMsg, "", "Single", "", False, False, "", True, 0, "", "")
                    End If
            End Select

            'we delete the registry setting
            oUI.DeleteRegistry(Registry.LocalMachine, sKey, "ErrorHandle")
        Else  'We check the settings in the registry

            Dim log As Integer = 0
            Dim email As Integer = 0
            Dim SMS As Integer = 0
            Dim key As RegistryKey

            key = Registry.LocalMachine

            ' With no registry settings, errors are logged to crderror.log and nothing is sent.
            log = oUI.ReadRegistry("ErrorByLog", 1, False, "")
            email = oUI.ReadRegistry("ErrorByMail", 0, False, "")
            SMS = oUI.ReadRegistry("ErrorBySMS", 0, False, "")

            If log = 1 Then
                sErrorLog = sAppPath & "crderror.log"
                MarsCommon.SaveTextToFile(ErrMsg, sErrorLog, "", True, True)
            End If

            If email = 1 Then
                'email it
                If DoNotEmail = True Then Exit Sub
                If RunEditor = True Then Exit Sub

                Dim emailThis As String

                Dim sMail As New clsMarsMessaging

                emailThis = oUI.ReadRegistry("AlertWho", "", False, "")

                If emailThis.Length = 0 Then Exit Sub

                emailThis = clsMarsMessaging.ResolveEmailAddress(emailThis)

                If emailThis.Length > 0 Then
                    If MailType = gMailType.MAPI Then
                        clsMarsMessaging.SendMAPI(emailThis, "BRILETEC Error Alert", ErrMsg, "", "", 0, "", "", "", False, "", "", True, "", False, 0)
                    ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                        clsMarsMessaging.SendSMTP(emailThis, "BRILETEC Error Alert", ErrMsg, "", "", 0, "", "", "", "", False, "", True, True, "TEXT", "Default", "", "", "", Nothing)
                    ElseIf MailType = gMailType.GROUPWISE Then
                        clsMarsMessaging.SendGROUPWISE(emailThis, "", "", "BRILETEC Error Alert", ErrMsg, "", "Single", "", False, False, "", True, 0, "", "")
                    End If
                End If
            End If

            If SMS = 1 Then
                'SMS it
                Dim sSMS As New clsMarsMessaging

                ' SMS is suppressed in editor mode, but DoNotEmail does not affect it.
                If RunEditor = True Then Exit Sub

                Dim sendThis As String = ""

                sendThis = oUI.ReadRegistry("SMSAlertWho", "", False, "")

                If sendThis.Length = 0 Then Exit Sub

                ' The SMS recipient goes through the same address resolution as the mail
                ' recipients.
                Dim PS As String = clsMarsMessaging.ResolveEmailAddress(sendThis)

                If PS.Length > 0 Then
                    clsMarsMessaging.SendSMS(PS, ErrMsg, "")
                End If
            End If

        End If
    End Sub

    Public Sub ThrowUserError(ByVal sMsg As String, _
    Optional ByVal oIcon As System.Windows.Forms.MessageBoxIcon = MessageBoxIcon.Warning)
        MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, oIcon)
    End Sub

    ''' <summary>
    ''' Shows the message beside the control through the ErrorProvider and does not open a dialog.
    ''' </summary>
    Public Sub UserError(ByVal sMsg As String, ByVal oErr As ErrorProvider, ByVal oControl As Control)
        oErr.SetError(oControl, sMsg)
    End Sub

    ''' <summary>
    ''' Takes seconds and sleeps in milliseconds, so 1.5 gives 1500. The calling thread is blocked
    ''' for that long, with messages pumped only once before the sleep; AppStatus is set on before
    ''' the wait and off after it.
    ''' </summary>
    Public Sub _Delay(ByVal nHowMuch As Double)
        Dim nTick As Long = nHowMuch * 1000

        MarsCommon.AppStatus(True)
        Application.DoEvents()
        System.Threading.Thread.Sleep(nTick)
        MarsCommon.AppStatus(False)
    End Sub

    ''' <summary>
    ''' Restyles a control and its children recursively. Forms get Arial 8. Child controls get navy
    ''' text, standard flat style, a 50-character MaxLength unless tagged "memo", and bold only when
    ''' the parent's font is bold. DividerLabel controls and their children are left alone. On Error
    ''' Resume Next skips any property that fails for a control.
    ''' </summary>
    Public Sub FormatForWinXP(ByVal oControl As Control)
        On Error Resume Next
        Dim sDefFont As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point, 0)
        Dim oHold As Control
        Dim bBold As Boolean = False
        Dim sColor As Color = Color.Navy

        If TypeOf (oControl) Is Form Then
            oControl.Font = sDefFont
        End If

        ' The parent's bold state is read after any form font is applied and decides bold or
        ' regular for labels and unlisted controls.
        bBold = oControl.Font.Bold

        For Each oHold In oControl.Controls
            If TypeOf (oHold) Is Windows.Forms.GroupBox Then
                Dim oText As GroupBox = CType(oHold, GroupBox)

                ' An untagged GroupBox has Tag Nothing, which VB compares as an empty string, so
                ' it is restyled.
                If oText.Tag <> "3dline" Then
                    oText.FlatStyle = FlatStyle.Standard
                    oText.ForeColor = sColor
                End If

                oText.Font = sDefFont
            ElseIf TypeOf (oHold) Is Windows.Forms.CheckBox Then
                Dim oText As CheckBox = CType(oHold, CheckBox)

                oText.FlatStyle = FlatStyle.Standard
                oText.ForeColor = sColor
            ElseIf TypeOf (oHold) Is Windows.Forms.RadioButton Then
                Dim oText As RadioButton = CType(oHold, RadioButton)

                oText.FlatStyle = FlatStyle.Standard
                oText.ForeColor = sColor
            ElseIf TypeOf (oHold) Is Windows.Forms.Button Then
                Dim oButton As Button = CType(oHold, Button)

                oButton.FlatStyle = FlatStyle.Standard
                oButton.ForeColor = sColor
                oButton.BackColor = Color.Transparent

                ' Buttons whose short text has "..." and which carry an image become image-only,
                ' centred. "..." with an image matches; "Browse..." is longer than 4 characters
                ' and keeps its text.
                If oButton.Text.IndexOf("...") > -1 And oButton.Image Is Nothing = False And oButton.Text.Length <= 4 Then
                    oButton.Text = ""
                    oButton.ImageAlign = ContentAlignment.MiddleCenter
                End If
            ElseIf TypeOf (oHold) Is Windows.Forms.TextBox Then

                Dim otext As TextBox = CType(oHold, TextBox)

                otext.ForeColor = sColor
                otext.HideSelection = False

                If otext.Tag Is Nothing Then
                    otext.MaxLength = 50
                Else
                    If otext.Tag.ToLower <> "memo" Then otext.MaxLength = 50
                End If
            ElseIf TypeOf (oHold) Is Windows.Forms.Label Then
                Dim oText As Label = CType(oHold, Label)

                ' Labels of 10 points or more keep their styling; an 8-point untagged label turns
                ' navy and gets bold if the parent is bold.
                If oText.Font.SizeInPoints < 10 And oText.Tag <> "memo" Then
                    oText.ForeColor = sColor
                    oText.Enabled = True

                    If bBold = True Then oText.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
                End If

            ElseIf TypeOf (oHold) Is Windows.Forms.ComboBox Then
                Dim oText As ComboBox = CType(oHold, ComboBox)
                oText.ForeColor = sColor

                If oText.Tag <> "memo" Then oText.MaxLength = 50

                ' Only empty combo boxes not tagged "unsorted" are sorted, so a box that already
                ' shows text keeps its order.
                If oText.Text.Length = 0 And oText.Tag <> "unsorted" Then
                    oText.Sorted = True
                End If

            ElseIf TypeOf (oHold) Is Windows.Forms.TreeView Then
                Dim oText As TreeView = CType(oHold, TreeView)

                oText.ForeColor = sColor

            ElseIf TypeOf (oHold) Is Windows.Forms.ListView Then
                Dim oText As ListView = CType(oHold, ListView)

                oText.ForeColor = sColor

            ElseIf TypeOf (oHold) Is DividerLabel Then
                '//do not format dividerlabels

                Continue For
            Else
                If bBold = True Then
                    oHold.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
                Else
                    oHold.Font = sDefFont
                End If
            End If

            ' Messages are pumped after each child so the UI stays responsive on large forms.
            Application.DoEvents()

            ' Recursing here styles nested containers. DividerLabels never reach this point
            ' because of the Continue For above.
            If oHold.Controls.Count > 0 Then
                FormatForWinXP(oHold)
            End If
        Next
    End Sub

End Module
