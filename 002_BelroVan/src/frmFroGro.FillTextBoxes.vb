' Copies the group record held in the mdsFroResGro DataSet into the form's controls and into
' module-level fields the rest of the form reads. The first GuestHistory row supplies contact,
' phone, payment and marketing data. The first GroupAllocation row supplies status, dates,
' allocation-drop rules, tax and comments, and several of its values overwrite choices already
' made from the guest row. When mblnIsFall2013Groups is set and mstrGroupCode is empty or four
' characters long, TW_GroupInfo and the franchise member code fill an extra set of fields. The
' order of the sections matters: the allocation section sets mstrGroupCode, and the later branches
' test it. The method ends by calling the sub-folio, balance, room-allocation, restriction and
' status loaders in a fixed sequence.
Option Compare Text

Imports BelroVan.Business.Utility
Imports BelroVan.Business.Reservation
Imports BelroVan.Business
Imports BelroVan.Business.ReservationService
Imports BelroVan.Shared.Services.Lock.Service
Imports BelroVan.Shared.Contracts.Lock
Imports BelroVan.Container
Imports BelroVan.Data

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region " Shared Routines "

    ''' <summary>
    ''' Only row 0 of each table is read, and each section runs only when its table has rows, so an
    ''' empty table leaves the matching controls as they were.
    ''' </summary>
    Private Sub FillTextBoxes()

        ' Receives the first table returned by GetGroupPackages; only its first row is used to
        ' pick the package.
        Dim dtPackageList As DataTable

        ' With no guest history row, none of the contact, phone or payment controls are touched
        ' here.
        If mdsFroResGro.Tables("GuestHistory").Rows.Count > 0 Then

            ' Keeps a full copy of structure and data, taken before any control is edited, as the
            ' original guest history snapshot in mdtGuestHistoryOrg.
            mdtGuestHistoryOrg = mdsFroResGro.Tables("GuestHistory").Copy

            With mdsFroResGro.Tables("GuestHistory").Rows(0)

                txtGroupName.Text = .Item("GroupName")

                With mdsFroResGro.Tables("GuestHistory").Rows(0)
                    ' Each field is assigned only when it is not DBNull, so a null leaves the
                    ' control's existing text or selection in place rather than clearing it.
                    If Not .Item("FirstName") Is System.DBNull.Value Then txtContactFName.Text = .Item("FirstName")
                    If Not .Item("LastName") Is System.DBNull.Value Then txtContactLName.Text = .Item("LastName")
                    If Not .Item("Addr1") Is System.DBNull.Value Then txtAdd1.Text = .Item("Addr1")
                    If Not .Item("Addr2") Is System.DBNull.Value Then txtAdd2.Text = .Item("Addr2")
                    If Not .Item("City") Is System.DBNull.Value Then txtCity.Text = .Item("City")
                    If Not .Item("State") Is System.DBNull.Value Then txtState.Text = .Item("State")
                    If Not .Item("Zip") Is System.DBNull.Value Then txtZip.Text = .Item("Zip")
                    If Not .Item("CountryID") Is System.DBNull.Value Then cboCountry.SelectedValue = .Item("CountryID")

                    ' The country code fills both the telephone and the fax prefix boxes, so the
                    ' fax shares the contact's country code.
                    If Not .Item("CountryCode") Is System.DBNull.Value Then
                        txtCountryCode.Text = .Item("CountryCode")
                        txtFaxCountry.Text = .Item("CountryCode")
                    End If

                    ' The area code is likewise copied into both the phone and fax area boxes.
                    If Not .Item("AreaCode") Is System.DBNull.Value Then
                        txtAreaCode.Text = .Item("AreaCode")
                        txtFaxArea.Text = .Item("AreaCode")
                    End If

                    If Not .Item("Telephone") Is System.DBNull.Value Then
                        ' Splits the stored digits after iTelephonePart2 characters and joins the
                        ' parts with a dash; with iTelephonePart2 = 3, "5551234" becomes
                        ' "555-1234", and a two-digit value "55" becomes "55-". Appending "" turns
                        ' the field into a string before Left and Mid run.
                        txtTelephone.Text = Microsoft.VisualBasic.Left((.Item("Telephone") & ""), Globals.VM_App.iTelephonePart2) & "-" & Microsoft.VisualBasic.Mid((.Item("Telephone") & ""), Globals.VM_App.iTelephonePart2 + 1)
                    End If

                    If Not .Item("Fax") Is System.DBNull.Value Then
                        ' Uses the same split position as the telephone, so fax and phone always
                        ' display in the same pattern.
                        txtFax.Text = Microsoft.VisualBasic.Left((.Item("Fax") & ""), Globals.VM_App.iTelephonePart2) & "-" & Microsoft.VisualBasic.Mid((.Item("Fax") & ""), Globals.VM_App.iTelephonePart2 + 1)
                    End If

                    ' The phone type IDs are converted with CInt before assignment, unlike the
                    ' other combo values, which are assigned as stored.
                    If Not .Item("PhoneTypeID1") Is System.DBNull.Value Then cboPhoneType1.SelectedValue = CInt(.Item("PhoneTypeID1"))
                    If Not .Item("PhoneTypeID2") Is System.DBNull.Value Then cboPhoneType2.SelectedValue = CInt(.Item("PhoneTypeID2"))

                    If Not .Item("Email") Is System.DBNull.Value Then txtEmail.Text = .Item("Email")
                    If Not .Item("TravelAgentID") Is System.DBNull.Value Then cboIATA.SelectedValue = .Item("TravelAgentID")
                    If Not .Item("MarketSegmentID") Is System.DBNull.Value Then cboMarket.SelectedValue = .Item("MarketSegmentID")
                    If Not .Item("ReasonForStayID") Is System.DBNull.Value Then cboReason.SelectedValue = .Item("ReasonForStayID")

                    If Not .Item("ReferralMethodID") Is System.DBNull.Value Then cboReferral.SelectedValue = .Item("ReferralMethodID")

                    If Not .Item("SourceCodeID") Is System.DBNull.Value Then cboSource.SelectedValue = .Item("SourceCodeID")

                    '05/25/2010
                    If .Item("TaxStatus") > 0 Then cboTax.SelectedValue = 1 Else cboTax.SelectedValue = 0

                    ' A null confirmation preference defaults to value 1; the GroupAllocation row
                    ' can later override it when its own ConPrefID is not null.
                    If .Item("ConPrefID") Is System.DBNull.Value Then
                        cboConf.SelectedValue = 1
                    Else
                        cboConf.SelectedValue = .Item("ConPrefID")
                    End If

                    If Not .Item("PaymentMethodID") Is System.DBNull.Value Then cboPmtMethod.SelectedValue = .Item("PaymentMethodID")

                    ' Payment method 16 fills the card fields only when mbNewGroup is set; for an
                    ' existing group this branch changes neither txtPmtTypeValue nor mstrCCNum.
                    ' Method 17 shows the first CLAccount row, and any other method clears both.
                    If Not IsDBNull(.Item("PaymentMethodID")) AndAlso CInt(.Item("PaymentMethodID")) = 16 Then
                        If mbNewGroup Then
                            If Not IsDBNull(.Item("AccountNumber")) Then
                                ' The account number is decrypted for display through GetCCMask,
                                ' and decrypted again so the full value can be kept in mstrCCNum
                                ' for later use by the form.
                                txtPmtTypeValue.Text = GetCCMask(Globals.Crypto2011.DecryptData(.Item("AccountNumber") & ""), 4, "X", True, 4)
                                txtExpDate.Text = (.Item("ExpirationDate") & "")
                                mstrCCNum = Globals.Crypto2011.DecryptData((.Item("AccountNumber") & ""))
                            Else
                                ' A null account number under method 16 clears the payment text,
                                ' the expiry date and the stored number together, so no value from
                                ' an earlier load remains.
                                txtPmtTypeValue.Text = ""
                                txtExpDate.Text = ""
                                mstrCCNum = ""
                            End If
                        End If

                    ElseIf Not IsDBNull(.Item("PaymentMethodID")) AndAlso CInt(.Item("PaymentMethodID")) = 17 Then
                        If mdsFroResGro.Tables("CLAccount").Rows.Count > 0 Then
                            With mdsFroResGro.Tables("CLAccount").Rows(0)
                                ' RTrim drops trailing padding from both columns; "AB12  " and
                                ' "Acme  " become "AB12: Acme".
                                txtPmtTypeValue.Text = RTrim(.Item("CLAcct")) & ": " & RTrim(.Item("Company"))
                                mstrCCNum = ""
                            End With
                        Else
                            ' Method 17 with no CLAccount row clears the display and the stored
                            ' number.
                            txtPmtTypeValue.Text = ""
                            mstrCCNum = ""
                        End If
                    Else
                        txtPmtTypeValue.Text = ""
                        mstrCCNum = ""
                    End If

                    ' Appending "" turns a null tier into an empty string.
                    mstrLORDATIXTier = .Item("GCCITier") & ""
                    mstrLORDATIX_PromotionCodeID = .Item("LORDATIX_PromotionID")

                    '03/26/2010
                    mblnAllowNotification = .Item("AllowNotification")

                End With

            End With

        End If

        ' Reset on every call so that a status that disabled the box on an earlier load, 2 or 5
        ' below, does not keep it disabled.
        txtHSPGroupID.Enabled = True

        ' Second section: the group's allocation row, with a copy kept in mdtGroupAllocationOrg as
        ' the original.
        If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
            mdtGroupAllocationOrg = mdsFroResGro.Tables("GroupAllocation").Copy
            With mdsFroResGro.Tables("GroupAllocation").Rows(0)
                '02/07/2011 in order to retrieve value in the proper way when grid is used
                miResStatus = CType(.Item("ResStatusID"), ReservationStatus)
                ' Appending "" shows a null GroupID as empty text.
                txtGroupID.Text = .Item("GroupID") & ""
                If Not .Item("HSP_GroupID") Is System.DBNull.Value Then txtHSPGroupID.Text = .Item("HSP_GroupID")

                ' Maps the numeric status to a display text. Statuses 3 and 4 show btnNewArrival,
                ' and nothing here hides it again. Statuses 2 and 5 lock the external group ID
                ' box, and any value outside 1 to 5 shows the "new" text.
                Select Case .Item("ResStatusID")
                    Case 1
                        txtGroupStatus.Text = m_sMsg_0x000004de_IN
                    Case 2
                        txtGroupStatus.Text = m_sMsg_0x00004a04_OUT
                        txtHSPGroupID.Enabled = False
                    Case 3
                        txtGroupStatus.Text = m_sMsg_0x00004204_GTD
                        btnNewArrival.Visible = True
                    Case 4
                        txtGroupStatus.Text = m_sMsg_0x00004c84_HLD
                        btnNewArrival.Visible = True
                    Case 5
                        txtGroupStatus.Text = m_sMsg_0x000046cc_CXL
                        txtHSPGroupID.Enabled = False
                    Case Else
                        txtGroupStatus.Text = m_sMsg_0x00004a07_NEW
                End Select

                ' Only under this license flag is mstrGroupCode looked up from the GroupID and
                ' appended to the status, e.g. "<status> - ABCD". Without the flag, mstrGroupCode
                ' keeps whatever value it already had, and the length checks below use that value.
                If Globals.LicenseKey.CRBestWestern2 Then
                    mstrGroupCode = TwoWay.DisplayPlanCodeByGroupID(.Item("GroupID"))
                    txtGroupStatus.Text = txtGroupStatus.Text & " - " & mstrGroupCode
                End If

                ' Appending "" turns null event names and dates into empty text instead of failing
                ' on DBNull.
                txtEventName.Text = (.Item("EventName") & "")

                txtArrival.Text = (.Item("ArrivalDate") & "")

                '06/18/2010
                txtSDDate.Text = (.Item("ArrivalDate") & "")

                '09/21/2012 v5.3 Port Changes (Bug 5622)
                ArrDateIni = .Item("ArrivalDate")
                ' Both ends of the arrival range start at the same arrival date.
                ArrDateEnd = .Item("ArrivalDate")
                '07/16/2012 Bug 5077
                txtDeparture.Text = (.Item("DepartureDate") & "")

                ' A null deposit shows "0.00"; otherwise Format pads to two decimals, so 125.5
                ' becomes "125.50".
                If .Item("DepositRequired") Is System.DBNull.Value Then
                    txtDepReq.Text = "0.00"
                Else
                    txtDepReq.Text = Format(.Item("DepositRequired"), "0.00")
                End If

                txtDepositDue.Text = (.Item("DepositDueDate") & "")

                ' Clearing the items first stops repeated loads from duplicating entries, and it
                ' leaves SelectedIndex at -1 until a branch below sets it.
                cboAllocDropCode.Items.Clear()
                ' This branch offers a two-entry list, Standard = 0 and Rolling = 1; the other
                ' branch offers four entries. Stored codes are mapped to fit whichever list is
                ' built.
                If mblnIsFall2013Groups AndAlso (mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0) Then
                    cboAllocDropCode.Items.AddRange(New Object() {"Standard", "Rolling"})
                    ' These are the starting enable and colour states for the two-entry list; the
                    ' date check below can still lock the combo or show the reactivate button.
                    txtAllocDropDays.Enabled = False
                    btnCalAllocDrop.Enabled = False
                    cboAllocDropCode.Enabled = True
                    txtAllocationDrop.ForeColor = ColorBlack
                    btnReactivate.Visible = False

                    If Not .Item("AllocDropCode") Is System.DBNull.Value Then
                        Dim iAllocDropCode As Integer
                        ' The convert flag stays on: once any stored code above 1 is seen, later
                        ' loads keep converting even for codes 0 or 1.
                        mblnConvertDropCode = mblnConvertDropCode OrElse CInt(.Item("AllocDropCode")) > 1

                        iAllocDropCode = CInt(.Item("AllocDropCode"))
                        ' The else branch is reached only with code 0, or code 1 while conversion
                        ' is off; both are valid indexes in the two-entry list.
                        If iAllocDropCode <> 0 AndAlso mblnConvertDropCode Then
                            'determine drop code then set drop days
                            'modifed this from On Arrival Date to Standard
                            Select Case iAllocDropCode
                                ' Stored codes 1 and 2 both map to Standard, and code 3 maps to
                                ' Rolling. Any other code leaves the selection at -1 and the days
                                ' text unchanged.
                                Case 1, 2
                                    cboAllocDropCode.SelectedIndex = 0
                                    Dim days As Long
                                    days = DateDiff(DateInterval.Day, CDate(.Item("DepartureDate")), CDate(.Item("ArrivalDate")))
                                    txtAllocDropDays.Text = days
                                Case 3
                                    cboAllocDropCode.SelectedIndex = 1
                                    ' Rolling days run from the audit date plus AllocDropDays to
                                    ' the arrival date; with the audit date on the 10th,
                                    ' AllocDropDays = 2 and arrival on the 20th, DateDiff(12th,
                                    ' 20th) gives 8.
                                    txtAllocDropDays.Text = DateDiff(DateInterval.Day, mdatAuditDate.AddDays(CInt(.Item("AllocDropDays"))), CType(.Item("ArrivalDate"), Date)).ToString
                            End Select
                        Else
                            cboAllocDropCode.SelectedIndex = .Item("AllocDropCode")
                            If .Item("AllocDropDays") Is System.DBNull.Value Then
                                txtAllocDropDays.Text = "0"
                            Else
                                txtAllocDropDays.Text = CInt(.Item("AllocDropDays")).ToString
                            End If
                        End If

                        ' Keeps the loaded drop code and days as originals, so later code can tell
                        ' whether the user changed them.
                        intAllocDropCodeOrig = cboAllocDropCode.SelectedIndex
                        miOriginal_AllocDropDays = txtAllocDropDays.Text
                        Dim blnAllocDropDateOK As Boolean = True
                        Select Case cboAllocDropCode.SelectedIndex
                            Case 0, 1
                                ' The drop date is the arrival date minus the drop days; with
                                ' arrival on the 20th and 3 days it is the 17th. An audit date on
                                ' or after the 17th marks the drop as already passed.
                                txtAllocationDrop.Text = CDate(txtArrival.Text).AddDays(-1 * CInt(txtAllocDropDays.Text)).Date.ToShortDateString
                                If mdatAuditDate >= CDate(txtAllocationDrop.Text) Then
                                    blnAllocDropDateOK = False
                                End If
                                txtAllocDropDays.Enabled = False
                                btnCalAllocDrop.Enabled = True
                        End Select

                        ' Once the drop date has passed, the drop code is locked, shown in red,
                        ' and the reactivate button appears only while the audit date is still
                        ' before arrival.
                        cboAllocDropCode.Enabled = blnAllocDropDateOK
                        If Not blnAllocDropDateOK Then
                            txtAllocationDrop.ForeColor = ColorRed
                            If mdatAuditDate < CDate(txtArrival.Text) Then
                                btnReactivate.Visible = True
                            End If
                        End If
                    Else
                        ' A null stored drop code defaults to Standard with 0 days.
                        cboAllocDropCode.SelectedIndex = 0
                        txtAllocDropDays.Text = CStr(0)
                    End If
                Else
                    '11/03/2011
                    cboAllocDropCode.Items.AddRange(New Object() {"Days before Arrival", "Arrival Date", "Departure Date", "Days from Audit Date"})
                    '11/24/2011 in order to allow resetting AllocDropCode
                    cboAllocDropCode.Enabled = True
                    ' In the four-entry list, the combo and the days box start enabled; the stored
                    ' code below decides which stay editable.
                    txtAllocDropDays.Enabled = True
                    txtAllocationDrop.ForeColor = ColorBlack
                    '09/25/2012 Bug 5776
                    btnReactivate.Visible = False

                    '10/07/2010
                    btnAllocations_Click(Nothing, Nothing)

                    ' The stored code is used directly as the index into the four entries and is
                    ' also kept as the original. The stored drop date is shown first, then
                    ' recomputed for each known code.
                    If Not .Item("AllocDropCode") Is System.DBNull.Value Then

                        '09/14/2010 include Replacement (AllocDropCodeID)
                        txtAllocationDrop.Text = .Item("AllocationDropDate") & ""
                        intAllocDropCodeOrig = .Item("AllocDropCode")
                        cboAllocDropCode.SelectedIndex = .Item("AllocDropCode")

                        '05/17/2011 Bug 2358
                        If .Item("AllocDropCode") = 0 Then
                            ' The calendar button is usable only for stored code 0.
                            btnCalAllocDrop.Enabled = True
                        Else
                            btnCalAllocDrop.Enabled = False
                        End If

                        ' Only the before-arrival and rolling codes keep an editable day count;
                        ' every other code forces the days to 0 and disables the box.
                        Select Case cboAllocDropCode.SelectedIndex
                            Case AllocationDropCodes.BeforeArrival, AllocationDropCodes.RollingAllocation
                                '01/14/2013
                                txtAllocDropDays.Enabled = True
                                If .Item("AllocDropDays") Is System.DBNull.Value Then
                                    txtAllocDropDays.Text = "0"
                                Else
                                    txtAllocDropDays.Text = .Item("AllocDropDays")
                                End If
                                ' The original days are recorded only for the two codes that use a
                                ' day count.
                                miOriginal_AllocDropDays = txtAllocDropDays.Text
                            Case Else
                                '01/14/2013
                                txtAllocDropDays.Text = "0"
                                txtAllocDropDays.Enabled = False
                        End Select

                        Dim blnAllocDropDateOK As Boolean = True
                        Select Case cboAllocDropCode.SelectedIndex
                            Case AllocationDropCodes.BeforeArrival
                                ' Before-arrival uses arrival minus days, and the arrival-date and
                                ' departure-date codes use those dates as they are. For all three,
                                ' an audit date on or after the drop date counts as passed.
                                txtAllocationDrop.Text = CDate(txtArrival.Text).AddDays(-1 * CInt(txtAllocDropDays.Text)).Date.ToShortDateString
                                If mdatAuditDate >= CDate(txtAllocationDrop.Text) Then
                                    blnAllocDropDateOK = False
                                End If
                            Case AllocationDropCodes.ArrivalDate
                                txtAllocationDrop.Text = CDate(txtArrival.Text).Date.ToShortDateString
                                If mdatAuditDate >= CDate(txtAllocationDrop.Text) Then
                                    blnAllocDropDateOK = False
                                End If
                            Case AllocationDropCodes.DepartureDate
                                txtAllocationDrop.Text = CDate(txtDeparture.Text).Date.ToShortDateString
                                If mdatAuditDate >= CDate(txtAllocationDrop.Text) Then
                                    blnAllocDropDateOK = False
                                End If
                            Case AllocationDropCodes.RollingAllocation
                                ' Rolling drops are measured forward from the audit date, and they
                                ' are flagged only when they fall after departure; with the audit
                                ' date on the 10th, 5 days gives the 15th, which fails against a
                                ' departure on the 14th. The Date is turned into text here and
                                ' parsed back with CDate below.
                                txtAllocationDrop.Text = (mdatAuditDate.AddDays(CInt(txtAllocDropDays.Text))).Date
                                Dim dDepDate As Date = CDate(txtDeparture.Text).Date()

                                If CDate(txtAllocationDrop.Text) > dDepDate Then
                                    blnAllocDropDateOK = False
                                End If
                        End Select

                        '10/23/2013 bug 8409
                        If Globals.LicenseKey.CRBestWestern2 Then
                            ' Under the license flag, the combo's enabled state follows the date
                            ' check, and the days box stays editable only for the before-arrival
                            ' and rolling codes while the date is still valid. Without the flag,
                            ' the enable states set above remain.
                            Select Case cboAllocDropCode.SelectedIndex

                                Case AllocationDropCodes.BeforeArrival, AllocationDropCodes.RollingAllocation
                                    cboAllocDropCode.Enabled = blnAllocDropDateOK
                                    txtAllocDropDays.Enabled = blnAllocDropDateOK
                                Case Else
                                    cboAllocDropCode.Enabled = blnAllocDropDateOK
                                    txtAllocDropDays.Enabled = False
                            End Select
                        End If

                        ' For index 3, the reactivate button needs the drop date on or after
                        ' arrival and the audit date before departure; for the other indexes, only
                        ' the audit date before departure.
                        If Not blnAllocDropDateOK Then
                            txtAllocationDrop.ForeColor = ColorRed
                            '09/25/2012 Bug 5776
                            If cboAllocDropCode.SelectedIndex = 3 Then
                                'when Rolling Allocation AllocDrop is not reached, to allow reactivate arrivals
                                If CDate(txtAllocationDrop.Text) >= CDate(txtArrival.Text) AndAlso _
                                    mdatAuditDate < CDate(txtDeparture.Text) Then
                                    btnReactivate.Visible = True
                                End If
                            Else
                                If mdatAuditDate < CDate(txtDeparture.Text) Then
                                    btnReactivate.Visible = True
                                End If
                            End If
                        End If

                    Else
                        ' A null stored code leaves no drop rule selected and shows 0 days.
                        cboAllocDropCode.SelectedIndex = -1
                        txtAllocDropDays.Text = "0"
                    End If
                End If
                ' Hides the days box and the calendar button whenever they are disabled, so every
                ' branch above controls both visibility and editing through the Enabled flags
                ' alone.
                txtAllocDropDays.Visible = txtAllocDropDays.Enabled
                btnCalAllocDrop.Visible = btnCalAllocDrop.Enabled


                ' The allocation row's confirmation preference, when present, replaces the one
                ' chosen from the guest history row.
                If Not .Item("ConPrefID") Is System.DBNull.Value Then cboConf.SelectedValue = .Item("ConPrefID")
                '06/07/2013 bug 7917
                cboGuaranteeType.SelectedIndex = .Item("GuaranteeType")

                ' These allocation-row values overwrite the selections made from the guest history
                ' row, so the allocation row wins for reason, referral, source, agent and market.
                cboReason.SelectedValue = .Item("ReasonForStayID")
                cboReferral.SelectedValue = .Item("ReferralCodeID")
                cboSource.SelectedValue = .Item("SourceCodeID")
                cboDiscount.SelectedValue = .Item("DiscountCodeID")

                cboIATA.SelectedValue = .Item("TravelAgentID")
                cboMarket.SelectedValue = .Item("MarketSegmentID")

                txtComments.Text = .Item("Comments")
                txtInternal.Text = .Item("InternalComment")
                ' The tax members are filled immediately before SetUpTax runs.
                miTaxStatus = CInt(.Item("TaxStatus"))
                miExemptFixedFee = CInt(.Item("ExemptFixedFee"))
                miExemptFlatTax = CInt(.Item("ExemptFlatTax"))
                msExemptTaxReason = (.Item("ExemptTaxReason") & "")
                SetUpTax()

                '01/04/2012
                miGuaranteeTypeID = CInt(.Item("GuaranteeType"))

                ' A null language leaves the current language selection.
                If Not .Item("LanguageID") Is System.DBNull.Value Then cboLanguage.SelectedValue = .Item("LanguageID")

                '04/29/2014
                dtPackageList = GetGroupPackages(CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GroupID"))).Tables(0)
                ' Only the first package row counts; no rows or a null PackageID clears the
                ' package selection.
                If dtPackageList.Rows.Count > 0 AndAlso Not IsDBNull(dtPackageList.Rows(0)("PackageID")) Then
                    cboPkg.SelectedValue = dtPackageList.Rows(0)("PackageID")
                Else
                    cboPkg.SelectedIndex = -1
                End If

                '06/29/2011
                If .Item("ConfLetter") Is System.DBNull.Value Then
                    ' A null custom confirmation letter selects value 0.
                    cboCustomConfLetter.SelectedValue = 0
                Else
                    cboCustomConfLetter.SelectedValue = .Item("ConfLetter")
                End If

                '11/08/2011
                ChkAllowFDPickUp.Checked = .Item("AllowFDPickUp")
            End With

            '03/02/2012
            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                ' The resync button is shown only to employee ID 1, and only when a group code was
                ' found.
                If mstrGroupCode.Length <> 0 Then
                    btnReSync.Visible = True
                End If
            End If

        End If

        ' This section relies on the mstrGroupCode value set in the allocation section, so it has
        ' to run after it.
        If mblnIsFall2013Groups Then
            If mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0 Then
                '08/07/2013 Bug 7988 to get value from table GroupInfo
                If mdsFroResGro.Tables("TW_GroupInfo").Rows.Count > 0 Then
                    With mdsFroResGro.Tables("TW_GroupInfo").Rows(0)
                        ' The sync button is visible only when there is no group code yet; with a
                        ' four-character code it is hidden.
                        btnSyncGroup.Visible = (mstrGroupCode.Length = 0)
                        mdtGroupInfoOrg = mdsFroResGro.Tables("TW_GroupInfo").Copy
                        txtBWGroupID.Text = .Item("CRSGroupID") & ""
                        '04/06/2013 bug 7917
                        txtBWRatePlanCode.Text = .Item("RatePlanCode") & ""

                        '12/05/2013 Bug 8532
                        If Not IsDBNull(.Item("GroupTypeID")) Then
                            cboGroupType.SelectedValue = .Item("GroupTypeID")
                        Else
                            cboGroupType.SelectedIndex = -1
                        End If

                        '04/04/2013
                        txteLeadID.Text = .Item("eLeadID") & ""
                        '01/08/2013
                        If Not mblnIsSureStay AndAlso Not IsDBNull(.Item("BookingChannel")) Then
                            ' mblnIsSureStay forces booking channel index 0 even when a stored
                            ' channel exists; a null channel also gives 0.
                            cboBookingChannel.SelectedIndex = .Item("BookingChannel")
                        Else
                            cboBookingChannel.SelectedIndex = 0
                        End If
                        If Not IsDBNull(.Item("GroupGtyMethod")) Then
                            cboGuaranteeMethod.SelectedValue = .Item("GroupGtyMethod")
                        Else
                            cboGuaranteeMethod.SelectedIndex = -1
                        End If
                        If Not IsDBNull(.Item("GroupCxlPolicy")) Then
                            cboCancelPolicy.SelectedValue = .Item("GroupCxlPolicy")
                        Else
                            cboCancelPolicy.SelectedIndex = -1
                        End If
                        '02/14/2013
                        If CDate(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("DepartureDate")).Date.AddDays(-1) <= mdatAuditDate.Date.AddDays(350) Then
                            ' The plain URL is used when the day before departure is at most 350
                            ' days past the audit date. With an audit date of 1 January, the limit
                            ' is 17 December, so a departure on 20 December gets the not-available
                            ' banner ahead of the URL.
                            txtGroupOnlineURL.Text = .Item("GroupOnlineURL") & ""
                        Else
                            txtGroupOnlineURL.Text = "** " & m_sMsg_OnLineURLNotAvailable & " **" & vbNewLine & vbNewLine & .Item("GroupOnlineURL") & ""
                        End If
                        txtBWComments.Text = .Item("GroupComments") & ""
                        If Not IsDBNull(.Item("GroupPlannerAddrTypeID")) Then
                            cboGroupPlannerAddrType.SelectedValue = .Item("GroupPlannerAddrTypeID")
                        Else
                            cboGroupPlannerAddrType.SelectedIndex = -1
                        End If

                    End With
                End If
                ' The franchise member code is formatted into the group planner box.
                If mdsFroResGro.Tables("GuestHistory").Rows.Count > 0 Then
                    'Best Western Member Program added to grid as Group Planner
                    With mdsFroResGro.Tables("GuestHistory").Rows(0)
                        Dim sMemberCode As String = ""

                        ' Codes starting with the six characters 600663 keep that prefix, add a
                        ' dash, and pass the rest to AddDashes with 1; other codes go to AddDashes
                        ' whole with 0. For example, "600663123" passes "123".
                        If Strings.Left(.Item("FranchiseMemberCode") & "", 6) = "600663" Then
                            sMemberCode = Strings.Mid(CStr(.Item("FranchiseMemberCode")), 7)
                            txtGroupPlannerLORDATIX.Text = "600663-" & AddDashes(sMemberCode & "", 1)
                            mstrLORDATIXTier = .Item("GCCITier") & ""
                        Else
                            txtGroupPlannerLORDATIX.Text = AddDashes(.Item("FranchiseMemberCode") & "", 0)
                        End If
                    End With
                    ' Keeps the formatted planner text so later code can compare the box against
                    ' its loaded value.
                    mstrGroupPlannerLORDATIX = txtGroupPlannerLORDATIX.Text
                End If
            Else
                ' Fall2013 groups whose code is neither empty nor four characters long get the
                ' remove-code button, and the comment and allocation panels are brought forward
                ' instead of the group info fields.
                btnRemoveCRSCode.Visible = True
                grpComments.BringToFront()
                grpAllocations.BringToFront()
            End If
        Else
            ' For groups outside Fall2013, the comment and allocation panels are brought to the
            ' front, the allocation panel last so it ends up on top.
            grpComments.BringToFront()
            grpAllocations.BringToFront()
        End If

        '01/21/2013
        '-----------------------------------------------------------------------------------------------------------
        'Code moved from GroupInvoice to TW_GroupInfo
        '-----------------------------------------------------------------------------------------------------------
        FillTextBoxesFromGroupSubFolio()

        ' Runs after the sub-folio fields are filled and before the room allocations load;
        ' restrictions load only for Fall2013 groups, and the status update is always the final
        ' step.
        UpdateAccountBalance()

        ' Loads the room allocations after the balance update.
        LoadRoomAllocation()

        '09/25/2012 @5732
        If mblnIsFall2013Groups Then LoadRestrictions()
        '-----------------------------------------------------------------------------------------------------------

        UpdateResStatus()

    End Sub

#End Region


End Class
