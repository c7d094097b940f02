' A dialog that checks a received amount against the paid amount and shows the change due. The
' check runs when the received box loses focus and again when OK is pressed. OK returns
' DialogResult.OK only when the received box is empty or the shown change equals received minus
' paid. Pressing Enter moves focus to OK, which raises Leave and runs the check first.
Option Compare Text
Option Strict On
Option Explicit On
Imports BelroVan.Business

Public Class frmFroChange
    Inherits System.Windows.Forms.Form
    Public m_sMsg_0x669a19b3_Please_enter_valid_Received_Amo As String = "Please enter valid Received Amount!"
Public m_sMsg_0x1794a2d1_The_amount_paid_exceeds_the_amo As String = "The amount paid exceeds the amount received"

    Private Sub btnOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MouseEnter
        btnOK.BackgroundImage = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub btnOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MouseLeave
        btnOK.BackgroundImage = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub CalculateChange()
        ' An empty box passes this test. Non-numeric, zero or negative text is cleared and
        ' refocused. OrElse short-circuits, so CDec only runs on numeric text.
        If (txtReceivedAmount.Text <> "" AndAlso (Not (IsNumeric(txtReceivedAmount.Text)) OrElse (CDec(txtReceivedAmount.Text) <= 0))) Then
            MsgBox(m_sMsg_0x669a19b3_Please_enter_valid_Received_Amo)
            txtReceivedAmount.Text = ""
            txtReceivedAmount.Focus()
            Exit Sub
        End If
        If (IsNumeric(txtReceivedAmount.Text) AndAlso IsNumeric(txtPaidAmount.Text)) Then
            ' The received text is rewritten as currency before the subtraction, so the change
            ' comes from the formatted value. For example, received 20 and paid 12.50 gives change
            ' 7.50.
            txtReceivedAmount.Text = Business.Utility.DecimalToCurrency(CDec(txtReceivedAmount.Text))
            Dim iChange As Decimal = (CDec(txtReceivedAmount.Text) - CDec(txtPaidAmount.Text))
            ' Zero change is accepted. When the amount is short, clearing the change box makes the
            ' OK check fail until the amount is corrected.
            If iChange < 0 Then
                MsgBox(m_sMsg_0x1794a2d1_The_amount_paid_exceeds_the_amo)
                txtChangeAmount.Text = ""
                txtReceivedAmount.Focus()
                Exit Sub
            Else
                txtChangeAmount.Text = Business.Utility.DecimalToCurrency(iChange)
            End If
        End If
    End Sub

    Private Sub txtReceivedAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReceivedAmount.Leave
        CalculateChange()
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If (txtReceivedAmount.Text <> "") Then
            ' When the change is empty, non-numeric or out of date, this recalculates instead of
            ' closing, so OK must be pressed again.
            If (txtChangeAmount.Text = "" OrElse Not (IsNumeric(txtChangeAmount.Text)) OrElse (CDec(txtChangeAmount.Text) <> CDec(txtReceivedAmount.Text) - CDec(txtPaidAmount.Text))) Then
                CalculateChange()
                Exit Sub
            End If
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub txtReceivedAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReceivedAmount.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            btnOK.Focus()
        End If
    End Sub

    Private Sub frmFroChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(CType(Me, Form))
    End Sub
End Class
