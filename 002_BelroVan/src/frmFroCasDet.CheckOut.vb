' Checks a folio out from the cashiering detail form. It first runs locale validations for Italy
' or Mexico and asks the user to confirm early departures and missing room charges. It then posts
' banquet and activity charges and can auto-post a payment that brings the balance to zero.
' Blocking errors are gathered into one message, and the check-out itself runs per folio type:
' type 2 through a group search dialog, type 1 under a reservation lock with early-checkout
' handling. Afterwards come invoicing or SAT stamping, folio printing, release of unused
' authorizations, thank-you letters and the room-dirty flag, all driven by the form's shared folio
' ID, type and reservation ID fields. Option Compare Text makes string comparisons
' case-insensitive, so the "IN" status test also accepts "in".
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Data.Accounting.Italy
Imports BelroVan.Shared.Contracts
Imports BelroVan.Container

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when a type 1 or 2 folio was actually checked out, or at once for type 3;
    ''' blnReturnValue starts False, so every early Exit Function reports failure.
    ''' </summary>
    Public Function CheckOut() As Boolean
        Dim dtPosted As DataTable
        Dim blnReturnValue As Boolean = False
        Dim mexFolio As MexFolioInfo

        ' Type 1 folios under the Italy locale must pass four checks in order: unapplied
        ' exemptions, sub-folio validation, maximum charge validation and room member setup. The
        ' first check that fails stops the check-out.
        If mintFolioType = 1 Then
            If isItalyLocal Then
                Dim ItalyValidationMessages As List(Of String)

                If vatResults.HasUnappliedExemptions Then
                    MsgBox(m_sMsg_Folio_Has_Unapplied_Exemptions)
                    Exit Function
                End If

                ' WithDependency supplies a SubFolioValidation instance to the lambda, and the
                ' message list is assigned inside that lambda, so the Count test below reads the
                ' list the validator returned.
                FormsHelper.WithDependency(Of Business.SubFolioValidation)(Sub(validator) ItalyValidationMessages = validator.Validate(Me))
                If ItalyValidationMessages.Count > 0 Then
                    ' Aggregate joins the messages with a newline after each one, e.g. "A" and "B"
                    ' become "A" newline "B" newline, and all of them appear in one box.
                    MsgBox(ItalyValidationMessages.Aggregate([String].Empty, Function(current, Message2) current + Message2 + Environment.NewLine))
                    Exit Function
                End If

                Dim maxValidation As New MaxChargeValidationService()
                ItalyValidationMessages.Clear()
                ' The list is replaced by the maximum-charge service's own result, which is
                ' checked against folio ID and folio type.
                ItalyValidationMessages = maxValidation.Validate(mintFolioID, mintFolioType)
                If ItalyValidationMessages.Count > 0 Then
                    MsgBox(ItalyValidationMessages.Aggregate([String].Empty, Function(current, message) current + message + Environment.NewLine))
                    Exit Function
                End If

                ItalyValidationMessages.Clear()
                ItalyValidationMessages = roomMemberValidation.HaveRoomMembersBeenSetupForThisReservation(mintResID)
                If ItalyValidationMessages.Count > 0 Then
                    ' Only the first room-member message is shown, even if several came back.
                    MsgBox(ItalyValidationMessages(0))
                    Exit Function
                End If
            ElseIf isMexicoLocal Then
                Dim MexValidationMessages As List(Of String)

                ' Mexico runs a single validation pass; type 2 folios get no Mexico-specific
                ' validation here.
                FormsHelper.WithDependency(Of Business.SubFolioValidation)(Sub(validator) MexValidationMessages = validator.ValidateForMex(Me))
                If MexValidationMessages.Count > 0 Then
                    MsgBox(MexValidationMessages.Aggregate([String].Empty, Function(current, Message) current + Message + Environment.NewLine))
                    Exit Function
                End If
            End If
        ElseIf mintFolioType = 2 Then
            ' Group folios under Italy get the sub-folio and maximum-charge checks, but not the
            ' exemption or room-member checks used for type 1.
            If isItalyLocal Then
                Dim ItalyValidationMessages As List(Of String)

                FormsHelper.WithDependency(Of Business.SubFolioValidation)(Sub(validator) ItalyValidationMessages = validator.Validate(Me))
                If ItalyValidationMessages.Count > 0 Then
                    MsgBox(ItalyValidationMessages.Aggregate([String].Empty, Function(current, Message) current + Message + Environment.NewLine))
                    Exit Function
                End If

                Dim maxValidation As New MaxChargeValidationService()
                ItalyValidationMessages.Clear()
                ItalyValidationMessages = maxValidation.Validate(mintFolioID, mintFolioType)
                If ItalyValidationMessages.Count > 0 Then
                    MsgBox(ItalyValidationMessages.Aggregate([String].Empty, Function(current, message) current + message + Environment.NewLine))
                    Exit Function
                End If
            End If
        End If

        Dim sErrorMsg As String = ""
        ' The audit date without its time part; it is passed to activity posting and compared with
        ' the folio arrival date in the Italy invoice branches.
        Dim dDate As Date = Utility.GetAuditDate.Date

        ' Type 3 skips all posting and check-out work and falls through to return True.
        If mintFolioType <> 3 Then

            blnReturnValue = False

            ' dtPosted holds the reservation row here. Case 1 later reads it as dtReservation for
            ' minimum-stay and early-checkout data before it is replaced with the folios to
            ' release.
            dtPosted = Reservation.GetReservationByID(mintResID)

            If dtPosted IsNot Nothing AndAlso dtPosted.Rows.Count > 0 Then

                ' A departure date after the current accounting timestamp means an early
                ' departure; No is the default button, and choosing it cancels.
                If CType(dtPosted.Rows(0).Item("DepartureDate"), Date) > Utility.AccountingTimeStamp() Then
                    If MsgBox(
                            m_sMsg_Reservation_is_not_due_ou & " " & Format(CType(dtPosted.Rows(0).Item("DepartureDate"), Date), Globals.VM_Date.VM_DateInfo.dtShortFormat) & ". " & m_sMsg_Do_you_wish_to_continue, vbYesNo Or vbDefaultButton2) = vbNo Then Exit Function

                End If

                Dim sysParams As DataTable
                Dim LateCheckOutTime As DateTime
                Dim CalendarTime As String

                sysParams = Supervisor.GetSystemParamDT()

                ' Feeds the late-checkout test below. That test cancels when, for type 1 or 2, the
                ' time is past the limit, not all room and tax is posted and the user answers No.
                ' It also cancels when arrival is today, today's room and tax is not posted and
                ' the user answers No. Because AndAlso short-circuits, each prompt appears only
                ' when the conditions before it hold.
                CalendarTime = Utility.AccountingTimeStamp().ToShortTimeString

                ' The limit comes from the first system parameter row; when it is missing or null,
                ' LateCheckOutTime keeps its default value.
                If sysParams.Rows.Count > 0 AndAlso Not IsDBNull(sysParams.Rows(0).Item("MaxLateCheckoutTime")) Then
                    LateCheckOutTime = CType(sysParams.Rows(0).Item("MaxLateCheckoutTime"), Date).ToShortTimeString
                End If


                'La llegada puede ser mayor a most pero si se pasa de la hora default de strat day (lo que se charguea de cuartos), no debe mandar el mensaje

                'CheckOut Después de la Hora Permitida
                If (CalendarTime > LateCheckOutTime) AndAlso ((mintFolioType = 1 OrElse mintFolioType = 2) AndAlso (
                        Cashiering.RoomAndTaxPostedAll(mintResID, Utility.GetAuditDate()) = False AndAlso MsgBox(m_sMsg_No_Room_And_Tax_Has_been, vbYesNo Or vbDefaultButton2) = vbNo)) OrElse
                    (CType(dtPosted.Rows(0).Item("ArrivalDate"), Date) = Utility.AccountingTimeStamp().Date AndAlso ((mintFolioType = 1 OrElse mintFolioType = 2) AndAlso
                                            (Cashiering.RoomAndTaxPosted(mintResID, Utility.AccountingTimeStamp().Date, False) = False AndAlso MsgBox(
                                        m_sMsg_No_room_charges_have_been, vbYesNo) = vbNo))) Then Exit Function
            End If


            Dim intEmpIDLogIn As Integer
            Dim intTaxStatus As Integer
            Dim dtTax As DataTable

            ' Set to False just before CheckOutFolio in case 1 and read after it to decide whether
            ' the early-checkout steps run.
            Dim blnHandled As Boolean

            'Cargar banquetes al folio
            If Not (dtFolio Is Nothing) AndAlso dtFolio.Rows.Count > 0 Then
                ' Charges are posted only when the form has folio data loaded.
                intEmpIDLogIn = Globals.VM_EmpLogIn.EmployeeID
                intTaxStatus = CType(dtFolio.Rows(0).Item("TaxStatus"), Integer)
                dtTax = Cashiering.GetRevenueTaxes()

                ' With a GroupID, banquet charges for the group's stay dates are posted first,
                ' then activities by group with reservation ID 0. Without one, activities post by
                ' reservation with group 0. Any exception shows its message and stops the
                ' check-out.
                If Not IsDBNull(dtFolio.Rows(0).Item("GroupID")) Then
                    Try
                        Catering.PostBanquetCharges(CType(dtFolio.Rows(0).Item("GroupID"), Integer), CType(dtFolio.Rows(0).Item("ArrivalDate"), Date), CType(dtFolio.Rows(0).Item("DepartureDate"), Date))
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Exit Function
                    End Try
                    Try
                        Call Cashiering.PostResActivities(0, intEmpIDLogIn, intTaxStatus, dDate, CType(dtFolio.Rows(0).Item("GroupID"), Integer), dtTax)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Exit Function
                    End Try
                Else
                    Try
                        Call Cashiering.PostResActivities(mintResID, intEmpIDLogIn, intTaxStatus, dDate, 0, dtTax)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Exit Function
                    End Try
                End If

                ' Reloads the form and balance so the balance tests below see the charges just
                ' posted.
                Call LoadFormData(mintFolioID, mintFolioType, "")
                Call DisplayFolioBalance()
            End If

            'No se graba el volado diferente a cero, lo graban
            If IsPositive Then

                Dim acctCodeId As Integer
                ' PostearFiniquito returns an account code ID; 0 means no automatic settlement is
                ' attempted.
                acctCodeId = PostearFiniquito()

                If acctCodeId <> 0 Then
                    'IAMS #01100
                    If CType(txtDepartureDate.Text, Date) = Utility.AccountingTimeStamp.Date AndAlso mintPaymentMethodID <> 12 AndAlso mintPaymentMethodID <> 13 Then
                        ' Declining cancels the pending edit and stops the check-out, so a
                        ' positive balance is never left half-settled by this path.
                        If MsgBox(m_sMsg_Do_you_want_to_automatica & ": " & txtFolioBalance.Text & " " & m_sMsg_and_continue_with_the_Che, _
                               vbYesNo + vbQuestion + vbDefaultButton2, m_sMsg_Check_Out) = vbNo Then
                            btnCancel_Click(Nothing, Nothing)
                            Exit Function
                        End If


                        ' These steps put the form into add-new, dirty mode with the account,
                        ' amount and reference fields enabled and the returned account selected.
                        ' btnSave_Click then posts a payment equal to the displayed folio balance.
                        mblnAddNew = True
                        mblnDirty = True

                        mintCurrentAcctCodeID = acctCodeId

                        txtAmount.Enabled = True
                        txtReference.Enabled = True
                        cboAcctCode.Enabled = True

                        cboAcctCode.SelectedValue = acctCodeId

                        ' If LookingForAcc fails, the pending entry is cancelled and the check-out
                        ' stops.
                        If LookingForAcc() Then
                            ' An empty balance text is treated as "0" here.
                            txtAmount.Text = CDec(IIf(txtFolioBalance.Text = "", "0", txtFolioBalance.Text))
                            txtAmount.Value = CDec(txtFolioBalance.Text)
                            Call btnSave_Click(New Object, New EventArgs)
                        Else
                            btnCancel_Click(Nothing, Nothing)
                            Exit Function
                        End If
                    End If
                End If
            End If

            If Not IsZeroBalance Then
                ' Errors accumulate rather than returning early, so a non-zero balance and a wrong
                ' status are reported together in one box.
                sErrorMsg = sErrorMsg & m_sMsg__Folio_Balance_must_be_0 & vbNewLine
            End If

            If CStr(dtFolio.Rows(0).Item("SubFolioStatus")) <> "IN" Then
                sErrorMsg = sErrorMsg & m_sMsg_Folio_must_be_checked_in & vbNewLine
            End If

            Dim ValidRFC As Boolean
            ' Mexico asks whether to certify with SAT. Answering No leaves ValidRFC False, which
            ' skips stamping later but does not block the check-out.
            If isMexicoLocal Then
                mexFolio = FormsHelper.Create(Of IMexTaxFolioRepository).FolioInformation(mintFolioID, mintFolioType)

                If MsgBox("¿Quiere certificar el recibo con SAT?", vbYesNo) = MsgBoxResult.Yes Then
                    Dim strMissingInfo As String = ""

                    ' AndAlso binds tighter than OrElse, so RFC is flagged when it is blank or its
                    ' length is neither 12 nor 13. For example, an 11-character RFC with a blank
                    ' city yields "RFC,City".
                    If String.IsNullOrWhiteSpace(mexFolio.Rfc) OrElse mexFolio.Rfc.Length <> 12 AndAlso mexFolio.Rfc.Length <> 13 Then strMissingInfo = "RFC"
                    If String.IsNullOrWhiteSpace(mexFolio.Addr1) Then strMissingInfo += IIf(String.IsNullOrWhiteSpace(strMissingInfo), "", ",") & "Address1"
                    If String.IsNullOrWhiteSpace(mexFolio.City) Then strMissingInfo += IIf(String.IsNullOrWhiteSpace(strMissingInfo), "", ",") & "City"
                    If String.IsNullOrWhiteSpace(mexFolio.State) Then strMissingInfo += IIf(String.IsNullOrWhiteSpace(strMissingInfo), "", ",") & "State"

                    If String.IsNullOrWhiteSpace(strMissingInfo) = True Then
                        ValidRFC = True
                    Else
                        ' Missing guest data becomes a blocking error, so certifying with
                        ' incomplete data stops the whole check-out.
                        sErrorMsg = sErrorMsg & "Huesped falta información válida: " & strMissingInfo & vbCrLf
                    End If
                End If
            End If

            ' Check-out proceeds only when no blocking error was collected.
            If sErrorMsg = "" Then
                Dim frmGSearch As frmGenSearch = Nothing


                Select Case mintFolioType
                    Case 2
                        Try
                            ' For an Italy group folio arriving on the audit date, the previous
                            ' invoices are listed when charges total below zero or payments total
                            ' above zero. The reference sub-folio is linked only when the dialog
                            ' returns OK with an ID above 0.
                            If isItalyLocal AndAlso CDate(dtFolio.Rows(0).Item("ArrivalDate")) = dDate Then
                                Dim invoiceReceiptRepo As New InvoiceReceiptRepository


                                If invoiceReceiptRepo.GetTotalGroupSubFolioCharges(mintFolioID, Nothing) < 0 OrElse
                                invoiceReceiptRepo.GetTotalGroupSubFolioPayments(mintFolioID, Nothing, 0, 0) > 0 Then
                                    Dim ListOfPrevInv As List(Of PreviousInvoice) = invoiceReceiptRepo.GetPreviousGroupInvoices(mintFolioID, dtFolio.Rows(0).Item("GuestHistoryID"))

                                    If ListOfPrevInv.Count > 0 Then
                                        Dim prevInvoiceForm As New frmRefSubFolioLookUp()
                                        prevInvoiceForm.PreviousInvoices = ListOfPrevInv

                                        If prevInvoiceForm.ShowDialog = Windows.Forms.DialogResult.OK AndAlso prevInvoiceForm.RefSubFolioID > 0 Then
                                            Call invoiceReceiptRepo.UpdateRefSubFolioIDByGroupSubFolioID(mintFolioID, prevInvoiceForm.RefSubFolioID)
                                        End If
                                        prevInvoiceForm.Dispose()
                                    End If
                                End If
                            End If

                            ' The search form is opened in GroupCheckOuts mode; a SubFolioID of -1
                            ' after it closes is treated as no selection, and nothing further
                            ' happens.
                            frmGSearch = New frmGenSearch(mintFolioID, 0)

                            frmGSearch.EmployeeID = Globals.VM_EmpLogIn.EmployeeID
                            frmGSearch.Mode = frmGenSearch.SearchMode.GroupCheckOuts

                            frmGSearch.ShowDialog()


                            If frmGSearch.SubFolioID <> -1 Then

                                If MsgBox(m_sMsg_Check_Out_the_Current_Gro, vbYesNo) = vbYes Then

                                    'Check if the group has reservations non checkedOut. If so, don't allow check out of a subfolio
                                    Try
                                        ' Under this license flag, the group's sub-folio cannot be
                                        ' checked out while any reservation of the group has
                                        ' ResStatusID 1. An exception in this check is shown and
                                        ' the check-out continues.
                                        If Globals.LicenseKey.CRZalriTro2 Then
                                            Dim grpID As Integer
                                            grpID = Reservation.GetGroupIDFromGroupSubFolioID(mintFolioID)

                                            If grpID > 0 AndAlso Globals.SQLServer.ExecSQLReturnDT("Select * From Reservation Where GroupID=" & grpID & " And ResStatusID = 1 ", "NewTable").Rows.Count > 0 Then
                                                MsgBox(m_sMsg_All_reservations_in_the_g)
                                                Return 0
                                            End If
                                        End If
                                    Catch ex As Exception
                                        MsgBox(ex.Message)
                                    End Try


                                    ' dtPosted now lists the folios released with this one; their
                                    ' unused authorizations are released after printing.
                                    dtPosted = Cashiering.GetFoliosToRelease(mintFolioID, mintFolioType)


                                    Call Cashiering.CheckOutFolio(mintFolioID, mintFolioType, Globals.VM_EmpLogIn.EmployeeID, False)

                                    blnReturnValue = True
                                End If

                                ' After the confirmation prompt, whatever the answer, the same
                                ' search form is shown again in GroupCheckedIns mode.
                                frmGSearch.Mode = frmGenSearch.SearchMode.GroupCheckedIns
                                frmGSearch.ShowDialog()
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        Finally
                            ' The search form is disposed on every path, including exceptions.
                            If frmGSearch IsNot Nothing Then frmGSearch.Dispose()
                        End Try

                    Case 1
                        'Only send and Early checkout if the reservation is for the current date.
                        Dim strRoom As String
                        Try

                            ' Same previous-invoice linking as the group case, using the
                            ' reservation sub-folio totals and lookups, with the dialog owned by
                            ' this form.
                            If isItalyLocal AndAlso CDate(dtFolio.Rows(0).Item("ArrivalDate")) = dDate Then
                                Dim invoiceReceiptRepo As New InvoiceReceiptRepository


                                If invoiceReceiptRepo.GetTotalResSubFolioCharges(mintFolioID, Nothing) < 0 OrElse
                                invoiceReceiptRepo.GetTotalResSubFolioPayments(mintFolioID, Nothing, 0, 0) > 0 Then
                                    Dim ListOfPrevInv As List(Of PreviousInvoice) = invoiceReceiptRepo.GetPreviousResInvoices(mintFolioID, dtFolio.Rows(0).Item("GuestHistoryID"))

                                    If ListOfPrevInv.Count > 0 Then
                                        Dim prevInvoiceForm As New frmRefSubFolioLookUp()
                                        prevInvoiceForm.PreviousInvoices = ListOfPrevInv

                                        If prevInvoiceForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso prevInvoiceForm.RefSubFolioID > 0 Then
                                            Call invoiceReceiptRepo.UpdateRefSubFolioIDByResSubFolioID(mintFolioID, prevInvoiceForm.RefSubFolioID)
                                        End If
                                        prevInvoiceForm.Dispose()
                                    End If
                                End If
                            End If

                            blnHandled = False
                            strRoom = ""

                            'Moving the error check to the front of the folio check-out process to prevent unwanted early checkouts.
                            If Reservation.GetReservationLock(mintResID, Strings.Left(txtFolioNum.Text, 1), Nothing) Then

                                Dim dtReservation As DataTable = dtPosted
                                If dtReservation IsNot Nothing AndAlso dtReservation.Rows.Count > 0 Then

                                    ' Minimum stay counts days from arrival to today. For example,
                                    ' with MinNightStay 2 and one day elapsed, 1 < 2 prompts, and
                                    ' No exits the Try before check-out, though the reservation is
                                    ' still unlocked.
                                    If Not IsDBNull(dtReservation.Rows(0)("MinNightStay")) AndAlso CInt(dtReservation.Rows(0)("MinNightStay")) > 0 Then

                                        If DateDiff(DateInterval.Day, CType(dtReservation.Rows(0)("ArrivalDate"), Date), Utility.AccountingTimeStamp().Date) < CInt(dtReservation.Rows(0)("MinNightStay")) Then
                                            If MsgBox(m_sMsg_Minimum_night_stay_requir, vbYesNo Or MsgBoxStyle.DefaultButton2, m_sMsg_Min_Night_Stay_Check) = Windows.Forms.DialogResult.No Then Exit Try
                                        End If

                                    End If
                                End If
                                dtPosted = Cashiering.GetFoliosToRelease(mintFolioID, mintFolioType)
                                Call Cashiering.CheckOutFolio(mintFolioID, mintFolioType, Globals.VM_EmpLogIn.EmployeeID, blnHandled)

                                blnReturnValue = True

                                'Once the folio has been checked out determine if an early checkout has been handled, if so then open up the comments page.
                                If mintFolioType = 1 And blnHandled Then

                                    'Open up the comments page.
                                    Dim ecoForm As New frmFroCasDetECO With {.FolioID = mintFolioID}
                                    ecoForm.ShowDialog(Me)
                                    ecoForm.Dispose()


                                    If Globals.LicenseKey.CRZalriTro2 Then
                                        Try
                                            ' Same-day arrivals or no-shows send an inventory
                                            ' open/close for the reservation; other early
                                            ' checkouts send a one-day close instead.
                                            If (Utility.AccountingTimeStamp().Date = CType(dtFolio.Rows(0).Item("ArrivalDate"), Date).Date OrElse CBool(dtReservation.Rows(0)("NoShow"))) Then
                                                Globals.DeviceServer.sbSend(enFNCodesToTW.SendTWRoomInventoryOpenCLose, mintResID)

                                                'Si hay cuartos disponibles para Early, mandar a abrir el plan
                                                If Not IsDBNull(dtReservation.Rows(0).Item("GroupID")) Then
                                                    ' Availability is sent only when both the room type
                                                    ' and the group's plan code map to non-empty two-way
                                                    ' values.
                                                    If TwoWay.GetTWRoomTypeByVMID(CInt(dtReservation.Rows(0)("RoomTypeID"))) <> "" AndAlso
                                                        TwoWay.DisplayPlanCodeByGroupID(CInt(dtReservation.Rows(0)("GroupID"))) <> "" Then
                                                        If Not dtReservation Is Nothing AndAlso dtReservation.Rows.Count > 0 Then

                                                            Dim sSendData As String

                                                            With dtReservation.Rows(0)
                                                                ' The message is tilde-separated: group ID, room
                                                                ' type ID, "False", "1", arrival date, then the day
                                                                ' before departure, each followed by "~" and all
                                                                ' dates in MM/dd/yy.
                                                                sSendData = CStr(dtReservation.Rows(0).Item("GroupID")) & "~"
                                                                sSendData = sSendData & .Item("RoomTypeID") & "~"
                                                                sSendData = sSendData & "False~"
                                                                sSendData = sSendData & "1~"
                                                                sSendData = sSendData & Format(.Item("ArrivalDate"), "MM/dd/yy") & "~"
                                                                sSendData = sSendData & Format(DateAdd(DateInterval.Day, -1, CDate(.Item("DepartureDate"))), "MM/dd/yy") & "~"

                                                            End With


                                                            Globals.DeviceServer.sbSend(enFNCodesToTW.SetRoomAvailability, sSendData)
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                Globals.DeviceServer.sbSend(enFNCodesToTW.SendTWRoomInventoryCloseOneDay, mintResID)
                                            End If
                                        Catch ex As Exception
                                            MsgBox(ex.Message)
                                        End Try
                                    End If

                                    If Not dtReservation Is Nothing AndAlso dtReservation.Rows.Count > 0 Then
                                        With dtReservation.Rows(0)
                                            ' Reopens the room type for the arrival date only,
                                            ' since the start and end dates are the same.
                                            Reservation.OpenCloseRoomType(CType(.Item("ArrivalDate"), Date).Date,
                                                                          CType(.Item("ArrivalDate"), Date).Date,
                                                                          .Item("RoomTypeID"))
                                        End With
                                    End If

                                    'Set the rooms status as DIRTY.
                                    Cashiering.SetRoomDirty(mintResID)

                                    Call Cashiering.SetECOFlag(mintResID, Utility.AccountingTimeStamp().Date)

                                    'Set the hskp status to checkout then print the alert.
                                    strRoom = Reservation.GetRoomNumByResID(mintResID)
                                    ' Room number is passed as both room arguments of the
                                    ' housekeeping alert.
                                    Call HSKP.HSKPAlert_Update(mintResID, "Early Check Out", strRoom, strRoom)

                                End If

                            Else
                                Throw New Exception(m_sMsg_0x88a90af0_Reservation_is_currently_being_ & " " & Reservation.ReservationLocked(mintResID) & ". Cannot check out at this time!")
                            End If

                            ' Reached only after a check-out in the locked branch, because a lock
                            ' failure throws and a declined minimum stay exits the Try.
                            strRoom = Reservation.GetRoomNumByResID(mintResID)

                            'Send Room Status to TeleWorks
                            Globals.DeviceServer.sbSend(enFNCodesToSRV.SendFeature, String.Concat("GEN~", enAction.GetInfo, "~", strRoom, "~1"))

                            'Enviar a Digital Alchemy
                            If Globals.LicenseKey.DigitalAlchemy Then
                                ' Each external notification is sent only when its license flag is
                                ' set.
                                Globals.DeviceServer.sbSendDA(enFNCodesToDA.SendChargeCheckOut, mintResID)
                            End If

                            If Globals.LicenseKey.Cendyn Then
                                Globals.DeviceServer.sbSendCD(enFNCodesToCD.SendWakeUpCheckOut, mintResID)
                            End If

                            'Send Check-out Message
                            FormsHelper.WithDependency(Of GuestText.GuestTextMessagingManager)(
                            Sub(guestTextManager)
                                guestTextManager.SendRoomCheckOutMessage(mintResID)
                            End Sub)

                            If blnHandled Then
                                ' Housekeeping users are emailed only for early checkouts.
                                Globals.UtilityEmail.SendEmail_SMTP_ToUsers(0, "SMS_HSKP", "Early CheckOut", "Room " & strRoom & " checked out early")
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        Finally
                            ' Runs on every path out of the Try, so the reservation is unlocked
                            ' even when the lock was never obtained.
                            Reservation.ReservationUnlock(mintResID, Nothing)
                        End Try
                    Case 3
                        Exit Select
                End Select
                If blnReturnValue Then
                    If isItalyLocal Then
                        ' Italy generates the city-ledger invoice for the checked-out folio before
                        ' printing.
                        Dim cityLedgerInvoice As New Business.CityLedgerInvoiceGenerator

                        Call cityLedgerInvoice.InvoiceFolioTransaction(mintFolioID, mintFolioType)
                    End If

                    Dim CashFolio As New CashieringFolio
                    Dim IsSuccess = True

                    If isMexicoLocal Then
                        If ValidRFC Then
                            ' IsSuccess starts from isDataExpress. When it ends False,
                            ' PrintEmailCFDI handles the document and the regular folio print
                            ' below is skipped.
                            IsSuccess = isDataExpress
                            Try
                                ' A folio already stamped is not stamped again. Without charges
                                ' below zero or payments above zero the user picks the CFDI use;
                                ' otherwise "G02" is used.
                                If mexService.IsFolioStamped(mintFolioID, mintFolioType) = False Then
                                    Dim UoCID As String
                                    Dim HasTransactions = False
                                    Dim invoiceReceiptRepo As New InvoiceReceiptRepository
                                    Select Case mintFolioType
                                        Case 1

                                            If invoiceReceiptRepo.GetTotalResSubFolioCharges(mintFolioID, Nothing) < 0 OrElse
                                                        invoiceReceiptRepo.GetTotalResSubFolioPayments(mintFolioID, Nothing, 0, 0) > 0 Then
                                                HasTransactions = True
                                            End If
                                        Case 2
                                            If invoiceReceiptRepo.GetTotalGroupSubFolioCharges(mintFolioID, Nothing) < 0 OrElse
                                                            invoiceReceiptRepo.GetTotalGroupSubFolioPayments(mintFolioID, Nothing, 0, 0) > 0 Then
                                                HasTransactions = True
                                            End If
                                    End Select
                                    If Not HasTransactions Then
                                        Dim MexUseOfCFDI As New frmFroCasDetUoC()
                                        MexUseOfCFDI.ShowDialog()
                                        UoCID = MexUseOfCFDI.CFDI_Use
                                        MexUseOfCFDI.Dispose()
                                    Else
                                        UoCID = "G02"
                                    End If

                                    mexService.StampSubFolio(mintFolioID, mintFolioType, UoCID)
                                End If
                            Catch ex As Exception
                                ' A stamping failure sets IsSuccess to True, so the regular folio
                                ' print still runs after the error is shown.
                                IsSuccess = True
                                MsgBox(ex.Message)
                            End Try
                            If Not IsSuccess Then
                                PrintEmailCFDI(mexService)
                            End If
                        End If
                    End If

                    If IsSuccess Then
                        ' Prints a check-out-only folio with filters off: the reservation
                        ' sub-folio print for type 1, and the group print otherwise.
                        CashFolio.Preview_CheckoutONLY = True
                        CashFolio.Preview_ApplyFilters = False

                        If mintFolioType = 1 Then
                            CashFolio.ResSubFolioID = mintFolioID
                            CashFolio.CheckOut = True

                            CashFolio.PrintCashieringFolio(0, 0, False, False, True, True, False, "", "", 0, IsSuccess, 0)
                        Else
                            CashFolio.GroupSubFolioID = mintFolioID
                            CashFolio.CheckOut = True

                            CashFolio.PrintGroupCashieringFolio(0, 0, False, True, True, False, "", "", IsSuccess)
                        End If
                    End If

                    Try
                        ' Releases unused authorizations for this folio, then for each folio in
                        ' dtPosted. A failure on one row is shown and the loop moves on. CashFolio
                        ' is closed in Finally whatever happens.
                        Call ReleaseUnusedAuths(mintFolioID, mintFolioType)

                        Dim dr As DataRow
                        If Not dtPosted Is Nothing Then
                            For Each dr In dtPosted.Rows
                                Try
                                    Call ReleaseUnusedAuths(CType(dr("SubFolioID"), Integer), mintFolioType)
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            Next
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    Finally
                        CashFolio.Close()
                    End Try
                End If

                ' Reloads the form whether or not the check-out succeeded, so the display matches
                ' the stored status.
                LoadFormData(mintFolioID, mintFolioType, "")

                If blnReturnValue Then
                    Try
                        ' Thank-you letters are considered only for a reservation whose status
                        ' reads 2 after check-out; an error is shown but does not change the
                        ' result.
                        If mintResID > 0 AndAlso
                                Reservation.GetReservationByID(mintResID).Rows(0).Item("ResStatusID") = 2 Then
                            Dim frm As New frmAccNig_OneBut
                            Dim dtLogo As DataTable
                            Dim pAutoSendThankYouLetter As String


                            dtLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
                            ' Only the first HEADER logo row decides whether letters are sent
                            ' automatically; without one, none is sent.
                            If dtLogo.Rows.Count = 0 Then Exit Try
                            pAutoSendThankYouLetter = dtLogo.Rows(0).Item("AutoSendThankYouLetter")

                            If pAutoSendThankYouLetter = True Then
                                frm.ThankYouLetters(mintResID)
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(m_sMsg_Error & " AutoSendThankYouLetter: " & ex.Message)
                    End Try

                    Try
                        ' When the SetRoomDirtyOnCheckOut parameter is set, the room is marked
                        ' dirty. Any error here is ignored, so the method still returns True.
                        If Not IsDBNull(Business.Management.GetSystemParam.Tables(0).Rows(0)("SetRoomDirtyOnCheckOut")) AndAlso CBool(Business.Management.GetSystemParam.Tables(0).Rows(0)("SetRoomDirtyOnCheckOut")) Then
                            Cashiering.SetRoomDirty(mintResID)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Else
                ' All collected errors appear in one box, one per line, and the method returns
                ' False.
                MsgBox(sErrorMsg)
            End If
        Else
            ' Type 3 folios report success without any check-out work.
            blnReturnValue = True
        End If
        Return blnReturnValue
    End Function

End Class
