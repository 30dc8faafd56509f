' Checks pending read receipts for email deliveries. ProcessReceipts walks every ReadReceiptsAttr
' row and, for its destination, each Pending entry in ReadReceiptsLog. ReceiptExists logs on to a
' mailbox through Redemption with the MAPI registry settings and looks in the Inbox for a message
' whose subject is "Read: " plus the sent subject and whose sender name matches the recipient.
' Found entries are collected and marked Received after the scan; an entry overdue by more than
' the wait length runs the receipt's tasks and is then rescheduled or marked Expired.
Imports System.Data.OleDb

Public Class clsReadReceipts

    Public Shared Sub ProcessReceipts()
        Dim oRs As ADODB.Recordset = Nothing
        Dim oData As ADODB.Recordset = Nothing
        Try
            Dim SQL As String

            SQL = "SELECT * FROM ReadReceiptsAttr"

            oRs = clsMarsData.GetData(SQL)
            Dim nDestID, nLogID As Integer
            Dim rrAttrID As Integer
            Dim nLen As Double
            Dim nRepeat As Boolean
            Dim nRepeatEvery As Double
            Dim sSubject As String
            Dim dNextCheck As Date

            Dim m_nRRes() As Integer
            Dim nCount As Integer
            Dim rrInfo As Collections.Hashtable

            ' GetData returning Nothing ends the run with nothing done.
            If oRs Is Nothing Then Exit Sub

            Do While oRs.EOF = False
                nRepeat = False
                nCount = 0

                nDestID = oRs("destinationid").Value
                rrAttrID = oRs("receiptid").Value

                nLen = oRs("waitlength").Value

                ' A repeat value that cannot be converted to Boolean leaves nRepeat False.
                Try

                    nRepeat = Convert.ToBoolean(oRs("repeat").Value)
                Catch

                End Try

                nRepeatEvery = oRs("repeatevery").Value

                SQL = "SELECT * FROM ReadReceiptsLog WHERE DestinationID =" & _
                nDestID & " AND RRStatus = 'Pending'"

                oData = clsMarsData.GetData(SQL)

                If oData IsNot Nothing Then

                    nCount = 0

                    ' ReDim to index 0 resets the list for each destination and leaves a single 0
                    ' entry, which the marking loop skips because it acts only on ids above 0.
                    ReDim m_nRRes(nCount)

                    Do While oData.EOF = False

                        rrInfo = New Collections.Hashtable

                        nLogID = oData("logid").Value
                        sSubject = oData("emailsubject").Value
                        dNextCheck = oData("nextcheck").Value
                        Dim sentTo As String = oData("sentto").Value

                        ' ReceiptExists logs on and scans the whole Inbox again for every pending
                        ' entry.
                        If ReceiptExists(sSubject, sentTo) = True Then

                            ' Grows the array to nCount + 1 elements so the new id lands at index
                            ' nCount; the first found id fills index 0.
                            ReDim Preserve m_nRRes(nCount)

                            m_nRRes(nCount) = nLogID

                            nCount += 1


                        Else

                            Dim dLimit As Double

                            ' dLimit is the minutes since NextCheck; e.g. NextCheck 90 minutes ago
                            ' with WaitLength 60 passes and runs the tasks.
                            dLimit = Now.Subtract(dNextCheck).TotalMinutes

                            If dLimit > nLen Then
                                Dim oTask As New clsMarsTask

                                ' Runs the tasks tied to this receipt id with the DELIVERY
                                ' after-type.
                                oTask.ProcessTasks(rrAttrID, "NONE", clsMarsTask.enAfterType.DELIVERY)

                                If nRepeat = True Then

                                    ' With repeat on, NextCheck moves to now plus RepeatEvery
                                    ' minutes, so the entry stays Pending and comes up again
                                    ' later.
                                    clsMarsData.WriteData("UPDATE ReadReceiptsLog SET NextCheck ='" & ConDateTime(Now.AddMinutes(nRepeatEvery)) & _
                                    "' WHERE LogID =" & nLogID, True, False)

                                Else
                                    ' Without repeat the entry becomes Expired, which drops it
                                    ' from the Pending query.
                                    clsMarsData.MakeCommand("UPDATE ReadReceiptsLog SET RRStatus = 'Expired' WHERE LogID = ?", nLogID).Execute(Nothing)
                                End If

                            End If

                            ' LastCheck is stamped for every entry whose receipt was not found,
                            ' overdue or not.
                            clsMarsData.WriteData("UPDATE ReadReceiptsLog SET LastCheck = '" & ConDateTime(Now) & "' WHERE LogID =" & nLogID, True, False)

                        End If

                        oData.MoveNext()

                    Loop

                    ' Found entries are marked Received only after the whole pending list for this
                    ' destination has been read.
                    For Each i As Integer In m_nRRes
                        If i > 0 Then
                            clsMarsData.WriteData("UPDATE ReadReceiptsLog SET RRStatus = 'Received', LastCheck ='" & ConDateTime(Now) & _
                            "' WHERE LogID=" & i, True, False)
                        End If
                    Next

                    oData.Close()
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        Finally
            ' The Finally closes either recordset still open after an error.
            If oData IsNot Nothing AndAlso oData.State <> ADODB.ObjectStateEnum.adStateClosed Then oData.Close()
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
        End Try
    End Sub


    Private Shared Function ReceiptExists(ByVal subject As String, ByVal sentTo As String) As Boolean
        Dim oApp As Object = Nothing
        Try

            Dim oFolder As Object
            Dim oItems As Object
            Dim oMail As Object
            Dim RDOMail As Redemption.SafeMailItem

            oApp = CreateObject("Redemption.RDOSession")

            Dim server As String

            server = clsMarsUI.MainUI.ReadRegistry("BRILETECService", "")

            Dim cmds() As String
            Dim myProfile As String
            Dim myPwd As String
            Dim profileType As String
            Dim aliasName As String
            Dim serverName As String

            cmds = System.Environment.GetCommandLineArgs

            myProfile = clsMarsUI.MainUI.ReadRegistry("MAPIProfile", "")
            myPwd = clsMarsUI.MainUI.ReadRegistry("MAPIPassword", "", True)
            profileType = clsMarsUI.MainUI.ReadRegistry("MAPIType", "")
            aliasName = clsMarsUI.MainUI.ReadRegistry("MAPIAlias", "")
            serverName = clsMarsUI.MainUI.ReadRegistry("MAPIServer", "")


            Dim retry As String = Convert.ToBoolean(Convert.ToInt32(clsMarsUI.MainUI.ReadRegistry("EmailRetry", 0)))

            ' "Single" logs on with the stored MAPI profile and password; any other MAPIType opens
            ' the Exchange mailbox by alias and server.
            If profileType = "Single" Then
                oApp.Logon(myProfile, myPwd, False, True)

            Else
                oApp.LogonExchangeMailbox(aliasName, serverName)

            End If

            oFolder = oApp.GetDefaultFolder(olFolderInbox).Folders

            oItems = oApp.GetDefaultFolder(olFolderInbox)

            For Each oMail In oItems.Items
                RDOMail = New Redemption.SafeMailItem

                RDOMail.Item = oMail

                Dim sentSub As String = CType(RDOMail, Object).subject
                Dim sentBy As String = Nothing

                If RDOMail.Sender IsNot Nothing Then
                    With RDOMail.Sender
                        sentBy = .Name
                    End With
                End If

                Try

                    ' Subject and sender are compared without regard to case; a message with no
                    ' sender leaves sentBy Nothing, and the resulting error is swallowed so the
                    ' scan moves on.
                    If sentSub.ToLower = "read: " & subject.ToLower And _
                    sentBy.ToLower = sentTo.ToLower Then
                        ' Returns on the first match; the Finally still logs off.
                        Return True
                    End If
                Catch : End Try

                RDOMail = Nothing

            Next

            oFolder = Nothing
            If oApp.LoggedOn Then oApp.Logoff()
            oApp = Nothing

            Return False

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            ' Any error is reported and counted as no receipt found, so ProcessReceipts treats the
            ' entry as still unanswered.
            Return False
        Finally
            If oApp IsNot Nothing AndAlso oApp.LoggedOn Then oApp.Logoff()
        End Try
    End Function

End Class
