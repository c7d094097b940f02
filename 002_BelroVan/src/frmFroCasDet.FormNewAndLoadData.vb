' Loads and shows the header and posting setup for one cashiering folio. OnFormNew must run first:
' it fills the payment-method and city-ledger lookup arrays and, by country flag, creates the
' Italy or Mexico services. LoadFormData later reads those arrays and services. LoadFormData
' fetches the folio, transaction log and posting codes, and binds two filtered posting-code views
' to the combos. It relates the log to the codes in a DataSet, fills header fields per folio type
' 1, 2 or 3, and runs country-specific checks. blnLoadingForm is set while combos and fields are
' filled. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports BelroVan.Data.Management.Spesometro
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Container

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form


    'Qty Suite Variables


    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        ' Overridable so a derived form can change how the request to open an MDI child is raised;
        ' the base version only forwards e with this form as sender.
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' Fills the lookups and services that LoadFormData depends on, so it has to run before any
    ''' LoadFormData call. The Italy and Mexico fields stay Nothing unless their country flag is
    ''' set, and LoadFormData only touches them under the same flags.
    ''' </summary>
    Private Sub OnFormNew()

        ' The default posting type is selected while blnLoadingForm is True, so the selection
        ' change happens inside the loading window.
        blnLoadingForm = True
        cboPostingTypes.SelectedIndex = 0  'Added 8.31.11
        ' Payment-method descriptions are translated and keyed by AcctPostingTypeID; LoadFormData
        ' looks them up by the folio's PaymentMethodID for any method other than 16 or 17.
        marrPaymentMethods = Business.TranslationExtensions.TranslatedComboArrayList(Business.Utility.BuildComboArray("vw_VM_GenPaymentTypes", "Description", "AcctPostingTypeID", "", "", "", "", True))
        ' City-ledger accounts are keyed by CLID and give the company name shown as the pay method
        ' when a folio's PaymentMethodID is 17.
        marrCLAccounts = Business.Utility.BuildComboArray("CityLedger", "Company", "CLID", "CLAcct", "", "", "", True)
        blnLoadingForm = False

        'Qty Suite Initialize
        isItalyLocal = Business.Globals.Country.IsItalyLocal
        isMexicoLocal = Business.Globals.Country.IsMexicoLocal
        isDataExpress = Business.Globals.Country.IsDataExpress
        isCCLicensed = Business.CreditCard.IsCCLicensed
        If isItalyLocal Then
            roomMemberValidation = New Business.RoomMemberValidation()
            touristTaxGenInfoRepo = New Data.TouristTaxGeneralInfoRepository
            vatService = New Business.VatExemptionValidationService
            spesoRepo = New SpesometroRepository
        End If

        If isMexicoLocal Then
            ' The Mexico tax service is resolved through FormsHelper by interface, and only when
            ' the Mexico flag is set; LoadFormData uses it to ask whether a folio is stamped.
            mexService = FormsHelper.Create(Of IMexTaxService)()
        End If

    End Sub

    Public ReadOnly Property ResStatus() As Integer
        Get
            ' Holds ResStatusID from the last folio of type 1 or 2 loaded by LoadFormData.
            Return mintResStatus
        End Get
    End Property

    Public ReadOnly Property IsZeroBalance() As Boolean
        Get
            ' A blank balance box counts as a zero balance; otherwise the text is converted with
            ' CDec, so "0.00" gives True.
            Return CDec(IIf(txtFolioBalance.Text = "", "0", txtFolioBalance.Text)) = 0
        End Get
    End Property

    Public ReadOnly Property IsPositive() As Boolean
        Get
            ' Same conversion as IsZeroBalance: "12.50" gives True, while blank, "0" or a negative
            ' amount give False.
            Return CDec(IIf(txtFolioBalance.Text = "", "0", txtFolioBalance.Text)) > 0
        End Get
    End Property

    ''' <summary>
    ''' Reloads the form for one folio. intFolioType chooses the header layout: 1 uses reservation
    ''' fields (ResID, RoomNumber), 2 uses GroupID and 3 uses HouseAcctCode. Any exception inside is
    ''' caught and shown in a message box, so the form can be left partly filled.
    ''' </summary>
    Public Sub LoadFormData(ByVal intFolioID As Integer, ByVal intFolioType As Integer, Optional ByVal strFilterDate As String = "")

        Dim strFilter As String = ""
        Dim objRelation As DataRelation
        Dim objPK, objFK As DataColumn
        Dim drNewRow As DataRow

        blnLoadingForm = True
        'Code modified to cater for calls thru LoadMDIChild Event 11.26.2013
        Try
            mintFolioID = intFolioID
            mintFolioType = intFolioType

            'Initialize qty reference
            sQtyReference = ""

            Dim dtmTimeFilter As Date
            ' A filter date is used only if it parses, so "" or "abc" both fall back to the
            ' accounting timestamp; the result sets the Thru date, and also the From date for type
            ' 3.
            If strFilterDate <> "" AndAlso IsDate(strFilterDate) Then
                dtmTimeFilter = CDate(strFilterDate)
            Else
                dtmTimeFilter = Business.Utility.AccountingTimeStamp
            End If

            ' Every later read uses Rows(0), so the folio query must return at least one row; an
            ' empty table throws and ends up in the Catch.
            dtFolio = Business.Cashiering.GetPostFolio(mintFolioID, mintFolioType)

            If mintFolioType = 1 Then
                mintResID = dtFolio.Rows(0)("ResID")
            Else
                mintResID = 0
            End If


            ' A null CLID is stored as 0 so the field always holds an integer.
            If IsDBNull(dtFolio.Rows(0)("CLID")) Then 'Added 9.2.11 All Journal Entries (AJE) change
                mintFolioCLID = 0
            Else
                mintFolioCLID = dtFolio.Rows(0)("CLID") 'Added 9.2.11 All Journal Entries (AJE) change
            End If

            dtTransLog = Business.Cashiering.GetPostTransLog(mintFolioID, mintFolioType)

            If mintFolioType = 1 Then
                dtTransXfrd = Business.Cashiering.GetTransferred(mintFolioID)
                btnXfrd.Visible = True
                ' CBool of the row count enables the transferred button for one or more
                ' transferred rows and disables it for zero.
                btnXfrd.Enabled = CBool(dtTransXfrd.Rows.Count)
            Else
                btnXfrd.Visible = False
                dtTransXfrd = Nothing
            End If

            dtSecEmployees = Business.Cashiering.GetSecEmployees()
            dtXferRooms = Business.Cashiering.GetXferRooms(mintFolioID, mintFolioType)

            blnLoadingForm = True

            dtPostingCodes = Business.Cashiering.GetPostingCodes()
            ' The copy is taken before the " ALL " row is added, so only dtPostingCodes gets that
            ' row; dtAcctCodes gets its own blank row below. Both extra rows use AcctCodeID 0.
            dtAcctCodes = dtPostingCodes.Copy
            drNewRow = dtPostingCodes.NewRow()

            drNewRow("AcctCodeID") = 0
            drNewRow("AcctCode") = " ALL "
            drNewRow("ComboDesc") = " - " & m_sMsg_All & " - "

            dtPostingCodes.Rows.Add(drNewRow)

            'Code modified to cater for calls thru LoadMDIChild Event 11.26.2013
            drNewRow = dtAcctCodes.NewRow()
            drNewRow("AcctCodeID") = 0
            drNewRow("AcctCode") = " "
            drNewRow("ComboDesc") = " "
            dtAcctCodes.Rows.Add(drNewRow)

            Business.Cashiering.GetDetailCategoryIDByAcctCode("D1") '(6,28,2005)

            ' This category ID goes into the filter built below for folio type 3 when logged in as
            ' any employee other than ID 1.
            mintD1RepCat = Business.Cashiering.GetDetailCategoryIDByAcctCode("D1") 'Added 9.2.11 All Journal Entries (AJE) change

            ' Type 3 folios that are not guest ledger get non-guest-ledger codes; all other folios
            ' get guest-ledger codes. Employee 1 sees every active non-guest-ledger code. Other
            ' employees drop credit codes in the D1 category; with mintD1RepCat = 5 the clause
            ' reads "DetailDailyCategory <> 5".
            If mintFolioType = 3 AndAlso Not CBool(dtFolio.Rows(0)("GuestLedger")) Then
                'Modified 9.2.11 
                '   Add the GLC / DC filter depending on logged employee
                If Business.Globals.VM_EmpLogIn.EmployeeID = 1 Then
                    strFilter = "GuestLedger = 0 And Active = 1"
                Else
                    strFilter = "GuestLedger = 0 And (IsDebit = 1 OR (IsDebit = 0 And DetailDailyCategory <> " & mintD1RepCat & ")) And Active = 1"
                End If
            Else
                'End Modified 9.2.11
                strFilter = "GuestLedger = 1 And Active = 1"
            End If

            ' Further limits are appended: non-supervisors only see PlaceInHelp codes and anyone
            ' but employee 1 loses system codes. For a supervisor with ID 7 on a type 1 folio the
            ' filter ends up "GuestLedger = 1 And Active = 1 And IsSystemCode = 0 ".
            If Business.Globals.VM_EmpLogIn.Supervisor = False Then
                strFilter = strFilter & " And PlaceInHelp = 1"
            End If
            If CBool(Business.Globals.VM_EmpLogIn.EmployeeID <> 1) Then
                strFilter = strFilter & " And IsSystemCode = 0 "
            End If

            vwAcctCodes = New DataView(dtPostingCodes)
            ' The filter is wrapped in parentheses behind "AcctCodeID = 0 Or", so the added row
            ' with ID 0 stays visible whatever the filter excludes.
            vwAcctCodes.RowFilter() = "AcctCodeID = 0 Or (" & strFilter & ")"
            vwAcctCodes.Sort = "AcctCode"

            cboPostingCodes.DataSource = vwAcctCodes
            cboPostingCodes.ValueMember = "AcctCodeID"
            cboPostingCodes.DisplayMember = "ComboDesc"

            ' Same filter and sort as above, but over the copy whose extra row is blank rather
            ' than " ALL ", bound to the account-code combo.
            vwPostCodes = New DataView(dtAcctCodes)
            vwPostCodes.RowFilter() = "AcctCodeID = 0 Or (" & strFilter & ")"
            vwPostCodes.Sort = "AcctCode"
            cboAcctCode.DataSource = vwPostCodes
            cboAcctCode.ValueMember = "AcctCodeID"
            cboAcctCode.DisplayMember = "ComboDesc"

            dsTransLog = Nothing
            dsTransLog = New DataSet()
            ' The relation below finds its tables by name, so the log table must be named
            ' "vw_VM_UpdCashTransLog" and the codes table "PostingCodes". A DataTable can sit in
            ' only one DataSet, which is why a new DataSet is built each load.
            dsTransLog.Tables.Add(dtTransLog)
            dsTransLog.Tables.Add(dtPostingCodes)

            objPK = dsTransLog.Tables("PostingCodes").Columns("AcctCodeID")
            objFK = dsTransLog.Tables("vw_VM_UpdCashTransLog").Columns("AcctCodeID")

            ' By default this relation adds constraints: AcctCodeID must be unique in
            ' PostingCodes, including the added 0 row, and each non-null AcctCodeID in the log
            ' must exist there. Otherwise Add throws and the Catch reports it.
            objRelation = New DataRelation("TransLogPostCode", objPK, objFK)

            dsTransLog.Relations.Add(objRelation)


            btnGotoRes.Visible = False

            Dim dtCheckIn1 As Date
            ' The earliest log date is compared with the arrival date below, so the From date also
            ' covers postings made before arrival.
            dtCheckIn1 = GetEarliestDate(dsTransLog.Tables("vw_VM_UpdCashTransLog"))

            Dim drFolio As DataRow = dtFolio.Rows(0)
            Select Case mintFolioType
                Case 1
                    btnGotoRes.Visible = True

                    If IsDBNull(drFolio("RoomNumber")) = False Then
                        txtRoomNum.Text = drFolio("RoomNumber")
                    Else
                        txtRoomNum.Text = "N/A"
                    End If

                    txtFolioNum.Text = drFolio("FolioNumber")
                    ' Sub-folio types 1 and 2 show the guest name, 3 shows a fixed label and 4 the
                    ' folio name; any other type leaves txtFolioName as it was.
                    Select Case CInt(drFolio("SubFolioTypeID"))
                        Case 1, 2
                            If IsDBNull(drFolio("GuestName")) = False AndAlso CStr(drFolio("GuestName")) <> "" Then
                                txtFolioName.Text = drFolio("GuestName")
                            Else
                                txtFolioName.Text = ""
                            End If
                        Case 3
                            txtFolioName.Text = "Incidental"
                        Case 4
                            If IsDBNull(drFolio("FolioName")) = False AndAlso CStr(drFolio("FolioName")) <> "" Then
                                txtFolioName.Text = drFolio("FolioName")
                            Else
                                txtFolioName.Text = ""
                            End If
                    End Select

                    Dim dtReservation As DataTable = Business.Reservation.GetReservationByID(mintResID)
                    If dtReservation IsNot Nothing AndAlso dtReservation.Rows.Count > 0 Then
                        ' A DBNull Comments value shows as empty, and a DBNull RatePrivate counts as not private.
                        txtComments.Text = dtReservation.Rows(0)("Comments") & ""
                        m_bRatePrivate_Reservation = Not IsDBNull(dtReservation.Rows(0)("RatePrivate")) AndAlso CBool(dtReservation.Rows(0)("RatePrivate"))
                    End If


                    Dim intGuestHistoryID As Integer
                    intGuestHistoryID = dtFolio.Rows(0)("GuestHistoryID")

                    Dim dsGuestInfo As DataSet
                    dsGuestInfo = Business.Reservation.GetReservationGuestInfoDS(mintResID, intGuestHistoryID, intFolioID)
                    If Not dsGuestInfo Is Nothing AndAlso dsGuestInfo.Tables("GuestHistory").Rows.Count > 0 Then
                        txtFranchiseMemberID.Text = dsGuestInfo.Tables("GuestHistory").Rows(0)("FranchiseMemberCode") & ""
                    End If

                    Dim strStatus As String

                    ' With Option Compare Text, "in" or "Out" also match here; any other status is
                    ' shown as stored. Status OUT with ResID 57 gives m_sMsg_OUT followed by " -
                    ' 57".
                    Select Case CStr(drFolio("SubFolioStatus"))
                        Case "IN"
                            strStatus = m_sMsg_IN
                        Case "OUT"
                            strStatus = m_sMsg_OUT
                        Case Else
                            strStatus = drFolio("SubFolioStatus")
                    End Select
                    'Code modified 1.4.2014
                    lblResStatus.Text = strStatus & " - " & CStr(drFolio("ResID"))

                    ' The earlier of the two dates wins: arrival on the 10th with a first posting
                    ' on the 8th shows the 8th as From.
                    If dtCheckIn1 < CDate(drFolio("ArrivalDate")) Then
                        txtDateFrom.Text = dtCheckIn1.ToShortDateString
                    Else
                        txtDateFrom.Text = CDate(drFolio("ArrivalDate")).ToShortDateString
                    End If
                    txtDateThru.Text = dtmTimeFilter.Date.ToShortDateString

                    txtArrivalDate.Text = CDate(drFolio("ArrivalDate")).ToShortDateString
                    txtDepartureDate.Text = CDate(drFolio("DepartureDate")).ToShortDateString

                    ' For method 16 the stored card number is decrypted and masked, with the card
                    ' text as fallback when no authorization row or number exists. For 17 the
                    ' city-ledger company is shown, with a fixed label when CLID is blank. Any
                    ' other method shows its translated description in upper case.
                    Select Case CInt(drFolio("PaymentMethodID"))
                        Case 16 'Credit/Debit Card
                            dtCCAuth = Business.CreditCard.GetCCAuth(drFolio("ResSubFolioID"), mintFolioType)
                            If (Not dtCCAuth Is Nothing) AndAlso (dtCCAuth.Rows.Count > 0) AndAlso (Not IsDBNull(dtCCAuth.Rows(0)("CCNum"))) Then
                                txtPayMethod.Text = Business.Utility.GetCCMask(Business.Globals.Crypto2011.DecryptData(dtCCAuth.Rows(0)("CCNum")), 4, "X", True, 4)
                            Else
                                txtPayMethod.Text = m_sMsg_0x0c643205_CREDIT_CARD
                            End If

                        Case 17 'CityLedger
                            If Not IsDBNull(drFolio("CLID")) AndAlso CStr(drFolio("CLID")) <> "" Then
                                txtPayMethod.Text = UCase(Business.Utility.GetComboArrayDescByID(drFolio("CLID"), marrCLAccounts))
                            Else
                                txtPayMethod.Text = m_sMsg_0xb48144c3_CITY_LEDGER
                            End If

                        Case Else
                            txtPayMethod.Text = UCase(Business.Utility.GetComboArrayDescByID(drFolio("PaymentMethodID"), marrPaymentMethods))

                    End Select

                    ' Kept for the ResStatus property.
                    mintResStatus = drFolio("ResStatusID")

                Case 2

                    ' Group folios reuse the room-number box for the group ID, and for sub-folio
                    ' types 1 and 2 they prefer GroupName, then GuestName.
                    lblRoomNum.Text = "Group ID"
                    txtRoomNum.Text = drFolio("GroupID")
                    txtFolioNum.Text = drFolio("FolioNumber")
                    Select Case CInt(drFolio("SubFolioTypeID"))
                        Case 1, 2
                            If IsDBNull(drFolio("GroupName")) = False AndAlso CStr(drFolio("GroupName")) <> "" Then
                                txtFolioName.Text = drFolio("GroupName")
                            ElseIf IsDBNull(drFolio("GuestName")) = False AndAlso CStr(drFolio("GuestName")) <> "" Then
                                txtFolioName.Text = drFolio("GuestName")
                            Else
                                txtFolioName.Text = ""
                            End If
                        Case 3
                            txtFolioName.Text = "Incidental"
                        Case 4
                            If IsDBNull(drFolio("FolioName")) = False AndAlso CStr(drFolio("FolioName")) <> "" Then
                                txtFolioName.Text = drFolio("FolioName")
                            Else
                                txtFolioName.Text = ""
                            End If
                    End Select
                    'Code modified 1.4.2014
                    lblResStatus.Text = drFolio("SubFolioStatus")

                    txtDateFrom.Text = CDate(drFolio("ArrivalDate")).ToShortDateString
                    txtDateThru.Text = dtmTimeFilter.ToShortDateString
                    txtArrivalDate.Text = CDate(drFolio("ArrivalDate")).ToShortDateString
                    txtDepartureDate.Text = CDate(drFolio("DepartureDate")).ToShortDateString

                    Select Case CInt(drFolio("PaymentMethodID"))
                        Case 16 'Credit/Debit Card
                            ' Same pay-method rules as for type 1, but the card authorization is
                            ' looked up by GroupSubFolioID.
                            dtCCAuth = Business.CreditCard.GetCCAuth(drFolio("GroupSubFolioID"), mintFolioType)
                            If (Not dtCCAuth Is Nothing) AndAlso (dtCCAuth.Rows.Count > 0) AndAlso (Not IsDBNull(dtCCAuth.Rows(0)("CCNum"))) Then
                                txtPayMethod.Text = Business.Utility.GetCCMask(Business.Globals.Crypto2011.DecryptData(dtCCAuth.Rows(0)("CCNum")), 4, "X", True, 4)
                            Else
                                txtPayMethod.Text = m_sMsg_0x0c643205_CREDIT_CARD
                            End If
                        Case 17 'CityLedger
                            If Not IsDBNull(drFolio("CLID")) AndAlso CStr(drFolio("CLID")) <> "" Then
                                txtPayMethod.Text = UCase(Business.Utility.GetComboArrayDescByID(drFolio("CLID"), marrCLAccounts))
                            Else
                                txtPayMethod.Text = m_sMsg_0xb48144c3_CITY_LEDGER
                            End If
                        Case Else
                            txtPayMethod.Text = UCase(Business.Utility.GetComboArrayDescByID(drFolio("PaymentMethodID"), marrPaymentMethods))
                    End Select

                    mintResStatus = drFolio("ResStatusID")

                Case 3

                    ' House-account folios reuse the room-number box for the account code; both
                    ' date boxes show the filter date and no pay method is shown.
                    lblRoomNum.Text = "Acct ID"
                    txtRoomNum.Text = drFolio("HouseAcctCode")
                    txtFolioName.Text = IIf(IsDBNull(drFolio("Description")), "", drFolio("Description"))


                    txtDateFrom.Text = dtmTimeFilter.ToShortDateString
                    txtDateThru.Text = dtmTimeFilter.ToShortDateString
                    txtPayMethod.Text = ""

            End Select

            drFolio = Nothing
            blnLoadingForm = False

            ' The begin balance is read after the charges grid setup, so it takes whatever the
            ' balance box holds at that point; blank text gives 0.
            Setup_grdCharges()
            If RTrim(txtFolioBalance.Text) <> "" Then
                mdecBeginBalance = CDec(txtFolioBalance.Text)
            Else
                mdecBeginBalance = CDec(0)
            End If

            'code addition 5.23.2013
            If m_bRatePrivate_Reservation = True Then
                LblRatePrivate.Visible = True
            Else
                LblRatePrivate.Visible = False
            End If

            ''**BEGIN - Code modification (04282014)
            If isItalyLocal Then
                ' VAT exemptions are validated only for type 1 folios. The deduct-tax button is
                ' toggled only when the parent form is named frmFrontOffice, which also makes the
                ' DirectCast succeed.
                touristTaxGenInfo = touristTaxGenInfoRepo.GetGeneralInfo()
                If mintFolioType = 1 Then
                    vatResults = vatService.ValidateSubFolio(mintFolioID)
                    If Me.ParentForm IsNot Nothing AndAlso Me.ParentForm.Name = "frmFrontOffice" Then
                        DirectCast(Me.ParentForm, frmFrontOffice).btnDeductTax.Visible = vatResults.HasUnappliedExemptions
                    End If
                End If
                splitPaymentAcctCodeID = spesoRepo.GetSplitPaymentAcctCodeID
            End If
            'code addition - MEXI taxservice TT#322734435
            If isMexicoLocal Then
                ' Type 3 folios are never checked for stamping, so isFolioStamped is not assigned
                ' for them here.
                If Not mintFolioType = 3 Then
                    isFolioStamped = mexService.IsFolioStamped(mintFolioID, mintFolioType)
                End If
            End If

            ' Posting inputs are disabled for an Italian folio whose status reads OUT, or a
            ' Mexican folio that is already stamped.
            If (isItalyLocal AndAlso getResStatus() = "OUT") OrElse (isMexicoLocal AndAlso isFolioStamped) Then
                DisablePostingInputs(False)
            End If

        Catch ex As Exception
            ' The flag is cleared here because an exception may skip the reset above, and the
            ' error is shown instead of being rethrown.
            blnLoadingForm = False
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#Region "Variables / Properties"
#End Region

End Class
