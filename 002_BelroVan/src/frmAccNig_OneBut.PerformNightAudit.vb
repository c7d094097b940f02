' Runs the property's night audit as one resumable sequence on a Windows form. The sequence covers
' backups, group check-in, room and tax posting, statistics, date rollover, ledger balances, card
' settlement and authorizations, archiving, channel-interface syncs, country exports, a final
' backup, and post-audit mailings and reporting. Each status-guarded step compares the audit
' status read at the start with its own AuditStatus value, and records that value through
' SetAuditStatus when it ends, so a rerun after an interruption skips steps already recorded.
' Failures inside a step are logged and appended to one warning text, which a dialog shows near
' the end. An exception with no local handler ends the run through the outer handler, and Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Autofac
Imports ElectronicLocks.Common
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.NightAudit
Imports BelroVan.Container
Imports BelroVan.Data
Imports BelroVan.Data.Accounting.Italy
Imports BelroVan.Data.Common
Imports BelroVan.Data.DbTables
Imports BelroVan.Data.Mapper
Imports BelroVan.Reporting.Italy
Imports BelroVan.Reporting.Sweden
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Guest
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice
Imports BelroVan.Shared.Contracts.Models.TouristTax
Imports BelroVan.Shared.Services.Italy.BusinessIntelligence

