' Load styles the grid and calls LoadPayments, which binds the "CLPayment" table from
' CityLedger.GetCLPayments(gCLID) to grdPay, so gCLID must hold the account before the form loads.
' VoidPayment_Pre checks that a payment row is selected, runs VoidPayment on it and then reloads,
' so the grid shows the payment gone and the new unapplied totals. VoidPayment reads its IDs and
' amounts from the grid row itself. The public m_sMsg_ fields hold the column captions and
' prompts.
Imports BelroVan.Business

''' <summary>
''' The payments received on the city ledger account gCLID, with what is still unapplied.
''' VoidPayment_Pre (the side menu's unapply button) voids the selected payment: its
''' distributions and the payment are removed, its cashier log entry voided and a card
''' authorisation reversed, as the payment screen does.
''' </summary>
Public Class frmAccCLAcc_PayLisHis

    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_REFERENCE As String = "REFERENCE"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_UNAPPLIED As String = "UNAPPLIED"
    Public m_sMsg_Please_Select_a_Payment_to_void_first As String = "Please Select a Payment to void first"
    Public m_sMsg_This_Payment_has_been_partially_distributed As String = "This Payment has been partially distributed"
    Public m_sMsg_Continue_with_Void As String = "Continue with Void?"
    Public m_sMsg_Void_Payment As String = "Void Payment"
    Public m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments As String = "Cannot Void Settled Credit or Debit Card Payments"

    Private mdtPay As DataTable

    Private Sub frmAccCLAcc_PayLisHis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        grdPay.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdPay.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdPay.BackColor = Utility.GridBkgrColor
        grdPay.ForeColor = Utility.GridTextColor
        LoadPayments()
    End Sub

    Private Sub LoadPayments()
        Dim ds As DataSet = CityLedger.GetCLPayments(gCLID)
        ' The account number and company come from the last table of the same dataset; if that
        ' table has no rows the label is blank.
        Dim dtAcct As DataTable = ds.Tables(ds.Tables.Count - 1)
        lblAccount.Text = If(dtAcct.Rows.Count > 0, dtAcct.Rows(0)("CLAcct") & "  " & dtAcct.Rows(0)("Company"), "")
        mdtPay = ds.Tables("CLPayment")
        grdPay.DataSource = mdtPay
        ' Every column is hidden first, so only the four shown by ShowCol are visible; CLPaymentID
        ' and CashTransLogID stay bound but hidden, and VoidPayment reads them from the grid.
        For Each col As C1.Win.C1FlexGrid.Column In grdPay.Cols
            col.Visible = False
        Next
        ShowCol("PaymentDate", m_sMsg_DATE, 110, Globals.VM_Date.VM_DateInfo.dtShortFormat)
        ShowCol("AccountInfo", m_sMsg_REFERENCE, 260, "")
        ShowCol("PaymentAmount", m_sMsg_AMOUNT, 110, "C")
        ShowCol("Remaining", m_sMsg_UNAPPLIED, 110, "C")
    End Sub

    Private Sub ShowCol(ByVal sName As String, ByVal sCaption As String, ByVal iWidth As Integer, ByVal sFormat As String)
        With grdPay.Cols(sName)
            .Visible = True
            .Caption = sCaption
            .Width = iWidth
            ' An empty format keeps the column's existing format.
            If sFormat <> "" Then .Format = sFormat
        End With
    End Sub

    Public Sub VoidPayment_Pre()
        ' Rows below Rows.Fixed are header rows, so with one fixed row a Row of 0 or -1 means no
        ' payment is selected.
        If grdPay.Row < grdPay.Rows.Fixed Then
            MsgBox(m_sMsg_Please_Select_a_Payment_to_void_first)
            Exit Sub
        End If
        Call VoidPayment(grdPay.Row)
        Call LoadPayments()
    End Sub

    Private Sub VoidPayment(ByVal iRow As Integer)
        Dim decAmount As Decimal = CDec(grdPay.Item(iRow, "PaymentAmount"))
        Dim decUnapplied As Decimal = CDec(grdPay.Item(iRow, "Remaining"))
        Dim iPaymentID As Integer = CInt(grdPay.Item(iRow, "CLPaymentID"))
        ' A DBNull cash log ID becomes 0, which skips both the card lookup and the log void below.
        Dim iTransLogID As Integer = CInt(If(IsDBNull(grdPay.Item(iRow, "CashTransLogID")), 0, grdPay.Item(iRow, "CashTransLogID")))
        Dim iCCAuthID As Integer = 0

        ' A difference means part of the payment is already distributed; for example, 100 paid
        ' with 40 remaining asks for confirmation before voiding.
        If decUnapplied <> decAmount Then
            If MsgBox(m_sMsg_This_Payment_has_been_partially_distributed & vbNewLine & m_sMsg_Continue_with_Void, MsgBoxStyle.YesNo, m_sMsg_Void_Payment) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If iTransLogID <> 0 Then
            Dim dtCCAuth As DataTable = CreditCard.GetCCAuthByTransLogID(iTransLogID)
            ' Only the first authorisation found for the log entry is checked and reversed.
            If dtCCAuth.Rows.Count > 0 Then
                iCCAuthID = CInt(dtCCAuth.Rows(0)("CCAuthID"))
                If CreditCard.IsSettled(iCCAuthID) Then
                    MsgBox(m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments)
                    Exit Sub
                End If
            End If
        End If

        CityLedger.DelDistribution(iPaymentID)
        CityLedger.DelPayment(iPaymentID)
        If iTransLogID <> 0 Then Cashiering.VoidTransLog(iTransLogID, Utility.AccountingTimeStamp, Globals.VM_EmpLogIn.EmployeeID, "")
        If iCCAuthID <> 0 Then CreditCard.UpdateCCAuthStatus(iCCAuthID, CreditCard.CCAuthStatus.Reversed, iTransLogID, False)
        ' The row is still read from the grid here because the reload happens only after
        ' VoidPayment returns.
        CityLedger.AddModDetail(gCLID, m_sMsg_Void_Payment, CStr(grdPay.Item(iRow, "AccountInfo") & ""), Format(decAmount, "C"), Utility.ServerTimeStamp, Globals.VM_EmpLogIn.EmployeeID)
    End Sub

End Class
