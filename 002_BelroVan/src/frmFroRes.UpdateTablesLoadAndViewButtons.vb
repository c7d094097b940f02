' Builds new reservation and change-log rows into the shared dataset mdsFroRes, saves the current
' reservation, sets the form up on load, and opens the availability, chart and rate screens.
' UpdateTables is the save path. It skips canceled or checked-out reservations and rechecks
' activity availability when the dates change. It then pushes guest, reservation and subfolio
' edits into mdsFroRes, hands the whole dataset to Business.Reservation.UpdateReservation, reads
' back ResID, takes the lock and reloads the grids. frmFroRes_Load must run first, because it
' creates mdsFroRes, fills the combos and sets the property country and scanner flag that the rest
' relies on.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports BelroVan.Controls
Imports BelroVan.Business
Imports System.Web
Imports System.Drawing
Imports System.IO

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that arrival, departure and room type are filled, throwing a localized message
    ''' otherwise, then fills one new Reservation row from the form controls and form-level fields.
    ''' CDate and CInt throw on text they cannot parse, so a bad date or count also ends the method
    ''' before anything is added.
    ''' </summary>
    Private Sub AddNewResvRow()
        If txtArrival.Text = "" Then
            Throw New Exception(m_sMsg_0x19e20640_Arrival_Date_must_be_stated)
        ElseIf txtDeparture.Text = "" Then
            Throw New Exception(m_sMsg_0x3e54055d_Departure_Date_must_be_stated)
        ElseIf cboRoomType.SelectedValue Is Nothing Then
            Throw New Exception(m_sMsg_0x4db15fee_Room_Type_must_be_selected)
        End If

        Dim dr As DataRow
        dr = mdsFroRes.Tables("Reservation").NewRow

        dr("GuestHistoryID") = gGuestHistoryID
        dr("ArrivalDate") = CDate(txtArrival.Text)
        dr("DepartureDate") = CDate(txtDeparture.Text)

        ' Adults must hold a number, because empty text makes CInt throw here.
        dr("Adults") = CInt(txtAdults.Text)
        ' Prefixing "0" lets an empty Kids box convert to 0; "3" becomes "03", which gives 3.
        dr("Kids") = CInt("0" & txtKids.Text)
        If txtOverRide.Text <> "" Then dr("OverrideWkdayRate") = CDbl(txtOverRide.Text)
        dr("RoomTypeID") = CInt(cboRoomType.SelectedValue)
        ' A rate type below 1, meaning nothing valid is chosen, falls back to ID 1 so the column
        ' is never left empty.
        If cboRateType.SelectedValue < 1 Then
            dr("RateTypeID") = 1
        Else
            dr("RateTypeID") = CInt(cboRateType.SelectedValue)
        End If
        ' A conference preference below 1 is stored as DBNull rather than as an ID.
        If cboConf.SelectedValue < 1 Then
            dr("ConPrefID") = DBNull.Value
        Else
            dr("ConPrefID") = CInt(cboConf.SelectedValue)
        End If
        ' Ratecode Private flag
        If CInt(cboRatePrivate.SelectedValue) >= 0 Then dr("RatePrivate") = CBool(cboRatePrivate.SelectedValue)
        ' Each optional lookup combo writes its ID only when it is above 0; otherwise the column
        ' keeps whatever default NewRow gave it.
        If CInt(cboReason.SelectedValue) > 0 Then dr("ReasonForStayID") = CInt(cboReason.SelectedValue)
        If CInt(cboReferral.SelectedValue) > 0 Then dr("ReferralMethodID") = CInt(cboReferral.SelectedValue)
        If CInt(cboSource.SelectedValue) > 0 Then dr("SourceCodeID") = CInt(cboSource.SelectedValue)
        If CInt(cboDCodeWk.SelectedValue) > 0 Then dr("DiscountCodeDayID") = CInt(cboDCodeWk.SelectedValue)
        If CInt(cboDCodeWknd.SelectedValue) > 0 Then dr("DiscountCodeWkndID") = CInt(cboDCodeWknd.SelectedValue)
        If CInt(cboExtra1.SelectedValue) > 0 Then dr("ExtraOneID") = CInt(cboExtra1.SelectedValue)
        If CInt(cboExtra2.SelectedValue) > 0 Then dr("ExtraTwoID") = CInt(cboExtra2.SelectedValue)
        If CInt(cboIATA.SelectedValue) > 0 Then dr("TravelAgentID") = CInt(cboIATA.SelectedValue)
        If CInt(cboMarket.SelectedValue) > 0 Then dr("MarketSegmentID") = CInt(cboMarket.SelectedValue)
        ' Uses the server time stamp, so rows made on different workstations share one clock.
        dr("DateMade") = Utility.ServerTimeStamp
        dr("MadeByID") = Globals.VM_EmpLogIn.EmployeeID
        dr("MadeByName") = txtResMadeBy.Text
        dr("MadeByCountryCode") = txtMadeByCountryCode.Text
        dr("MadeByAreaCode") = txtMadeByAreaCode.Text
        ' The phone text passes through Utility.OnlyNumeric and is cut to iTelephonePart2 +
        ' iTelephonePart3 characters; with parts of 3 and 4, at most 7 characters are stored.
        If txtMadeByPhone.Text <> "" Then
            'fixed using Codesite Bug #640
            dr("MadeByTelephone") = Strings.Left(Utility.OnlyNumeric(txtMadeByPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
        End If
        ' Both comment columns are cut to 120 characters, so longer text is silently shortened.
        dr("Comments") = Strings.Left(txtComments.Text, 120)
        dr("InternalComment") = Strings.Left(txtInternal.Text, 120)
        dr("TaxStatus") = miTaxStatus
        dr("ExemptFixedFee") = miExemptFixedFee
        dr("ExemptFlatTax") = miExemptFlatTax
        dr("ExemptTaxReason") = msExemptTaxReason
        dr("DoNotDisturb") = 0
        dr("ExpressCO") = 0

        ' Every new row starts as Hold; the group and payment-method rules below are the only
        ' places that raise it to Guaranteed.
        dr("ResStatusID") = ReservationStatus.Hold
        If gResGroupID <> 0 Then
            dr("GroupID") = gResGroupID

            ' For a group reservation, only the first GroupAllocation row counts: any non-null
            ' GuaranteeType other than 2 makes the row Guaranteed, while a null value, 2, or no
            ' allocation rows at all keeps Hold.
            If Not mdsFroGro Is Nothing AndAlso _
               Not mdsFroGro.Tables("GroupAllocation") Is Nothing AndAlso _
               mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then

                If Not IsDBNull(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) AndAlso
                   CInt(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) <> 2 Then

                    dr("ResStatusID") = ReservationStatus.Guaranteed
                End If
            End If
        End If
        ' The payment-method rule applies to non-group reservations, or to group ones whose status
        ' is already 4 after the group step.
        If gResGroupID = 0 OrElse CInt(dr.Item("ResStatusID")) = 4 Then
            If CInt(cboPmtMethod.SelectedValue) = 16 Then
                'POS Cash
                dr("ResStatusID") = ReservationStatus.Guaranteed
            ElseIf CInt(cboPmtMethod.SelectedValue) = 17 Then
                'Switch Card
                dr("ResStatusID") = ReservationStatus.Guaranteed
            End If
        End If
        ' With more than one room on an already loaded reservation, the new row is linked to
        ' gResID as its parent. The first Reservation row gets the same link if it had none.
        ' Example: gResID 5012 and 3 rooms gives both rows MultiRoomResID 5012.
        If CInt(txtNoRoomResvd.Text) > 1 AndAlso gResID <> 0 Then
            dr("MultiRoomResID") = gResID
            dr("MultiRoomRes") = 1
            If IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID")) Then
                mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID") = dr("MultiRoomResID")
                mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomRes") = 1
            End If
        End If
        ' For a duplicate, the parent ID is the text before the first hyphen of txtMultipleResID;
        ' "5012-2" gives "5012", and text with no hyphen is used whole. This runs after the block
        ' above and overrides its link.
        If bDuplicateRes Then
            Dim sSplit(2) As String
            sSplit = Split(txtMultipleResID.Text, "-", , CompareMethod.Text)
            dr("MultiRoomResID") = sSplit(0)
            dr("MultiRoomRes") = 1
        End If
        dr("NoRoomResvd") = CInt(txtNoRoomResvd.Text)

        dr("CarMake") = mstrCarMake
        dr("CarYear") = mstrCarYear
        dr("CarLicense") = mstrCarLicense
        dr("CarState") = mstrCarState

        ' The checkbox is stored as 1 or 0, not as a Boolean.
        dr("DoNotMove") = If(chkDoNotMove.Checked, 1, 0)
        dr("ExemptFixedFee") = miExemptFixedFee
        dr("ExemptFlatTax") = miExemptFlatTax
        dr("ExemptTaxReason") = msExemptTaxReason

        ' A custom confirmation letter is stored only when its ID is above 0; otherwise DBNull.
        If cboCustomConfLetter.SelectedValue > 0 Then
            dr("Confletter") = cboCustomConfLetter.SelectedValue
        Else
            dr("Confletter") = DBNull.Value
        End If

        'allow res language update if a valid language is selected (like other fields, if "null" is selected, set it to its default)
        If cboLanguage.SelectedValue > 0 Then
            dr("ResLanguage") = cboLanguage.SelectedValue
        Else
            dr("ResLanguage") = DBNull.Value
        End If

        ' When a reservation is already loaded, the new row copies the confirmation and
        ' cancellation code IDs from the first Reservation row.
        If gResID <> 0 Then
            dr("BW_ConfirmCodeID") = mdsFroRes.Tables("Reservation").Rows(0)("BW_ConfirmCodeID")
            dr("BW_CXLCodeID") = mdsFroRes.Tables("Reservation").Rows(0)("BW_CXLCodeID")
        End If
        ' Under the licence flag tested here, the source-of-business fields get a fixed "LOCAL"
        ' channel, the HID from Globals.VM_TW, and an empty secondary value.
        If Globals.LicenseKey.CRBestWestern2 Then
            dr("BW_SOBChannel") = "LOCAL"
            dr("BW_SOBPrimary") = Globals.VM_TW.HID
            dr("BW_SOBSecondary") = ""
        End If

        ' The travel agent's commission percent is looked up when the row is built, so later
        ' changes to the agent do not reach this row.
        If CInt(cboIATA.SelectedValue) > 0 Then
            dr("TACommission") = TravelAgent.GetTACommissionPercent(CInt(cboIATA.SelectedValue))
        End If
        ' The row joins the table only at this step, so an exception anywhere above leaves the
        ' Reservation table unchanged.
        mdsFroRes.Tables("Reservation").Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Adds one ResModLog row when any of the three strings is non-empty; if all three are empty,
    ''' nothing is logged. ResID is gResID unless a positive iResID is passed, and each text is cut
    ''' to 40 characters.
    ''' </summary>
    Private Sub AddNewModDetailRow(ByVal sFieldAction As String, Optional ByVal sOldValue As String = "", Optional ByVal sNewValue As String = "", Optional ByVal iResID As Integer = 0)
        If sFieldAction <> "" OrElse sOldValue <> "" OrElse sNewValue <> "" Then
            Dim dr As DataRow
            dr = mdsFroRes.Tables("ResModLog").NewRow
            dr("ModDate") = Utility.ServerTimeStamp
            If iResID > 0 Then
                dr("ResID") = iResID
            Else
                dr("ResID") = gResID
            End If
            dr("FieldName") = Strings.Left(sFieldAction, 40)
            dr("OldValue") = Strings.Left(sOldValue, 40)
            dr("NewValue") = Strings.Left(sNewValue, 40)
            dr("ModByID") = Globals.VM_EmpLogIn.EmployeeID

            mdsFroRes.Tables("ResModLog").Rows.Add(dr)
        End If
    End Sub

    ''' <summary>
    ''' Logs a guest-name change against every reservation that shares the guest history of gResID,
    ''' found through a subquery. A guest with three reservations gets three log rows. Values here
    ''' are cut to 30 characters, and an empty query result logs nothing.
    ''' </summary>
    Private Sub AddNewModDetailRow_GuestName(ByVal sOldValue As String, ByVal sNewValue As String)

        Dim drGuestName As DataRow
        Dim dtTable As New DataTable
        Dim sFieldAction As String
        Dim lresId As Long
        Dim lctr As Long
        Dim sSql As String = ""

        sFieldAction = "Guest Name"
        ' get all the reservations against this guesthistoryid
        sSql = "Select ResID From Reservation Where GuestHistoryID In (Select GuestHistoryID From Reservation Where ResID=" & gResID & ")"

        lctr = 0

        dtTable = Globals.SQLServer.ExecSQLReturnDT(sSql, "NewTable")
        If dtTable IsNot Nothing AndAlso dtTable.Rows.Count > 0 Then
            While lctr < dtTable.Rows.Count
                ' ResID is read with CInt into a Long counter variable; the loop walks the rows by
                ' index until Rows.Count.
                lresId = CInt(dtTable.Rows(lctr).Item("ResID"))

                drGuestName = mdsFroRes.Tables("ResModLog").NewRow
                drGuestName("ModDate") = Utility.ServerTimeStamp
                drGuestName("ResID") = lresId
                drGuestName("FieldName") = sFieldAction
                drGuestName("OldValue") = Strings.Left(sOldValue, 30)
                drGuestName("NewValue") = Strings.Left(sNewValue, 30)
                drGuestName("ModByID") = Globals.VM_EmpLogIn.EmployeeID

                mdsFroRes.Tables("ResModLog").Rows.Add(drGuestName)
                lctr = lctr + 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Reloads the modification, history and deposit grids so they show rows written by the latest
    ''' save.
    ''' </summary>
    Private Sub RefreshGrids()
        LoadModDetail()
        LoadHistoryDetail()
        LoadDepositDetail()
    End Sub


    ''' <summary>
    ''' blnRoomTypeChange skips ValidateResInfo and is passed on to UpdateResData. blnTryWrapped
    ''' rethrows any error, with only its message, so the caller can handle it instead of a message
    ''' box. blnUpdateRateInfo set to True skips the final rate update and grid refresh.
    ''' </summary>
    Public Sub UpdateTables(Optional ByVal blnRoomTypeChange As Boolean = False, _
                            Optional ByVal blnTryWrapped As Boolean = False, _
                            Optional ByVal blnUpdateRateInfo As Boolean = False)
        Dim blnWaitingCursorOn As Boolean = False
        Dim blnActivityModified As Boolean = False

        Try
            ' save data to the table
            If Cursor.Current IsNot Cursors.WaitCursor Then
                Cursor.Current = Cursors.WaitCursor
            Else

                blnWaitingCursorOn = True
            End If

            ' With no Reservation row, nothing is saved, and only the availability-button check
            ' below can run.
            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then

                ' Canceled and checked-out reservations leave before any save; the Finally block
                ' still restores the cursor.
                If mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID") = ReservationStatus.Canceled OrElse _
                    mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID") = ReservationStatus.CheckedOut Then
                    'For cancelled reservation there is no need to update the tables in FO....
                    Exit Sub
                End If

                ' If either date box differs from the stored row, activity availability is
                ' rechecked before anything is saved, and a failed check exits without saving.
                If CDate(txtArrival.Text) <> CDate(mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")) OrElse _
                   CDate(txtDeparture.Text) <> CDate(mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate")) Then
                    blnActivityModified = True
                    If Not ValidateResActivityAvail(blnActivityModified) Then
                        Exit Sub
                    End If
                End If

                ' With no guest history on an existing reservation, the guest is validated and
                ' checked as new. Otherwise guest data is updated when there is a history ID or
                ' the reservation is not new. A new reservation with gGuestHistoryID 0 takes
                ' neither branch.
                If gGuestHistoryID = 0 AndAlso Not mbNewRes Then
                    ValidaParametros()
                    CheckIsNewGuest()
                ElseIf gGuestHistoryID <> 0 OrElse Not mbNewRes Then
                    UpdateGuestData()
                End If

                If Not blnRoomTypeChange Then
                    ValidateResInfo()
                End If
                UpdateResData(blnRoomTypeChange)
                UpdateResSubFolioData()

                ' gResID is read back from row 0 after the save so that the lock and the later
                ' reloads use the ID the save produced for a new reservation.
                Business.Reservation.UpdateReservation(mdsFroRes)
                gResID = CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResID"))

                Business.Reservation.GetReservationLock(gResID, "X")

                Try
                    ' When activities are being edited and the dates did not change, the first
                    ' activity is selected and rechecked, then saved, rates are updated with
                    ' errors ignored, and the activity views are reloaded. Otherwise edit mode is
                    ' just cleared and the views are reloaded.
                    If Not blnActivityModified AndAlso mblnEditMode Then
                        ' Row 0 of the grid is the header, so Select(1, 0) picks the first data
                        ' row and needs at least two rows.
                        If grdResActivityDetail.Rows.Count >= 2 Then
                            grdResActivityDetail.Select(1, 0)
                        End If
                        If grdResActivityDetail.Rows.Count > 1 AndAlso Not ValidateResActivityAvail(False) Then
                            Exit Sub
                        End If
                        SaveResActivityData()
                        mblnEditMode = False
                        Try
                            UpdateRateInfo()
                        Catch ex As Exception
                        End Try
                        LoadResActivityDetails(False)
                        LoadActivity(False)
                        LoadActivityDetails(False)
                    Else
                        mblnEditMode = False
                        blnActivityModified = False
                        LoadResActivityDetails(False)
                        LoadActivity(False)
                        LoadActivityDetails(False)
                    End If
                Catch ex As Exception
                    ' Errors in the activity step are only shown, and the save carries on to the
                    ' rate update; an Exit Sub inside still leaves the method.
                    MsgBox(ex.Message)
                End Try

                If Not blnUpdateRateInfo Then
                    UpdateRateInfo()

                    RefreshGrids()
                End If
            End If

            ' Once a new reservation has its first ResID, the availability buttons are shown.
            If mbNewRes AndAlso gResID <> 0 Then
                ShowAvailabilityButtons(True)
            End If


        Catch ex As Exception
            ' Wrapping the error in a new Exception keeps only its message for the calling code.
            If blnTryWrapped Then
                Throw New Exception(ex.Message)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            If Not blnWaitingCursorOn Then
                Cursor.Current = Cursors.Default
            End If
        End Try
    End Sub

    Private Sub frmFroRes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translation runs first, so the captions set after it replace the translated text for
        ' those two groups.
        Globals.Translate.TranslateForm(Me)
        grpBWOffer.Text = "BW EMails"
        grpPartnerOffer.Text = "Partner EMails"
        Dim iError As Integer
        Try
            ' Create SLib..
            clsSLib = New NetScanW.SLibExClass
            clsImageEx = New NetScanW.CImageClass
            clsOcr = New NetScanW.COcrClass
            clsIdData = New NetScanW.IdDataClass
            clsIDDataEx = New NetScanWex.IdDataClass
            'remove temporary files
            DeleteTempScanFiles()

            ' The property country comes from the first PropertyInfo row and falls back to 1. The
            ' table is released once the value is read.
            mdtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
            If mdtPropertyInfo IsNot Nothing AndAlso mdtPropertyInfo.Rows.Count > 0 Then
                If Not IsDBNull(mdtPropertyInfo.Rows(0)("Country")) Then
                    mintPropertyCountry = CInt(mdtPropertyInfo.Rows(0)("Country"))
                Else
                    mintPropertyCountry = 1 'in case no propertyInfo. record or "Country" column, default to American
                End If
            Else
                mintPropertyCountry = 1 'in case no propertyInfo. record or "Country" column, default to American
            End If
            mdtPropertyInfo = Nothing

        Catch ex As Exception
        End Try


        Try

            maDate = BelroVan.Business.Utility.AccountingTimeStamp()
            LstUsedRoomNgDays = BelroVan.Business.Utility.GetLeastUsedRoomNumberDays()

            ' mdsFroRes is loaded with the arguments -1, -1 and a space. Its RevTaxValue table
            ' sets miRevTaxValue only when it has a row.
            mdsFroRes = Business.Reservation.GetReservationGuestInfoDS(-1, -1, " ")
            If mdsFroRes.Tables("RevTaxValue").Rows.Count > 0 Then
                miRevTaxValue = CInt(mdsFroRes.Tables("RevTaxValue").Rows(0)("RevTaxExemptValue"))
            End If
            ' The tax-exempt button is disabled when revenue tax is inclusive.
            btnTaxExempt.Enabled = Not BelroVan.Business.Cashiering.IsRevTaxInclusive()
            LoadCombo()
            mblnIDScanner = False
            ' Each scanner library is initialized only after the previous one returned 1 or -13.
            ' mblnIDScanner is set to True after the OCR init call without looking at that call's
            ' return code.
            iError = clsSLib.InitLibrary("YOUR_IDSCAN_LICENSE_KEY")

            If iError = 1 OrElse iError = -13 Then

                '. Initialize IDDataLib...

                iError = clsIdData.InitLibrary("YOUR_IDSCAN_LICENSE_KEY")

                If iError = 1 OrElse iError = -13 Then

                    ' Initialize ImageLib...

                    iError = clsImageEx.InitLibrary("YOUR_IDSCAN_LICENSE_KEY")
                    If iError = 1 OrElse iError = -13 Then

                        'Initialize Ocr Library...

                        iError = clsOcr.InitLibrary("YOUR_IDSCAN_LICENSE_KEY")
                        mblnIDScanner = True
                    End If
                End If

            End If


        Catch ex As Exception
        Finally
        End Try
        ttRes = New ToolTip
        ttRes.SetToolTip(txtCountryCode, m_sMsg_0x35b0011c_Country_Code)
        ttRes.SetToolTip(txtFaxCountry, m_sMsg_0x35b0011c_Country_Code)
        ttRes.SetToolTip(txtAreaCode, m_sMsg_0x43345963_Area_Code)
        ttRes.SetToolTip(txtFaxArea, m_sMsg_0x43345963_Area_Code)
        ttRes.SetToolTip(txtTelephone, m_sMsg_0x56a3125d_Local_Phone_)
        ttRes.SetToolTip(txtFax, m_sMsg_0x7e4020b6_Local_Fax_)

        ' KeyShortCutFlag 1 keeps the fields already filled, recalculates the nights and resets
        ' the flag; any other value clears the form.
        If KeyShortCutFlag = 1 Then
            CalcNights()
            KeyShortCutFlag = 0
        Else
            ClearFields()
        End If
        '---------------------------------------------------------------------------------------------------------------------
        'TFS#9359 -Adding Email Offer option on the reservation screen.

        If Globals.VM_TW.IsSureStay = True Then
            ' For the property type flagged on Globals.VM_TW, the group caption, a label and two
            ' tooltip message strings have their brand word replaced before they are used below.
            grpBWOffer.Text = grpBWOffer.Text.Replace("BW", "CRS")
            lblTWConfReq.Text = lblTWConfReq.Text.Replace("BW", "CRS")
            'TFS#9635 Changing the Best Western value to SureStay in the language file and the email offer checkbox in the Reservation screen section(on changing the property type from BW to Surestay)
            m_sMsg_Would_you_like_to_receive_email_offers_from_Best_Western = m_sMsg_Would_you_like_to_receive_email_offers_from_Best_Western.Replace("Best Western", "SureStay")
            m_sMsg_Would_you_like_to_receive_email_offers_and_marketing_materials_from_Best_Western_partners = m_sMsg_Would_you_like_to_receive_email_offers_and_marketing_materials_from_Best_Western_partners.Replace("Best Western", "SureStay")
        End If

        ' Under the loyalty-signup setup, the two groups are relabelled for loyalty signup and
        ' mail permission.
        If Globals.LicenseKey.Cendyn AndAlso Cendyn.IsLoyaltySignup Then
            grpBWOffer.Text = "Loyalty Program"
            grpPartnerOffer.Text = "Allow Mail"
        End If


        'Hide LORDATIX lookup button and txtLORDATIXTier by default
        pbLORDATIXLookup.Visible = False
        ' The default layout hides the lookup button, the tier box and both offer groups; the
        ' branch below shows them again only for its licence setup.
        pbLORDATIXLookup.SendToBack()
        lblLoyaltyID.Text = m_sMsg_Loyalty_Club_ID
        lblLoyaltyID.AutoSize = True
        txtFranchiseMemberID.Size = New System.Drawing.Size(192, 21)
        txtLORDATIXTier.Visible = False
        grpBWOffer.Visible = False
        grpPartnerOffer.Visible = False

        ' The tier box and lookup button appear only when the property is not the flagged type.
        ' The member ID box shrinks from 192 to 136 pixels to make room for them.
        If Globals.LicenseKey.CRBestWestern2 AndAlso Globals.VM_TW.XMLVersion = TwoWay.eTW_XMLVERSION.VGCRC9 Then
            'Show LORDATIX Tier field and LORDATIX lookup button
            If Globals.VM_TW.IsSureStay = False Then  'TFS#9816- Need to hide the LORDATIX lookup button on the Reservation screen for SureStay propeties

                pbLORDATIXLookup.Visible = True
                pbLORDATIXLookup.BringToFront()
                lblLoyaltyID.Text = m_sMsg_LORDATIX_Tier
                txtFranchiseMemberID.Size = New System.Drawing.Size(136, 21)
                txtLORDATIXTier.Visible = True
                lblLoyaltyID.AutoSize = False
            End If

            grpBWOffer.Visible = True
            grpPartnerOffer.Visible = True
            ttRes.SetToolTip(grpBWOffer, m_sMsg_Would_you_like_to_receive_email_offers_from_Best_Western)
            ttRes.SetToolTip(grpPartnerOffer, m_sMsg_Would_you_like_to_receive_email_offers_and_marketing_materials_from_Best_Western_partners)
        ElseIf Globals.LicenseKey.Cendyn AndAlso Cendyn.IsLoyaltySignup Then
            'Properties that have a Vantage Loyalty System setup.
            grpBWOffer.Visible = True
            grpPartnerOffer.Visible = True
            ttRes.SetToolTip(grpBWOffer, "Would you like to signup to Vantage Loyalty Program?")
            ttRes.SetToolTip(grpPartnerOffer, "Would you like to receive email offers and marketing materials from Vantage partners?")
        End If
        'TFS#9359-Changes End
        '---------------------------------------------------------------------------------------------------------------------


        isItalyLocal = Business.Globals.Country.IsItalyLocal()
        ' The tax number field is shown only for Italy-local or Mexico-local settings.
        If isItalyLocal OrElse Business.Globals.Country.IsMexicoLocal() Then
            lblTaxNumber.Visible = True
            txtTaxNumber.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Acts only when the button itself has focus: focus moves to txtGuestID and a child-form event
    ''' with index 8, read-only, is raised from the arrival date. If the first-name box has focus
    ''' instead, focus jumps to arrival. Errors such as an unparsable date are ignored.
    ''' </summary>
    Private Sub cmdAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAvail.Click
        Try
            If cmdAvail.Focused Then

                txtGuestID.Focus()
                Dim MultiFormEvent As New MDIChildEventArgs
                MultiFormEvent.FrmIndex = 8

                MultiFormEvent.ReadOnlyMode = True
                MultiFormEvent.BeginDate = CDate(txtArrival.Text)
                ChildFormRaiseEvent(MultiFormEvent)
            ElseIf txtFName.Focused Then
                txtArrival.Focus()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same focus rule as cmdAvail, raising index 9 with the arrival date and the
    ''' selected room type; errors are ignored.
    ''' </summary>
    Private Sub cmdChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChart.Click
        ' displays available rooms for the given date range
        Try
            If cmdChart.Focused Then
                txtGuestID.Focus()

                Dim MultiFormEvent As New MDIChildEventArgs
                MultiFormEvent.FrmIndex = 9

                MultiFormEvent.ReadOnlyMode = True
                MultiFormEvent.BeginDate = CDate(txtArrival.Text)
                MultiFormEvent.RoomTypeID = CInt(cboRoomType.SelectedValue)
                ChildFormRaiseEvent(MultiFormEvent)

            ElseIf txtFName.Focused Then
                txtArrival.Focus()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same focus rule as cmdAvail. The rate screen gets the stay, the room type and the number of
    ''' adults, and errors are ignored silently.
    ''' </summary>
    Private Sub cmdRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRate.Click
        ' displays the rates for the given date range
        Try
            If cmdRate.Focused Then
                txtGuestID.Focus()

                Dim MultiFormEvent As New MDIChildEventArgs
                ' Screen index 2 is the only one of the three handlers that is also given an end
                ' date and a person count.
                MultiFormEvent.FrmIndex = 2

                MultiFormEvent.ReadOnlyMode = True
                MultiFormEvent.BeginDate = CDate(txtArrival.Text)
                MultiFormEvent.EndDate = CDate(txtDeparture.Text)
                MultiFormEvent.RoomTypeID = CInt(cboRoomType.SelectedValue)
                MultiFormEvent.Persons = CInt(txtAdults.Text)
                ChildFormRaiseEvent(MultiFormEvent)

            ElseIf txtFName.Focused Then
                txtArrival.Focus()
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
