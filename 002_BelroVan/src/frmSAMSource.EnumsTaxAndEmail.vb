' Holds the form's mode and delete-result enums, tax-exemption editing and e-mail validation. A
' tax-exempt click copies the tax columns of the current source code's row in mdtSalesSourceCode
' into the mi fields and passes them to frmFroResMulti. If the dialog is accepted, the values are
' written back into that row and SetUpTax refreshes cboTax from miTaxStatus. Text comparison makes
' string tests here case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports System.ComponentModel

Partial Public Class frmSAMSource
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members count up from 0, so INSERT is 3, New_DataMode shares that 3, and INACTIVE takes the
    ''' next value, 4.
    ''' </summary>
    Private Enum eFormMode
        BROWSE_NO_SOURCE_SELECTED
        BROWSE_SOURCE_SELECTED
        UPDATE_SOURCE_SELECTED
        INSERT
        'the new/delete icon's name for the new-record (INSERT) state
        New_DataMode = INSERT
        'compared in UpdateSaveCancelButtons; nothing in this form sets it
        INACTIVE
    End Enum

    Private Enum eDeleteResult
        DELETED
        CANCELED
        UNKNOWN_ERROR
    End Enum

    Private Sub btnTaxExempt_Click(sender As Object, e As EventArgs) Handles btnTaxExempt.Click
        Try
            ' The loop does not stop at the first match, so each row whose SourceCodeID equals
            ' mSourceCodeID gets its own dialog.
            For i = 0 To mdtSalesSourceCode.Rows.Count - 1
                If CInt(mdtSalesSourceCode.Rows(i).Item("SourceCodeID")) = mSourceCodeID Then
                    ' A DBNull column becomes 0, so the dialog always receives numbers.
                    If IsDBNull(mdtSalesSourceCode.Rows(i).Item("TaxStatus")) Then
                        miTaxStatus = 0
                    Else
                        miTaxStatus = mdtSalesSourceCode.Rows(i).Item("TaxStatus")
                    End If

                    If Not IsDBNull(mdtSalesSourceCode.Rows(i).Item("ExemptFixedFee")) Then
                        miExemptFixedFee = mdtSalesSourceCode.Rows(i).Item("ExemptFixedFee")
                    Else
                        miExemptFixedFee = 0
                    End If

                    If Not IsDBNull(mdtSalesSourceCode.Rows(i).Item("ExemptFlatTax")) Then
                        miExemptFlatTax = mdtSalesSourceCode.Rows(i).Item("ExemptFlatTax")
                    Else
                        miExemptFlatTax = 0
                    End If

                    If Not IsDBNull(mdtSalesSourceCode.Rows(i).Item("SalesTaxExemptCodeID")) Then
                        miSalesTaxExemptCode = mdtSalesSourceCode.Rows(i).Item("SalesTaxExemptCodeID")
                    Else
                        miSalesTaxExemptCode = 0
                    End If

                    If Not IsDBNull(mdtSalesSourceCode.Rows(i).Item("RevTaxExemptCodeID")) Then
                        miRevTaxExemptCode = mdtSalesSourceCode.Rows(i).Item("RevTaxExemptCodeID")
                    Else
                        miRevTaxExemptCode = 0
                    End If

                    Dim dlg As New frmFroResMulti(miTaxStatus, miExemptFixedFee, miExemptFlatTax, miSalesTaxExemptCode, miRevTaxExemptCode, "")
                    ' The dialog opens in mode 2 with an empty reason, and the reason box and its
                    ' label are hidden.
                    dlg.Mode = 2
                    dlg.txtTaxExemptReason.Visible = False
                    dlg.Label28.Visible = False
                    ' On cancel the row is untouched, but the mi fields keep the values just read
                    ' from it, with nulls turned into 0.
                    If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        miTaxStatus = dlg.TaxStatus
                        miExemptFixedFee = dlg.ExemptFixedFee
                        miExemptFlatTax = dlg.ExemptFlatTax
                        miRevTaxExemptCode = dlg.RevTaxExemptCode
                        miSalesTaxExemptCode = dlg.SalesTaxExemptCode

                        ' Only the in-memory DataTable row changes here.
                        mdtSalesSourceCode.Rows(i).Item("TaxStatus") = miTaxStatus
                        mdtSalesSourceCode.Rows(i).Item("ExemptFixedFee") = miExemptFixedFee
                        mdtSalesSourceCode.Rows(i).Item("ExemptFlatTax") = miExemptFlatTax
                        mdtSalesSourceCode.Rows(i).Item("RevTaxExemptCodeID") = miRevTaxExemptCode
                        mdtSalesSourceCode.Rows(i).Item("SalesTaxExemptCodeID") = miSalesTaxExemptCode

                        SetUpTax()
                    End If
                    dlg.Dispose()

                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Cases are tried in order, so a status of 0 gives index 0 even if miRevTaxValue is 0. A
    ''' status equal to miRevTaxValue gives index 1, and any other value gives index 2.
    ''' </summary>
    Private Sub SetUpTax()
        Select Case miTaxStatus
            Case 0
                cboTax.SelectedIndex = 0
            Case miRevTaxValue
                cboTax.SelectedIndex = 1
            Case Else
                cboTax.SelectedIndex = 2
        End Select
    End Sub

    ''' <summary>
    ''' Empty text passes. Any other text that fails Utility.IsValidEMail puts focus back on the
    ''' box, shows the message and sets e.Cancel, so focus cannot leave until the text is fixed or
    ''' cleared.
    ''' </summary>
    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating

        If CType(sender, TextBox).Text <> "" Then
            If Not Utility.IsValidEMail(CType(sender, TextBox).Text) Then
                CType(sender, TextBox).Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
            End If
        End If
    End Sub

End Class
