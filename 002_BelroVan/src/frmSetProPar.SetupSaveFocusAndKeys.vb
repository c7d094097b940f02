' Loads the single row of the system parameter DataSet, mdsSystemParam.Tables(0).Rows(0), into the
' form's combo and check boxes, and writes the edited values back into that row on save. Some
' controls are two-way bound to row columns through DataBindings. Others are filled by hand from
' coded values, such as 1-based indexes and negated booleans, which SaveSystemParam decodes in
' reverse. SaveSystemParam checks the purge and auto log off numbers as it goes and leaves at the
' first bad one, so columns assigned before that point stay changed in the row. Focus handlers
' keep m_bFormHasFocus current, the key handler flags edits by control name, and Option Compare
' Text makes the file's string comparisons case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetProPar
    Inherits Form


#Region " Setup Methods "

    ''' <summary>
    ''' Must run after mdsSystemParam holds its row, since almost every step reads Rows(0), and
    ''' reading Rows(0) of an empty table throws. Each list from BuildComboArray gets DataSource,
    ''' DisplayMember and ValueMember before its binding is added, so the bound SelectedValue is
    ''' matched against the entries' ID or Description member.
    ''' </summary>
    Private Sub SetupComboBoxes()
        ' The language list is built with the condition "LanguagePrefID <= 3", so only those
        ' language rows can be chosen.
        marrLanguages = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "LanguagePrefID <= 3", "", True)
        marrPaperSizes = Utility.BuildComboArray("PaperSize", "Description", "PaperSizeID", "", "", "", "PaperSizeID", True)
        '' Paper Size
        cboPaperSize.DataSource = marrPaperSizes
        cboPaperSize.DisplayMember = "Description"
        cboPaperSize.ValueMember = "ID"
        ' The binding is two-way, so picking a paper size writes PaperSizeID into the row
        ' directly; SaveSystemParam never assigns that column itself.
        cboPaperSize.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.PaperSizeID"))
        AddHandler cboPaperSize.KeyDown, AddressOf Utility.ComboKeyDown
        '' Default Language
        cboDfltLang.DataSource = marrLanguages
        cboDfltLang.DisplayMember = "Description"
        cboDfltLang.ValueMember = "ID"
        cboDfltLang.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.LangID"))
        AddHandler cboDfltLang.KeyDown, AddressOf Utility.ComboKeyDown
        '' Date Format
        cboDateFormat.Items.Add("MM/DD/YY")
        cboDateFormat.Items.Add("DD/MM/YY")
        cboDateFormat.Items.Add("YY/MM/DD")
        cboDateFormat.Text = mdsSystemParam.Tables(0).Rows(0)("DateFormat")
        AddHandler cboDateFormat.KeyDown, AddressOf Utility.ComboKeyDown
        '' Date Week Starts on
        'update the combobox to begin with Sunday date
        cboDateWeek.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("WeekStartsOn")) - 1
        AddHandler cboDateWeek.KeyDown, AddressOf Utility.ComboKeyDown
        '' Currency Symbol
        marrCurrency = Utility.BuildComboArray("Currency", "CurrencyChar", "CurrencyID", "", "", "", "", True)
        ' A blank entry with ID -1 is put first so that no currency has to be chosen. Here
        ' ValueMember is Description, so the symbol text itself, not an ID, is bound to
        ' CurrencySymbol; SaveSystemParam also writes the combo's Text to that same column.
        marrCurrency.Insert(0, New ComboArray("", -1))
        cboFinancialCurrency.DataSource = marrCurrency
        cboFinancialCurrency.DisplayMember = "Description"
        cboFinancialCurrency.ValueMember = "Description"
        cboFinancialCurrency.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.CurrencySymbol"))
        AddHandler cboFinancialCurrency.KeyDown, AddressOf Utility.ComboKeyDown
        '' Currency Code
        marrCurrencyCode = Utility.BuildComboArray("Currency", "CountryCode", "CurrencyID", "", "", "", "", True)
        ' Same blank -1 entry as the symbol list, but this list binds by ID to HomeCurrencyID.
        marrCurrencyCode.Insert(0, New ComboArray("", -1))
        cboFinancialCurrencyCode.DataSource = marrCurrencyCode
        cboFinancialCurrencyCode.DisplayMember = "Description"
        cboFinancialCurrencyCode.ValueMember = "ID"
        cboFinancialCurrencyCode.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.HomeCurrencyID"))
        AddHandler cboFinancialCurrencyCode.KeyDown, AddressOf Utility.ComboKeyDown
        '' Processing Periods
        cboFinancialPeriods.Items.Add(12)
        cboFinancialPeriods.Items.Add(13)
        ' Only 12 or 13 periods are offered; SaveSystemParam reads the value back with CInt(Text).
        cboFinancialPeriods.Text = mdsSystemParam.Tables(0).Rows(0)("NumberAcctPeriods")
        AddHandler cboFinancialPeriods.KeyDown, AddressOf Utility.ComboKeyDown
        '' Forfeiture Code
        marrForfeitCode = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "GuestLedger = 0 and isdebit=1 and AcctTypeID = 1 and Active = 1", "", True)
        marrForfeitCode.Insert(0, New ComboArray("", -1))
        cboForfietCode.DataSource = marrForfeitCode
        cboForfietCode.DisplayMember = "Description"
        cboForfietCode.ValueMember = "ID"
        ' This binding names the table itself and the bare column, unlike the others, which go
        ' through the DataSet with a "SystemParam." path.
        cboForfietCode.DataBindings.Add("SelectedValue", mdsSystemParam.Tables(0), "DepForfeitCodeID")
        AddHandler cboForfietCode.KeyDown, AddressOf Utility.ComboKeyDown
        '' Forfeiture Type
        cboForfietType.Items.Add("$")
        cboForfietType.Items.Add("%")
        ' DepForfeitType is used directly as the index: 0 is "$" and 1 is "%"; save stores CStr of
        ' the index.
        cboForfietType.SelectedIndex = mdsSystemParam.Tables(0).Rows(0)("DepForfeitType")
        AddHandler cboForfietType.KeyDown, AddressOf Utility.ComboKeyDown
        '' Financial Budget Comparison
        cboFinancialBudget.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("BudgetComparison")) - 1
        AddHandler cboFinancialBudget.KeyDown, AddressOf Utility.ComboKeyDown
        '' Financial Header Variance Calculation
        cboFinancialComparison.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("FinancialComparison")) - 1
        AddHandler cboFinancialComparison.KeyDown, AddressOf Utility.ComboKeyDown
        '' Variance on Period End Summary Report
        cboVarFmt.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("VarFmt"))
        AddHandler cboVarFmt.KeyDown, AddressOf Utility.ComboKeyDown
        '' Forecast Comparison
        cboForecastComparisons.SelectedIndex = mdsSystemParam.Tables(0).Rows(0)("ForecastComparisons")
        AddHandler cboForecastComparisons.KeyDown, AddressOf Utility.ComboKeyDown
        '' Tax at CheckIn
        cboPostRmTax.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("RmTaxPstOnChkIn")) * -1
        AddHandler cboPostRmTax.KeyDown, AddressOf Utility.ComboKeyDown
        '' Least Occupied Rooms
        cboOrderRoomsByLeast.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("LeastUsedRoom#Days")) * -1
        AddHandler cboOrderRoomsByLeast.KeyDown, AddressOf Utility.ComboKeyDown
        '' Allocate Room Revenue to Reporting Periods
        cboModulesRM.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("RoomRevDistrib")) * -1
        AddHandler cboModulesRM.KeyDown, AddressOf Utility.ComboKeyDown
        '' Include Items on Owner Statements
        cboModulesOwner.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("OwnerStatements")) * -1
        AddHandler cboModulesOwner.KeyDown, AddressOf Utility.ComboKeyDown
        '' Room Departure Redeem Code Account 
        marrAcctCode = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "GuestLedger = 1 and isdebit = 0 and AcctTypeID = 1 and Active = 1", "", True)
        marrAcctCode.Insert(0, New ComboArray("", -1))
        cboRedeemCode.DataSource = marrAcctCode
        cboRedeemCode.DisplayMember = "Description"
        cboRedeemCode.ValueMember = "ID"
        cboRedeemCode.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.FreeNightAcctCode"))
        AddHandler cboRedeemCode.KeyDown, AddressOf Utility.ComboKeyDown
        '' Allocate Drop combo and set labels
        cboAllocDropCode.SelectedIndex = mdsSystemParam.Tables(0).Rows(0)("AllocDropCode")
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the handler is
        ' called directly to apply the loaded value; it therefore has to accept Nothing for both
        ' sender and e.
        cboAllocDropCode_SelectionChangeCommitted(Nothing, Nothing)
        '' Suppress MTD/YTD
        cboSuppressMtdYtd.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("SuppressMtdYtd")) * -1
        AddHandler cboSuppressMtdYtd.KeyDown, AddressOf Utility.ComboKeyDown
        ' Reservation Alterations Allocate against original reservation 
        cboResAlterGrpAlloc.SelectedIndex = CInt(mdsSystemParam.Tables(0).Rows(0)("RsToAlterGrpAlloc")) * -1
        AddHandler cboResAlterGrpAlloc.KeyDown, AddressOf Utility.ComboKeyDown
        '' Purge Reservation Years
        cboPurgeReservationYears.Items.Add("0")
        If isFranceLocal Then
            cboPurgeReservationYears.Items.Add("1")
        End If
        cboPurgeReservationYears.Items.Add("3")
        cboPurgeReservationYears.Items.Add("4")
        cboPurgeReservationYears.Items.Add("5")
        cboPurgeReservationYears.Items.Add("7")
        If isItalyLocal Then
            cboPurgeReservationYears.Items.Add("10")
        End If
        ' Default to 0 if the value in the database is Null from older versions of the database.
        Dim iYrs As Integer = IIf(mdsSystemParam.Tables(0).Rows(0)("Purge_Reservation_Years") Is System.DBNull.Value, 0, mdsSystemParam.Tables(0).Rows(0)("Purge_Reservation_Years"))
        cboPurgeReservationYears.Text = iYrs.ToString()
        AddHandler cboPurgeReservationYears.KeyDown, AddressOf Utility.ComboKeyDown
        '' Purge Financial Years
        cboPurgeFinancialYears.Items.Add("0")
        If isFranceLocal Then
            cboPurgeFinancialYears.Items.Add("1")
        End If
        cboPurgeFinancialYears.Items.Add("3")
        cboPurgeFinancialYears.Items.Add("4")
        cboPurgeFinancialYears.Items.Add("5")
        ' Unlike the reservation list, the financial list also offers 6.
        cboPurgeFinancialYears.Items.Add("6")
        cboPurgeFinancialYears.Items.Add("7")
        If isItalyLocal Then
            cboPurgeFinancialYears.Items.Add("10")
        End If

        ' Default to 0 if the value in the database is Null from older versions of the database.
        Dim iFinYrs As Integer = IIf(mdsSystemParam.Tables(0).Rows(0)("Purge_Financial_Years") Is System.DBNull.Value, 0, mdsSystemParam.Tables(0).Rows(0)("Purge_Financial_Years"))
        cboPurgeFinancialYears.Text = iFinYrs.ToString()
        AddHandler cboPurgeFinancialYears.KeyDown, AddressOf Utility.ComboKeyDown

        ' The index encodes locale: 2 for Italy, 1 for Mexico and 0 otherwise, and Italy wins when
        ' both flags are set. Save turns it back into the ItalyLocal and IsMexTax columns, so at
        ' most one of them is stored True.
        ComboBox1.SelectedIndex = If(isItalyLocal, 2, If(isMexicoLocal, 1, 0))


    End Sub
    ''' <summary>
    ''' Binds each check box two-way to a boolean column of the row. SaveSystemParam also assigns
    ''' every one of these columns from the Checked value, so both paths end in the same row.
    ''' </summary>
    Private Sub SetupCheckBoxes()
        '' Weekend Setup
        cbSun.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndSun"))
        cbMon.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndMon"))
        cbTues.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndTue"))
        cbWed.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndWed"))
        cbThurs.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndThu"))
        cbFri.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndFri"))
        cbSat.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsWkndSat"))
        '' Global Required Fields
        chkReqAddr1.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsReqAddress1"))
        chkReqAddr2.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsReqAddress2"))
        chkReqCity.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsReqCity"))
        chkReqState.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsReqState"))
        chkReqZip.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsReqPostalCode"))
        chkReqPhone.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.IsReqPhoneNum"))
        chkEmailReq4DirectCheckIn.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.EmailReq4DirectCheckIn"))
        '' Corp Rep fields
        chkCorpRepActive.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.wsActive"))
        ' Add Guests by Corporte/Travel Agent
        cbPrintCompanyOnGuestForms.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.PrintCompanyOnGuestForms"))
        ' Allow adding Corporate Accounts or Travel Agents from reservation screen
        cbAllowNewCLFromFrontOffice.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.AllowAddCLFromRes"))
        chkSupressFolioCodeClerk.DataBindings.Add(New Binding("Checked", mdsSystemParam, "SystemParam.SupressFolioCodeCLerk"))

    End Sub

