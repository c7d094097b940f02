' Handles field-level events on the city ledger account form: it formats phone and fax entry,
' picks a billing country from the state and postal code, checks e-mail, and opens dialogs for the
' account name, tax exemption and invoice settings. The tax exemption handler reads the first row
' of the CityLedger table in mdsCityLedger into the form's tax fields. It lets frmFroResMulti edit
' them, writes the result back to that row, and then calls SetUpTax so the tax combo follows the
' new status. The invoice buttons build their dialogs through FormsHelper with gCLID as the city
' ledger id, so gCLID must be set before they are clicked.
Option Compare Text

Imports BelroVan.Business
Imports System.Data.SqlClient
Imports System.IO
Imports System.ComponentModel
Imports System.Windows.Forms.ToolTip
Imports BelroVan.Shared.Contracts
Imports Autofac
Imports BelroVan.Container

Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler signatures taking a sender and a CatchCLID_PayEventArgs or SelectSearchIDEventArgs,
    ''' for events that carry those argument types.
    ''' </summary>
    Public Delegate Sub CatchCLID_PayEventHandler(ByVal sender As Object, ByVal e As CatchCLID_PayEventArgs)
    Public Delegate Sub SelectSearchIDEventHandler(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

#Region "DropDown Datasets"
#End Region

#Region "Taxes"
#End Region

#Region "Tel & Fax"
    Private Sub txtTel_ConInf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel_ConInf.KeyUp

        '---------------------------------------------------------------------------
        '   Sub to handle the insertion of the "-" after they enter in the first
        '   three numbers for the telephone number.
        '---------------------------------------------------------------------------

        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then       'VBKeyDelete = 46
            ' This runs after the key has already changed the text. When Backspace or Delete
            ' leaves exactly iTelephonePart2 characters, the dash was just removed, so one more
            ' character is dropped. That keeps the block below from adding the dash straight back:
            ' with 3, deleting from "555-" gives "555" and then "55".
            If Len(Trim(txtTel_ConInf.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtTel_ConInf.Text = Microsoft.VisualBasic.Left(txtTel_ConInf.Text, Len(txtTel_ConInf.Text) - 1)
                'Move the insertion point to the end of the text box.
                txtTel_ConInf.Select(txtTel_ConInf.TextLength, 0)
            End If
        End If

        ' The dash is appended once the trimmed entry reaches iTelephonePart2 characters and all
        ' of them are numeric. The caret then moves after it so typing continues past the dash;
        ' text such as "55a" is left alone.
        If Len(Trim(txtTel_ConInf.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtTel_ConInf.Text)) Then
                txtTel_ConInf.Text = txtTel_ConInf.Text & "-"
                'Move the insertion point to the end of the text box.
                txtTel_ConInf.Select(txtTel_ConInf.Text.Length, 0)
            End If
        End If

    End Sub

    Private Sub txtFax_ConInfKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax_ConInf.KeyUp

        '---------------------------------------------------------------------------
        '   Sub to handle the insertion of the "-" after they enter in the first
        '   three numbers for the fax number.
        '---------------------------------------------------------------------------

        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then       'VBKeyDelete = 46
            ' Same rule as the telephone box: removing the dash also drops the digit before it, so
            ' the dash is not re-added at once.
            If Len(Trim(txtFax_ConInf.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtFax_ConInf.Text = Microsoft.VisualBasic.Left(txtFax_ConInf.Text, Len(txtFax_ConInf.Text) - 1)
                'Move the insertion point to the end of the text box.
                txtFax_ConInf.Select(txtFax_ConInf.TextLength, 0)
            End If
        End If

        ' The dash is appended only when the entry is exactly iTelephonePart2 long and numeric,
        ' with the caret moved after it.
        If Len(Trim(txtFax_ConInf.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtFax_ConInf.Text)) Then
                txtFax_ConInf.Text = txtFax_ConInf.Text & "-"
                'Move the insertion point to the end of the text box.
                txtFax_ConInf.Select(txtFax_ConInf.Text.Length, 0)
            End If
        End If

    End Sub
#End Region

#Region "Address"
    ''' <summary>
    ''' The country is chosen in order. A 7-character billing zip that passes the Canadian check
    ''' wins, then state text that passes the Canadian state check; both set value 31. Otherwise
    ''' value 1 is set only when no country is selected yet (SelectedValue 0 or less), so a country
    ''' already picked is kept. Blank state text changes nothing.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        '---------------------------------------------------------------------------
        '   Sub to handle when cboState is left.  This sub will call to see if they
        '   enter in a state for another country other than the USA and it will
        '   switch the value of the Country cbo automatically for them.
        '---------------------------------------------------------------------------

        If Trim(txtState.Text) <> "" Then
            'First - test for Canadian State and Zip Code
            If txtZip_BilAdd.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZip_BilAdd.Text) Then

                cboCountry_BilAdd.SelectedValue = 31

            ElseIf Utility.IsValidCanadianState(txtState.Text) Then

                cboCountry_BilAdd.SelectedValue = 31
            Else
                'Second - test for other states
                If cboCountry_BilAdd.SelectedValue <= 0 Then

                    cboCountry_BilAdd.SelectedValue = 1

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same country rule as txtState_Leave but reading txtState1; both handlers check the
    ''' billing-address zip and set the billing-address country.
    ''' </summary>
    Private Sub txtState1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState1.Leave
        '---------------------------------------------------------------------------
        '   Sub to handle when cboState is left.  This sub will call to see if they
        '   enter in a state for another country other than the USA and it will
        '   switch the value of the Country cbo automatically for them.
        '---------------------------------------------------------------------------

        If Trim(txtState1.Text) <> "" Then
            'First - test for Canadian State and Zip Code
            If txtZip_BilAdd.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZip_BilAdd.Text) Then

                cboCountry_BilAdd.SelectedValue = 31

            ElseIf Utility.IsValidCanadianState(txtState1.Text) Then

                cboCountry_BilAdd.SelectedValue = 31
            Else
                'Second - test for other states
                If cboCountry_BilAdd.SelectedValue <= 0 Then

                    cboCountry_BilAdd.SelectedValue = 1

                End If

            End If
        End If
    End Sub
#End Region

#Region "Account Name"
    ''' <summary>
    ''' The name combo is hidden and the text box is shown in its place so the account name can be
    ''' typed freely. The Modify button hides itself, and nothing here shows it again.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
        cboAcc_ComName.Visible = False

        txtAcc_ComName.Visible = True
        btnModify.Visible = False
        txtAcc_ComName.Focus()

    End Sub
#End Region

#Region "Tax Exempt"
    Private Sub btnTaxExempt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaxExempt.Click
        Try
            ' The tax fields are loaded from the first CityLedger row. Null exemption amounts and
            ' codes become 0 so the dialog always gets integers; TaxStatus is converted without a
            ' null check.
            miTaxStatus = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("TaxStatus"))
            If Not IsDBNull(mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFixedFee")) Then
                miExemptFixedFee = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFixedFee"))
            Else
                miExemptFixedFee = 0
            End If
            If Not IsDBNull(mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFlatTax")) Then
                miExemptFlatTax = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFlatTax"))
            Else
                miExemptFlatTax = 0
            End If

            If Not IsDBNull(mdsCityLedger.Tables("CityLedger").Rows(0).Item("SalesTaxExemptCodeID")) Then
                mSalesTaxExemptCode = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("SalesTaxExemptCodeID"))
            Else
                mSalesTaxExemptCode = 0
            End If

            If Not IsDBNull(mdsCityLedger.Tables("CityLedger").Rows(0).Item("RevTaxExemptCodeID")) Then
                mRevTaxExemptCode = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("RevTaxExemptCodeID"))
            Else
                mRevTaxExemptCode = 0
            End If

            ' The dialog opens in RevenueTax mode with the exemption reason box and its label
            ' hidden.
            Using frmT As New frmFroResMulti(miTaxStatus, miExemptFixedFee, miExemptFlatTax, mSalesTaxExemptCode, mRevTaxExemptCode, "")
                frmT.Mode = frmFroResMulti.FormMode.RevenueTax
                frmT.txtTaxExemptReason.Visible = False
                frmT.Label28.Visible = False
                If frmT.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    mdsCityLedger.Tables("CityLedger").Rows(0).Item("TaxStatus") = frmT.TaxStatus
                    mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFixedFee") = frmT.ExemptFixedFee
                    mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFlatTax") = frmT.ExemptFlatTax
                    ' A code of 0 or less means no code and is stored as DBNull, the reverse of
                    ' the load step above, which turns DBNull into 0.
                    If frmT.RevTaxExemptCode > 0 Then
                        mdsCityLedger.Tables("CityLedger").Rows(0).Item("RevTaxExemptCodeID") = frmT.RevTaxExemptCode
                    Else
                        mdsCityLedger.Tables("CityLedger").Rows(0).Item("RevTaxExemptCodeID") = System.DBNull.Value
                    End If
                    If frmT.SalesTaxExemptCode > 0 Then
                        mdsCityLedger.Tables("CityLedger").Rows(0).Item("SalesTaxExemptCodeID") = frmT.SalesTaxExemptCode
                    Else
                        mdsCityLedger.Tables("CityLedger").Rows(0).Item("SalesTaxExemptCodeID") = System.DBNull.Value
                    End If

                    ' The form fields are refreshed from the row just written, then SetUpTax moves
                    ' the tax combo to match. On Cancel, the row and fields keep the values loaded
                    ' above.
                    miTaxStatus = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("TaxStatus"))
                    miExemptFixedFee = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFixedFee"))
                    miExemptFlatTax = CInt(mdsCityLedger.Tables("CityLedger").Rows(0).Item("ExemptFlatTax"))
                    mRevTaxExemptCode = frmT.RevTaxExemptCode
                    mSalesTaxExemptCode = frmT.SalesTaxExemptCode
                    SetUpTax()
                    frmT.Dispose()
                End If
            End Using
        Catch x As Exception

        End Try
    End Sub

    ''' <summary>
    ''' miTaxStatus is mapped to the tax combo: 0 selects index 0, a value equal to miRevTaxValue
    ''' selects index 1, and any other value selects index 2. Case 0 is tested first, so it wins
    ''' even if miRevTaxValue is 0. For example, status 5 with miRevTaxValue 5 selects index 1, and
    ''' status 7 selects index 2.
    ''' </summary>
    Private Sub SetUpTax()
        Dim iSel As Integer

        iSel = miTaxStatus

        Select Case iSel
            Case 0
                cboAcc_TaxExe.SelectedIndex = 0
            Case miRevTaxValue
                cboAcc_TaxExe.SelectedIndex = 1
            Case Else
                cboAcc_TaxExe.SelectedIndex = 2
        End Select

    End Sub
#End Region

    Private Sub txtEmail_ConInf_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail_ConInf.Validating

        ' An empty box is accepted without checking the address.
        If CType(sender, TextBox).Text = "" Then
            Return
        End If

        ' Invalid text shows a message and sets Cancel, which holds focus in the box until the
        ' address is corrected or cleared.
        If Not Utility.IsValidEMail(CType(sender, TextBox).Text) Then
            CType(sender, TextBox).Focus()
            MsgBox(m_sMsg_0x12f65c5a_Invalid_Email_Address, MsgBoxStyle.Information)
            e.Cancel = True
        End If

    End Sub

#Region "Digital Invoice"
    Private Sub btnDigitalInvoice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDigitalInvoice.Click
        ' The dialog is resolved through FormsHelper with the named constructor parameter
        ' cityLedgerId set to gCLID.
        Dim newFormForClick = FormsHelper.Create(Of frmAccCLDigitalInvoice)(New NamedParameter("cityLedgerId", gCLID))

        ' The dialog is placed at the screen position of this form's client-area top-left corner.
        newFormForClick.Location = Me.PointToScreen(System.Drawing.Point.Empty)
        newFormForClick.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after it returns.
        newFormForClick.Dispose()
    End Sub

    Private Sub btnInvoiceComm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvoiceComm.Click
        ' Same pattern as the digital invoice button, but without setting Location.
        Dim newFormForClick = FormsHelper.Create(Of frmAccCLInvoiceComm)(New NamedParameter("cityLedgerId", gCLID))
        newFormForClick.ShowDialog(Me)
        newFormForClick.Dispose()
    End Sub

#End Region

End Class
