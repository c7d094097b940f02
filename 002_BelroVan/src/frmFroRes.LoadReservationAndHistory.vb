' Loads a reservation or a guest-history record into this front-desk form and sets up the form's
' controls and warnings from the loaded data. LoadReservationByID and LoadGuestHistoryInfo both
' fill the shared dataset mdsFroRes through Reservation.GetReservationGuestInfoDS, keyed by the
' module-level gResID, gGuestHistoryID and gFolioNumber. The helper calls that follow each load
' (FillTextBoxes, FillTextBoxesGuest, FilterRoomByType and others) read that dataset, so the load
' must come first. LoadHistoryDetail fills grdHistory with the guest's past stays, old or new
' depending on mblnHistoryOld. Several message boxes are gated by form-level flags so each warning
' appears only until its flag is set.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports BelroVan.Data
Imports BelroVan.Shared.DTO
Imports BelroVan.Shared.Services
Partial Public Class frmFroRes
	Inherits System.Windows.Forms.Form

#Region "Form Variable Declarations"

#End Region

#Region "Form Designer Variables"

#End Region

	''' <summary>
	''' When gGuestHistoryID is 0 the data is fetched with -1 and no lock is taken; otherwise the
	''' reservation lock must be obtained first, and failure throws before mdsFroRes is replaced.
	''' Every later step reads Rows(0) of the "Reservation" table, so a row must be returned.
	''' </summary>
	Public Sub LoadReservationByID()
        If gGuestHistoryID = 0 Then
            mdsFroRes = BelroVan.Business.Reservation.GetReservationGuestInfoDS(gResID, -1, gFolioNumber)
        Else
            If BelroVan.Business.Reservation.GetReservationLock(gResID, gFolioNumber, CentralResType.None) = False Then
                Throw New Exception(m_sMsg_41_Reservation_is_currently_being_updated_ & " " & BelroVan.Business.Reservation.ReservationLocked(gResID) & ". " & m_sMsg_27_Cannot_obtain_current_lock1)
            End If
            mdsFroRes = BelroVan.Business.Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
        End If
        'Check if credit card has expired and message user.
        If mdsFroRes.Tables("CCAuth").Rows.Count > 0 Then
            If Not IsDBNull(mdsFroRes.Tables("CCAuth").Rows(0)("ExpDate")) Then
                ' Both sides become YYMM numbers, assuming ExpDate is stored as MMYY: audit date
                ' March 2025 gives "2503" = 2503, and ExpDate "0224" gives Right "24" & Left "02"
                ' = 2402, so 2503 > 2402 and the expired message shows. A card expiring in the
                ' audit month is not flagged.
                If Val(Format(BelroVan.Business.Utility.GetAuditDate, "yy") & Format(BelroVan.Business.Utility.GetAuditDate, "MM")) > Val(Strings.Right(mdsFroRes.Tables("CCAuth").Rows(0)("ExpDate"), 2) & Strings.Left(mdsFroRes.Tables("CCAuth").Rows(0)("ExpDate"), 2)) Then
                    MsgBox(m_sMsg_30_The_Credit_Card_is_Expired_111, MsgBoxStyle.Information)
                End If
            End If
        End If

        If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("GroupID")) Then
            ' Under Option Strict Off the integer is used as a Boolean, so any nonzero GroupID
            ' loads the group and 0 clears gResGroupID.
            If CInt(mdsFroRes.Tables("Reservation").Rows(0)("GroupID")) Then
                gResGroupID = mdsFroRes.Tables("Reservation").Rows(0)("GroupID")
                mdsFroGro = BelroVan.Business.Reservation.GetGroupByID(gResGroupID)
            Else
                gResGroupID = 0
            End If
        Else
            gResGroupID = 0
        End If

        pbDriverLicense.Visible = True
        pbAirport.Visible = True

        ' The table is checked for Nothing and for rows before Rows(0) is read; the button is only
        ' ever made visible here, never hidden.
        If isItalyLocal AndAlso mdsFroRes.Tables("ReservationSubFolio") IsNot Nothing AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("DocType")) Then
            If mdsFroRes.Tables("ReservationSubFolio").Rows(0)("DocType") = "E" Then
                btnDigitalInvoice.Visible = True
            End If
        End If

        LoadCombo()
		FillTextBoxes()
		ShowbtnEventGroup()
		txtSDDate.Text = ""
		lblSelectedActivity.Text = ""
		'Filter Room by the reservation room type
		FilterRoomByType()

		'Check if any room of the same Share ID is checked in
		If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 _
		AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioNumber") & "" <> "A" _
		AndAlso CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("SubFolioOptionID")) = 3 _
		AndAlso BelroVan.Business.Reservation.IsShareCheckedIn(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")) Then
			cboRoomCheckedIn.Enabled = False
		Else
			cboRoomCheckedIn.Enabled = True
		End If

        ' ResStatusID 3 or 4 shows the new-arrival button; every other status hides it.
        If CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 4 OrElse CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 3 Then
            btnNewArrival.Visible = True
        Else
            btnNewArrival.Visible = False
        End If
        Call ShowAvailabilityButtons(True)
		Call StoreForTW_Change()
		If BelroVan.Business.Globals.LicenseKey.CRWindSurfer Then
			If BelroVan.Business.Reservation.SendResToWindSurfer Then
				Call StoreForWI_Change()
			End If
		End If
		Call ShowAirportBtn()

		'Two way warnings
		If mblnCentralBillWarning = False Then
			If UCase(mdsFroRes.Tables("Reservation").Rows(0).Item("TWGuaranteeType") & "") = "CENTRAL BILL" Then
				mblnCentralBillWarning = True
				MsgBox(m_sMsg_78_This_reservation_is_a_CENTRAL_BILL_and_, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, m_sMsg_25_Two_Way_Interface_Warning)
			End If
		End If
		If mblnCentralResWarning = False Then
			If CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 4 OrElse CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 3 OrElse CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 1 Then
				' Only status 1, 3 or 4 reservations whose CentralResTypeID is above 2 and not the
				' excluded enum member get the channel warning; a null type skips it.
				If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) AndAlso CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) <> CentralResType.BestWestern AndAlso CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) > 2 Then
					Dim sCentralResType As String
                    ' The enum value only picks the name shown in the message; an unlisted value
                    ' falls back to the generic third-party text.
                    Select Case CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID"))
                        Case CentralResType.Expedia
                            sCentralResType = "Expedia"
                        Case CentralResType.SynXis
                            sCentralResType = "SynXis"
                        Case CentralResType.TravelClick
                            sCentralResType = "TravelClick"
                        Case CentralResType.GenaRes
                            sCentralResType = "GenaRes"
                        Case CentralResType.InnLink
                            sCentralResType = "InnLink"
                        Case CentralResType.WindSurfer
                            sCentralResType = "WindSurfer"
                        Case CentralResType.SiteMinder
                            sCentralResType = "SiteMinder"
                        Case CentralResType.EZ_Yield
                            sCentralResType = "EZ_Yield"
                        Case CentralResType.Pegasus
                            sCentralResType = "Pegasus"
                        Case CentralResType.Cubilis
                            sCentralResType = "Cubilis"
                        Case CentralResType.ReservIT
                            sCentralResType = "ReservIT"
                        Case CentralResType.BelroVan
                            sCentralResType = m_sMsg_15_VM_Channel_Mgmt
                        Case Else
                            sCentralResType = m_sMsg_0x4656650d_3rd_Party
                    End Select
                    MsgBox(m_sMsg_28_This_reservation_was_made_by & " " & sCentralResType & "!" & vbCrLf & vbCrLf & m_sMsg_47_Any_changes_to_Dates_or_Rates_should_be & " " & sCentralResType & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, m_sMsg_17_Interface_Warning)
					' Set after the message so the channel warning is not repeated on later loads
					' while the flag stays True.
					mblnCentralResWarning = True
				End If
			End If
		End If

		' ResStatusID 2 or 5 disables ID scanning; all other statuses enable it.
		If CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 2 OrElse CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) = 5 Then
			btnScanID.Enabled = False
		Else
			btnScanID.Enabled = True
		End If

        ' The comments button is only switched on here; nothing in this method hides it when there
        ' is no comment data.
        If frmFroResCrsComments.resHasCommentData(modMain.gResID) Then
            btnCrsComments.Enabled = True
            btnCrsComments.Visible = True
        End If
        If BelroVan.Business.Globals.LicenseKey.CRBestWestern2 Then
            lblPreRegistered.Visible = mdsFroRes.Tables("Reservation").Rows(0).Item("PreRegistered")
        End If

	End Sub

	''' <summary>
	''' Combos are loaded only on the first call, and nothing is reloaded unless gGuestHistoryID is
	''' at least 1.
	''' </summary>
	Public Sub LoadGuestHistoryInfo()
		If bLoaded = False Then
			LoadCombo()
		End If
        If gGuestHistoryID >= 1 Then
            mdsFroRes = BelroVan.Business.Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
            ' Cleared so that only an expiry value assigned after this line can trigger the expiry
            ' message.
            strExpDate = ""
			Dim currdate As String = Format(BelroVan.Business.Utility.AccountingTimeStamp.Date, "MM/dd/yy")
			' bNewGuest is captured before being reset, and the captured value alone gates the
			' expiry and loyalty messages below.
			Dim bNewGuestFlag As Boolean = bNewGuest
			' From "MM/dd/yy", characters 7–8 are the year and 1–2 the month, so 03/15/25 becomes
			' "2503".
			Dim curExpdate As String = Mid(currdate, 7, 2) & Mid(currdate, 1, 2)
			bNewGuest = False

			FillTextBoxesGuest()
			ResetPmtMethod()
			If strExpDate <> "" Then ' this is the card Expired
				If bNewGuestFlag = True Then
					' strExpDate is rearranged from MMYY to YYMM and compared as text; with both
					' sides four digits, "0224" gives "2402" < "2503" and the message shows.
					If Mid(strExpDate, 3, 2) & Mid(strExpDate, 1, 2) < curExpdate Then
						MsgBox(m_sMsg_0x0f3a4334_Credit_Card_has_Expired, MsgBoxStyle.OkOnly)
					End If
				End If
			End If
			' GuestTypeID 4 and 5 each raise a critical warning; focus moves to txtArrival only
			' when neither applies.
			If Not IsDBNull(mdsFroRes.Tables("GuestHistory").Rows(0)("GuestTypeID")) _
			AndAlso CInt(mdsFroRes.Tables("GuestHistory").Rows(0)("GuestTypeID")) = 4 Then
				MsgBox(m_sMsg_0x89be6475_WARNING_GUEST_IS_A_SKIP, MsgBoxStyle.Critical)
			ElseIf Not IsDBNull(mdsFroRes.Tables("GuestHistory").Rows(0)("GuestTypeID")) _
			AndAlso CInt(mdsFroRes.Tables("GuestHistory").Rows(0)("GuestTypeID")) = 5 Then
				MsgBox(m_sMsg_0x2ded7899_WARNING_GUEST_IS_A_DO_NOT_REN, MsgBoxStyle.Critical)
			Else
				txtArrival.Focus()
			End If
			If BelroVan.Business.Globals.LicenseKey.CRBestWestern2 Then
				' this is the part  select the BEST WESTERN Rewards Membership Number
				If bNewGuestFlag = True Then
					' The loyalty message needs a new guest, a member ID starting with this
					' six-digit prefix, and the enable setting returned by
					' GetBW_EnableOnReservation.
					If Microsoft.VisualBasic.Strings.Left(txtFranchiseMemberID.Text, 6) = "600663" Then
						If BelroVan.Business.TwoWay.GetBW_EnableOnReservation() = True Then
							Dim sFranchiseLoyaltyTier As String = ""
							sFranchiseLoyaltyTier = BelroVan.Business.TwoWay.GetBW_TierCodeDescription(mdsFroRes.Tables("GuestHistory").Rows(0)("GCCITier") & "")
							' The tier description is added on its own line only when it differs
							' from the raw GCCITier code, so an unmatched code is not shown twice.
							MsgBox(m_sMsg_0x52fe7160_GUEST_IS_BEST_WESTERN_REWARDS_M & " " & mdsFroRes.Tables("GuestHistory").Rows(0)("GCCITier") & "" & vbNewLine & If(sFranchiseLoyaltyTier <> mdsFroRes.Tables("GuestHistory").Rows(0)("GCCITier") & "", vbNewLine & sFranchiseLoyaltyTier, ""), MsgBoxStyle.Information)
							mblnLORDATIXWarning = True
						End If
					End If
				End If
			End If
		End If


	End Sub

	''' <summary>
	''' Sorting and the column layout are applied to the view bound to grdHistory.
	''' </summary>
	Private Sub LoadHistoryDetail()

		With grdHistory
			Dim I As Integer
			grpHistory.Text = m_sMsg_0xd0c8665d_Guest_History_Detail
            ' Old history sorts by Arrival descending, newest first; new history sorts ascending.
            ' Both fetch with the same flag and only the title suffix differs besides the sort.
            If mblnHistoryOld Then
                grpHistory.Text = grpHistory.Text & " " & m_sMsg_0x002c9a69_Old
				mdtResHistory = Reservation.GetResHistory(gGuestHistoryID, mblnHistoryOld)
				mdtResHistory.DefaultView.Sort = "Arrival DESC"
                .DataSource = mdtResHistory.DefaultView
            Else
                grpHistory.Text = grpHistory.Text & " " & m_sMsg_0x002c8259_New
				mdtResHistory = Reservation.GetResHistory(gGuestHistoryID, mblnHistoryOld)
				mdtResHistory.DefaultView.Sort = "Arrival"
                .DataSource = mdtResHistory.DefaultView
            End If

			.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
			.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
			.Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
			' Columns are set by position, so captions and formats rely on the column order of the
			' table from GetResHistory.
			.Cols(0).Width = 80
			.Cols(0).Caption = m_sMsg_0x047ba423_CONF_
			.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(0).TextAlign = TextAlignEnum.RightCenter

			.Cols(1).Width = 50
			.Cols(1).Caption = m_sMsg_0x0042b8df_FOLIO
			.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(1).TextAlign = TextAlignEnum.CenterCenter

			.Cols(2).Width = 80
			.Cols(2).Caption = m_sMsg_0x210664d0_GUEST_ID
			.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(2).TextAlign = TextAlignEnum.RightCenter

			.Cols(3).Width = 80
			.Cols(3).Caption = m_sMsg_0x26a024d0_GROUP_ID
			.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(3).TextAlign = TextAlignEnum.RightCenter

			.Cols(4).Width = 100
			.Cols(4).Caption = m_sMsg_0x4476c25c_ARRIVAL
			.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(4).TextAlign = TextAlignEnum.CenterCenter
			' Only the departure column gets the short date format; arrival keeps the grid's
			' default display.
			.Cols(5).Width = 100
			.Cols(5).Caption = m_sMsg_0x04471025_DEPARTURE
			.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(5).TextAlign = TextAlignEnum.CenterCenter
			.Cols(5).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

			.Cols(6).Width = 70
			.Cols(6).Caption = m_sMsg_0x056bbf23_ROOM_
			.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(6).TextAlign = TextAlignEnum.RightCenter

			.Cols(7).Width = 70
			.Cols(7).Caption = m_sMsg_0x00051c45_TYPE
			.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(7).TextAlign = TextAlignEnum.RightCenter

			.Cols(8).Width = 70
			.Cols(8).Caption = m_sMsg_0x00056405_RATE
			.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(8).TextAlign = TextAlignEnum.RightCenter
			' "C" shows the rate as currency under the current culture.
			.Cols(8).Format = "C"

			.Cols(9).Width = 80
			.Cols(9).Caption = m_sMsg_0x0c77a1b0_DISCOUNT
			.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
			.Cols(9).TextAlign = TextAlignEnum.RightCenter

			' Every column from index 10 on is hidden, leaving only the ten columns set up above
			' visible, and the grid is made read-only.
			For I = 10 To .Cols.Count - 1
				.Cols(I).Visible = False
			Next
			.AllowEditing = False
		End With
	End Sub
End Class
