' Records audit-detail rows for reservation edits on this form and reacts to the room and source
' combo boxes. AddRatesModLog compares a saved copy of the per-night rate table with the edited
' one and logs each changed override or room rate. The room handler validates the chosen room
' against the reservation status and builds a log description. It notifies housekeeping and
' devices on a move, then writes RoomID into the first Reservation row of mdsFroRes and saves; a
' thrown message is shown and the combo is set back to the stored room. The source handler applies
' the chosen company's discount codes or override rates, private-rate flag, market, referral and
' tax defaults, then refreshes rate info.
Option Compare Text
Option Explicit Off

Imports System.Security.Cryptography
Imports System.Media
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.Rates
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.Cashiering
Imports BelroVan.Business.PhoneViews
Imports BelroVan.Business.Payment
Imports BelroVan.Business.HMS
Imports BelroVan.Business.HSKP
Imports BelroVan.Business.Folio
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Fees
Imports BelroVan.Business.FeesHelperExtensions.FeeTaxHelpers
Imports BelroVan.Business.GuestText
Imports BelroVan.Business.Ecommerce

Imports BelroVan.Data.Extensions
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Validations
Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts.Validations.Extensions
Imports BelroVan.Shared.Contracts.Validations.Rules
Imports BelroVan.Shared.Services.Security
Imports BelroVan.Data
Imports BelroVan.Container
Imports BelroVan.Business.Rates.Ecommerce
Imports BelroVan.Business.ElectronicLocks
Imports BelroVan.Business.PaymentGateways
Imports BelroVan.Business.HMS.Gateways

