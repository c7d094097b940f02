' Copies the first row of a profile table into the reservation form's shared controls for one of
' three profile kinds: a company account, a travel agent or a source code. Each populate method
' fills the same code, company, address, contact and phone boxes, plus fields that belong only to
' its own kind. Most columns are skipped when DBNull, so a box keeps whatever text it already had,
' and callers must clear the form first if stale values matter. Each method catches its own
' errors: an ArgumentNullException beeps, and anything else shows its message. In either case the
' method returns with the controls only partly filled. The last method shows month-to-date and
' year-to-date revenue for the source code held in mintSourceCodeID, using the current accounting
' period.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Text
Imports System.Resources
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Enums
Imports Autofac.Core
Imports BelroVan.Shared.Resources

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form


#Region "Walkin Profile/Previous Bookings"
    ''' <summary>
    ''' Fills the company-account view from dt and then locks most fields against editing. There is
    ''' no row-count guard, so a Nothing or empty table fails at Rows(0) and ends in the general
    ''' handler's message box.
    ''' </summary>
    Private Sub PopulateCLProfile(ByRef dt As DataTable)

        Try
            ' Only the first row is read; any further rows are ignored.
            Dim row As DataRow = dt.Rows(0)

            ' A column name that is absent from the table raises an ArgumentException, which the
            ' general handler reports. A DBNull value leaves the box's previous text in place.
            If Not row("CLAcct") Is System.Convert.DBNull Then
                txtCode.Text = CStr(row("CLAcct"))
            End If
            If Not row("Company") Is System.Convert.DBNull Then
                txtCompany.Text = CStr(row("Company"))
            End If
            If Not row("Addr1") Is System.Convert.DBNull Then
                txtAdd1.Text = CStr(row("Addr1"))
            End If
            If Not row("Addr2") Is System.Convert.DBNull Then
                txtAdd2.Text = CStr(row("Addr2"))
            End If
            If Not row("City") Is System.Convert.DBNull Then
                txtCity.Text = CStr(row("City"))
            End If
            If Not row("State") Is System.Convert.DBNull Then
                txtState.Text = CStr(row("State"))
            End If
            If Not row("CountryID") Is System.Convert.DBNull Then
                ' Selects the country entry whose value equals the stored ID rather than writing
                ' any text.
                cboCountry.SelectedValue = row("CountryID")
            End If
            If Not row("Zip") Is System.Convert.DBNull Then
                txtZip.Text = CStr(row("Zip"))
            End If

            If Not row("ContactFName") Is System.Convert.DBNull Then
                txtContactFName.Text = CStr(row("ContactFName"))
            End If
            If Not row("ContactLName") Is System.Convert.DBNull Then
                txtContactLName.Text = CStr(row("ContactLName"))
            End If
            If Not row("CountryCode") Is System.Convert.DBNull Then
                txtCountryCode.Text = CStr(row("CountryCode"))
            End If
            If Not row("AreaCode") Is System.Convert.DBNull Then
                txtAreaCode.Text = CStr(row("AreaCode"))
            End If
            If Not row("Telephone") Is System.Convert.DBNull Then
                txtTelephone.Text = CStr(row("Telephone"))
            End If
            If Not row("TelExt") Is System.Convert.DBNull Then
                txtTelExt.Text = CStr(row("TelExt"))
            End If
            If Not row("FaxAreaCode") Is System.Convert.DBNull Then
                txtFAreaCode.Text = CStr(row("FaxAreaCode"))
            End If

            If Not row("Fax") Is System.Convert.DBNull Then
                txtFax.Text = CStr(row("Fax"))
            End If
            If Not row("FaxExt") Is System.Convert.DBNull Then
                txtFaxExt.Text = CStr(row("FaxExt"))
            End If

            If Not row("NetDiscount") Is System.Convert.DBNull Then
                txtDiscount.Text = CStr(row("NetDiscount"))
            End If
            If Not row("CreditLimit") Is System.Convert.DBNull Then
                ' The "c" format uses the current culture's currency pattern, so 1500 shows as
                ' "$1,500.00" under en-US.
                txtCreditLimit.Text = Format(row("CreditLimit"), "c")
            End If
            If Not row("Remarks") Is System.Convert.DBNull Then
                txtRemarks.Text = CStr(row("Remarks"))
            End If

            If Not row("AllowedtoBook1") Is System.Convert.DBNull Then
                txtAllowtoBk1.Text = CStr(row("AllowedtoBook1"))
            End If
            If Not row("AllowedtoBook2") Is System.Convert.DBNull Then
                txtAllowToBk2.Text = CStr(row("AllowedtoBook2"))
            End If
            If Not row("AllowedtoBook3") Is System.Convert.DBNull Then
                txtAllowToBk3.Text = CStr(row("AllowedtoBook3"))
            End If
            ' The override rates are shown only when AllowOverRide is true. Otherwise the override
            ' boxes keep their earlier text.
            If Not IsDBNull(row("AllowOverRide")) Then
                If CBool(row("AllowOverRide")) = True Then
                    txtOverrideWkday.Text = Format(row("OverrideRateWkDay"), "c")
                    txtOverrideWkend.Text = Format(row("OverrideRateWkEnd"), "c")
                End If
            End If
            ' A DBNull or false TaxStatus selects the "N" option, so an unknown status reads as
            ' not exempt.
            If Not IsDBNull(row("TaxStatus")) AndAlso CBool(row("TaxStatus")) = True Then
                optTaxEmptY.Checked = True
                optTaxEmptN.Checked = False
            Else
                optTaxEmptY.Checked = False
                optTaxEmptN.Checked = True
            End If
            ' A DBNull StatusActive counts as inactive.
            If Not IsDBNull(row("StatusActive")) AndAlso CBool(row("StatusActive")) = True Then
                txtStatus.Text = m_sMsg_0x04560c25_ACTIVE
            Else
                txtStatus.Text = m_sMsg_0xda560c21_INACTIVE
            End If

            ' A DBNull BillAll clears both billing radio buttons, so neither choice appears
            ' selected; a stored value checks exactly one of them.
            If IsDBNull(row("BillAll")) Then
                rbCLAllowAll.Checked = False
                rbCLAllowRT.Checked = False
            Else
                rbCLAllowAll.Checked = CBool(row("BillAll"))
                rbCLAllowRT.Checked = Not CBool(row("BillAll"))
            End If

            ' If() yields Object here; a DBNull becomes an empty string so the box is cleared
            ' rather than left stale.
            txtTaxNumber.Text = If(IsDBNull(row("TaxNumber")), String.Empty, row("TaxNumber"))

            txtVatNumber.Text = If(IsDBNull(row("VATNumber")), String.Empty, row("VATNumber"))

            ' After loading, the account fields become display-only. Combos and txtState are
            ' disabled, while the text boxes are set ReadOnly.
            cboDiscountWkDay.Enabled = False
            cboDiscountWkEnd.Enabled = False
            cboMarket.Enabled = False
            cboReferal.Enabled = False
            txtCode.ReadOnly = True
            txtCompany.ReadOnly = True
            txtAdd1.ReadOnly = True
            txtAdd2.ReadOnly = True
            txtCity.ReadOnly = True
            txtState.Enabled = False
            cboCountry.Enabled = False

            txtZip.ReadOnly = True
            txtContactFName.ReadOnly = True
            txtContactLName.ReadOnly = True

            txtAreaCode.ReadOnly = True
            txtTelephone.ReadOnly = True
            txtTelExt.ReadOnly = True

            txtFAreaCode.ReadOnly = True
            txtFax.ReadOnly = True
            txtFaxExt.ReadOnly = True

            txtDiscount.ReadOnly = True
            txtCreditLimit.ReadOnly = True
            txtRemarks.ReadOnly = True

            txtAllowtoBk1.ReadOnly = True
            txtAllowToBk2.ReadOnly = True
            txtAllowToBk3.ReadOnly = True

            txtOverrideWD.ReadOnly = True
            txtOverrideWE.ReadOnly = True

            txtCountryCode.ReadOnly = True
            txtFCountryCode.ReadOnly = True
            row = Nothing
        Catch oex As ArgumentNullException
            Beep()
            Return
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
    End Sub
#End Region


#Region "Travel Agent"

    ''' <summary>
    ''' Fills the travel-agent view from dt. A Nothing or empty table returns at once and leaves
    ''' every control unchanged.
    ''' </summary>
    Private Sub PopulateTravelAgent(ByRef dt As DataTable)
        Try
            If IsNothing(dt) OrElse dt.Rows.Count = 0 Then
                Return
            End If

            Dim row As DataRow = dt.Rows(0)

            ' cboIATA is set to the agent's ID only when txtCode is hidden; otherwise the combo is
            ' left alone.
            If txtCode.Visible = False Then
                If Not row("TravelAgentID") Is System.Convert.DBNull Then

                    cboIATA.SelectedValue = row("TravelAgentID")
                End If
            End If

            If Not IsDBNull(row("IATA")) Then
                txtCode.Text = CStr(row("IATA"))
            End If
            If Not IsDBNull(row("AgencyName")) Then
                txtCompany.Text = CStr(row("AgencyName"))
            End If
            If Not IsDBNull(row("Addr1")) Then
                txtAdd1.Text = CStr(row("Addr1"))
            End If
            If Not IsDBNull(row("Addr2")) Then
                txtAdd2.Text = CStr(row("Addr2"))
            End If
            If Not IsDBNull(row("City")) Then
                txtCity.Text = CStr(row("City"))
            End If
            If Not IsDBNull(row("State")) Then
                txtState.Text = CStr(row("State"))
            End If
            If Not IsDBNull(row("CountryID")) Then
                cboCountry.SelectedValue = row("CountryID")
            End If
            If Not IsDBNull(row("Zip")) Then
                txtZip.Text = CStr(row("Zip"))
            End If

            If Not IsDBNull(row("ContactFName")) Then
                txtContactFName.Text = CStr(row("ContactFName"))
            End If
            If Not IsDBNull(row("ContactLName")) Then
                txtContactLName.Text = CStr(row("ContactLName"))
            End If
            If Not IsDBNull(row("CountryCode")) Then
                txtCountryCode.Text = CStr(row("CountryCode"))
            End If
            If Not IsDBNull(row("AreaCode")) Then
                txtAreaCode.Text = CStr(row("AreaCode"))
            End If
            If Not IsDBNull(row("Telephone")) Then
                txtTelephone.Text = CStr(row("Telephone"))
            End If
            If Not IsDBNull(row("TelExt")) Then
                txtTelExt.Text = CStr(row("TelExt"))
            End If
            If Not IsDBNull(row("FaxAreaCode")) Then
                txtFAreaCode.Text = CStr(row("FaxAreaCode"))
            End If

            If Not IsDBNull(row("Fax")) Then
                txtFax.Text = CStr(row("Fax"))
            End If
            If Not IsDBNull(row("FaxExt")) Then
                txtFaxExt.Text = CStr(row("FaxExt"))
            End If
            If Not IsDBNull(row("Email")) Then
                txtEmail.Text = CStr(row("Email"))
            End If
            If Not IsDBNull(row("TASourceCodeID")) Then
                cboTASource.SelectedValue = row("TASourceCodeID")
            End If
            If Not IsDBNull(row("FedID")) Then
                txtFedID.Text = CStr(row("FedID"))
            End If

            txtTaxNumber.Text = If(IsDBNull(row("TaxNumber")), String.Empty, row("TaxNumber"))

            txtVatNumber.Text = If(IsDBNull(row("VATNumber")), String.Empty, row("VATNumber"))

            ' A DBNull or false Form1099 selects the "N" option.
            If Not IsDBNull(row("Form1099")) AndAlso CBool(row("Form1099")) = True Then
                opt1099Y.Checked = True
                opt1099N.Checked = False
            Else
                opt1099Y.Checked = False
                opt1099N.Checked = True
            End If

            ' The incentive flag follows the same rule: a DBNull or false value selects "N".
            If Not IsDBNull(row("EnableTAIncentive")) AndAlso CBool(row("EnableTAIncentive")) = True Then
                optIncentiveY.Checked = True
                optIncentiveN.Checked = False
            Else
                optIncentiveY.Checked = False
                optIncentiveN.Checked = True
            End If

            If Not IsDBNull(row("Commission")) Then
                txtComm.Text = CStr(row("Commission"))
            End If

            If Not IsDBNull(row("TravelAgentTypeID")) Then
                cboTAType.SelectedValue = row("TravelAgentTypeID")
            End If

            ' Unlike most fields, a DBNull Remarks clears txtRemarksTA, so an earlier agent's
            ' remarks never linger.
            If Not row("Remarks") Is System.Convert.DBNull Then
                txtRemarksTA.Text = CStr(row("Remarks"))
            Else
                txtRemarksTA.Text = ""
            End If

            ' Non-supervisors have the tax, type, incentive and commission controls disabled.
            ' Nothing here re-enables them for a supervisor, so their state then depends on what
            ' it was before the call.
            If Globals.VM_EmpLogIn.Supervisor = False Then
                opt1099N.Enabled = False
                opt1099Y.Enabled = False
                txtFedID.Enabled = False
                cboTAType.Enabled = False
                optIncentiveN.Enabled = False
                optIncentiveY.Enabled = False
                txtComm.Enabled = False
            End If
            row = Nothing
        Catch oex As ArgumentNullException
            Beep()
            Return
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Fills the source-code view from dt, including its rate-override settings. A Nothing or empty
    ''' table returns without touching any control.
    ''' </summary>
    Private Sub PopulateSourceProfile(ByRef dt As DataTable)
        Try
            If IsNothing(dt) OrElse dt.Rows.Count = 0 Then
                Return
            End If

            Dim row As DataRow = dt.Rows(0)

            ' The null test is on SourceCode, but the selection uses SourceCodeID. The combo is
            ' keyed by the ID and is set only when txtCode is hidden.
            If txtCode.Visible = False Then
                If Not IsDBNull(row("SourceCode")) Then
                    cboSource.SelectedValue = row("SourceCodeID")
                End If
            End If
            ' cboSourceCompany is keyed by SourceCodeID as well. It is set only when txtCompany is
            ' hidden and CompanyName is present.
            If txtCompany.Visible = False Then
                If Not IsDBNull(row("CompanyName")) Then
                    cboSourceCompany.SelectedValue = row("SourceCodeID")
                End If
            End If

            If Not row("SourceCode") Is System.Convert.DBNull Then
                txtCode.Text = CStr(row("SourceCode"))
            End If
            If Not row("CompanyName") Is System.Convert.DBNull Then
                txtCompany.Text = CStr(row("CompanyName"))
            End If
            If Not row("Addr1") Is System.Convert.DBNull Then
                txtAdd1.Text = CStr(row("Addr1"))
            End If
            If Not row("Addr2") Is System.Convert.DBNull Then
                txtAdd2.Text = CStr(row("Addr2"))
            End If
            If Not row("City") Is System.Convert.DBNull Then
                txtCity.Text = CStr(row("City"))
            End If
            If Not row("State") Is System.Convert.DBNull Then
                txtState.Text = CStr(row("State"))
            End If
            If Not row("CountryID") Is System.Convert.DBNull Then
                cboCountry.SelectedValue = row("CountryID")
            End If
            If Not row("Zip") Is System.Convert.DBNull Then
                txtZip.Text = CStr(row("Zip"))
            End If

            If Not row("ContactFName") Is System.Convert.DBNull Then
                txtContactFName.Text = CStr(row("ContactFName"))
            End If
            If Not row("ContactLName") Is System.Convert.DBNull Then
                txtContactLName.Text = CStr(row("ContactLName"))
            End If
            If Not row("CountryCode") Is System.Convert.DBNull Then
                txtCountryCode.Text = CStr(row("CountryCode"))
            End If
            If Not row("AreaCode") Is System.Convert.DBNull Then
                txtAreaCode.Text = CStr(row("AreaCode"))
            End If
            If Not row("Telephone") Is System.Convert.DBNull Then
                txtTelephone.Text = CStr(row("Telephone"))
            End If
            If Not row("TelExt") Is System.Convert.DBNull Then
                txtTelExt.Text = CStr(row("TelExt"))
            End If
            If Not row("FaxAreaCode") Is System.Convert.DBNull Then
                txtFAreaCode.Text = CStr(row("FaxAreaCode"))
            End If

            If Not row("Fax") Is System.Convert.DBNull Then
                txtFax.Text = CStr(row("Fax"))
            End If
            If Not row("FaxExt") Is System.Convert.DBNull Then
                txtFaxExt.Text = CStr(row("FaxExt"))
            End If

            If Not row("MarketSegmentID") Is System.Convert.DBNull Then
                cboMarket.SelectedValue = row("MarketSegmentID")
            End If

            If Not row("ReferralCodeID") Is System.Convert.DBNull Then
                cboReferal.SelectedValue = row("ReferralCodeID")
            End If

            If Not IsDBNull(row("SourceActive")) AndAlso CBool(row("SourceActive")) = True Then
                txtStatus.Text = m_sMsg_0x04560c25_ACTIVE
            Else
                txtStatus.Text = m_sMsg_0xda560c21_INACTIVE
            End If

            ' Like the travel-agent remarks, a DBNull Remarks clears the box instead of keeping
            ' earlier text.
            If Not row("Remarks") Is System.Convert.DBNull Then
                txtRemarks.Text = CStr(row("Remarks"))
            Else
                txtRemarks.Text = ""
            End If

            ' RatePrivate drives the same optTaxEmpt radio pair that account profiles use for tax
            ' status. A DBNull clears both options.
            If IsDBNull(row("RatePrivate")) Then
                optTaxEmptN.Checked = False
                optTaxEmptY.Checked = False
            ElseIf row("RatePrivate") = True Then
                optTaxEmptN.Checked = False
                optTaxEmptY.Checked = True
            Else
                optTaxEmptN.Checked = True
                optTaxEmptY.Checked = False
            End If

            ' Resets the override controls to a locked default state before the RateOverride flag
            ' is applied. SelectedIndex 0 needs at least one item in each discount combo, or the
            ' general handler reports the error.
            cboDiscountWkDay.SelectedIndex = 0
            cboDiscountWkEnd.SelectedIndex = 0
            txtOverrideWkday.Text = ""
            txtOverrideWkend.Text = ""
            cboDiscountWkDay.Enabled = False
            cboDiscountWkEnd.Enabled = False
            txtOverrideWkday.ReadOnly = True
            txtOverrideWkend.ReadOnly = True
            ' When the override is on, weekday and weekend are handled separately. A discount code
            ' enables and selects its combo and keeps the text box locked and empty. Without a
            ' code, the text box becomes editable and shows the override rate, or "$0.00" (en-US)
            ' when the rate is DBNull.
            If Not IsDBNull(row("RateOverride")) AndAlso CBool(row("RateOverride")) = True Then
                If Not (row("DiscountCodeWkDayID") Is System.Convert.DBNull) Then
                    cboDiscountWkDay.Enabled = True
                    cboDiscountWkDay.SelectedValue = row("DiscountCodeWkDayID")
                Else
                    txtOverrideWkday.ReadOnly = False
                    If Not (IsDBNull(row("OverrideRateWkDay"))) Then
                        txtOverrideWkday.Text = Format(row("OverrideRateWkDay"), "c")
                    Else
                        txtOverrideWkday.Text = Format(0D, "c")
                    End If
                End If
                If Not (row("DiscountCodeWkEndID") Is System.Convert.DBNull) Then
                    cboDiscountWkEnd.Enabled = True
                    cboDiscountWkEnd.SelectedValue = row("DiscountCodeWkEndID")
                Else
                    txtOverrideWkend.ReadOnly = False
                    If Not (IsDBNull(row("OverrideRateWkEnd"))) Then
                        txtOverrideWkend.Text = Format(row("OverrideRateWkEnd"), "c")
                    Else
                        txtOverrideWkend.Text = Format(0D, "c")
                    End If
                End If
                ' rdoOverrideYes is only checked or unchecked here; its paired "No" option is not
                ' touched by this method.
                rdoOverrideYes.Checked = True
            Else
                rdoOverrideYes.Checked = False
            End If

            ' In any mode other than SourceCodeProfile, TW_UpdateCRS overwrites the optTaxEmpt
            ' choice made from RatePrivate above. This block must stay after the RatePrivate block
            ' for that precedence to hold.
            If miMode <> FormMode.SourceCodeProfile Then
                If row("TW_UpdateCRS") = True Then
                    optTaxEmptY.Checked = True
                    optTaxEmptN.Checked = False
                Else
                    optTaxEmptY.Checked = False
                    optTaxEmptN.Checked = True
                End If
            End If

            ' DBNull tax and VAT numbers become empty strings, clearing values from a previous
            ' profile.
            txtTaxNumber.Text = If(IsDBNull(row("TaxNumber")), String.Empty, row("TaxNumber"))

            txtVatNumber.Text = If(IsDBNull(row("VATNumber")), String.Empty, row("VATNumber"))
            row = Nothing
        Catch oex As ArgumentNullException
            Beep()
            Return
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Shows revenue totals for mintSourceCodeID and does nothing when that ID is 0.
    ''' </summary>
    Private Sub PopulateSalesSourceTotals()
        Dim accountPeriod As DataTable
        Dim sourceCodeFilteredTable As DataTable
        Dim accountPeriodID As Integer
        If mintSourceCodeID <> 0 Then

            ' If no current period is returned, accountPeriodID stays 0 and both lookups below run
            ' with period 0.
            accountPeriod = Business.SAM.GetCurAcctPeriod()
            If accountPeriod.Rows.Count > 0 Then
                accountPeriodID = CInt(accountPeriod.Rows(0)("AcctPeriodID"))
            End If

            ' The filter is built by concatenating two integers. For example, period 42 and source
            ' 7 give " Where AcctPeriodID = 42 AND SourceCodeID = 7".
            sourceCodeFilteredTable = Globals.Tables.SalesSourceTotal(" Where AcctPeriodID = " & accountPeriodID &
                                                                            " AND SourceCodeID = " & mintSourceCodeID)

            ' The month-to-date box is filled only when a totals row exists; with none it is left
            ' as it was.
            If sourceCodeFilteredTable IsNot Nothing AndAlso sourceCodeFilteredTable.Rows.Count > 0 Then
                ' The month-to-date box is filled from the CurrentYearRoomRev column of the first
                ' matching row, formatted as currency.
                txtRevMTD.Text = Format(sourceCodeFilteredTable.Rows(0)("CurrentYearRoomRev"), "c")
            End If

            ' The year-to-date figure is requested even when no totals row matched. Its result is
            ' assigned to the box directly, without further formatting here.
            txtRevYTD.Text = Business.SAM.CalcRevenue_YTD(mintSourceCodeID, accountPeriodID, True)
        End If
    End Sub

End Class
