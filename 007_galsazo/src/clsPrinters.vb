''' <summary>
''' Switches the per-user default printer by rewriting the Device value under the current user's
''' Windows key, reads that value back, and prints files through the shell print verb while that
''' printer is the default.
''' </summary>
Public Class clsPrinters
    Private Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As Long) As Long
    Private Declare Function EndDocPrinter Lib "winspool.drv" (ByVal hPrinter As Long) As Long
    Private Declare Function EndPagePrinter Lib "winspool.drv" (ByVal hPrinter As Long) As Long
    Private Declare Function OpenPrinter Lib "winspool.drv" Alias "OpenPrinterA" (ByVal pPrinterName As String, ByRef phPrinter As Long, ByVal pDefault As Long) As Long
    Private Declare Function StartDocPrinter Lib "winspool.drv" Alias "StartDocPrinterA" (ByVal hPrinter As Long, ByVal Level As Long, ByVal pDocInfo As DOCINFO) As Long
    Private Declare Function StartPagePrinter Lib "winspool.drv" (ByVal hPrinter As Long) As Long
    Private Declare Function WritePrinter Lib "winspool.drv" (ByVal hPrinter As Long, ByVal pBuf As String, ByVal cdBuf As Long, ByRef pcWritten As Long) As Long

    ''' <summary>
    ''' Shared by every method here for registry reads and writes.
    ''' </summary>
    Dim oUI As New clsMarsUI

    Private Structure DOCINFO
        Public pDocName As String
        Public pOutputFile As String
        Public pDatatype As String
    End Structure

    Public Sub SetDefaultPrinter(ByVal sPrinterName As String)
        ' Escapes backslashes and single quotes so the name fits inside the quoted WQL literal,
        ' e.g. \\srv\HP becomes \\\\srv\\HP.
        sPrinterName = sPrinterName.Replace("\", "\\").Replace("'", "\'")

        Dim oResults As System.Management.ManagementObjectCollection

        Dim oQuery As System.Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher("Select * from Win32_Printer WHERE Name = '" & sPrinterName & "'")

        oResults = oQuery.Get()

        Dim oItem As System.Management.ManagementObject
        Dim sDriver As String
        Dim sPrinter, out As String
        Dim sPort As String

        ' Each matching printer writes "Name,DriverName,PortName" as Device; with no match the
        ' registry is left unchanged.
        For Each oItem In oResults
            sPrinter = oItem("Name")
            sDriver = oItem("DriverName")
            sPort = oItem("PortName")

            out = sPrinter & "," & sDriver & "," & sPort

            oUI.SaveRegistry(Microsoft.Win32.Registry.CurrentUser, _
                                "Software\Microsoft\Windows NT\CurrentVersion\Windows", _
                                "Device", out)
        Next

        ' Pauses before returning so the new default is in place before callers print;
        ' _PrintReportFile adds its own pause afterwards as well.
        MarsGlobal._Delay(5)

    End Sub

    ''' <summary>
    ''' Returns the raw Device string, normally "name,driver,port"; callers split at the first comma
    ''' to get the name alone.
    ''' </summary>
    Public Function GetDefaultPrinter() As String
        Dim sDefault As String

        sDefault = oUI.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, _
                        "Software\Microsoft\Windows NT\CurrentVersion\Windows", _
                        "Device", "")

        Return sDefault
    End Function

    ''' <summary>
    ''' Builds the same "name,driver,port" string that SetDefaultPrinter writes, from WMI first and
    ''' otherwise from the printer's key under HKLM ControlSet001. sRegPath is built before
    ''' escaping, so it holds the raw name.
    ''' </summary>
    Public Function GetPrinterDetails(ByVal sPrinterName As String) As String
        Dim oResults As System.Management.ManagementObjectCollection
        Dim sRegPath As String = "SYSTEM\ControlSet001\Control\Print\Printers\" & sPrinterName

        Dim sPrinter As String
        Dim sDriver As String
        Dim sPort As String

        sPrinter = ""

        sPrinterName = sPrinterName.Replace("\", "\\").Replace("'", "\'")

        Try

            Dim oQuery As System.Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher("Select * from Win32_Printer WHERE Name = '" & sPrinterName & "'")

            oResults = oQuery.Get()

            Dim oItem As System.Management.ManagementObject

            ' If several printers match, the values of the last one win.
            For Each oItem In oResults
                sPrinter = oItem("Name")
                sDriver = oItem("DriverName")
                sPort = oItem("PortName")
            Next

            ' The registry is read only when WMI returned no printer; an exception from WMI falls
            ' through to the same reads in the Catch.
            If sPrinter.Length = 0 Then
                sPrinter = oUI.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                       sRegPath, "Name", "")

                sDriver = oUI.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                        sRegPath, "Printer Driver", "")

                sPort = oUI.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                        sRegPath, "Port", "")
            End If

        Catch
            sPrinter = oUI.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                       sRegPath, "Name", "")

            sDriver = oUI.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                    sRegPath, "Printer Driver", "")

            sPort = oUI.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                    sRegPath, "Port", "")
        End Try

        Return sPrinter & "," & sDriver & "," & sPort
    End Function

    ''' <summary>
    ''' Returns True after printing, waiting and restoring the default; any exception stores its
    ''' details in the g* globals and returns False.
    ''' </summary>
    Public Function _PrintReportFile(ByVal sFileName As String, ByVal nPrinterID As Integer) As Boolean
        Dim Copies As Integer
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim PrinterName As String
        Dim Pages As Long
        Dim Sleeptime As Long
        Dim i As Integer
        Dim sDefault As String
        Dim oData As New clsMarsData
        Dim oProcess As New Process

        Try
            ' Saved before switching so the previous default can be restored once spooling is
            ' done.
            sDefault = GetDefaultPrinter

            SQL = "SELECT * FROM PrinterAttr WHERE PrinterID = " & nPrinterID

            oRs = clsMarsData.GetData(SQL)

            ' With no matching row, Copies and Pages stay 0 and PrinterName stays Nothing, so
            ' SetDefaultPrinter throws on Replace and the method returns False.
            If oRs.EOF = False Then
                Copies = oRs("copies").Value
                PrinterName = oRs("printername").Value
                Pages = oRs("pagesperreport").Value
            End If

            SetDefaultPrinter(PrinterName)

            _Delay(5)

            ' Only the text before the first comma is passed to InitPrinter as the printer name.
            If InitPrinter(GetDelimitedWord(PrinterName, 1, ",")) = False Then
                ' Err.Raise throws into the Catch below, so the method returns False with this
                ' message in gErrorDesc and Exit Function is never reached.
                SetDefaultPrinter(sDefault.Split(",")(0))
                Err.Raise(-2147072600, , "Could not initialise the selected printer (" & PrinterName & ")")
                Exit Function
            End If

            ' Each copy starts the application registered for the file's print verb, which prints
            ' to the default printer just switched.
            For i = 1 To Copies

                oProcess.StartInfo.FileName = sFileName
                oProcess.StartInfo.Verb = "print"

                oProcess.StartInfo.CreateNoWindow = True
                oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                oProcess.Start()

            Next

            ' Example: 30 pages and 2 copies give 300/12 = 25, so the wait is 25*2+10 = 60; 6
            ' pages give 5, raised to the floor of 10, so one copy waits 20.
            Sleeptime = ((10 * Pages) / 12)

            If Sleeptime < 10 Then Sleeptime = 10

            _Delay((Sleeptime * Copies) + 10)

            ' Only the saved name is passed back; SetDefaultPrinter looks up driver and port again
            ' through WMI.
            SetDefaultPrinter(sDefault.Split(",")(0))

            ' Asks every AcroRd32 process to close its main window first; the next loop then kills
            ' any still listed.
            For Each oProcess In Process.GetProcesses

                If oProcess.ProcessName.ToLower = "acrord32" Then
                    oProcess.CloseMainWindow()
                End If

            Next

            For Each oProcess In Process.GetProcesses
                If oProcess.ProcessName.ToLower = "acrord32" Then
                    oProcess.Kill()
                End If
            Next

            Return True

        Catch ex As Exception
            ' Callers read these globals to report why False was returned.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
            gErrorLine = _GetLineNumber(ex.StackTrace)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the printer, starts a level-1 document, writes a single space and closes the handle.
    ''' True means OpenPrinter returned non-zero and no error was raised; the results of
    ''' StartDocPrinter and WritePrinter are not checked, and any error jumps to ErrorHandler.
    ''' </summary>
    Public Function InitPrinter(ByVal sPrinterName As String) As Boolean
        Dim lSpoolHandle As Long, lRet As Long
        Dim lJobCount As Long
        Dim MyDocInfo As DOCINFO

        On Error GoTo ErrorHandler

        'OPEN THE PRINTER FOR ACCESS
        lRet = OpenPrinter(sPrinterName, lSpoolHandle, 0)


        If lRet = 0 Then
            Return False
        End If

        With MyDocInfo
            ' Name shown in the print queue for this job.
            .pDocName = "Crystal Reports Distributor Spooler..."
            .pOutputFile = vbNullString
            .pDatatype = vbNullString
        End With

        lJobCount = StartDocPrinter(lSpoolHandle, 1, MyDocInfo)

        Dim Content As String = " "
        Dim lWritten As Long
        lRet = WritePrinter(lSpoolHandle, Content, Len(Content), lWritten)
        If lJobCount <> 0 Then EndDocPrinter(lSpoolHandle)
        lRet = ClosePrinter(lSpoolHandle)
        lSpoolHandle = 0

        Return True