Partial Public Class frmAccNig_OneBut
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Takes no input: the audit date and how far the audit has progressed both come from the
	''' stored audit status. Once past the confirmation prompt, the method owns the form for its
	''' whole run. Its Finally block restores the cursor, raises the child-form event with the index
	''' chosen below, clears the global running flag and closes the form.
	''' </summary>
	Private Sub PerformNightAudit()
		Dim e As New MDIChildEventArgs
		Dim dtr As DataRow
		Dim dtResPymts As DataTable
		Dim iCCMethodID As Integer
		' Done caption put back on each step's label once that step has finished or been skipped,
		' so on a resumed run the skipped steps show as already done.
		Dim strTitle As String = m_sMsg_Done

		Dim dtPostRoom As DataTable
		Dim drPostRoom As DataRow

		Dim drSubFol As DataRow
		Dim dteAuditDate As Date
		Dim dteCreateDate As Date
		Dim sPath As String
		Dim arrRptData As ArrayList

		' Warning text built up by every step that fails softly. Each entry is a caption followed
		' by the exception message on a tab-indented line. When it is empty at the end, the
		' success dialog is shown instead of the warning report.
		Dim sErrMsg As String = ""

		Dim status As AuditStatus
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Reads the stored audit state. The date it reports is replaced right after by
		' GetAuditDate, so only the status and create date from this call matter. The status is
		' not read again until the audit has finished, so every guarded step below compares
		' against this one snapshot.
		NightAudit.GetAuditStatus(dteAuditDate, status, dteCreateDate)
		dteAuditDate = NightAudit.GetAuditDate
		' A status at or past Closing1_Complete means an earlier run got at least through the
		' initial backup. The prompt defaults to No, so pressing Enter cancels. Yes resumes from
		' the first step not yet recorded.
		If status >= AuditStatus.Closing1_Complete Then
			If MsgBox(m_sMsg_Night_Audit_One_Button_is & vbNewLine &
					  m_sMsg_Proceeding_now_may_cause & vbNewLine &
					  m_sMsg_Continue,
					  MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo,
					  m_sMsg_Night_Audit_Confirmation) <> MsgBoxResult.Yes Then
				' This exit happens before the Try block, so the Finally below does not run: the
				' running flag is never set, and this method does not close the form.
				btnCancel_Click(Me, New System.EventArgs())
				Exit Sub
			End If
		End If

		' Every bar starts at zero with a step of one before any work, so a resumed run starts
		' from empty bars. Each step sets its own maximum later.
		prgPostRoomTax.Minimum = 0
		prgPostRoomTax.Value = 0
		prgPostRoomTax.Step = 1

		prgUpdMrktgDb.Minimum = 0
		prgUpdMrktgDb.Step = 1
		prgUpdMrktgDb.Value = 0

		prgUpdStats.Minimum = 0
		prgUpdStats.Step = 1
		prgUpdStats.Value = 0

		prgOccSnap.Minimum = 0
		prgOccSnap.Step = 1
		prgOccSnap.Value = 0

		prgRollOverDate.Minimum = 0
		prgRollOverDate.Step = 1
		prgRollOverDate.Value = 0

		prgUpdGuestLedger.Minimum = 0
		prgUpdGuestLedger.Step = 1
		prgUpdGuestLedger.Value = 0

		prgUpdAcctTotals.Minimum = 0
		prgUpdAcctTotals.Step = 1
		prgUpdAcctTotals.Value = 0

		prgCCTrans.Minimum = 0
		prgCCTrans.Step = 1
		prgCCTrans.Value = 0

		prgVerifyMatrix.Minimum = 0
		prgVerifyMatrix.Step = 1
		prgVerifyMatrix.Value = 0

		prgArchiveData.Minimum = 0
		prgArchiveData.Step = 1
		prgArchiveData.Value = 0

		prgUpdNightCnt.Minimum = 0
		prgUpdNightCnt.Step = 1
		prgUpdNightCnt.Value = 0

		Try
			' Set inside the Try so that the Finally block clears it on every path, including a
			' throw through to the outer handler.
			gbolIsNightAuditRunning = True

			If status < AuditStatus.Closing1_Complete Then
				'initialize progress bar
				prgPostRoomTax.Value = 0
				' The maximum is 2, but at most one step is taken in this block. The bar is forced
				' to its maximum right after the block.
				prgPostRoomTax.Maximum = 2
				lblPostRoom.Text = m_sMsg_Backing_Up_Database & " ..."
				Refresh()

				Try
					If Not VM_App.bTrainingMode Then
						' The three-letter weekday in the name gives one pre-audit backup name per
						' weekday, so the names repeat each week. In training mode no backup is
						' made, yet the step is still recorded as done.
						sPath = VM_BackupDir() & "VM_" & Format(AccountingTimeStamp(), "ddd") & "_Pre.dbk"
						NightAudit.BackupDatabase(sPath, True, True)
						'update progress bar
						prgPostRoomTax.PerformStep()
					End If
				Catch ex As Exception
					' A failed backup does not stop the audit. It is logged, added to the warnings
					' and mailed as a backup alert, and the step is then recorded as complete
					' anyway.
					LogError(ex)
					sErrMsg &=
					  m_sMsg_Initial_Backup_Failed_War & vbNewLine &
					  vbTab & ex.Message & vbNewLine
					Call NightAudit.mailforNightAuditProblem(
						m_sMsg_Primary_Pre_Night_Audit_B & " " & dteAuditDate.ToString(VM_Date.VM_DateInfo.dtDateFormat) & "!",
						NightAudit.NAAlert.BackupDbWarning)
				End Try

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.Closing1_Complete)
			End If
			lblPostRoom.Text = strTitle
			prgPostRoomTax.Value = prgPostRoomTax.Maximum
			Refresh()

			' Checks in groups not yet in house for the audit date. The status is recorded after
			' the Catch, so if one group throws, the remaining groups and the final save are
			' skipped and a rerun does not come back to this step.
			If status < AuditStatus.GroupsCheckedIn Then
				prgPostRoomTax.Value = 0
				lblPostRoom.Text = m_sMsg_Checking_in_Groups & " ... "
				Refresh()
				Try
					Dim dtGrps As DataTable = NightAudit.GetGroupsNotIn(dteAuditDate)
					' One step per group plus one for the final save. For example, three groups
					' give a maximum of 4.
					prgPostRoomTax.Maximum = dtGrps.Rows.Count + 1
					prgPostRoomTax.Value = 0
					prgPostRoomTax.Refresh()

					For Each drGrp As DataRow In dtGrps.Rows
						Dim iDefaultBillFolio As Integer = 0
						Dim dtSubFolios As DataTable = Reservation.GetGroupSubFolios(CInt(drGrp("GroupID")))

						For Each drSubFol In dtSubFolios.Rows
							' A sub-folio with no status, a room-convert status or a
							' confirmed-not-in status becomes checked in; any other status stays
							' as it is. The sub-folio changes are saved right after this inner
							' loop.
							If IsDBNull(drSubFol("ResStatusID")) OrElse CInt(drSubFol("ResStatusID")) = ReservationStatus.RoomConvert OrElse CInt(drSubFol("ResStatusID")) = ReservationStatus.ConfirmedNotIn Then drSubFol("ResStatusID") = ReservationStatus.CheckedIn
							' The first sub-folio whose folio number is A becomes the default
							' billing folio, and Option Compare Text lets a lowercase a match too.
							' A value of zero means none was found, which skips the
							' advance-deposit transfer below.
							If iDefaultBillFolio = 0 AndAlso drSubFol("FolioNumber") = "A" Then iDefaultBillFolio = CInt(drSubFol("GroupSubFolioID"))
						Next
						Call Reservation.UpdateDataTable(dtSubFolios)

						If CInt(drGrp("ResStatusID")) <> ReservationStatus.CheckedIn Then drGrp("ResStatusID") = ReservationStatus.CheckedIn
						' Advance deposits move to the default billing folio only when one was
						' found. The sub-folio save runs before this, so the checked-in states are
						' already stored when the transfer happens.
						If iDefaultBillFolio <> 0 Then Call CreditCard.XferAdvDeps(iDefaultBillFolio, 2, dteAuditDate, VM_EmpLogIn.EmployeeID)
						prgPostRoomTax.PerformStep()
					Next
					' All group rows changed in the loop are saved in one call. A throw inside the
					' loop skips this save, and the status is still recorded after the Catch.
					Call Reservation.UpdateDataTable(dtGrps)
					prgPostRoomTax.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_CheckIn_Groups_Warning & ": " & ex.Message & vbNewLine
				End Try
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.GroupsCheckedIn)
			End If
			lblPostRoom.Text = strTitle
			prgPostRoomTax.Value = prgPostRoomTax.Maximum
			Refresh()

			If status < AuditStatus.RoomsAndTaxesPosted Then
				prgPostRoomTax.Value = 0
				lblPostRoom.Text = m_sMsg_Posting_Room_and_Tax & " ... "
				Refresh()

				Try
					' Has its own handler, so a failure here does not stop room and tax posting.
					NightAudit.UpdateEarlyCheckOutsStayingOn()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= "UpdateEarlyCheckOutsStayingOn() Warning!" & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				dtPostRoom = NightAudit.GetPostRooms
				' Created only for Italian sites that have at least one room to post, and then
				' shared by every PostRoomAndTax call in the loop. Elsewhere Nothing is passed.
				Dim touristTaxCalculator As TouristTaxCalculator = Nothing
				If Globals.Country.IsItalyLocal() AndAlso dtPostRoom.Rows.Count > 0 Then
					touristTaxCalculator = New TouristTaxCalculator()
				End If

				' One step per reservation plus the trailing step below. With 10 rooms to post,
				' the maximum is 11.
				prgPostRoomTax.Maximum = dtPostRoom.Rows.Count + 1

				For Each drPostRoom In dtPostRoom.Rows
					With drPostRoom
						' Posting and marking the room dirty have separate handlers. A room is
						' still marked dirty when its posting fails, and one bad reservation never
						' stops the rest.
						Try
							Cashiering.PostRoomAndTax(CInt(.Item("ResID")), VM_EmpLogIn.EmployeeID, True, True, touristTaxCalculator)
						Catch ex As Exception
							LogError(ex)
							sErrMsg &= m_sMsg_Post_RmTax_Extras_ResID & ": " & CStr(.Item("ResID")) & " " & _
							  m_sMsg_Warning & "!" & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
						Try
							Cashiering.SetRoomDirty(CInt(.Item("ResID")))
						Catch ex As Exception
							LogError(ex)
							sErrMsg &= "SetRoomDirty ResID: " & CStr(.Item("ResID")) & " " & m_sMsg_Warning & "!" & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
						prgPostRoomTax.PerformStep()
					End With
				Next
				prgPostRoomTax.PerformStep()

				'post groups scheduled to be posted
				dtPostRoom = NightAudit.GetPostGroups
				' Scheduled group postings use exactly the row count as the maximum, and a step is
				' taken only on success. Failed groups therefore leave the bar short until it is
				' filled after the block.
				If dtPostRoom.Rows.Count > 0 Then
					lblPostRoom.Text = m_sMsg_Posting_Group_Scheduled_C & " ... "
					prgPostRoomTax.Value = 0
					prgPostRoomTax.Maximum = dtPostRoom.Rows.Count
					Refresh()
					For Each drPostRoom In dtPostRoom.Rows
						With drPostRoom
							Try
								Cashiering.PostGroups(CInt(.Item("GroupID")), VM_EmpLogIn.EmployeeID)
								prgPostRoomTax.PerformStep()
							Catch ex As Exception
								LogError(ex)
								sErrMsg &= m_sMsg_Post_Group_Warning & ": " & ex.Message & vbNewLine
							End Try
						End With
					Next
				End If
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.RoomsAndTaxesPosted)
			End If
			lblPostRoom.Text = strTitle
			prgPostRoomTax.Value = prgPostRoomTax.Maximum
			Refresh()

			If status < AuditStatus.CancelationNumbers Then
				' Banquet charges post only when catering is licensed, but the step status is
				' recorded either way. PostBanquetCharges reports soft problems through a
				' non-empty returned string, which goes into the warnings as it stands, while an
				' exception goes through the Catch.
				If Catering.IsLicensed Then
					lblUpdNightCntProgress.Text = m_sMsg_Post_Banquet_Charges & " ... "
					prgUpdNightCnt.Value = 0
					prgUpdNightCnt.Maximum = 2
					prgUpdNightCnt.Refresh()

					Try
						prgUpdNightCnt.PerformStep()
						Dim jResult = Catering.PostBanquetCharges(dteAuditDate)
						If jResult <> String.Empty Then
							sErrMsg &= m_sMsg_Post_Banquet_Charges_Warn & vbNewLine & vbTab & jResult & vbCrLf
						End If
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Post_Banquet_Charges_Warn & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
					prgUpdNightCnt.PerformStep()
				End If

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.CancelationNumbers)
			Else ' progressbar
				prgUpdNightCnt.Value = prgArchiveData.Maximum
			End If

			lblUpdNightCntProgress.Text = strTitle
			Refresh()

			' Update the Initial Charges (Authorizations)
			If status < AuditStatus.InitialCharges_Complete Then
				' Card steps need a card licence and are skipped for tokenize-only keys. Only the
				' first parameter row's authtype is read. Initial charges are created only for
				' types 3 and 4, and the flag passed is whether the type is 3.
				If CreditCard.IsCCLicensed AndAlso Not LicenseKey.TokenizeOnly Then
					dtResPymts = CreditCard.GetCCParms()

					If dtResPymts.Rows.Count > 0 Then
						iCCMethodID = CInt(dtResPymts.Rows(0)("authtype"))
						If iCCMethodID = 3 OrElse iCCMethodID = 4 Then
							lblMarketing.Text = m_sMsg_Creating_the_Initial_Char & " ..."
							Refresh()
							Try
								CreditCard.GetInitialCharges(iCCMethodID = 3, New ProgressBarProxy(prgUpdMrktgDb))
							Catch ex As Exception
								LogError(ex)
								sErrMsg &= "GetInitialCharges() Warning: " & ex.Message & vbNewLine
							End Try
						End If
					End If
				End If
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.InitialCharges_Complete)
			End If

			' The ten statistics updates run in a fixed order with no handler of their own. An
			' exception here goes to the outer Catch and ends the whole audit with
			' AccountingCodeTotals unrecorded, so a rerun repeats all ten from the first. The
			' maximum of 10 matches the ten PerformStep calls.
			If status < AuditStatus.AccountingCodeTotals Then
				prgUpdMrktgDb.Value = 0
				prgUpdMrktgDb.Maximum = 10
				Refresh()

				lblMarketing.Text = m_sMsg_Updating_Night_Audit_Room & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateNightAuditRoomTax()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Referral_Totals & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateSalesReferralTotals()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Market_Segment_T & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateSalesMarketSegmentTotals()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Reason_For_Stay & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateSalesReasonForStayTotals()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Room_Type_Statis & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateRoomTypeStatistics()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Discount_Totals & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateDiscountTotals()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Source_Totals & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateSalesSourceTotals()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_City_Ledger_Stat & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateCLStatistics()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Travel_Agent_Sta & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateTravelAgentStatistics()
				prgUpdMrktgDb.PerformStep()

				lblMarketing.Text = m_sMsg_Updating_Owner_Statistics & " ..."
				lblMarketing.Refresh()
				NightAudit.UpdateOwnerStatistics()
				prgUpdMrktgDb.PerformStep()

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.AccountingCodeTotals)
			Else ' progressbar
				prgUpdMrktgDb.Value = prgUpdMrktgDb.Maximum
			End If
			lblMarketing.Text = strTitle
			Refresh()

			' Like the block above, these single-call steps have no local handler. A failure ends
			' the audit, and the step runs again on the next attempt.
			If status < AuditStatus.Crossroads Then
				prgUpdStats.Maximum = 2
				prgUpdStats.PerformStep()
				NightAudit.UpdateNAStatistics()
				prgUpdStats.PerformStep()
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.Crossroads)
			Else ' progressbar
				prgUpdStats.Value = prgUpdStats.Maximum
			End If
			lblUpdateStats.Text = strTitle
			Refresh()

			If status < AuditStatus.NAStatistics_Complete Then
				prgOccSnap.Maximum = 2
				prgOccSnap.PerformStep()
				NightAudit.UpdateOccupancySnapshot()
				prgOccSnap.PerformStep()
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.NAStatistics_Complete)
			Else ' progressbar
				prgOccSnap.Value = prgOccSnap.Maximum
			End If
			lblOccSnapShot.Text = strTitle
			Refresh()

			If status < AuditStatus.OccSnapShot_Complete Then
				' Totals are updated one accounting code at a time, each with its own handler, so
				' a failing code is logged and the rest continue. With no codes, the bar is filled
				' directly and the step is still recorded.
				dtPostRoom = NightAudit.GetAcctCodesForTotals(dteAuditDate)
				If dtPostRoom.Rows.Count > 0 Then
					prgUpdAcctTotals.Value = 0
					prgUpdAcctTotals.Maximum = dtPostRoom.Rows.Count
					prgUpdAcctTotals.Refresh()
					For Each dtr In dtPostRoom.Rows
						Try
							NightAudit.UpdateAccountingCodeTotals(CInt(dtr("AcctCodeID")))
						Catch ex As Exception
							LogError(ex)
							sErrMsg &= "UpdateAccountingCodeTotals(" & CStr(dtr("AcctCodeID")) & ") " & m_sMsg_Warning & "!" & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
						prgUpdAcctTotals.PerformStep()
					Next
				Else ' progress bar
					prgUpdAcctTotals.Value = prgUpdAcctTotals.Maximum
				End If
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.OccSnapShot_Complete)
			Else ' progressbar
				prgUpdAcctTotals.Value = prgUpdAcctTotals.Maximum
			End If
			lblUpdAcctTotals.Text = strTitle
			Refresh()


			' Year-end reports are not tied to an audit status, so a rerun on the last day of the
			' year produces them again. They are skipped in training mode.
			Try
				If NightAudit.IsLastDayOfYear AndAlso Not VM_App.bTrainingMode Then
					Dim oNightAditRep As clAuditReports = New clAuditReports()
					Dim sWhrStr As String
					Dim idtr As DataRow
					Dim dtSecEmpAudtRep As DataTable
					Dim MktSegExt As String = ".doc"
					Dim MktSegFormatID As Integer = 1

					Dim ReasonForStayExt As String = ".doc"
					Dim ReasonForStayFormatID As Integer = 1

					Dim ReferralsExt As String = ".doc"
					Dim ReferralsFormatID As Integer = 1


					' Reads the logged-in employee's format choices for report IDs 7, 8 and 9. The
					' Select below applies these to the market segment, reason-for-stay and
					' referral exports, in that order.
					sWhrStr = "Where EmployeeID = " + VM_EmpLogIn.EmployeeID.ToString + " AND ReportID In (7,8,9)"
					dtSecEmpAudtRep = Globals.Tables.SecEmpAuditRepPref(sWhrStr)

					For Each idtr In dtSecEmpAudtRep.Rows
						' With no row or a null FormatID, a report keeps format 1 and the .doc
						' extension. FormatID 0, 1 and 2 give .pdf, .doc and .xls. Any other value
						' is still used as the report format, while the extension keeps its
						' earlier value.
						Select Case CInt(idtr("ReportID"))
							Case 7
								If Not (IsDBNull(idtr("FormatID"))) Then
									MktSegFormatID = idtr("FormatID")
									Select Case MktSegFormatID
										Case 0
											MktSegExt = ".pdf"
										Case 1
											MktSegExt = ".doc"
										Case 2
											MktSegExt = ".xls"
									End Select
								End If
							Case 8
								If Not (IsDBNull(idtr("FormatID"))) Then
									ReasonForStayFormatID = idtr("FormatID")
									Select Case ReasonForStayFormatID
										Case 0
											ReasonForStayExt = ".pdf"
										Case 1
											ReasonForStayExt = ".doc"
										Case 2
											ReasonForStayExt = ".xls"
									End Select
								End If
							Case 9
								If Not (IsDBNull(idtr("FormatID"))) Then
									ReferralsFormatID = idtr("FormatID")
									Select Case ReferralsFormatID
										Case 0
											ReferralsExt = ".pdf"
										Case 1
											ReferralsExt = ".doc"
										Case 2
											ReferralsExt = ".xls"
									End Select
								End If
						End Select
					Next


					' All three exports go to the Reports folder under the share path, for the
					' current accounting date. A file name is the report prefix, then the date as
					' MMddyyyy, then the chosen extension. For example, format 0 gives MktSeg,
					' eight date digits and .pdf.
					oNightAditRep.ExportDirectory = Utility.VM_SharePath() & "Reports\"
					oNightAditRep.ReportDate = AccountingTimeStamp.Date
					oNightAditRep.ExportFileName = "MktSeg" & Format(AccountingTimeStamp(), "MMddyyyy") & MktSegExt
					oNightAditRep.ReportFormat = MktSegFormatID
					oNightAditRep.PrintMarketSegment()


					oNightAditRep.ExportFileName = "ReasonForStay" & Format(AccountingTimeStamp(), "MMddyyyy") & ReasonForStayExt
					oNightAditRep.ReportFormat = ReasonForStayFormatID
					oNightAditRep.PrintReasonForStay()


					oNightAditRep.ExportFileName = "Referrals" & Format(AccountingTimeStamp(), "MMddyyyy") & ReferralsExt
					oNightAditRep.ReportFormat = ReferralsFormatID
					oNightAditRep.PrintReferralMethod()

					Try
						' The four end-of-year reports share one handler, so a failure in one
						' skips the ones after it.
						oNightAditRep.Print_4_EOY_Reports("SOURCE")

						oNightAditRep.Print_4_EOY_Reports("TRAVELAGENT")

						oNightAditRep.Print_4_EOY_Reports("CITYLEDGER")

						oNightAditRep.Print_4_EOY_Reports("DISCOUNTCODE")
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Reports_Archive_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try

					oNightAditRep = Nothing

					' Italian invoice and receipt numbering is reset only inside this
					' last-day-of-year branch. A failure here is added to the warnings but not
					' logged.
					If Globals.Country.IsItalyLocal() Then
						Try

							Dim invoiceReceiptRepository As New InvoiceReceiptRepository()
							invoiceReceiptRepository.ResetInvoiceReceiptNumbers()

						Catch ex As Exception
							sErrMsg &= m_sMsg_Italy_Invoice_Receipt_reset_failed & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
					End If

				End If
			Catch ex As Exception
				LogError(ex)
				sErrMsg &= m_sMsg_Reports_Archive_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
			End Try

			' The date rollover runs after every step that works on the audited day's totals. From
			' here on, card settlement, the Italian and other exports, and the final backup names
			' refer to the audited day as AccountingTimeStamp minus one day.
			If status < AuditStatus.TotalsUpdated_Complete Then
				prgRollOverDate.Value = 0
				prgRollOverDate.Maximum = 2
				prgRollOverDate.Refresh()
				prgRollOverDate.PerformStep()
				NightAudit.RolloverAuditDate()
				prgRollOverDate.PerformStep()
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.TotalsUpdated_Complete)
			Else ' progress bar
				prgRollOverDate.Value = prgRollOverDate.Maximum
			End If
			lblRollOver.Text = strTitle
			Refresh()

			'convert foriegn currencies into local funds before doing the guest ledger balance
			If VM_TW.ConvertCurrency AndAlso VM_TW.CurrencyFactor <> 0 AndAlso VM_TW.CurrencyFactor <> 1 Then
				If status < AuditStatus.PartialGuestLedgerSwept Then
					prgUpdGuestLedger.Value = 0
					prgUpdGuestLedger.Maximum = 2
					prgUpdGuestLedger.Refresh()
					lblBalances.Text = m_sMsg_Converting_Currencies & " ..."
					lblBalances.Refresh()
					prgUpdGuestLedger.PerformStep()
					NightAudit.ConvertCurrencies()
					prgUpdGuestLedger.PerformStep()
					NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.PartialGuestLedgerSwept)
				Else ' progress bar
					prgUpdGuestLedger.Value = prgRollOverDate.Maximum
				End If
				lblBalances.Text = strTitle
				Refresh()
			End If

			' The guest ledger balance is computed first, then the city ledger control, then the
			' city ledger balance. Three steps run against a maximum of 4, and the bar is filled
			' after the block. There is no local handler, so a throw here ends the audit with this
			' step unrecorded.
			If status < AuditStatus.FullGuestLedgerSwept Then
				prgUpdGuestLedger.Value = 0
				prgUpdGuestLedger.Maximum = 4
				prgUpdGuestLedger.Refresh()

				lblBalances.Text = m_sMsg_Updating_Guest_Ledger_Bal & " ..."
				lblBalances.Refresh()
				NightAudit.UpdateGuestLedgerBalance()
				prgUpdGuestLedger.PerformStep()

				lblBalances.Text = m_sMsg_Updating_City_Ledger_Cont & " ..."
				lblBalances.Refresh()
				NightAudit.UpdateCityLedgerControl()
				prgUpdGuestLedger.PerformStep()

				lblBalances.Text = m_sMsg_Updating_City_Ledger_Bala & " ..."
				lblBalances.Refresh()
				NightAudit.UpdateCityLedgerBalance()
				prgUpdGuestLedger.PerformStep()
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.FullGuestLedgerSwept)
			End If
			lblBalances.Text = strTitle
			prgUpdGuestLedger.Value = prgUpdGuestLedger.Maximum
			Refresh()

			If status < AuditStatus.BackupFinished_Complete Then
				Windows.Forms.Cursor.Current = Cursors.WaitCursor

				' Before settling, the eight batches from two to nine days before the accounting
				' date are checked. For example, on accounting day D the loop covers D-2 down to
				' D-9.
				If CreditCard.IsCCLicensed AndAlso Not LicenseKey.TokenizeOnly Then
					Try
						'Batch not settled check
						For iDay As Integer = -2 To -9 Step -1

							' An unsettled batch always adds a warning. For the three processor
							' types tested below, it also mails an alert and throws, which leaves
							' the loop at that day and skips today's settlement; the handler below
							' catches the throw. A settled batch adds a warning only when it still
							' holds unsettled transactions.
							If Not CreditCard.IsBatchSettled(AccountingTimeStamp.Date.AddDays(iDay)) Then
								sErrMsg &= m_sMsg_Credit_Card_Batch_for_Aud & ": " & AccountingTimeStamp.Date.AddDays(iDay).ToShortDateString() & " " & m_sMsg_has_not_been_settled & vbNewLine

								If (CreditCard.CCProcessorType = CreditCard.CCProcessor.Moneris OrElse
									CreditCard.CCProcessorType = CreditCard.CCProcessor.SmartPay OrElse
									CreditCard.CCProcessorType = CreditCard.CCProcessor.Element) Then
									Dim sAlert1 = m_sMsg_Credit_Card_Batch_for_Aud & ": " & AccountingTimeStamp.Date.AddDays(iDay).ToString(VM_Date.VM_DateInfo.dtDateFormat) & " " & m_sMsg_did_not_settle

									'Calling mail for NightAudit with Critical error/alert as it will be sent to Personnel Specified in NightAuditAlerts table
									Try
										' A failure to send the mail is swallowed, so it cannot
										' replace the exception thrown next.
										Call NightAudit.mailforNightAuditProblem(sAlert1, NightAudit.NAAlert.CreditCardBatchNotSettledWarning)
									Catch ex As Exception

									End Try
									If CreditCard.CCProcessorType = CreditCard.CCProcessor.Moneris Then
										Throw New Exception(m_sMsg_Moneris_CC_Batch_not_sett)
									Else
										Throw New Exception(sAlert1)
									End If
								End If
							Else
								If CreditCard.AreUnSettledInBatch(AccountingTimeStamp.Date.AddDays(iDay)) Then
									sErrMsg &= m_sMsg_Credit_Card_Batch_for_Aud & ": " & AccountingTimeStamp.Date.AddDays(iDay).ToShortDateString() & " " & m_sMsg_has_unsettled_transactions & vbNewLine
								End If
							End If
						Next

						lblCCProcess.Text = (m_sMsg_Step & " 1: ") & m_sMsg_Credit_Card_Settlement
						' Settles the batch for the day before the accounting date. Progress is
						' reported through a proxy wrapped around the card bar.
						CreditCard.SettleCreditCards(AccountingTimeStamp.Date.AddDays(-1), New ProgressBarProxy(prgCCTrans))
					Catch exc As Exception
						' A message that starts with either of two fixed prefixes, or ends with a
						' fixed suffix, is added to the warnings without logging or retry. Any
						' other failure is retried twice, giving three attempts in all. When the
						' third attempt fails, an aborted warning is added and a not-settled alert
						' is mailed for the day before the accounting date.
						If (Strings.Left(exc.Message, 9).ToLower = "no detail") OrElse
						   (Strings.Left(exc.Message, 8).ToLower = "moneris'") OrElse
						   (Strings.Right(exc.Message, 11).ToLower = "not settle!") Then
							sErrMsg &= m_sMsg_CC_Settlement_Warning & vbNewLine & vbTab & exc.Message & vbNewLine
						Else
							LogError(exc)
							sErrMsg &= m_sMsg_CC_Settlement_Warning & vbNewLine &
									   vbTab & exc.Message & vbNewLine &
									   vbTab & m_sMsg_Trying_Again & " ..." & vbNewLine

							Try
								lblCCProcess.Text = (m_sMsg_Step & " 1: ") & m_sMsg_Credit_Card_Settlement & " (" & m_sMsg_Retry & ")"
								CreditCard.SettleCreditCards(AccountingTimeStamp.Date.AddDays(-1), New ProgressBarProxy(prgCCTrans))
							Catch ex2 As Exception
								LogError(ex2)
								sErrMsg &= m_sMsg_CC_Settlement_Warning & vbNewLine &
										 vbTab & ex2.Message & vbNewLine &
										 vbTab & m_sMsg_Trying_Again & " ..." & vbNewLine
								Try
									lblCCProcess.Text = (m_sMsg_Step & " 1: ") & m_sMsg_Credit_Card_Settlement & " (" & m_sMsg_Last_Try & ")"
									CreditCard.SettleCreditCards(AccountingTimeStamp.Date.AddDays(-1), New ProgressBarProxy(prgCCTrans))
								Catch ex3 As Exception
									LogError(ex3)
									sErrMsg &= m_sMsg_CC_Settlement_Warning & vbNewLine &
											  vbTab & ex3.Message & vbNewLine &
											  vbTab & m_sMsg_Aborted & vbNewLine
									NightAudit.mailforNightAuditProblem(m_sMsg_Credit_Card_Batch_for_Aud & ": " & AccountingTimeStamp.Date.AddDays(-1).ToString(VM_Date.VM_DateInfo.dtDateFormat) & " " & m_sMsg_did_not_settle, NightAudit.NAAlert.CreditCardBatchNotSettledWarning)
								End Try
							End Try
						End If
					End Try
				End If


				' Recorded whatever the settlement outcome, so a rerun does not try to settle
				' again.
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.BackupFinished_Complete)
			End If

			'close the progress bar
			prgCCTrans.Value = prgCCTrans.Maximum
			lblCCProcess.Text = strTitle
			Refresh()

			If status < AuditStatus.CCSettled_Complete Then

				If CreditCard.IsCCLicensed AndAlso Not LicenseKey.TokenizeOnly Then

					' Step 2 of the card process. The bar is set to 1 so it shows movement before
					' the proxy starts reporting.
					lblCCProcess.Text = (m_sMsg_Step & " 2: ") & m_sMsg_Get_Initial_Authorization
					prgCCTrans.Value = 1
					Refresh()
					Try
						CreditCard.GetInitialAuths(New ProgressBarProxy(prgCCTrans))
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Initial_Authorization_War & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.CCSettled_Complete)
			End If
			prgCCTrans.Value = prgCCTrans.Maximum
			lblCCProcess.Text = strTitle
			Refresh()

			' Incremental authorizations follow the initial ones. A failure is logged and added to
			' the warnings, and the step is still recorded.
			If status < AuditStatus.CCInitAuthed_Complete Then
				If CreditCard.IsCCLicensed AndAlso Not LicenseKey.TokenizeOnly Then

					lblCCProcess.Text = (m_sMsg_Step & " 3: ") & m_sMsg_Get_Incremental_Authoriza
					prgCCTrans.Value = 1
					Refresh()
					' Auth all credit card in house guest Yesterday's balance + Future Deposit(s)
					'       The running credit card balance for each day between today and the 
					'       departure date is reviewed and compared to the Authorization Balance 
					'       to determine if an incremental authorization is needed.
					Try
						CreditCard.GetIncrementals(New ProgressBarProxy(prgCCTrans))
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Incremental_Authorization & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.CCInitAuthed_Complete)
			End If
			prgCCTrans.Value = prgCCTrans.Maximum
			lblCCProcess.Text = strTitle
			Refresh()

			' Rebuilds the reservation matrix, passing the Logs folder under the share path. The
			' Finally takes the second step even on failure, so the bar always reaches its maximum
			' of 2.
			If status < AuditStatus.SecurityUpdated_Complete Then
				prgVerifyMatrix.Value = 0
				prgVerifyMatrix.Maximum = 2
				Refresh()
				Windows.Forms.Cursor.Current = Cursors.WaitCursor
				Try
					prgVerifyMatrix.PerformStep()
					Reservation.RebuildResMatrix(VM_SharePath() & "Logs\")
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= "RebuildResMatrix " & m_sMsg_Warning & "!" & vbNewLine & vbTab & ex.Message & vbNewLine
				Finally
					prgVerifyMatrix.PerformStep()
				End Try
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.SecurityUpdated_Complete)
			Else ' progress bar
				prgVerifyMatrix.Value = prgVerifyMatrix.Maximum
			End If
			lblVerifyMatrix.Text = strTitle
			Refresh()

			' An archiving failure is only a warning, and the step is recorded either way.
			If status < AuditStatus.ConvertBackupComplete Then
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 2
				prgArchiveData.Refresh()
				Try
					prgArchiveData.PerformStep()
					NightAudit.ArchiveData()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Archive_Data_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
				prgArchiveData.PerformStep()
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.ConvertBackupComplete)
			Else
				prgArchiveData.Value = prgArchiveData.Maximum
			End If
			lblArchiveProgress.Text = strTitle
			Refresh()

			If status < AuditStatus.NightCounterIncremented Then
				lblUpdNightCntProgress.Text = m_sMsg_Update_Night_Counter & " ..."
				prgUpdNightCnt.Value = 0
				prgUpdNightCnt.Maximum = 2
				prgUpdNightCnt.Refresh()

				Try
					prgUpdNightCnt.PerformStep()
					NightAudit.UpdateNightCounter()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Update_Night_Counter_Warn & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
				prgUpdNightCnt.PerformStep()

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.NightCounterIncremented)
			Else ' progressbar
				prgUpdNightCnt.Value = prgArchiveData.Maximum
			End If

			lblUpdNightCntProgress.Text = strTitle
			Refresh()

			If status < AuditStatus.RevTaxSummaryUpdated Then
				lblUpdNightCntProgress.Text = m_sMsg_Update_Revenue_Tax_Summar & " ..."
				prgUpdNightCnt.Value = 0
				prgUpdNightCnt.Maximum = 2
				prgUpdNightCnt.Refresh()

				Try
					prgUpdNightCnt.PerformStep()
					' Start and end are both the audit date, so the summary covers that single
					' day.
					Reports.CreateRevTaxSummary(dteAuditDate, dteAuditDate, arrRptData)
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Update_Revenue_Tax_Sum_Warn & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
				prgUpdNightCnt.PerformStep()

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.RevTaxSummaryUpdated)
			Else ' progressbar
				prgUpdNightCnt.Value = prgArchiveData.Maximum
			End If

			lblUpdNightCntProgress.Text = strTitle
			Refresh()

			' The device-server restart is not tied to an audit status, so every non-training run
			' that reaches this point restarts the server again.
			If Not VM_App.bTrainingMode AndAlso DeviceServer.IsAutoRestart() Then
				lblArchiveProgress.Text = m_sMsg_Restarting_Device_Server_and_Clients
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Refresh()

				Dim sTitle As String = m_sMsg_Could_not_restart_Device_Server
				Try
					' Sends the restart request, then checks the server after 60-second waits: two
					' checks, then a second request, then two more checks. A warning is added only
					' when all four checks fail, so the worst case sleeps four minutes plus the
					' time the four probes take.
					DeviceServer.sbSend(enFNCodesToSRV.DB_RESTART, "")
					DeviceServer.MySleep(60000)
					If Not DeviceServer.isDevActive("SRV", 15000) Then
						DeviceServer.MySleep(60000)
						If Not DeviceServer.isDevActive("SRV", 15000) Then
							DeviceServer.sbSend(enFNCodesToSRV.DB_RESTART, "")
							DeviceServer.MySleep(60000)
							If Not DeviceServer.isDevActive("SRV", 15000) Then
								DeviceServer.MySleep(60000)
								If Not DeviceServer.isDevActive("SRV", 15000) Then
									sErrMsg &= sTitle & vbNewLine
								End If
							End If
						End If
					End If
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= sTitle & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
			End If

			' This step and the next record their status inside the Try. A failure leaves the
			' status unrecorded, and the step runs again on the next audit.
			If status < AuditStatus.ZeroRoomsUpdated Then
				lblArchiveProgress.Text = m_sMsg_Room_Type_Open_Close & " ..."
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Refresh()
				Try
					Call Reservation.OpenCloseRoomType(VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, New ProgressBarProxy(prgArchiveData), False)
					NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.ZeroRoomsUpdated)
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Two_Way_Room_Type_Open_Cl & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
				prgArchiveData.Value = prgArchiveData.Maximum
			End If

			If status < AuditStatus.CheckAvailUpdated Then
				lblArchiveProgress.Text = m_sMsg_Tier_Rate_Increase_Decrea & " ..."
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Refresh()
				Try
					Call Reservation.UpDownTier(VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, New ProgressBarProxy(prgArchiveData))
					NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.CheckAvailUpdated)
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Two_Way_Tier_Rate_Increas & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
				prgArchiveData.Value = prgArchiveData.Maximum
			End If

			' Two-way interface steps. Interface activity is probed once, with 60000 as the
			' argument. The new-group and reservation steps below send only when that probe
			' succeeded; when it failed, their status stays unrecorded, so they run again next
			' time.
			If LicenseKey.CRBestWestern2 Then
				lblArchiveData.Text = m_sMsg_TWO_WAY_INTERFACE

				lblArchiveData.Refresh()

				prgArchiveData.Value = 0
				prgArchiveData.Refresh()
				Dim bCRActive As Boolean = TwoWay.IsCRActive(60000)

				If status < AuditStatus.RatesUpdated Then
					lblArchiveProgress.Text = m_sMsg_Checking_Interface_Status & " ..."
					lblArchiveProgress.Refresh()

					' These sub-steps sit inside the RatesUpdated check. Once RatesUpdated is
					' recorded, none of them runs again, even one whose own status was never
					' recorded.
					If status < AuditStatus.DatesUpdatedForGroupsInHouse Then
						lblArchiveProgress.Text = m_sMsg_Sending_New_Groups & " ..."
						lblArchiveProgress.Refresh()

						If bCRActive Then
							Try
								Dim dtGrps As DataTable = TwoWay.GetNewGroups(VM_Date.gdatDefaultDate)
								prgArchiveData.Value = 0
								prgArchiveData.Maximum = dtGrps.Rows.Count + 1
								prgArchiveData.Refresh()
								For Each dtr In dtGrps.Rows
									' Each new group is sent with its own arrival and departure
									' dates. The values 0, 0 and False are passed as they stand.
									TwoWay.SyncNewGroup(CInt(dtr("GroupID")), CDate(dtr("ArrivalDate")), CDate(dtr("DepartureDate")), 0, 0, False)
									prgArchiveData.PerformStep()
								Next
								NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.DatesUpdatedForGroupsInHouse)
							Catch ex As Exception
								LogError(ex)
								sErrMsg &= m_sMsg_Two_Way_New_Groups_Warnin & vbNewLine & vbTab & ex.Message & vbNewLine
							End Try
						End If

						prgArchiveData.Value = prgArchiveData.Maximum
					End If

					If status < AuditStatus.NewGroupReservations Then
						lblArchiveProgress.Text = m_sMsg_Sending_New_Group_Reserva & " ..."
						lblArchiveProgress.Refresh()

						If bCRActive Then
							Try
								Dim dtRes As DataTable = TwoWay.GetNewReservations(VM_Date.gdatDefaultDate, True)
								prgArchiveData.Value = 0
								prgArchiveData.Maximum = dtRes.Rows.Count + 1
								prgArchiveData.Refresh()
								For Each dtr In dtRes.Rows
									' A reservation is announced only when its group has a plan
									' code.
									If TwoWay.DisplayPlanCodeByGroupID(CInt(dtr("GroupID"))) <> "" Then DeviceServer.sbSend(enFNCodesToTW.NTW_RESOVERLAIDSENT, CStr(dtr("ResID")))
									prgArchiveData.PerformStep()
								Next
								NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.NewGroupReservations)
							Catch ex As Exception
								LogError(ex)
								sErrMsg &= m_sMsg_Two_Way_New_Reservations & vbNewLine & vbTab & ex.Message & vbNewLine
							End Try
						End If

						prgArchiveData.Value = prgArchiveData.Maximum
					End If

					If status < AuditStatus.GroupMoves Then
						lblArchiveProgress.Text = m_sMsg_Group_Drops & " ..."
						lblArchiveProgress.Refresh()
						' Unlike the steps around it, group drops are sent whether or not the
						' activity probe succeeded.
						Try
							Dim dtRes As DataTable = TwoWay.GetGroupDrops()
							prgArchiveData.Value = 0
							prgArchiveData.Maximum = dtRes.Rows.Count + 1
							prgArchiveData.Refresh()
							For Each dtr In dtRes.Rows
								Dim sPlanCode As String = TwoWay.DisplayPlanCodeByGroupID(CInt(dtr("GroupID")))
								If sPlanCode <> "" Then
									Dim dteArvl As Date = CDate(dtr("ArrivalDate"))
									Dim dteDept As Date = CDate(dtr("DepartureDate"))
									Dim iStatus As Integer = 0
									' The payload fields are separated by tildes, each followed by
									' one: arrival, last night (departure minus one day), status
									' 0, plan code, True, group ID. For example, a group arriving
									' on day A and departing on A+3 sends A and A+2, each as
									' MM/dd/yy.
									Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
									sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
									sTWInfo &= iStatus & "~" & sPlanCode & "~True~" & CStr(dtr("GroupID")) & "~"

									DeviceServer.sbSend(enFNCodesToTW.NTW_SENDDATERATES, sTWInfo)

									' Second message for the same group: group ID, status 0, then
									' False when group overlay is on and True when it is off, then
									' 0, arrival and last night.
									sTWInfo = CStr(dtr("GroupID")) & "~"
									sTWInfo &= iStatus & "~"
									If TwoWay.GroupOverlay Then
										sTWInfo &= "False~"
									Else
										sTWInfo &= "True~"
									End If
									sTWInfo &= "0~"
									sTWInfo &= Format(dteArvl, "MM/dd/yy") & "~"
									sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
									DeviceServer.sbSend(enFNCodesToTW.NTW_SENDGROUPNUM, sTWInfo)
								End If
								prgArchiveData.PerformStep()
							Next
							NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.GroupMoves)
						Catch ex As Exception
							LogError(ex)
							sErrMsg &= m_sMsg_Two_Way_Group_Drops_Warni & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
						prgArchiveData.Value = prgArchiveData.Maximum
					End If

					If status < AuditStatus.RsvnsNeedSent Then
						lblArchiveProgress.Text = m_sMsg_Sending_New_Reservations & " ..."
						lblArchiveProgress.Refresh()
						If bCRActive Then
							Try
								Dim dtRes As DataTable = TwoWay.GetNewReservations(VM_Date.gdatDefaultDate, False)
								prgArchiveData.Value = 0
								prgArchiveData.Maximum = dtRes.Rows.Count + 1
								prgArchiveData.Refresh()
								For Each dtr In dtRes.Rows
									DeviceServer.sbSend(enFNCodesToTW.NTW_RESOVERLAIDSENT, CStr(dtr("ResID")))
									prgArchiveData.PerformStep()
								Next
								NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.RsvnsNeedSent)
							Catch ex As Exception
								LogError(ex)
								sErrMsg &= m_sMsg_Two_Way_New_Reservations & vbNewLine & vbTab & ex.Message & vbNewLine
							End Try
						End If
						prgArchiveData.Value = prgArchiveData.Maximum
					End If

					Try
						' On the first day of the month, the two-way system is sent a window 17 to
						' 18 months ahead, using departure minus one day as the last night. The
						' messages are availability, a date-rate message with a blank plan code,
						' rates, stops and a date request. Rates go per plan code for the first
						' XML version, and once with a blank plan code otherwise.
						If NightAudit.IsFirstDayOfMonth AndAlso status < AuditStatus.RatesUpdated Then
							Dim dteArvl As Date = AccountingTimeStamp.Date.AddMonths(17)
							Dim dteDept As Date = AccountingTimeStamp.Date.AddMonths(18)
							Dim iStatus As Integer = 0
							Dim sPlanCode As String = ""
							Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
							sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
							sTWInfo &= iStatus.ToString() & "~"
							' When rate levels are disabled, RACK fills the plan field of the
							' availability message. Otherwise that field is left empty after the
							' trailing tilde.
							If Not TwoWay.GetRateLevelEnabled Then
								sTWInfo &= "RACK"
							End If
							DeviceServer.sbSend(enFNCodesToTW.NTW_SENDAVAIL, sTWInfo)
							'this is just to unblock them
							sPlanCode = ""
							sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
							sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
							sTWInfo &= iStatus & "~" & sPlanCode & "~"
							DeviceServer.sbSend(enFNCodesToTW.NTW_SENDDATERATES, sTWInfo)
							If VM_TW.XMLVersion = TwoWay.eTW_XMLVERSION.Version0 Then
								sPlanCode = "RACK"
								sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
								sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
								sTWInfo &= iStatus & "~" & sPlanCode & "~"
								sTWInfo &= "0~"
								DeviceServer.sbSend(enFNCodesToTW.NTW_SENDAVAILRATES, sTWInfo)

								Dim sPlnCdSQL As String = "usp_VM_TW_GetPlanCodes"
								Dim dtPlnCd As DataTable = Globals.SQLServer.ExecSPReturnDT(sPlnCdSQL, Nothing, "PLANCODE")
								For Each drPlnCd As DataRow In dtPlnCd.Rows
									' Plan codes that are null, or blank after trimming, are
									' skipped. Each remaining code gets its own
									' availability-and-rates message.
									If (Not IsDBNull(drPlnCd("PlanCode"))) AndAlso (Trim(drPlnCd("PlanCode")) <> "") Then
										sPlanCode = CStr(drPlnCd("PlanCode"))
										sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
										sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
										sTWInfo &= iStatus & "~" & sPlanCode & "~"
										sTWInfo &= "0~"
										DeviceServer.sbSend(enFNCodesToTW.NTW_SENDAVAILRATES, sTWInfo)
									End If
								Next
							Else
								sPlanCode = ""
								sTWInfo = Format(dteArvl.Date, "MM/dd/yy") & "~"
								sTWInfo &= Format(dteDept.AddDays(-1).Date, "MM/dd/yy") & "~"
								sTWInfo &= iStatus & "~" & sPlanCode & "~"
								sTWInfo &= "0~"
								DeviceServer.sbSend(enFNCodesToTW.NTW_SENDAVAILRATES, sTWInfo)
							End If

							sPlanCode = ""
							sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
							sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
							sTWInfo &= iStatus & "~" & sPlanCode & "~"
							DeviceServer.sbSend(enFNCodesToTW.NTW_SENDSTOPS, sTWInfo)

							sPlanCode = ""
							sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
							sTWInfo &= Format(dteDept.AddDays(-1), "MM/dd/yy") & "~"
							sTWInfo &= iStatus & "~" & sPlanCode & "~"
							DeviceServer.sbSend(enFNCodesToTW.NTW_REQUESTDATE, sTWInfo)

							Try
								' Removes confirmation numbers older than the configured number of
								' months, and any setting below 3 is replaced by 18. For example,
								' a setting of 2 removes numbers older than 18 months, and a
								' setting of 6 removes those older than 6 months. Any failure here
								' is ignored.
								Dim iRemoveMonths As Integer = Utility.SysParamRemoveConfNumMonths()
								If iRemoveMonths < 3 Then
									iRemoveMonths = 18
								End If
								TwoWay.RemoveOldConfNums(AccountingTimeStamp.AddMonths(-iRemoveMonths).Date)
							Catch ex As Exception
							End Try
						End If

						' The monthly export rethrows, so its failure reaches the handler below
						' and leaves RatesUpdated unrecorded. The next run then repeats the whole
						' monthly block, including the two-way messages already sent.
						If NightAudit.IsFirstDayOfMonth AndAlso status < AuditStatus.RatesUpdated Then
							Try
								Dim swedishExport As New SwedishAccomodationExport()
								swedishExport.Export()
							Catch ex As Exception
								Throw
							End Try
						End If

						' Recorded only when the monthly work above finished, or was not due this
						' day.
						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.RatesUpdated)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Sending_New_Two_Way_Rates & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If


				If status < AuditStatus.LORDATIXGuestInfoUpdated Then
					lblArchiveProgress.Text = m_sMsg_Updating_LORDATIX_GuestInfo & " ..."
					lblArchiveProgress.Refresh()

					' Member profiles are refreshed only when the web service is enabled. The two
					' settings decide whether arriving members and in-house members are included
					' in the rows returned.
					If TwoWay.IsWSEnabled Then
						Try
							Dim bSendAll As Boolean = TwoWay.GetLORDATIXUpdateArrivals()
							Dim bSendInHouse As Boolean = TwoWay.GetLORDATIXUpdateInHouse()
							Dim dtLORDATIXInfo As DataTable = TwoWay.GetLORDATIXGuestUpdates(bSendAll, bSendInHouse)

							For Each dtr In dtLORDATIXInfo.Rows
								Dim objXML As New Xml.XmlDocument
								' Each member row has its own catch. A failed call, or a
								' reply missing any element read below, skips that row
								' with a logged warning. For a missing element, Item(0) is Nothing
								' and reading InnerText throws.
								Try
									' Cleared before each member, so that this row is filled only
									' from this member's replies.
									LORDATIX_Interface.LORDATIX_Clear()
									LORDATIX_Interface.MemberNumber = CStr(dtr("LORDATIXNumber"))
									LORDATIX_Interface.LORDATIX_WS_XML = TwoWay.TW_LORDATIX_WS_GetToken(CStr(dtr("LORDATIXNumber")))
									' The first call fetches a session token, with 30000 passed. A
									' reply containing <Success, in any letter case, stores the
									' token and the time it was taken; any other reply clears the
									' token. Without a token, the profile request and the row
									' update are both skipped.
									If LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.LORDATIX_WebServiceCall, enQuePrio.LORDATIX_WebServiceCall_Pri, 30000) Then
										If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
											LORDATIX_Interface.SecurityToken = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<bwi:BwiInfo", "<bwi:SessionToken", ">", 1, False)
											LORDATIX_Interface.SecTokenTimeStamp = Now
										Else
											LORDATIX_Interface.SecurityToken = "" 'reset securiy token
										End If
									End If
									If LORDATIX_Interface.SecurityToken <> "" Then
										LORDATIX_Interface.LORDATIX_WS_XML = TwoWay.TW_LORDATIX_WS_lordatixProfileDetailsGet(CStr(dtr("LORDATIXNumber")))
										If LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.LORDATIX_WebServiceCall, enQuePrio.LORDATIX_WebServiceCall_Pri, 30000) Then
											If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
												objXML.LoadXml(LORDATIX_Interface.LORDATIX_WS_RET_XML)
												LORDATIX_Interface.Title = objXML.GetElementsByTagName("NamePrefix").Item(0).InnerText
												LORDATIX_Interface.GivenName = objXML.GetElementsByTagName("GivenName").Item(0).InnerText
												LORDATIX_Interface.MiddleName = objXML.GetElementsByTagName("MiddleName").Item(0).InnerText
												LORDATIX_Interface.SurName = objXML.GetElementsByTagName("Surname").Item(0).InnerText
												LORDATIX_Interface.Suffix = objXML.GetElementsByTagName("NameSuffix").Item(0).InnerText
												LORDATIX_Interface.ClubTier = objXML.GetElementsByTagName("LoyalLevel").Item(0).InnerText
												LORDATIX_Interface.PointBalance = CInt(objXML.GetElementsByTagName("PointsBalance").Item(0).InnerText)
												LORDATIX_Interface.ProgramCode = objXML.GetElementsByTagName("ProgramCode").Item(0).InnerText
												LORDATIX_Interface.NightsToMaintainTier = CInt(objXML.GetElementsByTagName("NightsToMaintainStatus").Item(0).InnerText)
												LORDATIX_Interface.NightsToNextTier = CInt(objXML.GetElementsByTagName("NightsToNextTier").Item(0).InnerText)
												LORDATIX_Interface.PointsExpireDate = objXML.GetElementsByTagName("TierExpiryDate").Item(0).InnerText
											End If
										End If
										' A tier of gcci, compared after trimming and lowercasing,
										' is stored as BLUE.
										If LORDATIX_Interface.ClubTier <> "" AndAlso LCase(Trim(LORDATIX_Interface.ClubTier)) = "gcci" Then LORDATIX_Interface.ClubTier = "BLUE"
										dtr.BeginEdit()
										' A member with no guest history link takes the local
										' guest history ID and is marked Added, so the single
										' batch save after the loop inserts the row instead of
										' updating it.
										If IsDBNull(dtr("GuestHistoryID")) Then
											dtr("GuestHistoryID") = CInt(dtr("VM_GuestHistoryID"))
											dtr.SetAdded()
										End If
										' Name fields are cut to 50 characters. The expiry date is
										' written only when it parses as a date; otherwise the row
										' keeps its earlier value.
										dtr("Title") = Strings.Left(LORDATIX_Interface.Title, 50)
										dtr("GivenName") = Strings.Left(LORDATIX_Interface.GivenName, 50)
										dtr("MiddleName") = Strings.Left(LORDATIX_Interface.MiddleName, 50)
										dtr("SurName") = Strings.Left(LORDATIX_Interface.SurName, 50)
										dtr("Suffix") = Strings.Left(LORDATIX_Interface.Suffix, 50)
										dtr("PointsBalance") = LORDATIX_Interface.PointBalance
										dtr("NightsToMaintainTier") = LORDATIX_Interface.NightsToMaintainTier
										dtr("NightsToNextTier") = LORDATIX_Interface.NightsToNextTier
										If LORDATIX_Interface.PointsExpireDate <> "" AndAlso IsDate(LORDATIX_Interface.PointsExpireDate) Then
											dtr("PointsExpireDate") = CDate(LORDATIX_Interface.PointsExpireDate)
										End If
										dtr("LastUpdated") = Date.Now
										dtr.EndEdit()
										' The local guest history row is saved right away for each
										' member. The tier, cut to 20 characters, is written only
										' when it differs from the stored value.
										Dim dtGH As DataTable = Reservation.GetGuestHistoryByID(CInt(dtr("VM_GuestHistoryID")))
										If Not dtGH Is Nothing AndAlso dtGH.Rows.Count > 0 Then
											Dim LORDATIX_PromotionID As Integer = 0
											LORDATIX_PromotionID = TwoWay.GetLORDATIX_ProgramID(LORDATIX_Interface.ProgramCode)
											With dtGH.Rows(0)
												.BeginEdit()
												If (.Item("GCCITier") & "") <> Strings.Left(LORDATIX_Interface.ClubTier, 20) Then
													.Item("GCCITier") = Strings.Left(LORDATIX_Interface.ClubTier, 20)
												End If
												' The promotion is set only when the new ID is
												' positive and the stored value is null or
												' differs from it.
												If LORDATIX_PromotionID > 0 AndAlso (IsDBNull(.Item("LORDATIX_PromotionID")) OrElse CInt(.Item("LORDATIX_PromotionID")) <> LORDATIX_PromotionID) Then
													.Item("LORDATIX_PromotionID") = LORDATIX_PromotionID
												End If
												.EndEdit()
											End With
											Globals.SQLServer.UpdateByDataTable(dtGH, "")
										End If
									End If
								Catch ex As Exception
									LogError(ex)
									sErrMsg &= m_sMsg_Updating_LORDATIX_GuestInfo & " " & m_sMsg_Warning & "!" & vbNewLine & vbTab & ex.Message & vbNewLine
								End Try
							Next dtr
							' All member rows are saved in one update after the loop. If it
							' throws, LORDATIXGuestInfoUpdated stays unset and the whole step
							' repeats next run.
							Globals.SQLServer.UpdateByDataTable(dtLORDATIXInfo, "")
							NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.LORDATIXGuestInfoUpdated)
						Catch ex As Exception
							LogError(ex)
							sErrMsg &= m_sMsg_Updating_LORDATIX_GuestInfo & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
					End If
				End If

				If status < AuditStatus.SmithTravelInfoSent Then
					lblArchiveProgress.Text = m_sMsg_Sending_SmithTravel_Info & " ..."
					lblArchiveProgress.Refresh()
					If VM_TW.IsJSONEnabled Then
						Try
							Dim resort As String = TwoWay.GetHotelID("CR2")
							Dim currency As String = VM_TW.CurrencyCode
							Dim spctab As String = " "
							Dim dquot As String = """"
							Dim collon As String = " : "
							Dim sTWJSONInfo As String = ""

							' Sends revenue totals for the audit date and the six days before it,
							' one hand-built JSON object per revenue row. The loop stops once
							' dteEnd reaches seven days back, so seven dates are queried, and a
							' date with no rows sends nothing.
							Dim dteEnd As Date = dteAuditDate
							While dteEnd > dteAuditDate.AddDays(-7).Date
								Dim revenuInfoDT As DataTable = TwoWay.GetSmithTravelInfo(dteEnd)
								If (revenuInfoDT IsNot Nothing) AndAlso (revenuInfoDT.Rows.Count > 0) Then
									For Each dr As DataRow In revenuInfoDT.Rows
										' Each object holds resort, a fixed chain code,
										' transactionDate as yyyy-MM-dd, totalRoomRevenue and
										' currencyCode. The revenue is an unquoted number with two
										' decimals, so 1234.5 becomes 1234.50.
										sTWJSONInfo = "{" & spctab
										sTWJSONInfo &= dquot & "resort" & dquot & collon & dquot & resort & dquot & "," & spctab
										sTWJSONInfo &= dquot & "chainCode" & dquot & collon & dquot & "BW" & dquot & "," & spctab
										sTWJSONInfo &= dquot & "transactionDate" & dquot & collon & dquot & CDate(dr("RevenueDate")).ToString("yyyy-MM-dd") & dquot & "," & spctab
										sTWJSONInfo &= dquot & "totalRoomRevenue" & dquot & collon & CDec(dr("RevenueTotal")).ToString("#0.00") & "," & spctab
										sTWJSONInfo &= dquot & "currencyCode" & dquot & collon & dquot & currency & dquot & spctab
										sTWJSONInfo &= "}"
										DeviceServer.sbSend(enFNCodesToTW.SMITH_TRAVEL_TOTALS, sTWJSONInfo)
									Next
								End If
								dteEnd = dteEnd.AddDays(-1)
							End While

							NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.SmithTravelInfoSent)
						Catch ex As Exception
							LogError(ex)
							sErrMsg &= m_sMsg_Sending_SmithTravel_Info & vbNewLine & vbTab & ex.Message & vbNewLine
						End Try
					End If
				End If
			End If

			' Every licensed channel interface below follows one pattern, with status recorded
			' inside the Try so a failed sync runs again next audit. It probes activity, probing
			' again when the first check fails, and neither result stops the sync. It then sends
			' availability and rates from today through MaxGDSDays days ahead, purges rate history
			' and sends rates again.
			If LicenseKey.CRExpedia Then
				lblArchiveData.Text = m_sMsg_EXPEDIA_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Refresh()

				If status < AuditStatus.ExpediaSynced Then
					Try
						If Not Expedia.IsCRActive(10000) Then
							Expedia.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(Expedia.MaxGDSDays)
						Dim intStatus As Integer = 0
						Dim strPlnCd As String = ""
						Dim strTWInfo As String = ""

						Dim dtPlns As DataTable = Expedia.GetPlanCodes("")
						' The maximum is one step per plan row plus the two fixed messages. Blank
						' plan codes are skipped without a step, so the bar can stop short.
						prgArchiveData.Maximum = dtPlns.Rows.Count + 2
						intStatus = 0
						strPlnCd = "RACK"
						strTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						strTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						strTWInfo &= intStatus & "~" & strPlnCd & "~"
						' Rack availability and rates go first under plan code RACK, then a purge
						' with a blank plan code.
						DeviceServer.sbSendEX(enFNCodesToEX.EAV_SEND_RACK_AVAIL_RATES, strTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)
						strPlnCd = ""
						strTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						strTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						strTWInfo &= intStatus & "~" & strPlnCd & "~"
						DeviceServer.sbSendEX(enFNCodesToEX.EAV_PURGE_RATE_HISTORY, strTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						' When rates are not synced nightly, the per-plan window shrinks to the
						' last two days before the far end. With MaxGDSDays of 365, arrival
						' becomes today plus 363 and departure stays today plus 365.
						If Not Expedia.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If

						For Each dtr In dtPlns.Rows
							If (Not IsDBNull(dtr("PlanCode"))) AndAlso (Trim(dtr("PlanCode")) <> "") Then
								strPlnCd = CStr(dtr("PlanCode"))
								strTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
								strTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
								strTWInfo &= intStatus & "~" & strPlnCd & "~"
								strTWInfo &= "0~"
								DeviceServer.sbSendEX(enFNCodesToEX.EAV_SEND_AVAIL_RATES, strTWInfo)
								prgArchiveData.PerformStep()
							End If
						Next

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.ExpediaSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Expedia_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			If LicenseKey.CRSynXis Then
				lblArchiveData.Text = m_sMsg_SYNXIS_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.SynXisSynced Then
					Try
						If Not SynXis.IsCRActive(10000) Then
							SynXis.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dtPlns As DataTable = SynXis.GetPlanCodes("")
						' The maximum is two steps per plan row plus the rack message, so 4 plans
						' give 9. Plans are purged only where UpdateCRSStatus is set and get rates
						' only where UpdateCRSRates is set, so plans without these flags leave the
						' bar short.
						prgArchiveData.Maximum = dtPlns.Rows.Count * 2 + 1
						prgArchiveData.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(SynXis.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = "RACK"
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendSY(enFNCodesToSY.SY_SEND_RACK_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)
						sPlanCode = ""
						For Each dtr In dtPlns.Rows
							If CBool(dtr("UpdateCRSStatus")) AndAlso (Not IsDBNull(dtr("PlanCode"))) AndAlso (Trim(dtr("PlanCode")) <> "") Then
								sPlanCode = CStr(dtr("PlanCode"))
								sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
								sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
								sTWInfo &= iStatus & "~" & sPlanCode & "~"
								DeviceServer.sbSendSY(enFNCodesToSY.SY_PURGERATEHISTORY, sTWInfo)
								prgArchiveData.PerformStep()
								DeviceServer.MySleep(200)
							End If
							'they must reindicate dates after purge
						Next

						' The avail flag is 1 when rates sync nightly. Otherwise it is 0 and the
						' window is shortened to two days. It becomes the sixth field of each rate
						' message.
						Dim sSendAvail As String = "0"
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'SY_MULTIBOOK' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						If Not SynXis.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
							sSendAvail = "0"
						Else
							sSendAvail = "1"
						End If
						For Each dtr In dtPlns.Rows
							If CBool(dtr("UpdateCRSRates")) AndAlso (Not IsDBNull(dtr("PlanCode"))) AndAlso (Trim(dtr("PlanCode")) <> "") Then
								sPlanCode = CStr(dtr("PlanCode"))
								sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
								sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
								sTWInfo &= iStatus & "~" & sPlanCode & "~"
								sTWInfo &= "0~"
								sTWInfo &= sSendAvail & "~"
								DeviceServer.sbSendSY(enFNCodesToSY.SY_SENDRATE, sTWInfo)
								prgArchiveData.PerformStep()
								DeviceServer.MySleep(200)
							End If
						Next

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.SynXisSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_SynXis_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			' This interface and the next five each send three fixed messages with a blank plan
			' code, matching their maximum of 3. Only the final rate message adds 0 and 1 as extra
			' fields.
			If LicenseKey.CRTravelClick Then
				lblArchiveData.Text = m_sMsg_TRAVELCLICK_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.TravelClickSynced Then
					Try
						If Not TravelClick.IsCRActive(10000) Then
							TravelClick.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(TravelClick.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendTC(enFNCodesToTC.TC_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendTC(enFNCodesToTC.TC_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not TravelClick.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'TC_MULTIBOOK' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendTC(enFNCodesToTC.TC_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.TravelClickSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_TravelClick_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			If LicenseKey.CRGenaRes Then
				lblArchiveData.Text = m_sMsg_GenaRes_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.GenaResSynced Then
					Try
						If Not GenaRes.IsCRActive(10000) Then
							GenaRes.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(GenaRes.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendGR(enFNCodesToGR.GR_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendGR(enFNCodesToGR.GR_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not GenaRes.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'GR_MULTIBOOK' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendGR(enFNCodesToGR.GR_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.GenaResSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_GenaRes_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			If LicenseKey.CRInnLink Then
				lblArchiveData.Text = m_sMsg_InnLink_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.InnLinkSynced Then
					Try
						If Not InnLink.IsCRActive(10000) Then
							InnLink.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(InnLink.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendIL(enFNCodesToIL.IL_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendIL(enFNCodesToIL.IL_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not InnLink.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'GR_MULTIBOOK' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendIL(enFNCodesToIL.IL_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.InnLinkSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_InnLink_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If

			If LicenseKey.CRSiteMinder OrElse LicenseKey.CRSiteMinder2 Then
				lblArchiveData.Text = m_sMsg_SiteMinder_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.SiteMinderSynced Then
					Try
						If Not SiteMinder.IsCRActive(10000) Then
							SiteMinder.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(SiteMinder.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendSM(enFNCodesToSM.SM_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendSM(enFNCodesToSM.SM_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not SiteMinder.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'GR_MULTIBOOK' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendSM(enFNCodesToSM.SM_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.SiteMinderSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_SiteMinder_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If

			If LicenseKey.CREZ_Yield Then
				lblArchiveData.Text = m_sMsg_EZ_Yield_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.EZYieldSynced Then
					Try
						If Not EZ_Yield.IsCRActive(10000) Then
							EZ_Yield.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(EZ_Yield.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendEY(enFNCodesToEY.EY_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendEY(enFNCodesToEY.EY_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not EZ_Yield.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'GR_MULTIBOOK' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendEY(enFNCodesToEY.EY_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.EZYieldSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_EZ_Yield_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If

			If LicenseKey.CRPegasus Then
				lblArchiveData.Text = m_sMsg_Pegasus_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.PegasusSynced Then
					Try
						If Not Pegasus.IsCRActive(10000) Then
							Pegasus.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(Pegasus.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendPG(enFNCodesToPG.PG_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendPG(enFNCodesToPG.PG_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not Pegasus.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'PEGASUS_SENDMULTIRATES' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendPG(enFNCodesToPG.PEGASUS_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.PegasusSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Pegasus_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			' The plan list is read once to set the maximum and again just before the per-plan
			' loop. After the rack and purge messages, each non-blank plan gets a negotiated-rate
			' message.
			If LicenseKey.CRMakeRes Then
				lblArchiveData.Text = m_sMsg_MAKE_RES_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Refresh()

				If status < AuditStatus.MakeResSynced Then
					Try
						If Not MakeRes.IsCRActive(10000) Then
							MakeRes.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(MakeRes.MaxGDSDays)
						Dim dtPlns As DataTable = MakeRes.GetPlanCodes("")
						prgArchiveData.Maximum = dtPlns.Rows.Count + 2
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = "RACK"
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendMR(enFNCodesToMR.MR_SENDRATE_RACK, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sPlanCode = ""
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendMR(enFNCodesToMR.MR_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'MULTIRATE_RESPONSE' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						If Not MakeRes.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						dtPlns = MakeRes.GetPlanCodes("")
						For Each dtr In dtPlns.Rows
							If (Not IsDBNull(dtr("PlanCode"))) AndAlso (Trim(dtr("PlanCode")) <> "") Then
								sPlanCode = CStr(dtr("PlanCode"))
								sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
								sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
								sTWInfo &= iStatus & "~" & sPlanCode & "~"
								sTWInfo &= "0~"
								DeviceServer.sbSendMR(enFNCodesToMR.MR_SENDRATE_NEG, sTWInfo)
								prgArchiveData.PerformStep()
							End If
						Next

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.MakeResSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Make_Res_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			If LicenseKey.CRReservIT Then
				lblArchiveData.Text = m_sMsg_InnPoints_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.InnPointsSynced Then
					Try
						If Not InnPoints.IsCRActive(10000) Then
							InnPoints.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(InnPoints.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						' Here the shortened window is applied before the first message, and
						' arrival is reset to today for the second. Only the multi-rate message
						' therefore uses the shortened range.
						If Not InnPoints.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendIP(enFNCodesToIP.IP_SETMULTIRATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(1000)

						dteArvl = AccountingTimeStamp.Date
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendIP(enFNCodesToIP.IP_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(3000)


						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.InnPointsSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_InnPoints_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If


			If LicenseKey.CRBelroVan Then
				lblArchiveData.Text = m_sMsg_BelroVan_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()

				If status < AuditStatus.RateTigerSynced Then
					Try
						If Not RateTiger.IsCRActive(10000) Then
							RateTiger.IsCRActive(10000)
						End If

						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(RateTiger.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						' Under this licence, each send is followed by its sleep before the bar
						' steps. The final rate message sleeps 2 seconds.
						DeviceServer.sbSendVM(enFNCodesToVM.VM_SEND_AVAIL_RATES, sTWInfo)
						DeviceServer.MySleep(5000)
						prgArchiveData.PerformStep()

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendVM(enFNCodesToVM.VM_PURGE_RATE_HISTORY, sTWInfo)
						DeviceServer.MySleep(5000)
						prgArchiveData.PerformStep()

						If Not RateTiger.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -2, dteDept)
						End If
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"

						DeviceServer.sbSendVM(enFNCodesToVM.VM_SENDRATE, sTWInfo)
						DeviceServer.MySleep(2000)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.RateTigerSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_BelroVan_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If
			End If

			If LicenseKey.CRWindSurfer Then
				lblArchiveData.Text = m_sMsg_WindSurfer_INTERFACE
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 3
				prgArchiveData.Refresh()
				' For this interface the activity probe runs whenever the licence is on, outside
				' the status check. The non-nightly window here is seven days instead of two.
				If Not WindSurfer.IsCRActive(10000) Then
					WindSurfer.IsCRActive(10000)
				End If

				If status < AuditStatus.WindSurferSynced Then
					Try
						lblArchiveProgress.Text = m_sMsg_Syncing_Availability_Rat & " ..."
						lblArchiveProgress.Refresh()
						Dim dteArvl As Date = AccountingTimeStamp.Date
						Dim dteDept As Date = AccountingTimeStamp.Date.AddDays(WindSurfer.MaxGDSDays)
						Dim iStatus As Integer = 0
						Dim sPlanCode As String = ""
						Dim sTWInfo As String = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendWI(enFNCodesToWI.WI_SEND_AVAIL_RATES, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						DeviceServer.sbSendWI(enFNCodesToWI.WI_PURGE_RATE_HISTORY, sTWInfo)
						prgArchiveData.PerformStep()
						DeviceServer.MySleep(5000)

						If Not WindSurfer.SyncRatesNightly Then
							dteArvl = DateAdd(DateInterval.Day, -7, dteDept)
						End If
						'***************
						'*** The handling of Sync_Rates_Nightly is obsolote since 'Windsurfer_MultiSendRate' will not get sent into the device server
						'*** If Sync_Rates_Nightly is true we do not want to reset the starting date
						'*** for updating plan code setup
						'***************
						sTWInfo = Format(dteArvl, "MM/dd/yy") & "~"
						sTWInfo &= Format(dteDept, "MM/dd/yy") & "~"
						sTWInfo &= iStatus & "~" & sPlanCode & "~"
						sTWInfo &= "0~"
						sTWInfo &= "1~"
						DeviceServer.sbSendWI(enFNCodesToWI.WI_SENDRATE, sTWInfo)
						prgArchiveData.PerformStep()

						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.WindSurferSynced)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_WindSurfer_Sync_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
				End If

				If status < AuditStatus.WindSurferNewReservations Then
					lblArchiveProgress.Text = m_sMsg_Sending_New_Reservations & " ..."
					lblArchiveProgress.Refresh()
					' Send all reservations without confirmation numbers
					Try
						' New reservations and group drops are sent without consulting any probe
						' result. Each group drop is sent as the group ID followed by ~1.
						Dim dtRes As DataTable = WindSurfer.GetNewReservations(VM_Date.gdatDefaultDate, False)
						prgArchiveData.Value = 0
						prgArchiveData.Maximum = dtRes.Rows.Count + 1
						prgArchiveData.Refresh()
						For Each dtr In dtRes.Rows
							DeviceServer.sbSendWI(enFNCodesToWI.WI_RESOVERLAIDSENT, CStr(dtr("ResID")))
							prgArchiveData.PerformStep()
						Next
						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.WindSurferNewReservations)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Two_Way_New_Reservations & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
					prgArchiveData.Value = prgArchiveData.Maximum
				End If

				If status < AuditStatus.WindSurferGroupDrops Then
					lblArchiveProgress.Text = m_sMsg_Group_Drops & " ..."
					lblArchiveProgress.Refresh()
					Try
						Dim dtRes As DataTable = WindSurfer.GetGroupDrops()
						prgArchiveData.Value = 0
						prgArchiveData.Maximum = dtRes.Rows.Count + 1
						prgArchiveData.Refresh()
						For Each dtr In dtRes.Rows
							DeviceServer.sbSendWI(enFNCodesToWI.WI_GROUPRESPONSE, CInt(dtr("GroupID")).ToString() & "~" & CStr(1))
							prgArchiveData.PerformStep()
						Next
						NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.WindSurferGroupDrops)
					Catch ex As Exception
						LogError(ex)
						sErrMsg &= m_sMsg_Two_Way_Group_Drops_Warni & vbNewLine & vbTab & ex.Message & vbNewLine
					End Try
					prgArchiveData.Value = prgArchiveData.Maximum
				End If
			End If

			'******************************************
			'****** ITALY ELECTRONIC EXPORTS **********
			'******************************************
			If Globals.Country.IsItalyLocal() AndAlso status < AuditStatus.ItalyExportsComplete Then

				' Every Italian export covers the day before the accounting date. Each of the six
				' has its own handler, so a failing export does not stop the others, and
				' ItalyExportsComplete is recorded whatever their outcome.
				Dim aodAuditDate = AccountingTimeStamp().AddDays(-1).Date

				lblArchiveData.Text = m_sMsg_ITALY_EXPORTS
				lblArchiveProgress.Text = m_sMsg_Performing_Italy_Exports & " ..."
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 6
				prgArchiveData.Refresh()

				'***** Guest Tax *****
				Try
					lblArchiveProgress.Text = "Italy Export Tourist Tax ..."
					lblArchiveProgress.Refresh()
					FormsHelper.WithDependency(Of TouristTaxService)(
						Sub(touristTaxService) touristTaxService.ExportTouristTaxes(aodAuditDate))
					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= "Italy Export Tourist Tax Failed ..."
				End Try

				'***** Police Report *****
				Try
					lblArchiveProgress.Text = (m_sMsg_Italy_Export_Police_Rpt & " ...")
					lblArchiveProgress.Refresh()

					' The police registration ID comes from a separately created service and is
					' passed into the export.
					Dim iPoliceReportEmpsService As IItalyPoliceReportService = FormsHelper.Create(Of IItalyPoliceReportService)()

					FormsHelper.WithDependency(Of PoliceReportExport)(
						Sub(policeReportExport)
							policeReportExport.Export(aodAuditDate, iPoliceReportEmpsService.GetPoliceTaxationRegistrationId())
						End Sub)

					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Italy_Export_Police_Rpt_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				'***** Istat Report *****
				Try
					lblArchiveProgress.Text = m_sMsg_Italy_Export_IStat_Rpt
					lblArchiveProgress.Refresh()

					Dim iStatExport As New ItalyIStatReportExporter()

					iStatExport.Export(aodAuditDate, False)

					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Italy_Export_IStat_Rpt_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				'***** General Ledger Export *****
				Try
					lblArchiveProgress.Text = m_sMsg_Italy_Export_General_Ledger_Rpt
					lblArchiveProgress.Refresh()

					Dim glExport As New ItalyGeneralLedgerExport()

					glExport.Export(aodAuditDate)

					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Italy_Export_General_Ledger_Rpt_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				'***** Business Intelligence Export *****
				Try
					lblArchiveProgress.Text = m_sMsg_Italy_Export_Business_Intelligence_Rpt
					lblArchiveProgress.Refresh()

					FormsHelper.WithDependency(Of Italy_BI_Service)(
						Sub(bi_service) bi_service.Export(aodAuditDate))

					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Italy_Export_Business_Intelligence_Rpt_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				'***** Electronic Receipt - Close File Generation *****
				Try
					lblArchiveProgress.Text = m_sMsg_Italy_Create_Electronic_Receipt_Close_File
					lblArchiveProgress.Refresh()

					' The close file name joins the transmit country code and the transmit tax ID,
					' then an underscore, the audit date as yyyyMMdd and _close.xml. The date
					' comes from dteAuditDate.
					Dim eiConfigData As ElectronicInvoiceConfig = New ItalyElectronicInvoiceConfig(New EiConfigTableMapper(New DataModelConversion())).Retrieve()
					Dim closeFileName As String = $"{eiConfigData.TransmitCountryCode}{eiConfigData.TransmitTaxId}_{dteAuditDate.ToString("yyyyMMdd")}_close.xml"

					' The writer is closed at once, leaving an empty file under the
					' ElectronicReceipt folder.
					Dim sw = File.CreateText($"{Utility.VM_SharePath()}Reports\ElectronicReceipt\{closeFileName}")
					sw.Close()

					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Italy_Create_Electronic_Receipt_Close_File_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				'***** Close Italy Export statuses *****
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.ItalyExportsComplete)
			End If

			'MEX TAX STAMP ************
			If Globals.Country.IsMexicoLocal() AndAlso status < AuditStatus.MexTaxSoftwareGeneralInformationStamp Then
				lblArchiveData.Text = m_sMsg_MEX_TAX_STAMP
				lblArchiveProgress.Text = m_sMsg_Performing_Mexico_Tax_Stamp & " ..."
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 2
				prgArchiveData.Refresh()

				Try
					prgArchiveData.PerformStep()

					Dim mexTaxService As IMexTaxService = FormsHelper.Create(Of IMexTaxService)()

					' Stamps only when the date is not already stamped, so repeating this step
					' does not stamp twice. Either way, the status is recorded after the handler.
					If Not mexTaxService.IsGenInfoStamped(dteAuditDate) Then
						mexTaxService.StampGenInfo(dteAuditDate)
					End If

					prgArchiveData.PerformStep()

				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Mex_Tax_Stamp_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.MexTaxSoftwareGeneralInformationStamp)
			End If
			'MEX TAX STAMP ************

			'*** World Hotels Exports ***
			If Utility.IsWorldHotelsActive AndAlso status < AuditStatus.WorldHotelsExportsComplete Then
				lblArchiveData.Text = m_sMsg_WORLD_EXPORTS
				lblArchiveData.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 2
				prgArchiveData.Refresh()

				Try
					' Exports the day before the accounting date. A failure is warned and logged,
					' and the status is still recorded.
					Dim worldHotelsDateToExport As Date = AccountingTimeStamp.AddDays(-1).Date

					lblArchiveProgress.Text = (m_sMsg_Performing_World_Exports & " ...")
					lblArchiveProgress.Refresh()

					Dim worldHotelsExport As New WorldHotelsExporter()

					worldHotelsExport.Export(worldHotelsDateToExport)

					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_World_Exports_Error & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.WorldHotelsExportsComplete)
			End If

			prgArchiveData.Value = prgArchiveData.Maximum
			prgArchiveData.Refresh()

			' Every run makes a post-audit backup named by weekday. On the first day of a month it
			' also makes a month-end file, and on the first day of a year a year-end file, both
			' dated yyyyMMdd from the day before the accounting date. A failure is warned, logged
			' and mailed, and Complete is still recorded.
			If status < AuditStatus.Complete Then
				lblArchiveData.Text = m_sMsg_BACKUP_DATABASE
				lblArchiveProgress.Text = m_sMsg_Backing_Up_Final_Database & " ..."
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Maximum = 2
				prgArchiveData.Refresh()
				Try
					If Not VM_App.bTrainingMode Then
						sPath = "VM_" & Format(AccountingTimeStamp.AddDays(-1), "ddd") & "_Post.dbk"
						NightAudit.BackupDatabase(VM_BackupDir() & sPath, True, True)
						'Create Monthly Backups on the first day of the Month
						If NightAudit.IsFirstDayOfMonth Then
							lblArchiveProgress.Text = m_sMsg_Backing_Up_Final_Database & " (MONTHLY) ..."
							lblArchiveProgress.Refresh()
							sPath = "VM_ME_" & Format(AccountingTimeStamp.AddDays(-1), "yyyyMMdd") & ".dbk"
							NightAudit.BackupDatabase(VM_BackupDir() & sPath, True, True)
						End If
						'Create Yearly Backup on the first day of the year
						If NightAudit.IsFirstDayOfYear Then
							lblPostRoom.Text = m_sMsg_Backing_Up_Final_Database & " (YEARLY) ..."
							sPath = "VM_YE_" & Format(AccountingTimeStamp.AddDays(-1), "yyyyMMdd") & ".dbk"
							NightAudit.BackupDatabase(VM_BackupDir() & sPath, True, True)
						End If
						' In training mode only the outer step runs, so the bar reaches 1 of 2
						' before it is filled.
						prgArchiveData.PerformStep()
					End If
					prgArchiveData.PerformStep()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Final_Backup_Failed_Warni & vbNewLine & vbTab & ex.Message & vbNewLine
					Call NightAudit.mailforNightAuditProblem(m_sMsg_Primary_Post_Night_Audit & " " & dteAuditDate.ToString(VM_Date.VM_DateInfo.dtDateFormat) & "!",
						NightAudit.NAAlert.BackupDbWarning)
				End Try
				NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.Complete)
			End If

			' Recorded unconditionally once the run gets this far. The post-audit tasks further
			' down check for this value.
			NightAudit.SetAuditStatus(dteAuditDate, AuditStatus.Complete_Complete)

			lblArchiveProgress.Text = strTitle
			prgArchiveData.Value = prgArchiveData.Maximum
			Refresh()

			'Resync the groups with the Two Way Rate System
			If LicenseKey.CRBestWestern2 AndAlso TwoWay.RunGroupResync Then
				lblArchiveProgress.Text = m_sMsg_Running_Group_ReSync & " ..."
				lblArchiveProgress.ForeColor = Color.Red
				lblArchiveProgress.Refresh()
				prgArchiveData.Value = 0
				prgArchiveData.Refresh()
				AddHandler TwoWay.ProgressEvent, AddressOf sbProgressEvent
				Try
					'Need to reload a couple months back when the device server is scanning for new rates (GroupHistory & Files)
					If TwoWay.GroupOverlay Then
						Call TwoWay.ResyncGroupsOverlay(AccountingTimeStamp.Date, VM_Date.gdatDefaultDate, 3, 0)
						Call TwoWay.ResyncGroupsOverlay(AccountingTimeStamp.Date, VM_Date.gdatDefaultDate, 2, 0)
					Else
						Call TwoWay.ResyncGroupsNEW(AccountingTimeStamp.Date, VM_Date.gdatDefaultDate, 3, 0)
						Call TwoWay.ResyncGroupsNEW(AccountingTimeStamp.Date, VM_Date.gdatDefaultDate, 2, 0)
					End If
				Catch exc As Exception
					TwoWay.ScrapeLog(m_sMsg_Group_Resync_Error & ": " & exc.Message)
					MsgBox(exc.Message)
				Finally
					lblArchiveProgress.ForeColor = Color.Black
					lblArchiveProgress.Text = strTitle
					prgArchiveData.Value = prgArchiveData.Maximum
					Refresh()
					RemoveHandler TwoWay.ProgressEvent, AddressOf sbProgressEvent
				End Try
			End If

			' Display a message when complete
			Dim msgForm As frmVM_Msg
			' Warnings added after this dialog by the purge and revenue-management steps are not
			' shown by it.
			If sErrMsg <> "" Then
				msgForm = New frmVM_Msg(sErrMsg, m_sMsg_Night_Audit_Warning_Repor)
			Else
				msgForm = New frmVM_Msg(m_sMsg_Successfully_Completed_th)
			End If

			msgForm.ShowDialog()
			' Index 46 goes to the child-form event on this path; the outer handler replaces it
			' with 36.
			e.FrmIndex = 46

			' Email Error Logs
			If LicenseKey.CRBestWestern2 AndAlso TwoWay.EmailErrorLogEnabled Then
				Try
					TwoWay.EmailErrorLogs()
				Catch ex As Exception
				End Try
			End If

			' Reads the stored status again. Mailings, corporate reporting, the purge and revenue
			' management run only when it is Complete_Complete.
			NightAudit.GetAuditStatus(dteAuditDate, status, dteCreateDate)
			If status = AuditStatus.Complete_Complete Then
				SendGuestArrivalsReminders()
				SendCancellationRegretsLetters()

				ThankYouLetters(0)

				BirthDayLetters(0)

				PurgeSensitiveData()

				MailToSupervisorsBackInServiceRooms()

				Dim objCorpReporting As CorpReporting
				Dim sCrpWSURL As String = ""
				Dim sSerialNum As Object = ""
				' The first system parameter row gives the reporting service address and the
				' serial number. An empty address falls back to a fixed service address.
				Dim dtResults As DataTable = Supervisor.GetSystemParamDT()

				If dtResults IsNot Nothing AndAlso dtResults.Rows.Count > 0 Then
					If Not IsDBNull(dtResults.Rows(0)("wsURL")) AndAlso dtResults.Rows(0)("wsURL") <> "" Then
						sCrpWSURL = CStr(dtResults.Rows(0)("wsURL"))
					End If
				End If

				If dtResults IsNot Nothing AndAlso dtResults.Rows.Count > 0 Then
					If Not IsDBNull(dtResults.Rows(0)("SerialNum")) Then
						sSerialNum = dtResults.Rows(0)("SerialNum")
					End If
				End If

				If Not VM_App.bTrainingMode Then
					' Corporate reporting runs outside training mode, and only when the serial
					' number is numeric and not 1. Each call has its own handler, so one failure
					' does not stop the calls after it.
					If IsNumeric(sSerialNum) AndAlso CLng(sSerialNum) <> 1 Then
						Try
							Try
								If sCrpWSURL = "" Then
									objCorpReporting = New CorpReporting("https://corpreporting.example/wsCorpReporting.asmx")
								Else
									objCorpReporting = New CorpReporting(sCrpWSURL)
								End If

								Try
									Dim sPropId As String = objCorpReporting.GetPropertiesTableValueByFldName(CStr(sSerialNum), "PropID")

									If Len(sPropId) > 0 Then
										' A non-empty property ID returned by the service
										' overwrites PropertyID on the first property row.
										Dim dtProperty = Globals.Tables.PropertyInfo("")
										dtProperty.Rows(0)("PropertyID") = sPropId

										Globals.Tables.Update(dtProperty)
									End If
								Catch ex As Exception
								End Try

								' From here on, dteAuditDate holds the current accounting
								' timestamp, which is used for the last-completed date and the
								' count windows.
								dteAuditDate = (Utility.AccountingTimeStamp())

								Try
									objCorpReporting.UpdatePropertiesTable(CStr(sSerialNum), "LastSuccessCompletedAuditDate", Format(dteAuditDate, "MM/dd/yyyy"))
								Catch
								End Try

								Try
									If objCorpReporting.CountPerTransaction(CStr(sSerialNum)) Then
										Dim dsInfo As DataSet

										' Each stored procedure gets its own parameter array,
										' because ADO.NET does not let one SqlParameter sit in two
										' command parameter collections. The window runs from six
										' days before the date up to the date itself, seven days
										' in all.
										Dim sSQLParam As SqlClient.SqlParameter() = New SqlClient.SqlParameter(1) {}
										Dim sSQLParamTB As SqlClient.SqlParameter() = New SqlClient.SqlParameter(1) {}

										sSQLParam(0) = New SqlClient.SqlParameter("@StartDate", dteAuditDate.Date.AddDays(-6))
										sSQLParam(1) = New SqlClient.SqlParameter("@EndDate", dteAuditDate.Date)

										sSQLParamTB(0) = New SqlClient.SqlParameter("@StartDate", dteAuditDate.Date.AddDays(-6))
										sSQLParamTB(1) = New SqlClient.SqlParameter("@EndDate", dteAuditDate.Date)

										dsInfo = Globals.SQLServer.ExecSPReturnDS("usp_VM_WEB_CRS_COUNT", sSQLParam, "Table")

										objCorpReporting.WebCRSRes(CStr(sSerialNum), dsInfo, "WEB_CRS_RES_COUNT")

										dsInfo = Globals.SQLServer.ExecSPReturnDS("usp_VM_WEB_CRS_CC_COUNT", sSQLParamTB, "Table")

										objCorpReporting.WebCRSRes(CStr(sSerialNum), dsInfo, "WEB_CRS_CC_COUNT")
									End If
								Catch exc As Exception
									LogError(exc)
								End Try

								Try
									objCorpReporting.UploadInfo(dteAuditDate)
								Catch exc As Exception
									LogError(exc)
								End Try

								Try
									objCorpReporting.SendForecast()
								Catch exc As Exception
									LogError(exc)
								End Try

								Try
									Send_SMS_NightAuditTotals()
								Catch exc As Exception
									LogError(exc)
								End Try

								Try
									Reservation.Send_SMS_SpecialRequest(0)
								Catch exc As Exception
									LogError(exc)
								End Try
							Catch exc As Exception
								LogError(exc)
							End Try
						Finally
							objCorpReporting = Nothing
						End Try
					End If
				End If

				'Begin the Purge Data from the Tables
				Try
					lblArchiveData.Text = m_sMsg_Purge_Data
					lblArchiveProgress.Text = (m_sMsg_Purging_Reservation_and_F & " ...")
					lblArchiveProgress.Refresh()
					prgArchiveData.Value = 1
					prgArchiveData.Refresh()
					' Runs the purge procedure with no parameters. The bar is set to 1 first as an
					' in-progress mark, and a failure only adds to the warnings.
					Globals.SQLServer.ExecSP("stp_PurgeData", Nothing)
					lblArchiveProgress.Text = strTitle
					prgArchiveData.Value = prgArchiveData.Maximum
					Refresh()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_Purge_Data_Failed_Warning & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try

				Try
					lblArchiveData.Text = m_sMsg_Revenue_Management
					lblArchiveProgress.Text = m_sMsg_Revenue_Management & " ... "
					lblArchiveProgress.Refresh()
					prgArchiveData.Value = 1
					prgArchiveData.Refresh()
					' Revenue management runs last. A failure is logged and added to the warnings.
					RevMan.OTAInsight()
				Catch ex As Exception
					LogError(ex)
					sErrMsg &= m_sMsg_RevCaster_Failed & vbNewLine & vbTab & ex.Message & vbNewLine
				End Try
			End If
		Catch ex As Exception
			' Any step without its own handler ends up here. The audit stops and an error box is
			' shown, but the statuses recorded so far stay, so the next run resumes at the step
			' that failed.
			LogError(ex)
			MsgBox(m_sMsg_Night_Audit_Error_Occured & vbNewLine & vbTab & ex.Message)
			e.FrmIndex = 36
		Finally
			' Runs on every path inside the Try: restores the cursor, passes the chosen form index
			' through the child-form event, clears the running flag and closes the form.
			System.Windows.Forms.Cursor.Current = Cursors.Default
			ChildFormRaiseEvent(e)
			gbolIsNightAuditRunning = False
			Me.Close()
		End Try
	End Sub

End Class
