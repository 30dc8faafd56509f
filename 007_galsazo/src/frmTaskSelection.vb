''' <summary>
''' Dialog that turns a double-clicked leaf of the task tree into a task editor. It gates each task
''' type by licensed edition, then calls AddTask on a new editor form. The dialog itself is never
''' closed by that handler, so several tasks can be added in one visit until the Done button, which
''' carries DialogResult.Cancel, dismisses it.
''' </summary>
Public Class frmTaskSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Forwarded unchanged as the first argument of every editor's AddTask call; 99999 is what
    ''' every editor receives when the caller does not assign a value before the user picks a task.
    ''' </summary>
    Public ScheduleID As Int32 = 99999
    ''' <summary>
    ''' Forwarded unchanged as the second argument of every AddTask call; this form never reads it
    ''' for anything else.
    ''' </summary>
    Public ShowAfter As Boolean = True
    ''' <summary>
    ''' Chooses between two edition thresholds for most task types. When True, the bar is one step
    ''' lower: for example "send email" needs GOLD instead of ENTERPRISE, and "run a stored
    ''' procedure" needs ENTERPRISEPRO instead of ENTERPRISEPROPLUS.
    ''' </summary>
    Public oAuto As Boolean = False
    ''' <summary>
    ''' Backing field for m_eventBased; copied only into the write-text-file, email and database
    ''' record editors.
    ''' </summary>
    Private eventBased As Boolean = False
    ''' <summary>
    ''' Backing field for m_eventID; like ScheduleID it starts at 99999 and reaches some editors
    ''' through this field and others through the property, which return the same value.
    ''' </summary>
    Private eventID As Integer = 99999

    ''' <summary>
    ''' Set by the caller before the user picks a task, since the value is read at the moment an
    ''' editor is created.
    ''' </summary>
    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the caller before selection; it is copied into each editor when that editor is
    ''' created, so changing it later has no effect on editors already opened.
    ''' </summary>
    Public Property m_eventID() As Integer
        Get
            Return eventID
        End Get
        Set(ByVal value As Integer)
            eventID = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent builds the whole task tree, so the Case labels in the double-click
    ''' handler can only match node texts created there.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Central dispatcher, also reached through cmdSelect_Click. For a leaf node it checks
    ''' gnEdition against the required gEdition member; on a shortfall it calls _NeedUpgrade with
    ''' that member and exits without opening anything. Otherwise it creates the matching editor,
    ''' copies any event values into it and calls AddTask(ScheduleID, ShowAfter). Trace: oAuto =
    ''' True, "send email", gnEdition at GOLD or above passes the check, then frmTaskEmail gets both
    ''' event values before AddTask.
    ''' </summary>
    Private Sub tvTaskTypes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTaskTypes.DoubleClick
        ' Group nodes such as "General", "FTP" or "Table" have children and are ignored, so
        ' double-clicking one only expands or collapses it.
        If tvTaskTypes.SelectedNode IsNot Nothing AndAlso tvTaskTypes.SelectedNode.GetNodeCount(False) = 0 Then

            ' Dispatch is on the lowercased display text, so "Execute SQL Script (from file)"
            ' matches "execute sql script (from file)". Renaming a node in the designer without
            ' updating its Case leaves that task silently unreachable, because there is no Case
            ' Else.
            Select Case tvTaskTypes.SelectedNode.Text.ToLower
                Case "run program/open document"

                    ' Every edition check uses <, which relies on the gEdition members being
                    ' ordered from lower to higher edition, so any higher edition passes a lower
                    ' threshold.
                    If oAuto = True Then
                        If gnEdition < gEdition.GOLD Then
                            _NeedUpgrade(gEdition.GOLD)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    End If

                    ' The editor is created fresh for each pick; AddTask is its only call here,
                    ' with no event values passed.
                    Dim oProgram As New frmTaskProgram

                    oProgram.AddTask(ScheduleID, ShowAfter)

                ' No oAuto branch here: printing always needs ENTERPRISE.
                Case "print document"

                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    End If

                    Dim oPrint As New frmTaskPrint
                    oPrint.AddTask(ScheduleID, ShowAfter)
                ' Same GOLD/ENTERPRISE split as running a program.
                Case "wait/pause"

                    If oAuto = True Then
                        If gnEdition < gEdition.GOLD Then
                            _NeedUpgrade(gEdition.GOLD)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    End If

                    Dim oPause As New frmTaskPause

                    oPause.AddTask(ScheduleID, ShowAfter)

                ' File copy follows the common split: GOLD when oAuto is True, ENTERPRISE
                ' otherwise.
                Case "copy file"

                    If oAuto = True Then
                        If gnEdition < gEdition.GOLD Then
                            _NeedUpgrade(gEdition.GOLD)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    End If

                    ' Only the event ID is passed, read from the field; this editor gets no
                    ' event-based flag.
                    Dim oCopy As New frmTaskCopyFile
                    oCopy.m_eventID = eventID

                    oCopy.AddTask(ScheduleID, ShowAfter)

                ' Same split and same ID-only hand-off as copying a file.
                Case "rename/move file"

                    If oAuto = True Then
                        If gnEdition < gEdition.GOLD Then
                            _NeedUpgrade(gEdition.GOLD)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    End If

                    Dim oRename As New frmTaskRenameFile
                    oRename.m_eventID = eventID
                    oRename.AddTask(ScheduleID, ShowAfter)

                ' Unlike the other file tasks, the non-oAuto path needs ENTERPRISEPRO here, two
                ' steps above the GOLD required with oAuto.
                Case "delete file"

                    If oAuto = True Then
                        If gnEdition < gEdition.GOLD Then
                            _NeedUpgrade(gEdition.GOLD)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oDelete As New frmTaskDeleteFile

                    oDelete.AddTask(ScheduleID, ShowAfter)

                ' Fixed ENTERPRISE threshold, whatever oAuto holds.
                Case "write text file"
                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    End If

                    Dim oWrite As New frmTaskWriteFile
                    ' Both event values are passed through the properties; the editor receives
                    ' them before AddTask runs.
                    oWrite.m_eventBased = m_eventBased
                    oWrite.m_eventID = m_eventID

                    oWrite.AddTask(ScheduleID, ShowAfter)
                ' Fixed ENTERPRISE threshold; only the event ID is passed, through a property
                ' spelled m_EventID on that editor.
                Case "create folder"

                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    End If

                    Dim oCreate As New frmTaskFolderCreate
                    oCreate.m_EventID = eventID

                    oCreate.AddTask(ScheduleID, ShowAfter)

                ' Same GOLD/ENTERPRISE split as the file tasks, and like "write text file" it
                ' hands over both event values.
                Case "send email"

                    If oAuto = True Then
                        If gnEdition < gEdition.GOLD Then
                            _NeedUpgrade(gEdition.GOLD)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    End If


                    Dim oEmail As New frmTaskEmail
                    oEmail.m_eventBased = m_eventBased
                    oEmail.m_eventID = m_eventID

                    oEmail.AddTask(ScheduleID, ShowAfter)

                ' Fixed ENTERPRISE threshold with no event values.
                Case "open web address"

                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    End If


                    Dim oWeb As New frmTaskWebBrowse

                    oWeb.AddTask(ScheduleID, ShowAfter)

                ' Database tasks use the highest pair of thresholds: ENTERPRISEPRO with oAuto,
                ' ENTERPRISEPROPLUS without.
                Case "execute sql script (from file)"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oSQL As New frmTaskSQLScript

                    oSQL.AddTask(ScheduleID, ShowAfter)

                Case "run a stored procedure"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    ' The stored procedure editor gets only the event ID, unlike the record
                    ' editors below, which get both values.
                    Dim oSQL As New frmTaskSQLProc
                    oSQL.m_eventID = eventID
                    oSQL.AddTask(ScheduleID, ShowAfter)

                ' The same ENTERPRISEPRO/ENTERPRISEPROPLUS split applies to all three record
                ' tasks, each passing both event values.
                Case "update a database record"
                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oSQL As New frmTaskDBUpdate
                    oSQL.m_eventBased = m_eventBased
                    oSQL.m_eventID = m_eventID

                    oSQL.AddTask(ScheduleID, ShowAfter)

                ' Insert mirrors update: same thresholds, same two event values.
                Case "insert a database record"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oInsert As New frmTaskDBInsert
                    oInsert.m_eventBased = m_eventBased
                    oInsert.m_eventID = m_eventID

                    oInsert.AddTask(ScheduleID, ShowAfter)

                Case "delete a database record"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oDelete As New frmTaskDBDelete
                    oDelete.m_eventBased = m_eventBased
                    oDelete.m_eventID = m_eventID

                    oDelete.AddTask(ScheduleID, ShowAfter)

                ' Table structure tasks use the database thresholds but pass no event values.
                Case "create a table"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oCreate As New frmTaskTableCreate

                    oCreate.AddTask(ScheduleID, ShowAfter)

                Case "delete a table"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oDelete As New frmTaskTableDelete

                    oDelete.AddTask(ScheduleID, ShowAfter)

                ' Adding and dropping a column share one editor; only the preset modify type
                ' differs.
                Case "add column to table"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oAdd As New frmTaskTableModify
                    ' The mode is set on the combo box before AddTask, so the editor opens already
                    ' set to add a column.
                    oAdd.cmbModifyType.Text = "ADD COLUMN"

                    oAdd.AddTask(ScheduleID, ShowAfter)

                ' Same editor as above, preset to drop a column instead.
                Case "delete column from table"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If
                    End If

                    Dim oAdd As New frmTaskTableModify
                    oAdd.cmbModifyType.Text = "DROP COLUMN"

                    oAdd.AddTask(ScheduleID, ShowAfter)

                ' FTP and registry tasks use the middle pair of thresholds: ENTERPRISE with oAuto,
                ' ENTERPRISEPRO without.
                Case "upload file(s)"
                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oUpload As New frmTaskFTPUpload

                    oUpload.AddTask(ScheduleID, ShowAfter)

                Case "download file"
                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oDown As New frmTaskFTPDownload

                    oDown.AddTask(ScheduleID, ShowAfter)

                Case "delete ftp file"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oDeleteF As New frmTaskFTPDeleteFile

                    oDeleteF.AddTask(ScheduleID, ShowAfter)

                ' Creating an FTP directory follows the same ENTERPRISE/ENTERPRISEPRO split as the
                ' other FTP tasks.
                Case "create directory"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oCreateF As New frmTaskFTPCreateDirectory

                    oCreateF.AddTask(ScheduleID, ShowAfter)

                Case "delete directory"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oDeleteD As New frmTaskFTPDeleteDirectory

                    oDeleteD.AddTask(ScheduleID, ShowAfter)

                ' Registry tasks reuse the FTP thresholds and pass no event values.
                Case "create key"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oCreate As New frmTaskAddKey

                    oCreate.AddTask(ScheduleID, ShowAfter)

                Case "delete key"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oDelete As New frmTaskDeleteKey

                    oDelete.AddTask(ScheduleID, ShowAfter)

                Case "set value"

                    If oAuto = True Then
                        If gnEdition < gEdition.ENTERPRISE Then
                            _NeedUpgrade(gEdition.ENTERPRISE)
                            Exit Sub
                        End If
                    Else
                        If gnEdition < gEdition.ENTERPRISEPRO Then
                            _NeedUpgrade(gEdition.ENTERPRISEPRO)
                            Exit Sub
                        End If
                    End If

                    Dim oSet As New frmTaskSetKey

                    oSet.AddTask(ScheduleID, ShowAfter)

                ' Fixed ENTERPRISEPRO threshold, whatever oAuto holds.
                Case "execute schedule"

                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    End If

                    Dim oExec As New frmTaskRunSchedule

                    oExec.AddTask(ScheduleID, ShowAfter)
                ' Fixed ENTERPRISE threshold; no event values are passed.
                Case "rename/move folder"

                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    End If

                    Dim oRename As New frmTaskFolderMove
                    oRename.AddTask(ScheduleID, ShowAfter)
                ' Zip and unzip need only GOLD, with no oAuto branch.
                Case "zip files"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    End If
                    Dim ozip As New frmTaskZip

                    ozip.AddTask(ScheduleID, ShowAfter)

                Case "unzip file"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    End If
                    Dim ounzip As New frmTaskUnzip
                    ounzip.AddTask(ScheduleID, ShowAfter)
                ' The strictest fixed threshold: ENTERPRISEPROPLUS even when oAuto is True.
                Case "merge pdf files"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    End If


                    Dim omerge As New frmTaskPDFMerge
                    omerge.AddTask(ScheduleID, ShowAfter)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Reuses the double-click path so the button and double-click share the same leaf filter and
    ''' edition checks. Because cmdSelect is the form's AcceptButton, pressing Enter also lands
    ''' here.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        tvTaskTypes_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' FormatForWinXP is applied to the form after InitializeComponent has created all controls, so
    ''' it sees the finished control tree.
    ''' </summary>
    Private Sub frmTaskSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub tvTaskTypes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTaskTypes.AfterSelect

    End Sub
End Class
