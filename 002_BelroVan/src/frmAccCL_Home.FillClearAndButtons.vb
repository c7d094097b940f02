' Loads, shows and clears one city-ledger account on this form, and switches the form between
' browsing, adding and cancelling. Picking an account in either the number combo or the name combo
' sets the shared gCLID. FillTextBoxes then loads that account's dataset, and PopulateIntoTxtboxes
' copies each column of the loaded row onto a control chosen by the column's position. The
' clearing routines empty the text boxes and reset the combos, with both country combos defaulting
' to the property's country. mblnAddNew, mblnDirectAdd and mblnInitCombo decide how adding,
' cancelling and combo events behave, and BeOpened and OpenPay hand gCLID to listeners before the
' form closes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports System.Data.SqlClient

Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hooks the shared Utility.ComboKeyDown handler to the KeyDown event of each listed combo;
    ''' every call adds another subscription, so calling it a second time makes the handler run
    ''' twice per key press.
    ''' </summary>
    Private Sub CboDrop()

        AddHandler cboAccNum.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_ComName.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboCountry_CoAdd.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboCountry_BilAdd.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_MemCode.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_Terms.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_RatOve.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_RatPri.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_TaxExe.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboEMailInvoices.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_Status.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAcc_Language.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Puts every combo into an empty or default state, and is called before an account is shown
    ''' and before a new one is entered; the account-number and name combos are cleared here too,
    ''' which is why the selection handlers reselect them after filling.
    ''' </summary>
    Private Sub CleanCboBoxes()

        ' No entry selected, as Windows leaves the account list when its text is set to "" (none of
        ' its entries is blank), so that the account selected next by its value shows its number;
        ' Mono keeps the entry selected and blanks only the text.
        cboAccNum.SelectedIndex = -1
        cboAcc_ComName.Text = ""
        ' IIf evaluates both branches, so the property info is read either way; a DBNull country
        ' gives -1, which selects no entry, and otherwise the property's own country is
        ' preselected.
        cboCountry_CoAdd.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        ' Only the billing-country combo has its data bindings removed before its value is set;
        ' CleanCboBoxesX leaves them in place.
        cboCountry_BilAdd.DataBindings.Clear()
        cboCountry_BilAdd.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))

        cboAcc_MemCode.Text = ""
        cboAcc_Terms.Text = ""
        cboAcc_RatOve.Text = ""
        cboAcc_RatPri.Text = ""
        cboAcc_TaxExe.SelectedIndex = -1
        cboEMailInvoices.Text = ""
        cboAcc_Status.Text = ""
        cboAcc_Language.Text = ""
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        ' Both phone-type combos are reset to fixed values 0 and 1 rather than left unselected.
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1


        'CBN-24799 4.3.2.2
        cboDocType.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Does the same resets as CleanCboBoxes except that the account-number and company-name combos
    ''' and the billing-country bindings are left untouched.
    ''' </summary>
    Private Sub CleanCboBoxesX()

        cboCountry_CoAdd.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboCountry_BilAdd.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))

        cboAcc_MemCode.Text = ""
        cboAcc_Terms.Text = ""
        cboAcc_RatOve.Text = ""
        cboAcc_RatPri.Text = ""
        cboAcc_TaxExe.SelectedIndex = -1
        cboEMailInvoices.Text = ""
        cboAcc_Status.Text = ""
        cboAcc_Language.Text = ""
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1

        'CBN-24799 4.3.2.2
        cboDocType.SelectedIndex = -1

    End Sub

    Private Sub cboAccNum_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAccNum.SelectionChangeCommitted
        ' mblnInitCombo is set while the combos are being filled, so selection events raised
        ' during that filling are ignored.
        If mblnInitCombo = True Then Exit Sub

        ' With no account loaded, choosing the first entry acts like Cancel instead of loading an
        ' account.
        If gCLID = 0 AndAlso Me.cboAccNum.SelectedIndex = 0 Then
            Call btnCancel_Click(sender, e)
        Else
            ' The selected value is the account's ID; FillTextBoxes clears both account combos
            ' through CleanCboBoxes, so both are set back to gCLID afterwards to show the same
            ' account by number and by name.
            gCLID = CInt(Me.cboAccNum.SelectedValue)
            Call FillTextBoxes(gCLID)
            cboAccNum.SelectedValue = gCLID
            cboAcc_ComName.SelectedValue = gCLID
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the account-number handler, so selecting by company name loads the same account and
    ''' keeps both combos in step.
    ''' </summary>
    Private Sub cboAcc_ComName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAcc_ComName.SelectionChangeCommitted
        If mblnInitCombo = True Then Exit Sub

        If gCLID = 0 AndAlso Me.cboAcc_ComName.SelectedIndex = 0 Then
            Call btnCancel_Click(sender, e)
        Else
            gCLID = CInt(Me.cboAcc_ComName.SelectedValue)
            Call FillTextBoxes(gCLID)
            cboAccNum.SelectedValue = gCLID
            cboAcc_ComName.SelectedValue = gCLID
        End If

    End Sub

    ''' <summary>
    ''' Tests gCLID rather than intCLID, so with gCLID at 0 nothing is loaded and the buttons stay
    ''' as they are; callers set gCLID first.
    ''' </summary>
    Private Sub FillTextBoxes(ByVal intCLID As Integer)
        If gCLID <> 0 Then     '*** NTL# 54361
            ' The returned dataset needs a "RevTaxValue" table and a "CityLedger" table holding at
            ' least one row, or the reads below fail.
            mdsCityLedger = Business.CityLedger.dsCLHomeCountry(intCLID)

            ' When RevTaxValue has no rows, miRevTaxValue keeps whatever value the previous
            ' account left in it.
            If mdsCityLedger.Tables("RevTaxValue").Rows.Count > 0 Then
                miRevTaxValue = CInt(mdsCityLedger.Tables("RevTaxValue").Rows(0)("RevTaxExemptValue"))
            End If

            miTaxStatus = CInt(mdsCityLedger.Tables("CityLedger").Rows(0)("TaxStatus"))

            ' The previous view is disposed before a new one is built over this account's
            ' CityLedger table; PopulateIntoTxtboxes reads from dv.
            If dv Is Nothing = False Then
                dv.Dispose()
                dv = Nothing
            End If
            dv = New DataView(mdsCityLedger.Tables("CityLedger"))

            ' After filling, the form is in edit mode: Add is hidden, and Delete, Modify, Save,
            ' Cancel, detail and the invoice buttons become available.
            Call PopulateIntoTxtboxes()
            mblnAddNew = False
            btnAddNew.Visible = False
            btnDelete.Visible = True
            btnModify.Visible = True
            btnSave.Visible = True
            btnCancel.Visible = True
            btnModDet.Visible = True
            cboAcc_ComName.Visible = True
            btnDigitalInvoice.Enabled = True
            btnInvoiceComm.Enabled = True
        End If     '*** NTL# 54361

    End Sub

    ''' <summary>
    ''' Clears every control, then for each row in dv first replaces DBNull values inside the row
    ''' itself and afterwards copies columns onto controls by ordinal. The replacements are written
    ''' back into the DataTable, so later readers of mdsCityLedger see them.
    ''' </summary>
    Private Sub PopulateIntoTxtboxes()
        Call Clean_txtBoxes()
        Call CleanCboBoxes()

        Try
            Dim odrDV As DataRowView
            Dim iRow As Integer
            Dim iColumn3 As Integer

            Dim intCol As Integer

            If dv.Table.Rows.Count < 0 Then Exit Sub

            For Each odrDV In dv

                '*** "Clean" all Nulls            
                For intCol = 0 To 12
                    ' Among the first thirteen columns, a null column 7 (company country) becomes
                    ' -1 so the country combo selects nothing; the others become empty strings.
                    If odrDV.Item(intCol) Is System.DBNull.Value Then
                        If intCol = 7 Then
                            odrDV.Item(intCol) = -1
                        Else
                            odrDV.Item(intCol) = ""
                        End If
                    End If
                Next

                For iColumn3 = 13 To dv.Table.Columns.Count - 1
                    If odrDV.Item(iColumn3) Is System.DBNull.Value Then
                        Select Case iColumn3
                            ' Nulls in numeric or flag columns become 0 and other nulls up to
                            ' column 42 become "". Columns above 42 stay DBNull. For example, a
                            ' null column 31 becomes 0, which compares as False, so the overage
                            ' rates are blanked; a null column 20 becomes 0 and shows as a zero
                            ' currency value.
                            Case 13, 18 To 21, 30 To 36, 41, 42
                                odrDV.Item(iColumn3) = 0
                            Case Is <= 42
                                ' Writing "" into a column of a non-string type can throw; the
                                ' error is swallowed and that column stays DBNull.
                                Try
                                    odrDV.Item(iColumn3) = ""
                                Catch ex As Exception

                                End Try
                        End Select
                    End If

                Next

                ' iRow holds a column index, not a row; columns 0, 43, 46, 49 and 50 are read by
                ' no case and go to no control.
                For iRow = 0 To dv.Table.Columns.Count - 1

                    Select Case iRow

                        Case 1
                            txtAccNum.Text = odrDV.Item(iRow)

                        Case 2
                            txtAcc_ComName.Text = odrDV.Item(iRow)

                        Case 3
                            txtAdd1_ComAdd.Text = odrDV.Item(iRow)

                        Case 4
                            txtAdd2_ComAdd.Text = odrDV.Item(iRow)

                        Case 5
                            txtCity_ComAdd.Text = odrDV.Item(iRow)

                        Case 6
                            txtState.Text = odrDV.Item(iRow)

                        Case 7
                            cboCountry_CoAdd.SelectedValue = odrDV.Item(iRow)

                        Case 8
                            txtZip_ComAdd.Text = odrDV.Item(iRow)

                        Case 9
                            txtAdd1_BilAdd.Text = odrDV.Item(iRow)

                        Case 10
                            txtAdd2_BilAdd.Text = odrDV.Item(iRow)

                        Case 11
                            txtCity_BilAdd.Text = odrDV.Item(iRow)

                        Case 12
                            txtState1.Text = odrDV.Item(iRow)

                        Case 13
                            cboCountry_BilAdd.SelectedValue = odrDV.Item(iRow)

                        Case 14
                            txtZip_BilAdd.Text = odrDV.Item(iRow)

                        Case 15
                            txtFName_ConInf.Text = odrDV.Item(iRow)

                        Case 16
                            txtLName_ConInf.Text = odrDV.Item(iRow)

                        Case 17
                            cboAcc_Terms.SelectedValue = odrDV.Item(iRow)

                        Case 18
                            txtDiscount_CreInf.Text = odrDV.Item(iRow)

                        Case 19
                            txtDays_CreInf.Text = odrDV.Item(iRow)

                        Case 20
                            ' FormatCurrency's two TriState.True arguments ask for a leading zero
                            ' and parentheses for negatives, so -5 shows as a bracketed amount in
                            ' the current culture's currency format.
                            txtCreLim_CreInf.Text = FormatCurrency(odrDV.Item(iRow), , , TriState.True, TriState.True)
                        Case 21

                            ' A member code of 0, which is also what a null became above, leaves
                            ' the combo with no selection.
                            If IsDBNull(odrDV.Item(iRow)) = True OrElse odrDV.Item(iRow) = 0 Then
                                cboAcc_MemCode.SelectedIndex = -1
                            Else
                                cboAcc_MemCode.SelectedValue = odrDV.Item(iRow)
                            End If

                        Case 22
                            txtCountry_ConInf.Text = odrDV.Item(iRow)
                            txtFaxCountry_ConInf.Text = odrDV.Item(iRow)

                        Case 23
                            txtArea_ConInf.Text = odrDV.Item(iRow)

                        Case 24
                            If IsDBNull(odrDV.Item(iRow)) = True Then
                                txtTel_ConInf.Text = ""
                            Else
                                ' The stored number is split after iTelephonePart2 characters;
                                ' with a value of 3, "5551234" shows as "555-1234".
                                txtTel_ConInf.Text = Strings.Left(odrDV.Item(iRow), Globals.VM_App.iTelephonePart2) & "-" & Mid(odrDV.Item(iRow), Globals.VM_App.iTelephonePart2 + 1)
                            End If

                        Case 25
                            txtPhoExt_ConInf.Text = odrDV.Item(iRow)

                        Case 26
                            txtFaxArea_ConInf.Text = odrDV.Item(iRow)

                        Case 27
                            ' The fax number is split the same way but with no DBNull test, which
                            ' relies on the null cleanup above having turned it into "".
                            txtFax_ConInf.Text = Strings.Left(odrDV.Item(iRow), Globals.VM_App.iTelephonePart2) & "-" & Mid(odrDV.Item(iRow), Globals.VM_App.iTelephonePart2 + 1)

                        Case 28
                            txtFaxExt_ConInf.Text = odrDV.Item(iRow)

                        Case 29
                            txtEmail_ConInf.Text = odrDV.Item(iRow)

                        Case 30
                            ' Exactly one of the two radio buttons ends up checked, depending on
                            ' column 30.
                            If odrDV.Item(iRow) = True Then
                                RadioButton1.Checked = True
                                RadioButton2.Checked = False
                            Else
                                RadioButton1.Checked = False
                                RadioButton2.Checked = True
                            End If

                        Case 31
                            If odrDV.Item(iRow) = True Then
                                cboAcc_RatOve.Text = m_sMsg_0x00005f23_Yes
                            Else
                                cboAcc_RatOve.Text = m_sMsg_0x0000048f_No
                            End If

                        Case 32
                            ' Both overage rates depend on the column 31 flag rather than on their
                            ' own values: when overage is off they show blank, otherwise they show
                            ' as currency.
                            If odrDV.Item(31) = False Then
                                txtOveRatWkEnd.Text = ""
                            Else
                                txtOveRatWkEnd.Text = FormatCurrency(odrDV.Item(iRow), , , TriState.True, TriState.True)
                            End If

                        Case 33
                            If odrDV.Item(31) = False Then
                                txtOveRatWkDay.Text = ""
                            Else
                                txtOveRatWkDay.Text = FormatCurrency(odrDV.Item(iRow), , , TriState.True, TriState.True)
                            End If

                        Case 34
                            If odrDV.Item(iRow) = True Then
                                cboAcc_RatPri.Text = m_sMsg_0x00005f23_Yes
                            Else
                                cboAcc_RatPri.Text = m_sMsg_0x0000048f_No
                            End If

                        Case 35
                            ' Column 35's own value is never read here; SetUpTax is called at this
                            ' point in the column order instead.
                            Call SetUpTax()

                        Case 36
                            If odrDV.Item(iRow) = True Then
                                cboAcc_Status.Text = m_sMsg_0x04742e05_Active
                            Else
                                cboAcc_Status.Text = m_sMsg_0xf8742e01_Inactive
                            End If

                        Case 37
                            txtAllowtoBk1.Text = odrDV.Item(iRow)

                        Case 38
                            txtAllowToBk2.Text = odrDV.Item(iRow)

                        Case 39
                            txtAllowToBk3.Text = odrDV.Item(iRow)

                        Case 40
                            txtComments.Text = odrDV.Item(iRow)

                        Case 41
                            If odrDV.Item(iRow) = True Then
                                cboEMailInvoices.Text = m_sMsg_0x00005f23_Yes

                            Else
                                cboEMailInvoices.Text = m_sMsg_0x0000048f_No

                            End If
                        Case 42
                            ' A null, zero or negative language gives value 0.
                            If Not IsDBNull(odrDV.Item(iRow)) AndAlso CInt(odrDV.Item(iRow)) > 0 Then
                                cboAcc_Language.SelectedValue = odrDV.Item(iRow)
                            Else
                                cboAcc_Language.SelectedValue = 0  ' since English isn't a choice
                            End If


                        Case 44
                            ' Columns from 43 on keep their nulls, so CInt on a null phone type
                            ' throws and ends the fill through the outer Catch.
                            cboPhoneType1.SelectedValue = CInt(odrDV.Item(iRow))
                        Case 45
                            cboPhoneType2.SelectedValue = CInt(odrDV.Item(iRow))
                        Case 47
                            ' Or evaluates both tests; TryCast returns Nothing for a non-string
                            ' value, so blank, whitespace, null or non-string values all show as
                            ' empty.
                            txtTaxNumber.Text = If(String.IsNullOrWhiteSpace(TryCast(odrDV.Item(iRow), String)) Or IsDBNull(odrDV.Item(iRow)), String.Empty, odrDV.Item(iRow))
                        Case 48
                            txtVATNumber.Text = If(String.IsNullOrWhiteSpace(TryCast(odrDV.Item(iRow), String)) Or IsDBNull(odrDV.Item(iRow)), String.Empty, odrDV.Item(iRow))
                        'CBN-23435 4.3.2.1
                        Case 51
                            ' Columns 51 and 53 are assigned straight to Checked, so each must
                            ' hold a value that converts to Boolean.
                            cboxEndMonth.Checked = odrDV.Item(iRow)

                        Case 52
                            cboDocType.Text = If(String.IsNullOrWhiteSpace(TryCast(odrDV.Item(iRow), String)) Or IsDBNull(odrDV.Item(iRow)),
                                     String.Empty,
                                     odrDV.Item(iRow))
                        Case 53
                            chkSplitPayment.Checked = odrDV.Item(iRow)

                    End Select

                Next

            Next

        Catch ex As Exception
            ' Any failure shows its message and stops the fill; controls not reached stay as they
            ' were cleared at the start.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Empties every account text box in one pass, then unticks the two check boxes; together with
    ''' CleanCboBoxes this leaves the form blank before a fill or an add.
    ''' </summary>
    Public Sub Clean_txtBoxes()

        Array.ForEach(New System.Windows.Forms.TextBox() {txtAccNum, txtAcc_ComName, txtAdd1_ComAdd, txtAdd2_ComAdd, txtCity_ComAdd, txtZip_ComAdd, txtState,
                                                          txtAdd1_BilAdd, txtAdd2_BilAdd, txtCity_BilAdd, txtState1, txtZip_BilAdd,
                                                          txtDiscount_CreInf, txtDays_CreInf, txtCreLim_CreInf,
                                                          txtFName_ConInf, txtLName_ConInf, txtCountry_ConInf, txtArea_ConInf, txtTel_ConInf, txtPhoExt_ConInf,
                                                          txtFaxCountry_ConInf, txtFaxArea_ConInf, txtFax_ConInf, txtFaxExt_ConInf, txtEmail_ConInf,
                                                          txtOveRatWkDay, txtOveRatWkEnd, txtAllowtoBk1, txtAllowToBk2, txtAllowToBk3, txtComments,
                                                          txtTaxNumber, txtVATNumber}, _
                  Sub(box) box.Text = System.String.Empty)

        cboxEndMonth.Checked = False
        'CBN-27790: Add clearing condition
        chkSplitPayment.Checked = False
    End Sub

    ''' <summary>
    ''' Resets the combos like CleanCboBoxes, but a DBNull property country gives 0 instead of -1,
    ''' cboCountry_CoAddr is reset too, and the account-number combo, the e-mail-invoice combo and
    ''' the radio buttons are left as they are.
    ''' </summary>
    Public Sub Clean_Cbos()

        cboAcc_ComName.Text = ""
        cboAcc_MemCode.Text = ""
        cboAcc_RatOve.Text = ""
        cboAcc_RatPri.Text = ""
        cboAcc_Status.Text = ""
        cboAcc_TaxExe.SelectedIndex = -1
        cboAcc_Terms.Text = ""
        cboCountry_BilAdd.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, 0, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        'CBN-4025 4.3.2.0
        cboCountry_CoAdd.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, 0, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboCountry_CoAddr.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, 0, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboAcc_Language.SelectedValue = 0

        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1
        cboDocType.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Raises the selection event with the current gCLID before closing, so listeners receive the
    ''' ID while the form still exists; the e argument is not used.
    ''' </summary>
    Public Sub BeOpened(ByVal e As EventArgs)
        Dim args As SelectSearchIDEventArgs = New SelectSearchIDEventArgs()
        args.CLID = gCLID
        SelectSearchRaiseEvent(args)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same pattern as BeOpened, but it raises the payment event so the listener receives gCLID.
    ''' </summary>
    Public Sub OpenPay(ByVal e As EventArgs)
        Dim args As CatchCLID_PayEventArgs = New CatchCLID_PayEventArgs()
        args.CLID = gCLID
        CatchCLID_PayRaiseEvent(args)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reruns the Load handler to rebuild the form, then either returns to the empty state or
    ''' reselects gCLID and calls the commit handler directly, because setting SelectedValue in code
    ''' does not raise SelectionChangeCommitted.
    ''' </summary>
    Public Sub ResetHome()
        Me.frmAccCL_Home_Load(New Object, New EventArgs)
        If gCLID = 0 Then
            Me.btnCancel_Click(New Object, New EventArgs)
        Else
            Me.cboAccNum.SelectedValue = gCLID
            Me.cboAccNum_SelectionChangeCommitted(New Object, New EventArgs)
        End If
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Hovering swaps in the normal translated image, and leaving restores the "_g" variant; the
    ''' same pairing is used for the Cancel and Save buttons below.
    ''' </summary>
    Private Sub btnModDet_MouseEnter(sender As Object, e As EventArgs) Handles btnModDet.MouseEnter

        btnModDet.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "btnModDetail")

    End Sub

    Private Sub btnModDet_MouseLeave(sender As Object, e As EventArgs) Handles btnModDet.MouseLeave

        btnModDet.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "btnModDetail_g")

    End Sub

    Private Sub btnModDet_Click(sender As Object, e As EventArgs) Handles btnModDet.Click

        ' The detail form works on the account in gCLID, passed through mCLID.
        Dim frmAccModDetail As frmAccModDetail
        frmAccModDetail = New BelroVan.frmAccModDetail

        frmAccModDetail.mCLID = gCLID
        frmAccModDetail.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        frmAccModDetail.Dispose()


    End Sub

    Private Sub btnCance_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter

        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")

    End Sub

    Private Sub btnCance_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave

        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")

    End Sub

    Private Sub btnSave_MouseEnter(sender As Object, e As EventArgs) Handles btnSave.MouseEnter

        btnSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")

    End Sub

    Private Sub btnSave_MouseLeave(sender As Object, e As EventArgs) Handles btnSave.MouseLeave

        btnSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")

    End Sub

    ''' <summary>
    ''' Switches to entry of a new account: the account combos are swapped for free-text boxes,
    ''' mblnAddNew is set so saving knows a new record is meant, and only Save and Cancel stay
    ''' visible.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click

        Call Clean_txtBoxes()
        Call CleanCboBoxes()

        cboAccNum.Visible = False
        cboAcc_ComName.Visible = False
        txtAccNum.Visible = True
        txtAcc_ComName.Visible = True

        mblnAddNew = True

        btnAddNew.Visible = False
        btnDelete.Visible = False
        btnModify.Visible = False

        btnSave.Visible = True
        btnCancel.Visible = True
        btnModDet.Visible = False
        txtAccNum.Focus()

        ' The invoice buttons are disabled because no saved account exists yet for them to act on.
        btnDigitalInvoice.Enabled = False
        btnInvoiceComm.Enabled = False

    End Sub

    ''' <summary>
    ''' Also called from the combo handlers and from ResetHome, which pass their own sender and
    ''' arguments.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' When the form was opened for a direct add, Cancel ends the dialog with a Cancel result;
        ' otherwise it clears the fields and reruns Load to return to browsing.
        If mblnDirectAdd = False Then

            Call Clean_txtBoxes()
            Call CleanCboBoxes()

            Call frmAccCL_Home_Load(sender, e)

            btnDigitalInvoice.Enabled = False
            btnInvoiceComm.Enabled = False

        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

End Class
