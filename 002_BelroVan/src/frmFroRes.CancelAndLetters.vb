' Cancels a whole reservation or one of its sub-folios, and produces confirmation letters and
' proforma invoices for the reservation loaded in the form. CancelRes works from the selection
' held in gResID, gGuestHistoryID and gFolioNumber. It asks the user to confirm, can run an
' advance-deposit refund dialog per folio, updates the status and logs, then reloads mdsFroRes. If
' the reservation ends up canceled it demands a reason, then notifies the licensed interfaces,
' reopens inventory and refreshes the lists. ConfirmLetterDeposit, ConfirmLetter and Proforma read
' the first ReservationSubFolio row of mdsFroRes and the language in cboLanguage, so they reflect
' whatever CancelRes last reloaded. Option Compare Text makes string tests case-insensitive, so
' folio codes such as "X" and "A" also match lower case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business.Cashiering
Imports BelroVan.Business.CreditCard
Imports BelroVan.Business.Proforma
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.Activity
Imports BelroVan.Business.Globals

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Message Declarations"
#End Region

    'Reservation Dataset

    Public Sub CancelRes(Optional ByVal bNoShow As Boolean = False)
        ' Label written to the mod detail when only a single sub-folio is cancelled.
        Const _sLOI_CXL As String = "CXL"
        ' Set when any refund dialog is closed without OK; it then blocks the status change and
        ' everything after it.
        Dim bCancelled As Boolean = False
        Dim dtFolio As DataTable
        Dim drFolio As DataRow
        ' Keeps the selected folio code, because the refund loop overwrites gFolioNumber with each
        ' folio it visits.
        Dim sPreviousGlobalResSubFolioID As String = ""
        Dim sCxlReason As String = ""
        Try
            'To Cancel a ReservationSubFolio, you must be pointing to it. 
            '   This Sub will cancel anything made in Quick Reservation, which is:
            '       a) a SubFolio in which no guest checked in yet
            '       b) ALL folios if no guest checked in 
            If gResID = 0 Or gGuestHistoryID = 0 Or gFolioNumber Is Nothing Then
                ' Reached when any of the reservation id, guest id or folio code is unset; nothing
                ' has been changed yet.
                MsgBox(m_sMsg_49_Please_Select_a_Reservation_or_SubFolio)
                Exit Sub
            End If

            'When canceling a reservation with past arrival date, a msgbox appears to inform & ask the user if s/he continues or not
            If IsPastCancelDate(CDate(mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate"))) Then
                ' The default button is the second one (No), so pressing Enter leaves; any answer
                ' other than Yes exits. The test uses the ArrivalDate of the first Reservation
                ' row.
                If Not MsgBox(m_sMsg_65_This_Reservation_is_NOT_within_the_allo & vbCrLf & vbCrLf & m_sMsg_24_Do_you_wish_to_continue, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, m_sMsg_21_Outside_Cancel_Period) = MsgBoxResult.Yes Then Exit Sub
            End If

            ' "X" takes the whole-reservation path; any other code names a single folio, as the
            ' status update below shows.
            If gFolioNumber = "X" Then
                If MsgBox(m_sMsg_43_Are_you_sure_you_wish_to_Cancel_Reserva & " - " & gResID & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Else
                If MsgBox(m_sMsg_37_Are_you_sure_you_wish_to_Cancel_Folio & " (" & gFolioNumber & ")" & "  " & m_sMsg_15_for_Reservation & " - " & gResID & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If

            ' Under this license, a CRS-prepaid reservation needs the clerk to acknowledge the
            ' collected payment: No aborts, and Yes shows the refund notice and records the
            ' acknowledgement in the mod detail.
            If LicenseKey.CRBestWestern2 Then
                If CBool(mdsFroRes.Tables("Reservation").Rows(0)("CRS_PREPAID")) Then
                    If MsgBox(m_sMsg_100_The_Payment_has_already_been_collected, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        MsgBox(m_sMsg_83_Any_refund_due_the_guest_needs_to_be_ap, MsgBoxStyle.Information)
                        ' The Clerk is asked to inform the guest of any refund due from the CRS
                        AddNewModDetailRow(m_sMsg_28_Clerk_informed_of_CRS_Refund, "", "", 0)
                    Else
                        Exit Sub
                    End If
                End If
            End If

            'do not use Global names. 
            sPreviousGlobalResSubFolioID = gFolioNumber
            ' The refund loop runs only when the folio code is "A"; each row from
            ' GetFoliosWAdvDeps supplies the refund amount, parent transaction log id and
            ' sub-folio id for one dialog.
            If gFolioNumber = "A" Then
                dtFolio = GetFoliosWAdvDeps(gResID, gFolioNumber, 1)
                For Each drFolio In dtFolio.Rows
                    ' The global points at each folio in turn while its dialog runs, and is
                    ' restored right after the loop.
                    gFolioNumber = drFolio("FolioNumber")
                    ' The manager wants to refund the advance deposit
                    Dim frmRefundAdvDep As New frmFroResCheckIn(False)

                    frmRefundAdvDep.Text = m_sMsg_18_Cancel_Reservation
                    frmRefundAdvDep.Mode = frmFroResCheckIn.FormMode.Cancel
                    frmRefundAdvDep.RefundAmount = drFolio("RefundAmount")
                    frmRefundAdvDep.TransLogID = drFolio("ParentTransLogID")
                    frmRefundAdvDep.CRSPrePaid = LicenseKey.CRBestWestern2 AndAlso IsCRSPrePaid(drFolio("ResSubFolioID"))

                    ' A non-OK result does not stop the loop, so the remaining folios' dialogs
                    ' still appear. For example, with three folios, cancelling the second dialog
                    ' still shows the third, and then the whole cancellation is refused.
                    If frmRefundAdvDep.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        bCancelled = True
                    End If
                Next
            End If

            'do not use Global names. 
            gFolioNumber = sPreviousGlobalResSubFolioID

            ' True only when no refund dialog was dismissed, including when the loop never ran.
            If bCancelled = False Then

                'Release any unused / unsettled authorization code.

                Try
                    ' Authorizations are released for every sub-folio of the reservation, not just
                    ' the selected one, and any error here is swallowed so the cancellation still
                    ' proceeds.
                    dtFolio = GetResSubFolios(gResID)
                    For Each drFolio In dtFolio.Rows
                        ReleaseUnusedAuths(gResID, drFolio("FolioNumber"))
                    Next
                Catch ex As Exception

                End Try

                '* NOTE: THIS CODE ALSO APPEARS IN FroResLeft/lstReservation_mnuPopItemCxL_Click 
                '       MAKE SURE IT'S THE SAME
                If gFolioNumber = "X" Then
                    ' Whole-reservation path: only the reservation status changes here, with no
                    ' folio mod-detail row.
                    UpdateReservationResStatus(gResID, enResStatus.Canceled)
                Else
                    ' Folio path: marks the one sub-folio canceled and logs it. For reservation
                    ' 1234 and folio 2 the detail reads "1234-2 (Folio)".
                    UpdateSubFolioResStatus(gResID, gFolioNumber, enResStatus.Canceled)
                    AddNewModDetailRow(_sLOI_CXL, "", gResID & "-" & gFolioNumber & " (Folio)", 0)
                    ' Persists the pending ResModLog rows from the dataset that is about to be
                    ' replaced by the reload below.
                    UpdateModLog(mdsFroRes.Tables("ResModLog"))
                End If

                'check to see if this is the main reservation
                '** Reload Data 
                '       > Depposit Details
                '       > Mod Detail
                '       > reservation activity details?
                mdsFroRes = GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
                ' The status is read from the freshly reloaded data, so the reason prompt follows
                ' whatever ResStatusID the reload reports, not which path was taken above.
                miResStatus = CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID"))
                Dim strReason As String = ""
                If miResStatus = enResStatus.Canceled Then

                    AddNewModDetailRow(m_sMsg_3_UC_CXL, "", gResID & " " & m_sMsg_18_Main_Reservation, 0)
                    ' Shows the ReverseRes form of the reservation id as the cancel confirmation
                    ' number.
                    MsgBox(m_sMsg_30_Cancel_Confirmation_Number_is & " " & ReverseRes(gResID), MsgBoxStyle.Information)
                    'the Reservation was canceled so we want to store the reason
                    Dim frmCxl As frmCancelReason = New frmCancelReason
                    'when activating the cancel reason msgbox, focus on text entry.
                    frmCxl.txtEntry.Focus()
                    frmCxl.Text = m_sMsg_17_Reason_for_Cancel
                    ' If the first dialog is not confirmed with OK, the reason stays blank and the
                    ' loop below forces another attempt.
                    If frmCxl.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        strReason = frmCxl.txtEntry.Text
                    End If
                    strReason = Trim(strReason)
                    'the Reason text cannot be blank
                    While Len(strReason) = 0
                        frmCxl.Text = m_sMsg_26_Reason_for_Cancel_Required
                        If frmCxl.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            strReason = frmCxl.txtEntry.Text
                            strReason = Trim(strReason)
                        End If
                        ' The cut to 60 characters happens only inside the loop. A reason typed
                        ' correctly the first time skips the loop and keeps its full length.
                        strReason = Mid(strReason, 1, 60)
                    End While
                    ' Splits the reason across two fields: characters 1–30, then up to 60
                    ' characters from position 31. A 45-character reason is stored as 30 plus 15.
                    AddNewModDetailRow(m_sMsg_10_CXLReason, Mid(strReason, 1, 30), Mid(strReason, 31, 60), 0)
                    UpdateModLog(mdsFroRes.Tables("ResModLog"))
                    ' The reason form is disposed only on this branch, after its text has been
                    ' read.
                    frmCxl.Dispose()
                End If

                LoadReservationByID()

                If LicenseKey.CRBestWestern2 Then
                    Try
                        ' IsCanceled comes from the reloaded status, so a folio-only cancel sends
                        ' False. Room type and dates come from the reloaded first Reservation row.
                        ' A send failure is shown but does not stop the remaining steps.
                        CancelSendTwoWayRequest(New TwoWayCancelRequest With {
                            .ResId = gResID,
                            .GroupId = gResGroupID,
                            .IsNoShow = bNoShow,
                            .IsCanceled = (miResStatus = enResStatus.Canceled),
                            .RoomTypeId = CInt(mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID")),
                            .ArrivalDate = CDate(mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")),
                            .DepartureDate = CDate(mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate")),
                            .AccountingDate = maDate.Date})
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Else
                    ' Without that license, each of the three other interfaces is notified
                    ' independently, with the reservation id as text.
                    If LicenseKey.CRWindSurfer Then
                        DeviceServer.sbSendWI(Business.enFNCodesToWI.ReservationCancel, CStr(gResID))
                    End If
                    If LicenseKey.DigitalAlchemy Then
                        DeviceServer.sbSendDA(Business.enFNCodesToDA.ReservationCancel, CStr(gResID))
                    End If
                    If LicenseKey.Cendyn Then
                        DeviceServer.sbSendCD(Business.enFNCodesToCD.ReservationCancel, CStr(gResID))
                    End If
                End If

                'Reopen the room type inventory for the stay
                With mdsFroRes.Tables("Reservation").Rows(0)
                    ' This runs on both paths. The range ends the day before departure: arriving
                    ' on the 10th and departing on the 13th passes the 10th to the 12th.
                    OpenCloseRoomType(CDate(.Item("ArrivalDate")), CDate(.Item("DepartureDate")).AddDays(-1), CInt(.Item("RoomTypeID")))
                    UpDownTier(CDate(.Item("ArrivalDate")), CDate(.Item("DepartureDate")).AddDays(-1), CInt(.Item("RoomTypeID")))
                End With

                Try
                    ' A failure is recorded as a failed entry in the reservation mod log instead
                    ' of being raised.
                    DeleteResActivityDetails(gResID, gResGroupID)
                Catch ex As Exception
                    AddResModLog(gResID, m_sMsg_26_Cancel_ResRemove_Activity, "", m_sMsg_6_Failed, VM_EmpLogIn.EmployeeID)
                End Try
            Else
                ' Reached when a refund dialog was not confirmed; the data is reloaded without any
                ' status change.
                MsgBox(m_sMsg_47_Could_not_Cancel_this_Reservation_or_Su)
                LoadReservationByID()
            End If

            ''reload reservation status text
            UpdateResStatus()
            ' '* Reload deposit detail & mod detail list
            LoadDepositDetail()
            ' Deposit, mod detail and activity lists are refreshed on both outcomes.
            LoadModDetail()
            LoadResActivityDetails(False)
        Catch ex As Exception
            ' An exception ends the remaining steps; steps that already ran stay in effect.
            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_18_Cancel_Reservation)
        End Try

    End Sub
    ''' <summary>
    ''' Prints the deposit confirmation letter for the first sub-folio in the language chosen in
    ''' cboLanguage, and only when that sub-folio has an id.
    ''' </summary>
    Public Sub ConfirmLetterDeposit()
        Dim rcConfirmDeposit As New RegCardConfirmDeposit
        Dim iResSubFolioID As Integer

        ' Guards against an unloaded dataset, an empty sub-folio table or a null sub-folio id; in
        ' any of these cases nothing is printed.
        If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables.Count > 0 AndAlso
            mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso
            Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")) Then

            iResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
            Dim resv As Integer = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResID"))
            Dim gust As Integer = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("GuestHistoryID"))

            rcConfirmDeposit.PrintRegCardConfirmLetter(CInt(cboLanguage.SelectedValue), iResSubFolioID)
        End If

    End Sub
    ''' <summary>
    ''' Sends the confirmation letter by email when the reservation prefers email and the guest has
    ''' an address, and prints it otherwise. bMsgboxAfterEmail asks for a notice once the email is
    ''' sent.
    ''' </summary>
    Public Sub ConfirmLetter(Optional ByVal bMsgboxAfterEmail As Boolean = False)

        Dim rcConfirmLetter As New RegCardConfirmLetter
        Dim iResSubFolioID As Integer
        Dim resv As Integer
        Dim gust As Integer
        Dim email As String

        Dim iLanguageCodeID As Integer = CInt(cboLanguage.SelectedValue)
        Dim sPromoCode As String = ""
        Dim sHTMLFileName As String
        Dim iPromoId As Integer = 0
        Dim bIsWeekEndRes As Boolean = False

        If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables.Count > 0 AndAlso
           mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso
           Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")) Then

            iResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
            resv = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResID"))
            gust = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("GuestHistoryID"))
            'Retreive PromoCode for Sending to Config Req
            Dim r As DataRow = mdsFroRes.Tables("Reservation").Rows(0)

            'Get Promocode from TWResLog
            sPromoCode = GetTWPromoCode(gResID)

            ' GtyCXL is filled only when a promo code exists and the arrival date and room type
            ' are present. It joins the confirmation and cancel requirement texts with "/".
            If sPromoCode <> "" Then
                If Not IsDBNull(r("ArrivalDate")) AndAlso Not IsDBNull(r("RoomTypeID")) Then
                    ' Weekend arrivals use the weekend discount code and other arrivals use the
                    ' day code. A null code leaves the id at 0, and a code of 0 or less sets it to
                    ' 0.
                    If IsWeekEnd(CDate(r("ArrivalDate"))) Then
                        bIsWeekEndRes = True
                        If Not IsDBNull(r("DiscountCodeWkndID")) Then
                            If CInt(r("DiscountCodeWkndID")) > 0 Then
                                iPromoId = CInt(r("DiscountCodeWkndID"))
                            Else
                                iPromoId = 0
                            End If
                        End If
                    Else
                        bIsWeekEndRes = False
                        If Not IsDBNull(r("DiscountCodeDayID")) Then
                            If CInt(r("DiscountCodeDayID")) > 0 Then
                                iPromoId = CInt(r("DiscountCodeDayID"))
                            Else
                                iPromoId = 0
                            End If
                        End If
                    End If
                    'Generate GtyCXL
                    rcConfirmLetter.GtyCXL = GetResConfReqNEW(sPromoCode, CDate(r("ArrivalDate")), CInt(r("RoomTypeID")), bIsWeekEndRes, iPromoId) + "/" + GetResCxlReqNEW(sPromoCode, CDate(r("ArrivalDate")), CInt(r("RoomTypeID")), bIsWeekEndRes, iPromoId)
                End If
            End If

            ' Preference 2 selects the email route; every other value prints.
            If GetConfirmationPreference(resv) = 2 Then
                'email (Using new properties of Gust History)
                email = GetGuestEmail(gust)
                ' A blank or whitespace-only address falls back to printing.
                If Len(Trim(email)) > 0 Then

                    'before doing anything lets check to see if there is an HTML Reconfirmation file for this reservation
                    '   it should have been prepared when the guest booked 
                    '   We'll put it together here because this Letter preference had probably just been specified
                    'If not, just did usual
                    sHTMLFileName = GetHTMLFileName(resv, False, 0)
                    ' A prepared HTML file takes priority. The mod log entry is written whether or
                    ' not the send succeeds, while the notice needs both the flag and a successful
                    ' send.
                    If Len(sHTMLFileName) > 0 Then
                        Dim bSent As Boolean = EmailHTML(sHTMLFileName, email, resv, iLanguageCodeID, 1, "")
                        AddResModLog(resv, m_sMsg_20_EMail_Confirm_Letter, "", "", VM_EmpLogIn.EmployeeID)
                        If bMsgboxAfterEmail AndAlso bSent Then
                            MsgBox(m_sMsg_21_The_Email_was_sent_to & " " & email)
                        End If

                    Else
                        ' Without a prepared file, the letter object generates and emails the
                        ' letter itself, and receives the notice flag.
                        rcConfirmLetter.EmailConfirmLetter(iLanguageCodeID, email, True, iResSubFolioID, bMsgboxAfterEmail)
                    End If

                Else
                    'in printing a confirmation, make sure it is adressed to the guest who checked in AND the correct language
                    rcConfirmLetter.PrintRegCardConfirmLetter(iLanguageCodeID, iResSubFolioID)
                End If


            Else
                ' Non-email preference: the letter is printed for the same sub-folio and language.
                rcConfirmLetter.PrintRegCardConfirmLetter(iLanguageCodeID, iResSubFolioID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same guard, promo lookup and email-or-print choice as ConfirmLetter, but
    ''' produces a proforma invoice.
    ''' </summary>
    Public Sub Proforma(Optional ByVal bMsgboxAfterEmail As Boolean = False)
        Dim iResSubFolioID As Integer
        Dim resv As Integer
        Dim gust As Integer
        Dim email As String
        Dim lngLanguageCodeID As Integer

        lngLanguageCodeID = CInt(cboLanguage.SelectedValue)

        If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables.Count > 0 AndAlso
           mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso
           Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")) Then

            iResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
            resv = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResID"))
            gust = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("GuestHistoryID"))

            Dim proInvoice As ProformaInvoiceForReservation
            Dim sHTMLFileName As String

            Dim r As DataRow = mdsFroRes.Tables("Reservation").Rows(0)
            Dim sPromoCode As String = GetTWPromoCode(gResID)

            Dim iPromoId As Integer = 0
            Dim bIsWeekEndRes As Boolean = False

            If sPromoCode <> "" Then
                If Not IsDBNull(r("ArrivalDate")) AndAlso Not IsDBNull(r("RoomTypeID")) Then
                    If IsWeekEnd(CDate(r("ArrivalDate"))) Then
                        bIsWeekEndRes = True
                        If Not IsDBNull(r("DiscountCodeWkndID")) Then
                            If CInt(r("DiscountCodeWkndID")) > 0 Then
                                iPromoId = CInt(r("DiscountCodeWkndID"))
                            End If
                        End If
                    Else
                        bIsWeekEndRes = False
                        If Not IsDBNull(r("DiscountCodeDayID")) Then
                            If CInt(r("DiscountCodeDayID")) > 0 Then
                                iPromoId = CInt(r("DiscountCodeDayID"))
                            End If
                        End If
                    End If
                End If
            End If

            ' The invoice is built before the branch, so the email and print paths share the same
            ' object.
            proInvoice = New ProformaInvoiceForReservation(lngLanguageCodeID, iResSubFolioID)

            If GetConfirmationPreference(resv) = 2 Then
                'Using new properties of Gust History
                email = GetGuestEmail(gust)
                If Len(Trim(email)) > 0 Then

                    'before doing anything lets check to see if there is an HTML Reconfirmation file for this reservation
                    '   it should have been prepared when the guest booked 
                    '   We'll put it together here because this Letter preference had probably just been specified
                    'If not, just did usual
                    sHTMLFileName = GetHTMLFileName(resv, False, 0)

                    If Len(sHTMLFileName) > 0 Then

                        ' Sends the prepared HTML file, then logs it as a proforma email whether
                        ' or not the send succeeded.
                        Dim bSent As Boolean = EmailHTML(sHTMLFileName, email, resv, lngLanguageCodeID, 1, "")
                        AddResModLog(resv, m_sMsg_20P_EMail_Proforma_Invoice, "", "", VM_EmpLogIn.EmployeeID)
                        If bMsgboxAfterEmail AndAlso bSent Then
                            MsgBox(m_sMsg_21_The_Email_was_sent_to & " " & email)
                        End If
                    Else
                        ' Without a prepared file, the generated invoice is emailed through the
                        ' helper, which receives the notice flag.
                        ProformaInvoiceHelper.EmailInvoiceWithPopupAndAddModLog(proInvoice, lngLanguageCodeID, email, True, iResSubFolioID, bMsgboxAfterEmail)
                    End If
                Else
                    'in printing a confirmation, make sure it is Addressed to the guest who checked in AND the correct language
                    ProformaInvoiceHelper.PrintInvoiceUsingDialog(proInvoice)
                End If
            Else
                ' Non-email preference: the invoice goes to the helper's print dialog.
                ProformaInvoiceHelper.PrintInvoiceUsingDialog(proInvoice)
            End If
        End If
    End Sub


End Class