#End Region
#Region " Save Methods "

    ' Saves All Parameters on this form to the system parameters table
    Private Sub SaveSystemParam()
        ' The whole save runs inside Try. An exception from any step, such as CInt on non-numeric
        ' text, shows the message and keeps whichever columns were already assigned. The Sub
        ' returns no status, so a caller cannot tell a validation exit or an error from success.
        Try
            '' Financials ''
            mdsSystemParam.Tables(0).Rows(0)("WeekStartsOn") = CStr(cboDateWeek.SelectedIndex + 1)
            mdsSystemParam.Tables(0).Rows(0)("TimeFormat") = cboTimeFormat.Text
            mdsSystemParam.Tables(0).Rows(0)("DateFormat") = cboDateFormat.Text
            ' CInt throws on empty or non-numeric text, which lands in the Catch.
            mdsSystemParam.Tables(0).Rows(0)("NumberAcctPeriods") = CInt(cboFinancialPeriods.Text)
            mdsSystemParam.Tables(0).Rows(0)("DepForfeitType") = CStr(cboForfietType.SelectedIndex)
            mdsSystemParam.Tables(0).Rows(0)("BudgetComparison") = CStr(cboFinancialBudget.SelectedIndex + 1)
            mdsSystemParam.Tables(0).Rows(0)("FinancialComparison") = CStr(cboFinancialComparison.SelectedIndex + 1)
            mdsSystemParam.Tables(0).Rows(0)("RmTaxPstOnChkIn") = CBool(cboPostRmTax.SelectedIndex)
            mdsSystemParam.Tables(0).Rows(0)("LeastUsedRoom#Days") = CBool(cboOrderRoomsByLeast.SelectedIndex)
            mdsSystemParam.Tables(0).Rows(0)("RoomRevDistrib") = CBool(cboModulesRM.SelectedIndex)
            mdsSystemParam.Tables(0).Rows(0)("OwnerStatements") = CBool(cboModulesOwner.SelectedIndex)
            ' The comparison is late-bound on SelectedValue; the blank entry's -1 stores DBNull
            ' instead of an account ID.
            mdsSystemParam.Tables(0).Rows(0)("FreeNightAcctCode") = IIf(cboRedeemCode.SelectedValue > 0, cboRedeemCode.SelectedValue, DBNull.Value)
            mdsSystemParam.Tables(0).Rows(0)("CurrencySymbol") = cboFinancialCurrency.Text
            '' Deposits/Reservations
            mdsSystemParam.Tables(0).Rows(0)("AllocDropCode") = cboAllocDropCode.SelectedIndex
            ''Weekend
            mdsSystemParam.Tables(0).Rows(0)("IsWkndSun") = cbSun.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsWkndMon") = cbMon.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsWkndTue") = cbTues.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsWkndWed") = cbWed.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsWkndThu") = cbThurs.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsWkndFri") = cbFri.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsWkndSat") = cbSat.Checked

            '' Global Required Fields
            mdsSystemParam.Tables(0).Rows(0)("IsReqAddress1") = chkReqAddr1.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsReqAddress2") = chkReqAddr2.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsReqCity") = chkReqCity.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsReqState") = chkReqState.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsReqPostalCode") = chkReqZip.Checked
            mdsSystemParam.Tables(0).Rows(0)("IsReqPhoneNum") = chkReqPhone.Checked
            mdsSystemParam.Tables(0).Rows(0)("EmailReq4DirectCheckIn") = chkEmailReq4DirectCheckIn.Checked
            mdsSystemParam.Tables(0).Rows(0)("SupressFolioCodeCLerk") = chkSupressFolioCodeClerk.Checked
            ' The right-hand = is a comparison, so each column gets a Boolean: index 2 sets
            ' ItalyLocal True and IsMexTax False, and index 0 sets both False.
            mdsSystemParam.Tables(0).Rows(0)("ItalyLocal") = ComboBox1.SelectedIndex = 2
            mdsSystemParam.Tables(0).Rows(0)("IsMexTax") = ComboBox1.SelectedIndex = 1
            '' Add Guest By Corp/Travel Agent
            mdsSystemParam.Tables(0).Rows(0)("PrintCompanyOnGuestForms") = cbPrintCompanyOnGuestForms.Checked
            mdsSystemParam.Tables(0).Rows(0)("AllowAddCLFromRes") = cbAllowNewCLFromFrontOffice.Checked

            mdsSystemParam.Tables(0).Rows(0)("LangID") = cboDfltLang.SelectedValue
            '' Least occupied rooms
            mdsSystemParam.Tables(0).Rows(0)("DaysForLeastUsedRm") = IIf(txtParamOrderRmDays.Value Is System.DBNull.Value, 0, txtParamOrderRmDays.Value)
            '' Suppress MTD/YTD
            mdsSystemParam.Tables(0).Rows(0)("SuppressMtdYtd") = CBool(cboSuppressMtdYtd.SelectedIndex)
            '' Sets the Variance Calculation Base = Forecast or Prilymin 
            mdsSystemParam.Tables(0).Rows(0)("VarFmt") = CBool(cboVarFmt.SelectedIndex)
            mdsSystemParam.Tables(0).Rows(0)("ForecastComparisons") = cboForecastComparisons.SelectedIndex
            ' Corporate reputation
            mdsSystemParam.Tables(0).Rows(0)("wsActive") = chkCorpRepActive.Checked
            mdsSystemParam.Tables(0).Rows(0)("wsURL") = txtCorpRepURL.Text
            mdsSystemParam.Tables(0).Rows(0)("wsAutoUpgradeURL") = txtAutoUpgradeURL.Text
            mdsSystemParam.Tables(0).Rows(0)("MaxLateCheckoutTime") = IIf(txtCheckoutTime.Value Is System.DBNull.Value, "", txtCheckoutTime.Value)
            ' An empty or null cutoff stores "10:00 am" as the default.
            mdsSystemParam.Tables(0).Rows(0)("MCI_Cutoff") = IIf(txtMCI_Cutoff.Value Is System.DBNull.Value OrElse txtMCI_Cutoff.Text = "", "10:00 am", txtMCI_Cutoff.Value)

            ' The allowed range depends on licensing: when card processing is licensed and not
            ' tokenize-only, the lower bound is 90 days, otherwise it is 1. Both branches first
            ' turn any numeric entry at or below 0, or at or above 365, into 365 and jump past the
            ' range check. Traced: "0" or "400" stores 365; "50" shows the message and exits when
            ' licensed but is stored when not; non-numeric text always shows the message.
            If CreditCard.IsCCLicensed() AndAlso Globals.LicenseKey.TokenizeOnly = False Then
                '' CC Purge/Days to purge (Must be 90-365 days or zero)
                If IsNumeric(txtDaysToPurgeCC.Text) Then
                    If CInt(txtDaysToPurgeCC.Text) <= 0 OrElse CInt(txtDaysToPurgeCC.Text) >= 365 Then
                        mdsSystemParam.Tables(0).Rows(0)("DaysToPurgeCC") = 365
                        ' The jump skips both the range message and the assignment from the text
                        ' below.
                        GoTo DaysToPurgeDL
                    End If
                End If
                If Not IsNumeric(txtDaysToPurgeCC.Text) OrElse CInt(txtDaysToPurgeCC.Text) < 90 OrElse CInt(txtDaysToPurgeCC.Text) > 365 Then
                    MsgBox(m_sMsg_CC_Purge_must_be_Zero_or_between_90_and_365, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
                    Exit Sub
                End If
                ' Only values from 90 to 364 reach this line.
                mdsSystemParam.Tables(0).Rows(0)("DaysToPurgeCC") = txtDaysToPurgeCC.Text
            Else
                If IsNumeric(txtDaysToPurgeCC.Text) Then
                    If CInt(txtDaysToPurgeCC.Text) <= 0 OrElse CInt(txtDaysToPurgeCC.Text) >= 365 Then
                        mdsSystemParam.Tables(0).Rows(0)("DaysToPurgeCC") = 365
                        GoTo DaysToPurgeDL
                    End If
                End If
                If Not IsNumeric(txtDaysToPurgeCC.Text) OrElse CInt(txtDaysToPurgeCC.Text) < 1 OrElse CInt(txtDaysToPurgeCC.Text) > 365 Then
                    MsgBox(m_sMsg_CC_Purge_must_be_Zero_or_between_1_and_365, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
                    Exit Sub
                End If
                ' Here values from 1 to 364 reach this line.
                mdsSystemParam.Tables(0).Rows(0)("DaysToPurgeCC") = txtDaysToPurgeCC.Text
            End If
DaysToPurgeDL:
            '' Days to purge DL
            If Not IsNumeric(txtDaysToPurgeDL.Text) OrElse CInt(txtDaysToPurgeDL.Text) < 0 OrElse CInt(txtDaysToPurgeDL.Text) > 365 OrElse (CInt(txtDaysToPurgeDL.Text) > 0 AndAlso CInt(txtDaysToPurgeDL.Text) < 30) Then
                MsgBox(m_sMsg_DL_Purge_must_be_Zero_or_between_30_and_365, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
                Exit Sub
            End If
            mdsSystemParam.Tables(0).Rows(0)("DaysToPurgeDL") = txtDaysToPurgeDL.Text
            'Reservation Alterations Allocate against original reservation 
            mdsSystemParam.Tables(0).Rows(0)("RsToAlterGrpAlloc") = CBool(cboResAlterGrpAlloc.SelectedIndex)
            '' Auto Log Off (0-180)
            If Not IsNumeric(txtParamAuto.Text) OrElse CInt(txtParamAuto.Text) < 0 OrElse CInt(txtParamAuto.Text) > 180 Then
                ' The text box is reset to the stored AutoLogOff before the message, so the user
                ' sees the last saved value.
                txtParamAuto.Text = mdsSystemParam.Tables(0).Rows(0)("AutoLogOff")
                MsgBox(m_sMsg_Number_must_be_between_0_and_180, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
                Exit Sub
            End If
            mdsSystemParam.Tables(0).Rows(0)("AutoLogOff") = txtParamAuto.Text
            ' SelectedItem is Nothing when no list entry is selected, and the stored value is then kept.
            If cboPurgeReservationYears.SelectedItem IsNot Nothing Then
                ' CInt turns the string item into a number, for example "7" into 7.
                mdsSystemParam.Tables(0).Rows(0)("Purge_Reservation_Years") = CInt(cboPurgeReservationYears.SelectedItem)
            End If
            If cboPurgeFinancialYears.SelectedItem IsNot Nothing Then
                mdsSystemParam.Tables(0).Rows(0)("Purge_Financial_Years") = CInt(cboPurgeFinancialYears.SelectedItem)
            End If
        Catch ex As Exception
            ' The message shows ex.StackTrace along with ex.Message.
            MsgBox(m_sMsg_Cannot_update_System_Parameters & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

#End Region
#Region " Focus Methods "

    ''' <summary>
    ''' m_bFormHasFocus is set True by the Activated and Enter handlers and False by the Deactivate,
    ''' FormClosing and LostFocus handlers, so it follows whichever of these events was raised last.
    ''' </summary>
    Private Sub frmSetProPar_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetProPar_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetProPar_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetProPar_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        m_bFormHasFocus = True
    End Sub

    ''' <summary>
    ''' Although named for Leave, this handler is wired to LostFocus.
    ''' </summary>
    Private Sub frmSetProPar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        m_bFormHasFocus = False
    End Sub

#End Region
#Region " Key Handling "

    ''' <summary>
    ''' On every key press m_bLoaded is set True and the key is tested. When it counts as an edit,
    ''' UpdateModifiedStatus gets the sender's Name. The sender must be a Control, or CType throws.
    ''' </summary>
    Protected Sub AddedKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
        If Not m_bLoaded Then
            m_bLoaded = True
        End If
        If IsModKey(e) Then
            UpdateModifiedStatus(CType(sender, Control).Name)
        End If
    End Sub

    ''' <summary>
    ''' Any key pressed with Ctrl or Shift held counts as an edit. Otherwise the key code's number,
    ''' not the typed character, is read as a character: Keys.A (65) reads as 'A' and passes, and
    ''' Keys.Enter (13) reads as a carriage return and passes as whitespace. Keys matched by no test
    ''' return False.
    ''' </summary>
    Private Function IsModKey(ByVal e As KeyEventArgs) As Boolean
        Dim bResult As Boolean = False
        If e.Control Then
            bResult = True
        ElseIf e.Shift Then
            bResult = True
        ElseIf Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            bResult = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            bResult = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            bResult = True
        Else
            Select Case e.KeyCode
                Case Keys.Back
                    bResult = True
                Case Keys.Delete
                    bResult = True
                Case Keys.Space
                    bResult = True
            End Select
        End If
        Return bResult
    End Function

#End Region
End Class
