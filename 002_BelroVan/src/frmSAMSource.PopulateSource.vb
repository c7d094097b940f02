' Looks up the sales source row whose SourceCodeID equals mSourceCodeID in the form's
' mdtSalesSourceCode table and copies its fields into the form's text boxes, combo boxes and radio
' buttons. Null columns become blanks, -1 or 0, depending on the control. After the scan the form
' is switched to the update-source mode, the dirty flag is cleared, and SetupSourceControls lays
' out the controls for that mode. RemoveFormatting undoes the dash that PopulateSource puts into
' phone and fax numbers. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text
Option Explicit On

#Region " Imports Statements "

Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports System.Data.SqlClient
Imports BelroVan.Data
Imports BelroVan.Data.DAC

Imports BelroVan.Business.Models
Imports BelroVan.Controls
Imports System.Reflection

#End Region


Partial Public Class frmSAMSource

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Constants"

#End Region

#Region "Enumerations - User Types, Form Modes, Controls"



#End Region

#Region "Module/Class Level Variables"
    ' Validates the active checkbox of the organization
    ' tied to this source code

#End Region

#Region " Private Functions/Methods "

    ''' <summary>
    ''' Expects mdtSalesSourceCode to be loaded and mSourceCodeID to be set before the call. If no
    ''' row matches, no control is touched, but the mode change and dirty reset after the loop still
    ''' run. If several rows share the ID, only the first is used, because the DocType step at the
    ''' end of a match always leaves the loop.
    ''' </summary>
    Private Sub PopulateSource()
        Try
            For i As Integer = 0 To mdtSalesSourceCode.Rows.Count - 1
                ' CInt on a null SourceCodeID throws, and the Catch below handles it like any
                ' other failure.
                If (CInt(mdtSalesSourceCode.Rows(i).Item("SourceCodeID")) = mSourceCodeID) Then

                    txtSource.Text = Trim(CStr(mdtSalesSourceCode.Rows(i).Item("SourceCode")))
                    txtCompany.Text = CStr(mdtSalesSourceCode.Rows(i).Item("CompanyName"))

                    If mdtSalesSourceCode.Rows(i).Item("Addr1") Is DBNull.Value Then
                        txtAddr1.Text = ""
                    Else
                        txtAddr1.Text = CStr(mdtSalesSourceCode.Rows(i).Item("Addr1"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("Addr2") Is DBNull.Value Then
                        txtAddr2.Text = ""
                    Else
                        txtAddr2.Text = CStr(mdtSalesSourceCode.Rows(i).Item("Addr2"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("City") Is DBNull.Value Then
                        txtCity.Text = ""
                    Else
                        txtCity.Text = CStr(mdtSalesSourceCode.Rows(i).Item("City"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("State") Is DBNull.Value Then
                        txtState.Text = ""
                    Else
                        txtState.Text = CStr(mdtSalesSourceCode.Rows(i).Item("State"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("Zip") Is DBNull.Value Then
                        txtZip.Text = ""
                    Else
                        txtZip.Text = CStr(mdtSalesSourceCode.Rows(i).Item("Zip"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("CountryID") Is DBNull.Value Then
                        ' A source with no country falls back to the Country of the first property
                        ' row, or to -1 if that is null as well. IIf evaluates both of its
                        ' branches, so GetPropertyInfo is called twice whichever way the test
                        ' goes.
                        cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country"))
                    Else
                        cboCountry.SelectedValue = mdtSalesSourceCode.Rows(i).Item("CountryID")
                    End If

                    If mdtSalesSourceCode.Rows(i).Item("CategoryCodeID") Is DBNull.Value Then
                        cboCategoryCode.SelectedValue = -1
                    Else
                        cboCategoryCode.SelectedValue = mdtSalesSourceCode.Rows(i).Item("CategoryCodeID")
                    End If

                    ' These rate-override, tax and document controls are reset before the row is
                    ' applied, so values from a previously shown source cannot carry over when
                    ' this row leaves them unset.
                    cboDiscountWkDay.SelectedValue = -1
                    cboDiscountWkEnd.SelectedValue = -1
                    txtOverrideWkDay.Text = ""
                    txtOverrideWkEnd.Text = ""
                    rdoOverrideNo.Checked = True
                    txtOverrideWkDay.Enabled = False
                    txtOverrideWkEnd.Enabled = False
                    cboDiscountWkDay.Enabled = False
                    cboDiscountWkEnd.Enabled = False

                    txtTaxNumber.Text = ""
                    txtVATNumber.Text = ""
                    cboDocType.SelectedIndex = -1


                    ' A true RatePrivate selects the first entry of cboRatPrivate, and anything
                    ' else selects the second.
                    If mdtSalesSourceCode.Rows(i).Item("RatePrivate") = True Then
                        cboRatPrivate.SelectedIndex = 0
                    Else
                        cboRatPrivate.SelectedIndex = 1
                    End If
                    ' With override on, each day type shows either a discount code or a manual
                    ' rate. A non-null code is selected and leaves the rate box disabled.
                    ' Otherwise the rate box is enabled and shows the stored rate in currency
                    ' format, for example 89.5 as "$89.50" under a US culture. With override off,
                    ' everything stays as reset above.
                    If mdtSalesSourceCode.Rows(i).Item("RateOverride") = True Then
                        rdoOverrideYes.Checked = True
                        cboDiscountWkDay.Enabled = True
                        cboDiscountWkEnd.Enabled = True

                        If mdtSalesSourceCode.Rows(i).Item("DiscountCodeWkDayID") IsNot DBNull.Value Then
                            cboDiscountWkDay.SelectedValue = mdtSalesSourceCode.Rows(i).Item("DiscountCodeWkDayID")
                        Else
                            txtOverrideWkDay.Enabled = True
                            If mdtSalesSourceCode.Rows(i).Item("OverrideRateWkDay") IsNot DBNull.Value Then
                                txtOverrideWkDay.Text = Format(mdtSalesSourceCode.Rows(i).Item("OverrideRateWkDay"), "C")
                            End If
                        End If

                        If mdtSalesSourceCode.Rows(i).Item("DiscountCodeWkEndID") IsNot DBNull.Value Then
                            cboDiscountWkEnd.SelectedValue = mdtSalesSourceCode.Rows(i).Item("DiscountCodeWkEndID")
                        Else
                            txtOverrideWkEnd.Enabled = True
                            If mdtSalesSourceCode.Rows(i).Item("OverrideRateWkEnd") IsNot DBNull.Value Then
                                txtOverrideWkEnd.Text = Format(mdtSalesSourceCode.Rows(i).Item("OverrideRateWkEnd"), "C")
                            End If
                        End If

                    End If


                    ' This repeats the weekend choice made above. The weekend combo ends at -1
                    ' unless override is on and a weekend code exists. The weekday combo gets no
                    ' such second pass.
                    If mdtSalesSourceCode.Rows(i).Item("DiscountCodeWkEndID") Is DBNull.Value OrElse Not (mdtSalesSourceCode.Rows(i).Item("RateOverride") = True) Then
                        cboDiscountWkEnd.SelectedValue = -1
                    Else
                        cboDiscountWkEnd.SelectedValue = mdtSalesSourceCode.Rows(i).Item("DiscountCodeWkEndID")
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("MarketSegmentID") Is DBNull.Value Then
                        cboMarket.SelectedValue = -1
                    Else
                        cboMarket.SelectedValue = mdtSalesSourceCode.Rows(i).Item("MarketSegmentID")
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("ReferralCodeID") Is DBNull.Value Then
                        cboReferal.SelectedValue = -1
                    Else
                        cboReferal.SelectedValue = mdtSalesSourceCode.Rows(i).Item("ReferralCodeID")
                    End If
                    ' cboStatus uses 1 for active and 0 for inactive. The CRS flag further down
                    ' can still change this.
                    If mdtSalesSourceCode.Rows(i).Item("SourceActive") = True Then
                        cboStatus.SelectedValue = 1
                    Else
                        cboStatus.SelectedValue = 0
                    End If

                    ' miRevTaxValue and, when TaxStatus is present, miTaxStatus are set before
                    ' SetUpTax runs. A null TaxStatus sets cboTax to -1 and leaves miTaxStatus
                    ' holding whatever value it had before.
                    miRevTaxValue = Business.SAM.GetRevTaxExemptValue()
                    If mdtSalesSourceCode.Rows(i).Item("TaxStatus") Is DBNull.Value Then
                        cboTax.SelectedValue = -1
                    Else
                        miTaxStatus = CInt(mdtSalesSourceCode.Rows(i).Item("TaxStatus"))
                    End If
                    SetUpTax()

                    If mdtSalesSourceCode.Rows(i).Item("ContactFName") Is DBNull.Value Then
                        txtContactFName.Text = ""
                    Else
                        txtContactFName.Text = CStr(mdtSalesSourceCode.Rows(i).Item("ContactFName"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("ContactLName") Is DBNull.Value Then
                        txtContactLName.Text = ""
                    Else
                        txtContactLName.Text = CStr(mdtSalesSourceCode.Rows(i).Item("ContactLName"))
                    End If

                    If mdtSalesSourceCode.Rows(i).Item("CountryCode") Is DBNull.Value Then
                        txtCountryCode.Text = ""
                    Else
                        txtCountryCode.Text = CStr(mdtSalesSourceCode.Rows(i).Item("CountryCode"))
                    End If


                    If mdtSalesSourceCode.Rows(i).Item("AreaCode") Is DBNull.Value Then
                        txtAreaCode.Text = ""
                    Else
                        txtAreaCode.Text = CStr(mdtSalesSourceCode.Rows(i).Item("AreaCode"))
                    End If


                    If mdtSalesSourceCode.Rows(i).Item("FaxAreaCode") Is DBNull.Value Then
                        txtFaxAreaCode.Text = ""
                    Else
                        txtFaxAreaCode.Text = CStr(mdtSalesSourceCode.Rows(i).Item("FaxAreaCode"))
                    End If


                    If mdtSalesSourceCode.Rows(i).Item("Telephone") Is DBNull.Value Then
                        txtPhone.Text = ""
                    Else
                        ' The phone number is shown as its first iTelephonePart2 characters, a
                        ' dash, and its last iTelephonePart3 characters. With 3 and 4, "5551234"
                        ' becomes "555-1234". RemoveFormatting reverses this with the same
                        ' lengths.
                        txtPhone.Text = Microsoft.VisualBasic.Left(CStr(mdtSalesSourceCode.Rows(i).Item("Telephone")), VM_App.iTelephonePart2) + "-" + Microsoft.VisualBasic.Right(CStr(mdtSalesSourceCode.Rows(i).Item("Telephone")), VM_App.iTelephonePart3)
                    End If


                    If mdtSalesSourceCode.Rows(i).Item("TelExt") Is DBNull.Value Then
                        txtPhoneExt.Text = ""
                    Else
                        txtPhoneExt.Text = CStr(mdtSalesSourceCode.Rows(i).Item("TelExt"))
                    End If

                    If mdtSalesSourceCode.Rows(i).Item("Fax") Is DBNull.Value Then
                        txtFax.Text = ""
                    Else
                        ' The fax is split with the same part lengths as the telephone, so
                        ' RemoveFormatting can turn it back the same way.
                        txtFax.Text = Microsoft.VisualBasic.Left(CStr(mdtSalesSourceCode.Rows(i).Item("Fax")), VM_App.iTelephonePart2) & "-" & Microsoft.VisualBasic.Right(CStr(mdtSalesSourceCode.Rows(i).Item("Fax")), VM_App.iTelephonePart3)
                    End If

                    If mdtSalesSourceCode.Rows(i).Item("FaxExt") Is DBNull.Value Then
                        txtFaxExt.Text = ""
                    Else
                        txtFaxExt.Text = CStr(mdtSalesSourceCode.Rows(i).Item("FaxExt"))
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("Email") Is DBNull.Value Then
                        txtEmail.Text = ""
                    Else
                        txtEmail.Text = CStr(mdtSalesSourceCode.Rows(i).Item("Email"))
                    End If

                    ' When CRS updating is on, the status is forced to active even if SourceActive
                    ' was false. The source therefore always shows as active in that case.
                    If mdtSalesSourceCode.Rows(i).Item("TW_UpdateCRS") = True Then
                        rdoTW_UpdateCRS_Yes.Checked = True
                        If cboStatus.SelectedValue <> 1 Then
                            cboStatus.SelectedValue = 1
                        End If

                    Else
                        rdoTW_UpdateCRS_No.Checked = True
                    End If

                    ' This is read after the CRS override, so it is true for every source with
                    ' TW_UpdateCRS set, whatever SourceActive holds.
                    mblnActiveOrg = (cboStatus.SelectedValue = 1)

                    ' A null phone type selects 0 here, not -1 as the other lookups do.
                    If mdtSalesSourceCode.Rows(i).Item("PhoneTypeID1") IsNot Convert.DBNull Then
                        cboPhoneType1.SelectedValue = CInt(mdtSalesSourceCode.Rows(i).Item("PhoneTypeID1"))
                    Else
                        cboPhoneType1.SelectedValue = 0
                    End If
                    If mdtSalesSourceCode.Rows(i).Item("PhoneTypeID2") IsNot Convert.DBNull Then
                        cboPhoneType2.SelectedValue = CInt(mdtSalesSourceCode.Rows(i).Item("PhoneTypeID2"))
                    Else
                        cboPhoneType2.SelectedValue = 0
                    End If

                    If mdtSalesSourceCode.Rows(i).Item("Remarks") IsNot Convert.DBNull Then
                        txtComments.Text = CStr(mdtSalesSourceCode.Rows(i).Item("Remarks"))
                    Else
                        txtComments.Text = ""

                    End If

                    If mdtSalesSourceCode.Rows(i).Item("TaxNumber") IsNot Convert.DBNull Then
                        txtTaxNumber.Text = CStr(mdtSalesSourceCode.Rows(i).Item("TaxNumber"))
                    Else
                        txtTaxNumber.Text = ""
                    End If

                    If mdtSalesSourceCode.Rows(i).Item("VATNumber") IsNot Convert.DBNull Then
                        txtVATNumber.Text = CStr(mdtSalesSourceCode.Rows(i).Item("VATNumber"))
                    Else
                        txtVATNumber.Text = ""
                    End If
                    ' DocType is matched through the combo's Text rather than SelectedValue. Both
                    ' branches end the loop, which is what stops the scan at the first matching
                    ' row.
                    If mdtSalesSourceCode.Rows(i).Item("DocType") IsNot Convert.DBNull Then
                        cboDocType.Text = CStr(mdtSalesSourceCode.Rows(i).Item("DocType"))
                        Exit For
                    Else
                        cboDocType.SelectedIndex = -1
                        Exit For
                    End If

                End If
            Next

            ' This runs whether or not a row matched. The dirty flag is cleared only after every
            ' control is filled, so the loaded values count as the unchanged state.
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            m_bDirty = False
            SetupSourceControls(m_FormState)

        Catch ex As Exception
            ' After a failure the controls may be only partly filled. The mode, dirty flag and
            ' control setup below the loop are skipped, and the user sees the handler's message.
            ExceptionHandler.CatchError(ex, m_sMsg_0xcd55ed5f_populate_the_form_controls, True)
            MsgBox(ExceptionHandler.Message, , m_sMsg_Can_not_display_company_code)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the first iTelephonePart2 and last iTelephonePart3 characters of the trimmed input,
    ''' dropping whatever lies between them. For example, with 3 and 4, "555-1234" becomes "5551234".
    ''' Empty or all-blank input returns "".
    ''' </summary>
    Private Function RemoveFormatting(ByVal sParam As String) As String
        Dim sReturn As String = ""

        If Len(Trim(sParam)) > 0 Then
            ' Input shorter than the two part lengths combined overlaps rather than shrinks. With
            ' 3 and 4, "12345" gives "123" & "2345" = "1232345". Input longer than the two parts
            ' loses its middle characters.
            sReturn = Microsoft.VisualBasic.Left(Trim(sParam), VM_App.iTelephonePart2) & Microsoft.VisualBasic.Right(Trim(sParam), VM_App.iTelephonePart3)
        End If

        ' Assigning to the function name sets the return value. The function then ends normally,
        ' so an empty sParam returns "".
        RemoveFormatting = sReturn

    End Function

#End Region


End Class
