Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports galsazo.MarsCommon
Imports galsazo.MarsGlobal
Imports galsazo.clsMarsUI
Imports galsazo.clsMarsData
Imports galsazo.clsMarsScheduler
Partial Public Class frmSingleProp
	Inherits System.Windows.Forms.Form

#Region "Edit report/Package Schedule"
	''' <summary>
	''' Loads one report's schedule from ReportAttr, DestinationAttr, BlankReportAlert,
	''' ScheduleAttr, ReportParameter, DynamicLink, DynamicAttr, ReportSnapshots and CustomSections
	''' into the form's controls, then shows the form modally, so the call does not return until the
	''' dialog closes. Any exception that escapes the inner handlers goes to _ErrorHandle, and the
	''' dialog is then not shown.
	''' </summary>
	Sub EditSchedule(ByVal nReportID As Integer)
		Dim sType As String
		Dim sFile As String
		Dim SQL As String
		Dim oRs As ADODB.Recordset
		Dim sCriteria As String

		Try
			sCriteria = " WHERE  ReportID = " & nReportID

			SQL = "SELECT * FROM ReportAttr " & sCriteria

			oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

			' A null recordset ends the method here, before ShowDialog, so the caller sees no
			' dialog at all.
			If oRs Is Nothing Then Return

			If oRs.EOF = False Then

				txtID.Text = oRs("reportid").Value
				sCache = oRs("cachepath").Value

				' The package and smart IDs are zeroed before LoadAll so that the destination
				' control loads only the destinations of this report ID.
				With UcDest
					.nPackID = 0
					.nSmartID = 0
					.nReportID = CInt(txtID.Text)
					.LoadAll()
				End With

				txtName.Text = oRs("reporttitle").Value
				UcDest.sReportTitle = txtName.Text

				Dim oRsTemp As ADODB.Recordset

				' The folder name is looked up from the report's Parent ID, and the ID itself is
				' kept in txtFolder.Tag for later use.
				oRsTemp = clsMarsData.GetData("SELECT FolderName FROM Folders WHERE FolderID = " & oRs("Parent").Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

				txtFolder.Text = oRsTemp(0).Value
				txtFolder.Tag = oRs("Parent").Value

				oRsTemp.Close()

				oRsTemp = clsMarsData.GetData("SELECT DestinationType FROM DestinationAttr WHERE ReportID = " & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

				Try
					If oRsTemp.EOF = False Then
						sType = oRsTemp(0).Value
					End If

					oRsTemp.Close()

					' The "xxx" placeholder in Label21 is replaced with a word that matches the
					' destination type. When there is no destination row, sType stays unset,
					' ToLower throws, and the empty Catch leaves the label unchanged.
					Select Case sType.ToLower
						Case "email"
							Label21.Text = Label21.Text.Replace("xxx", "email address")
						Case "disk"
							Label21.Text = Label21.Text.Replace("xxx", "directory")
						Case "printer"
							Label21.Text = Label21.Text.Replace("xxx", "printer name")
						Case "ftp"
							Label21.Text = Label21.Text.Replace("xxx", "FTP Server")
					End Select
				Catch : End Try

				Try
					txtDBLoc.Text = oRs("databasepath").Value
					' Each of these four fields is read in order inside one Try, so a failure on
					' one field skips all the fields after it.
					cmbRetry.Text = oRs("retry").Value
					cmbAssumeFail.Text = oRs("assumefail").Value
					txtFormula.Text = IsNull(oRs("selectionformula").Value, "")

				Catch : End Try

				Try
					chkSavedData.Checked = CBool(oRs("usesaveddata").Value)
				Catch
					chkSavedData.Checked = False
				End Try

				Try
					chkAutorefresh.Checked = Convert.ToBoolean(oRs("autorefresh").Value)
				Catch ex As Exception
					chkAutorefresh.Checked = False
				End Try

				'show login details . .

				Try
					With UcLogin
						' Server, database, user and password are read only when uselogin is set.
						' The stored password is passed through _DecryptDBValue before it is
						' shown.
						.chkLogin.Checked = oRs("uselogin").Value

						If .chkLogin.Checked = True Then
							.txtServer.Text = oRs("rptserver").Value
							.txtDatabase.Text = oRs("rptdatabase").Value
							.txtUserID.Text = oRs("rptuserid").Value
							.txtPassword.Text = _DecryptDBValue(oRs("rptpassword").Value)

							.cmbDatabaseType.Text = IsNull(oRs("rptdatabasetype").Value, "")
						End If

					End With
				Catch

				End Try

				'get last refreshed date
				Try
					lblRefresh.Text = "Last Refreshed: " & oRs("lastrefreshed").Value
				Catch ex As Exception
					lblRefresh.Text = "Last Refreshed: [Never]"
				End Try

				'if page dest is stitc then check the CheckBox
				Try
					' The static-destination flag is copied to UcDest as well. On failure only the
					' checkbox is reset, and UcDest keeps its previous value.
					chkStaticDest.Checked = Convert.ToBoolean(oRs("staticdest").Value)
					UcDest.StaticDest = chkStaticDest.Checked
				Catch ex As Exception
					chkStaticDest.Checked = False
				End Try

				'is this a dynamic schedule??

				If IsNull(oRs("dynamic").Value, "0") = "-1" Or IsNull(oRs("dynamic").Value, "0") = "1" Then
					' A stored "-1" (the VB True value) or "1" marks the schedule as dynamic. A
					' null value becomes "0", so the schedule is treated as a normal single
					' report.
					IsDynamic = True
					Me.Text = "Dynamic Schedule Properties - " & txtName.Text
				Else
					IsDynamic = False
					Me.Text = "Single Report Schedule Properties - " & txtName.Text
				End If

				' A null or 0 dynamictasks value selects optAll. Any other value selects optOnce.
				If IsNull(oRs("dynamictasks").Value, 0) = 0 Then
					optAll.Checked = True
				Else
					optOnce.Checked = True
				End If

				UcDest.isDynamic = IsDynamic

				' The text is converted to a number for the comparison. For example, "0" leaves
				' the option unchecked and disables the combo, while "2" checks it.
				If cmbAssumeFail.Text > 0 Then
					chkAssumeFail.Checked = True
				Else
					chkAssumeFail.Checked = False
					cmbAssumeFail.Enabled = False
				End If

				Try
					UcBlank.chkBlankReport.Checked = Convert.ToBoolean(oRs("checkblank").Value)
				Catch : End Try
			End If

			Try
				' The cached report file is opened whether or not a ReportAttr row was found. The
				' result is stored in greportItem and is later handed to UcBurst and UcDest.
				sFile = oRs("cachepath").Value

				oRpt = oApp.OpenReport(sFile)
				MarsGlobal.greportItem = oRpt

				If IsDynamic = False Then
					Dim rptO As New clsMarsReport

					' Saved parameter values are applied to the opened report only for non-dynamic
					' schedules.
					rptO.SetReportParameters(oRpt, txtID.Text)
				End If
			Catch ex As Exception

				' A missing-file or invalid-directory error gets a message that asks the user to
				' refresh the schedule or reselect the source. All other errors are reported with
				' their raw message. In both cases loading continues.
				If ex.Message.ToLower.IndexOf("invalid directory") > -1 Or ex.Message.ToLower.IndexOf("file not found") > -1 Then
					Dim sMsg As String

					sMsg = Me.txtName.Text & vbCrLf & _
					"The cached report file or the source file is missing." & _
					"Please refresh the schedule or reselect the source report and then refresh the schedule."

					_ErrorHandle(sMsg, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please check that the specified report source exists and then refresh the schedule", False)

				Else
					_ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
				End If

			End Try

			Dim nBursting As Integer

			Try
				nBursting = IsNull(oRs("bursting").Value, 0)
			Catch ex As Exception
				nBursting = 0
			End Try

			' A bursting schedule replaces the destination control with UcBurst and hides tab 9.
			' UcBurst needs oRpt and the report ID before LoadAll and GetGroupValues run.
			If nBursting = 1 Then
				IsBursting = True
				UcBurst.oRpt = oRpt
				UcBurst.nReportID = CInt(txtID.Text)
				UcBurst.LoadAll()
				UcBurst.Visible = True
				UcDest.Visible = False
				Me.Text = "Bursting Schedule Properties - " & txtName.Text

				tabProperties.Tabs.Item(9).Visible = False

				UcBurst.GetGroupValues()
			End If

			oRs.Close()

			' Alert details are read only when checkblank was set. The Select maps the stored type
			' text to one of the three option buttons, and an unrecognised type leaves all three
			' unchanged.
			If UcBlank.chkBlankReport.Checked = True Then
				oRs = clsMarsData.GetData("SELECT * FROM BlankReportAlert " & sCriteria, ADODB.CursorTypeEnum.adOpenForwardOnly)

				Try

					If oRs.EOF = False Then
						With UcBlank
							.txtAlertTo.Text = oRs("to").Value
							.txtBlankMsg.Text = oRs("msg").Value
							.txtSubject.Text = IsNull(oRs("subject").Value, "")

							Select Case oRs("type").Value
								Case "Alert"
									.optAlert.Checked = True
								Case "AlertandReport"
									.optAlertandReport.Checked = True
								Case "Ignore"
									.optIgnore.Checked = True
							End Select
						End With
					End If

					oRs.Close()
				Catch ex As Exception
					_ErrorHandle(ex.Message, Err.Number, "frmSingleProp.EditSchedule", _GetLineNumber(ex.StackTrace), "", False)
				End Try
			End If

			SQL = "SELECT * FROM ScheduleAttr " & sCriteria

			oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

			If oRs Is Nothing Then Return

			If oRs.EOF = False Then
				' ScheduleID is stored on the form and is also given to oTask and ucUpdate. oTask
				' must have its ID before LoadTasks runs.
				ScheduleID = CInt(oRs("scheduleid").Value)

				' The frequency text picks one option button. Only "custom" also reads a calendar
				' name.
				Select Case oRs("frequency").Value.ToLower
					Case "daily"
						ucUpdate.optDaily.Checked = True
					Case "weekly"
						ucUpdate.optWeekly.Checked = True
					Case "week-daily"
						ucUpdate.optWeekDaily.Checked = True
					Case "monthly"
						ucUpdate.optMonthly.Checked = True
					Case "yearly"
						ucUpdate.optYearly.Checked = True
					Case "custom"
						ucUpdate.optCustom.Checked = True
						ucUpdate.cmbCustom.Text = IsNull(oRs("calendarname").Value, "")
					Case "none"
						ucUpdate.optNone.Checked = True
				End Select

				Try
					' Only a status of 1 counts as active. A read failure defaults the schedule to
					' active.
					If oRs("status").Value = 1 Then
						ucUpdate.chkStatus.Checked = True
					Else
						ucUpdate.chkStatus.Checked = False
					End If
				Catch ex As Exception
					'Set schedules to active by default
					ucUpdate.chkStatus.Checked = True
				End Try

				oTask.ScheduleID = CInt(oRs("scheduleid").Value)

				ucUpdate.ScheduleID = CInt(oRs("scheduleid").Value)

				oTask.LoadTasks()

				Try
					Dim Year As Date = CDate(oRs("enddate").Value)

					' An end date in year 3004 or later is treated as "no end date". The end-date
					' picker is disabled and chkNoEnd is checked.
					If Year.Year >= 3004 Then
						ucUpdate.EndDate.Enabled = False
						ucUpdate.chkNoEnd.Checked = True
					End If
				Catch : End Try

				Try
					' A null repeatuntil value falls back to the current time.
					ucUpdate.RepeatUntil.Value = CDate(IsNull(oRs("repeatuntil").Value, Now))
				Catch

				End Try

				ucUpdate.NextRun.Value = CDate(oRs("nextrun").Value)
				ucUpdate.EndDate.Value = CDate(oRs("enddate").Value)
				' The stored start time is joined to today's date only so that it can be parsed.
				' Only the time part is meaningful here.
				ucUpdate.RunAt.Value = Convert.ToDateTime(DateTime.Now.Date & " " & oRs("starttime").Value)
				ucUpdate.NextRunTime.Value = CDate(oRs("nextrun").Value)
				ucUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
				ucUpdate.cmbRpt.Text = oRs("repeatinterval").Value
				ucUpdate.StartDate.Value = CDate(ConDate(CDate(oRs("startdate").Value)))

				ucUpdate.cmbException.Text = IsNull(oRs("exceptioncalendar").Value, "")

				Try
					ucUpdate.chkException.Checked = Convert.ToBoolean(oRs("useexception").Value)
				Catch
					ucUpdate.chkException.Checked = False
				End Try
			End If

			' When no repeat interval was loaded, a default of 0.25 is used.
			If ucUpdate.cmbRpt.Text = "" Then ucUpdate.cmbRpt.Text = 0.25

			' Description and keyword are read after the EOF check, from the same ScheduleAttr
			' recordset.
			txtDesc.Text = IsNull(oRs("description").Value, "")
			txtKeyWord.Text = IsNull(oRs("keyword").Value, "")

			oRs.Close()

			SQL = "SELECT * FROM ReportParameter WHERE ReportID = " & nReportID

			oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

			Try
				While oRs.EOF = False
					With lsvParameters
						' Each parameter row becomes a list item: the name as the text, the type
						' in Tag and the value as the first subitem. The dynamic key combo below
						' is filled from this list, so this loop must run first.
						Dim oItem As New ListViewItem

						oItem.Text = oRs("parname").Value
						oItem.Tag = oRs("partype").Value

						oItem.SubItems.Add(oRs("parvalue").Value)

						.Items.Add(oItem)
					End With

					oRs.MoveNext()
				End While

				oRs.Close()
			Catch ex As Exception

			End Try

			'show schedule specific stuff

			If IsDynamic = True Then

				' Dynamic schedules show tab 8 and hide tab 9. Saved data and the test button are
				' disabled.
				grpDynamicTasks.Enabled = True

				tabProperties.Tabs.Item(8).Visible = True
				tabProperties.Tabs.Item(9).Visible = False

				chkSavedData.Enabled = False
				cmdTestRpt.Enabled = False

				SQL = "SELECT * FROM DynamicLink WHERE ReportID =" & nReportID

				oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

				If oRs Is Nothing = False Then
					If oRs.EOF = False Then

						With UcDSN
							' constring holds three values separated by "|": DSN, user ID and
							' password. For example, "Sales|sa|pw" fills the three fields, and
							' gsCon is rebuilt from them.
							.cmbDSN.Text = Convert.ToString(oRs("constring").Value).Split("|")(0)
							.txtUserID.Text = Convert.ToString(oRs("constring").Value).Split("|")(1)
							.txtPassword.Text = Convert.ToString(oRs("constring").Value).Split("|")(2)
							gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
						End With

						' keycolumn has the form "table.column". For example, "Orders.CustID"
						' gives table "Orders" and column "CustID".
						cmbTable.Text = Convert.ToString(oRs("keycolumn").Value).Split(".")(0)
						cmbColumn.Text = Convert.ToString(oRs("keycolumn").Value).Split(".")(1)

						Dim sValueTable As String = IsNull(oRs("valuecolumn").Value, "")
						Dim sValueTableName As String = ""

						Try
							sValueTableName = sValueTable.Split(".")(0)
						Catch ex As Exception
							sValueTableName = cmbTable.Text
						End Try

						' When the value column belongs to the key table, only its column part is
						' shown. For example, "Orders.Email" shows "Email", while
						' "Customers.Email" or an empty value shows "<Advanced>".
						If sValueTableName = cmbTable.Text Then

							Try
								cmbValue.Text = Convert.ToString(oRs("valuecolumn").Value).Split(".")(1)
							Catch
								cmbValue.Text = Convert.ToString(oRs("valuecolumn").Value)
							End Try
						Else
							cmbValue.Text = "<Advanced>"
						End If

						' gTables(0) always gets the key table. gTables(1) is set only when table2
						' is not empty.
						gTables(0) = cmbTable.Text

						If IsNull(oRs("table2").Value, "").Length > 0 Then
							gTables(1) = oRs("table2").Value
						End If

					End If

					oRs.Close()

					oRs = clsMarsData.GetData("SELECT KeyParameter FROM DynamicAttr WHERE ReportID = " & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

					For Each item As ListViewItem In lsvParameters.Items
						cmbKey.Items.Add(item.Text)
					Next

					If oRs Is Nothing = False Then
						If oRs.EOF = False Then
							' The key parameter is taken from DynamicAttr. The matching
							' parameter's value then chooses the mode below.
							cmbKey.Text = oRs("keyparameter").Value
						End If

						oRs.Close()
					End If

					For Each item As ListViewItem In lsvParameters.Items
						If item.Text = cmbKey.Text Then
							Try
								' A value wrapped in square brackets, such as "[CustID]", selects
								' optDynamic. Any other value, or a missing subitem, selects
								' optStatic.
								If item.SubItems(1).Text.StartsWith("[") And item.SubItems(1).Text.EndsWith("]") Then
									optDynamic.Checked = True
								Else
									optStatic.Checked = True
								End If
							Catch
								optStatic.Checked = True
							End Try
						End If
					Next
				End If
			End If

			oRs = clsMarsData.GetData("SELECT * FROM ReportSnapshots WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

			Try
				If oRs.EOF = False Then
					chkSnapshots.Checked = True
					' The presence of any snapshot row turns snapshots on, with keepsnap as the
					' number of snapshots to keep.
					txtSnapshots.Value = CDec(oRs("keepsnap").Value)
				End If

				oRs.Close()
			Catch : End Try

			' Sections are read in SectionNo order. The list is cleared only when at least one row
			' exists, and each item's checked state is the inverse of its suppress flag.
			SQL = "SELECT * FROM CustomSections WHERE ReportID =" & nReportID & " ORDER BY SectionNo"

			oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

			Try
				If oRs.EOF = False Then
					chkBursting.Checked = True

					lsvSections.Items.Clear()
				End If

				While oRs.EOF = False
					With lsvSections
						Dim oItem As ListViewItem

						oItem = .Items.Add("Section" & oRs("sectionno").Value)
						oItem.Checked = Not Convert.ToBoolean(oRs("suppress").Value)
					End With

					oRs.MoveNext()
				End While

				oRs.Close()
			Catch
			End Try

			UcDest.oRpt = oRpt

			' IsLoaded is set only after every schedule control has been filled, just before the
			' dialog is shown.
			ucUpdate.IsLoaded = True

			Try
				Me.ShowDialog()
			Catch ex As Exception
				_ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
			End Try
		Catch ex As Exception
			_ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
		End Try
	End Sub
#End Region

End Class