Partial Public Class frmFroRes
  Inherits System.Windows.Forms.Form


  ' FORM-SCOPED VARIABLES

  Private Sub AddRatesModLog(ByVal dtSaveRates As DataTable,
                             ByVal dtNewRates As DataTable)
    Dim ii As Integer
    Dim aDate As Date
    Dim drArray() As DataRow
    ' Each edited row is matched to the saved row with the same TierDate, and only the first match
    ' is compared; a date with no saved row logs nothing. Example: saved RoomRate 89 and new
    ' RoomRate 99 for one night add a "Room Rate: <date>" detail row with the old and new values
    ' formatted as currency.
    For ii = 0 To (dtNewRates.Rows.Count - 1)
      aDate = dtNewRates.Rows(ii)("TierDate")
      ' A # date literal in a DataTable filter is read month-first, so this format must stay
      ' MM/dd/yyyy whatever the display culture is.
      drArray = dtSaveRates.Select("TierDate = #" & aDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
      If drArray.Length > 0 Then
        ' AndAlso short-circuits, so the comparison and the CDec calls only run when both sides
        ' hold real values; a null on either side logs nothing for that column.
        If (Not IsDBNull(dtNewRates.Rows(ii)("OverRideRate"))) AndAlso
           (Not IsDBNull(drArray(0)("OverRideRate"))) AndAlso
           (dtNewRates.Rows(ii)("OverRideRate") <> drArray(0)("OverRideRate")) Then
          ' OVERRIDE CHANGED
          AddNewModDetailRow("Override Rate: " & Format(aDate, VM_Date.VM_DateInfo.dtShortFormat),
                             Format(CDec(drArray(0)("OverRideRate")), "C"),
                             Format(CDec(dtNewRates.Rows(ii)("OverRideRate")), "C"), 0)
        End If
        If (Not IsDBNull(dtNewRates.Rows(ii)("RoomRate"))) AndAlso
           (Not IsDBNull(drArray(0)("RoomRate"))) AndAlso
           (dtNewRates.Rows(ii)("RoomRate") <> drArray(0)("RoomRate")) Then
          ' ROOM RATE CHANGED
          AddNewModDetailRow("Room Rate: " & Format(aDate, VM_Date.VM_DateInfo.dtShortFormat),
                             Format(CDec(drArray(0)("RoomRate")), "C"),
                             Format(CDec(dtNewRates.Rows(ii)("RoomRate")), "C"), 0)
        End If
      End If
    Next
  End Sub
  ''' <summary>
  ''' Every rule failure is raised as an Exception. The Catch shows its message and restores the
  ''' previous room, so nothing after the failing check runs.
  ''' </summary>
  Private Sub cboRoomCheckedIn_SelectionChangeCommitted(ByVal sender As Object,
                                                        ByVal e As System.EventArgs) Handles cboRoomCheckedIn.SelectionChangeCommitted

    Dim sRoomFrom As String
    Dim sRoomTo As String

    Dim sDescription As String = ""
    Dim sDetail As String = ""
    Dim sSubDetail As String = ""

    Try
      ' A SelectedValue of 0 or less means no room. That case, or an empty Reservation table,
      ' skips validation and is logged as a block release.
      If ((cboRoomCheckedIn.SelectedValue > 0) AndAlso (mdsFroRes.Tables("Reservation").Rows.Count > 0)) Then
        'HERE WE SHOULD CHECK AND PREVENT THE RESERVATIONIST TO ASSIGN THE SAME ROOM TO TWO
        'DIFFERENT RESERVATIONS FOR THE SAME DATE(s)
        If mbNewRes = False Then
          ' Validation depends on ResStatusID. Statuses other than 1, 3 and 4 get no check and
          ' keep an empty description.
          Select Case CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID"))
            Case 1
              If (IsRoomCheckedIn(cboRoomCheckedIn.SelectedValue, mdsFroRes.Tables("Reservation").Rows(0)("ResID")) = False) Then
                ' The blocked check runs from arrival to the night before departure, because the
                ' departure day is not a stayed night. For example, arrival on the 5th and
                ' departure on the 8th checks the 5th through the 7th.
                If (IsRoomBlocked(cboRoomCheckedIn.SelectedValue, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), mdsFroRes.Tables("Reservation").Rows(0)("ResID"))) Then
                  Throw New Exception(m_sMsg_Room_is_Already_Blocked_or_Out_Of_Service)
                ElseIf (mdsFroRes.Tables("Reservation").Rows(0)("RoomID") IsNot DBNull.Value) Then
                  ' Only a reservation that already had a room counts as a move. Housekeeping gets
                  ' an alert, users get an SMTP message, and the old room may be set dirty.
                  sDescription = m_sMsg_0x99f4b851_Room_Move
                  sDetail = GetArrayDescription(arrRooms, mdsFroRes.Tables("Reservation").Rows(0)("RoomID"))
                  sSubDetail = cboRoomCheckedIn.Text
                  sRoomFrom = GetRoomNumByRoomID(mdsFroRes.Tables("Reservation").Rows(0)("RoomID"))
                  sRoomTo = GetRoomNumByRoomID(cboRoomCheckedIn.SelectedValue)
                  HSKPAlert_Update(mdsFroRes.Tables("Reservation").Rows(0)("ResID"), m_sMsg_0x99f4b851_Room_Move, sRoomFrom, sRoomTo)
                  Globals.UtilityEmail.SendEmail_SMTP_ToUsers(0, "SMS_HSKP", m_sMsg_0x00432f21_Guest_moved_room, m_sMsg_0x22374dba_Guest_moved_from_room & " " & sRoomFrom & " " & m_sMsg_0x0000072f_to & " " & sRoomTo)
                  ' The dirty prompt is skipped when RoomCleanStatus returns 2; otherwise the user
                  ' decides.
                  If RoomCleanStatus(mdsFroRes.Tables("Reservation").Rows(0)("RoomID")) <> 2 Then
                    If (MsgBox(m_sMsg_0x52654998_Set_Room & " " & sRoomFrom & " " & m_sMsg_0x042e53af_Dirty, MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                      SetRoomDirty(mdsFroRes.Tables("Reservation").Rows(0)("ResID"))
                    End If
                  End If
                  ' The device message is tilde-separated: GEN, the RoomMoved action name, new
                  ' room, old room, then "Last, First".
                  Dim strSource As String = String.Concat("GEN~", enAction.RoomMoved.ToString, "~", sRoomTo, "~", sRoomFrom, "~",
                                                         Trim(txtLName.Text), ", ", Trim(txtFName.Text))
                  Call DeviceServer.sbSend(enFNCodesToSRV.SRV_GEN, strSource)
                End If
              Else
                ' ROOM IS CHECKED IN
                Throw New Exception(m_sMsg_Room_is_Currently_Occupied)
              End If
            Case 3, 4 ' INHOUSE, CHECKEDOUT
              ' For statuses 3 and 4, the occupancy and out-of-service checks apply only when
              ' arrival equals the accounting date minus one day. Any other arrival date changes
              ' the room with no check.
              If (CDate(txtArrival.Text) = Utility.AccountingTimeStamp().Date.AddDays(-1)) Then
                If (IsRoomCheckedIn(cboRoomCheckedIn.SelectedValue, mdsFroRes.Tables("Reservation").Rows(0)("ResID"))) Then
                  ' ROOM IS CHECKED IN
                  Throw New Exception(m_sMsg_Room_is_Currently_Occupied)
                ElseIf (IsRoomBlocked(cboRoomCheckedIn.SelectedValue, CDate(txtArrival.Text))) Then
                  ' ROOM IS OUT OF SERVICE
                  Throw New Exception(m_sMsg_Room_is_Out_Of_Service)
                End If
              End If
              ' A first room, or a replacement for an existing one, is logged as Room Blocked. The
              ' detail is the old room's description when there was one.
              If mdsFroRes.Tables("Reservation").Rows(0)("RoomID") Is DBNull.Value Then
                If (cboRoomCheckedIn.SelectedValue > 0) Then
                  sDescription = m_sMsg_0x44ac14ab_Room_Blocked
                  sDetail = ""
                  sSubDetail = cboRoomCheckedIn.Text
                End If
              Else
                If (cboRoomCheckedIn.SelectedValue > 0) Then
                  sDescription = m_sMsg_0x44ac14ab_Room_Blocked
                  sDetail = GetArrayDescription(arrRooms, mdsFroRes.Tables("Reservation").Rows(0)("RoomID"))
                  sSubDetail = cboRoomCheckedIn.Text
                Else
                  sDescription = m_sMsg_0xb7e9a438_Room_Block_Released
                  sDetail = ""
                  sSubDetail = cboRoomCheckedIn.Text
                End If
              End If
          End Select
        Else
          ' A new reservation gets the same accounting-date check as statuses 3 and 4, but no log
          ' description is set here.
          If (CDate(txtArrival.Text) = Utility.AccountingTimeStamp().Date.AddDays(-1)) Then
            If (IsRoomCheckedIn(cboRoomCheckedIn.SelectedValue, mdsFroRes.Tables("Reservation").Rows(0)("ResID"))) Then
              ' ROOM IS CHECKED IN
              Throw New Exception(m_sMsg_Room_is_Currently_Occupied)
            ElseIf (IsRoomBlocked(cboRoomCheckedIn.SelectedValue, CDate(txtArrival.Text))) Then
              ' ROOM IS OUT OF SERVICE
              Throw New Exception(m_sMsg_Room_is_Out_Of_Service)
            End If
          End If
        End If
      Else
          sDescription = m_sMsg_0xb7e9a438_Room_Block_Released
          sDetail = ""
          sSubDetail = cboRoomCheckedIn.Text
      End If
      Dim iVacantDirty As Integer
      ' Saving and logging happen only when the choice differs from the stored RoomID; reselecting
      ' the same room writes nothing.
      If ((cboRoomCheckedIn.SelectedValue > 0) AndAlso (mdsFroRes.Tables("Reservation").Rows.Count > 0)) Then
        If ((IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("RoomID"))) OrElse
                (mdsFroRes.Tables("Reservation").Rows(0)("RoomID") <> cboRoomCheckedIn.SelectedValue)) Then
          ' With this license flag and mobile check-in enabled, MCI_IsRoomVacant runs first on the
          ' relevant day. For statuses 3 and 4 that day is maDate; for status 1 it is the day
          ' before maDate.
          If (LicenseKey.CRBestWestern2) AndAlso (IsMCIEnabled) Then
            If (((CDate(txtArrival.Text) = maDate.Date) AndAlso
                 (CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = 4 OrElse
                  CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = 3)) OrElse
                ((CDate(txtArrival.Text) = DateAdd(DateInterval.Day, -1, maDate).Date) AndAlso
                 (CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = 1))) Then
              ' ARRIVING OR INHOUSE
              Dim intNewRoomID As Integer = cboRoomCheckedIn.SelectedValue
              Dim intCurrentResID As Integer = mdsFroRes.Tables("Reservation").Rows(0)("ResID")
              Dim intVacantDirty As Integer = 0
              ' Declining the prompt raises the occupied message, so the Catch puts the old room
              ' back before anything is written.
              If (MCI_IsRoomVacant(intNewRoomID, intCurrentResID, intVacantDirty) = False) Then
                ' NOT VACANT
                If (MsgBox("Room is NOT vacant! Message will not be sent to BW Mobile Check In until room is Vacant and Clean! Continue anyway?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                  ' YES CONTINUE
                Else
                  ' NO ABORT CHANGE
                  Throw New Exception(m_sMsg_Room_is_Currently_Occupied)
                End If
              End If
            End If
            ' The row is changed first and then UpdateTables(True, False, False) is called, so the
            ' save includes the new room.
            mdsFroRes.Tables("Reservation").Rows(0)("RoomID") = cboRoomCheckedIn.SelectedValue
            UpdateTables(True, False, False)
          Else
            ' NOT A MOBILE CHECK IN BW
            mdsFroRes.Tables("Reservation").Rows(0)("RoomID") = cboRoomCheckedIn.SelectedValue
            UpdateTables(True, False, False)
          End If
          ' The detail row is added after the save, using the description chosen in the validation
          ' block.
          AddNewModDetailRow(sDescription, sDetail, sSubDetail, 0)

          ' MCI_IsRoomVacant fills iVacantDirty. The room-ready text is sent only for a vacant
          ' room whose code comes back as 3.
          If MCI_IsRoomVacant(cboRoomCheckedIn.SelectedValue, mdsFroRes.Tables("Reservation").Rows(0)("ResID"), iVacantDirty) = True Then
            If iVacantDirty = 3 Then 'if room is vacant and clean send BW message
              FormsHelper.WithDependency(Of GuestTextMessagingManager)(Sub(guestTextManager) guestTextManager.SendRoomReadyMessage(mdsFroRes.Tables("Reservation").Rows(0)("ResID")))
            End If
          End If

        End If
      End If
      ' A gResID of 0 skips the change checks.
      If (gResID <> 0) Then
        CheckForTW_Change()
        If LicenseKey.CRWindSurfer Then
          If Reservation.SendResToWindSurfer Then
            CheckForWI_Change()
          End If
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
      ' When the throw came from a validation check, the row still holds the previous room. The
      ' combo is reset to that room, or to 0 when there is none.
      If ((cboRoomCheckedIn.SelectedValue > 0) AndAlso (mdsFroRes.Tables("Reservation").Rows.Count > 0)) Then
        If (mdsFroRes.Tables("Reservation").Rows(0)("RoomID") IsNot DBNull.Value) Then
          cboRoomCheckedIn.SelectedValue = mdsFroRes.Tables("Reservation").Rows(0)("RoomID")
        Else
          cboRoomCheckedIn.SelectedValue = 0
        End If
      End If
      Exit Sub
    End Try
  End Sub
  ''' <summary>
  ''' Applies the stored defaults of the chosen source to the form. A selection of 0 or less only
  ''' re-enables cboRatePrivate.
  ''' </summary>
  Private Sub cboSource_SelectionChangeCommitted(ByVal sender As Object,
                                                 ByVal e As System.EventArgs) Handles cboSource.SelectionChangeCommitted
    Dim dtbl As DataTable
    Dim drow As DataRow
    Dim mbDiscCode As Boolean = False

    cboRatePrivate.Enabled = True

    If (cboSource.SelectedValue > 0) Then
      dtbl = GetSourceCodeByID(cboSource.SelectedValue)
      If Not dtbl Is Nothing Then
        If (dtbl.Rows.Count > 0) Then
          ' Company rates are offered only when CheckOverRide(..., 2) is true, the reservation has
          ' an ID, and this source differs from mintCompanyAppliedID. Recording the applied ID
          ' stops a repeat selection from prompting again.
          drow = dtbl.Rows(0)
          ' ***** APPLY COMPANY INQURIY RULE SETTINGS *****
          If CheckOverRide(cboSource.SelectedValue, 2) AndAlso
             (gResID > 0) AndAlso
             (cboSource.SelectedValue <> mintCompanyAppliedID) Then
            ' APPLY COMPANY SPECIAL RATE SETTINGS
            If (MsgBox(m_sMsg_Special_rates_exist_for_this_Company_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes) Then
              If (Not IsDBNull(drow("DiscountCodeWkDayID"))) Then
                'do the weekday
                cboDCodeWk.SelectedValue = drow("DiscountCodeWkDayID")
                ' Calling the Validated handlers directly runs the same code as leaving those
                ' combos, so each discount takes effect immediately.
                cboDCodeWk_Validated(sender, e)
                mbDiscCode = True
              End If
              ' With mblnNoWeekEnds set, the weekend code is reset to the first entry instead of
              ' taking the company's value.
              If (mblnNoWeekEnds = True) Then
                cboDCodeWknd.SelectedIndex = 0
              Else
                ' do the weekend
                If (Not IsDBNull(drow("DiscountCodeWkEndID"))) Then
                  cboDCodeWknd.SelectedValue = drow("DiscountCodeWkEndID")
                  cboDCodeWknd_Validated(sender, e)
                  mbDiscCode = True
                End If
              End If
              ' Override rates are written only when neither discount code was applied.
              If (Not mbDiscCode) Then
                ' DISCOUNT CODE WAS NOT APPLIED, SET THE OVERRIDE RATES
                UpdateResRateOverRide(gResID, cboSource.SelectedValue, 2)
              End If
              ' SET THE INTERNAL COMPANY ID DATA
              mintCompanyAppliedID = cboSource.SelectedValue
            End If
          End If
          cboRatePrivate.Enabled = True
          ' A true RatePrivate selects index 1; false selects index 0.
          If (drow("RatePrivate")) Then
            cboRatePrivate.SelectedIndex = 1
          Else
            cboRatePrivate.SelectedIndex = 0
          End If
          ' SET MARKET SEGMENT BASED ON COMPANY
          If (Not IsDBNull(drow("MarketSegmentID"))) AndAlso (cboMarket.SelectedValue <= 0) Then
            ' Market segment and referral only fill empty combos (value 0 or less), so a value the
            ' user already chose is kept.
            cboMarket.SelectedValue = CInt(drow("MarketSegmentID"))
          End If
          ' SET REFERRAL BASED ON COMPANY
          If (Not IsDBNull(drow("ReferralCodeID"))) AndAlso (cboReferral.SelectedValue <= 0) Then
            cboReferral.SelectedValue = CInt(drow("ReferralCodeID"))
          End If
          If (miCLID = 0) AndAlso
             (Not IsDBNull(drow("TaxStatus"))) Then
            ' Tax defaults come from the company only when miCLID is 0 and TaxStatus is set. The
            ' two exemption columns are held as 1/0 in the form fields and written back to the row
            ' as Booleans.
            miTaxStatus = drow("TaxStatus")
            If (drow("ExemptFixedFee")) Then
              miExemptFixedFee = 1
            Else
              miExemptFixedFee = 0
            End If
            If (drow("ExemptFlatTax")) Then
              miExemptFlatTax = 1
            Else
              miExemptFlatTax = 0
            End If
            If (miTaxStatus <> 0) OrElse
              (miExemptFixedFee <> 0) OrElse
              (miExemptFlatTax <> 0) Then
              ' Any exemption sets the company-default reason, and no exemption clears it.
              msExemptTaxReason = m_sMsg_0x07aa042f_Company_Default
            Else
              msExemptTaxReason = ""
            End If
            If (mdsFroRes.Tables("Reservation").Rows.Count > 0) Then
              mdsFroRes.Tables("Reservation").Rows(0)("TaxStatus") = miTaxStatus
              mdsFroRes.Tables("Reservation").Rows(0)("ExemptFixedFee") = IIf(miExemptFixedFee = 1, True, False)
              mdsFroRes.Tables("Reservation").Rows(0)("ExemptFlatTax") = IIf(miExemptFlatTax = 1, True, False)
              mdsFroRes.Tables("Reservation").Rows(0)("ExemptTaxReason") = msExemptTaxReason
            End If
            ' SetUpTax runs after the row is updated, so it sees the new tax values.
            SetUpTax()
          End If
          ' UpdateRateInfo runs for every source that is found, whether or not the company prompt
          ' was accepted.
          UpdateRateInfo()
          drow = Nothing
        End If
      End If
      dtbl = Nothing
    End If
  End Sub
End Class