ErrorHandler:
        If lSpoolHandle <> 0 Then ClosePrinter(lSpoolHandle)
        Return False
    End Function
End Class

''' <summary>
''' A StatusBar that hosts a ProgressBar laid over one owner-drawn panel.
''' </summary>
Public Class ProgressStatus
    Inherits StatusBar
    ''' <summary>
    ''' Shadows hides any inherited member of this name; the bar stays hidden until its panel is
    ''' first drawn.
    ''' </summary>
    Public Shadows progressBar As New ProgressBar()
    ''' <summary>
    ''' -1 means no panel has been chosen yet.
    ''' </summary>
    Private _progressBar As Integer = -1
    Public Sub New()
        MyBase.New()
        progressBar.Hide()
        Controls.Add(progressBar)
    End Sub ' New

    ''' <summary>
    ''' Setting the index makes that panel OwnerDraw so DrawItem fires for it; an index outside
    ''' Panels throws.
    ''' </summary>
    Public Property setProgressBar() As Integer
        Get
            Return _progressBar
        End Get
        Set(ByVal Value As Integer)
            _progressBar = Value
            Me.Panels(_progressBar).Style = StatusBarPanelStyle.OwnerDraw
        End Set
    End Property
    ''' <summary>
    ''' Runs on every owner-draw of the panel, so the bar follows the panel's bounds when the status
    ''' bar is resized.
    ''' </summary>
    Private Sub Reposition(ByVal sender As Object, ByVal sbdevent As StatusBarDrawItemEventArgs) _
                Handles Me.DrawItem

        progressBar.Location = New Point(sbdevent.Bounds.X, sbdevent.Bounds.Y)
        progressBar.Size = New Size(sbdevent.Bounds.Width, sbdevent.Bounds.Height)
        progressBar.Show()

    End Sub
End Class
