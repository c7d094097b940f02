' Works out a ticket's total from its POS items, proposes a card authorization amount that adds a
' percentage tip and any extra tip, and opens a card dialog to authorize that amount. Load reads
' the revenue center and items from the injected IPOSService and sets the tip percent before it
' writes the text boxes, because the shared TextChanged handler recomputes the tip and
' authorization amount from those fields. The KeyPress handlers limit the total and extra-tip
' boxes to digits, a point and backspace. OK chooses the EMV or standard card form by processor
' type, keeps the resulting authorization ID and reference, and closes the form.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Cashiering
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.POS

Public Class frmPOS_AuthTicket
    Private Enum CCAuthStatus
        AuthOnly = 1
        AuthReversed = 2
        PreSettle = 3
        Settled = 4
        Voided = 5
        PreAuth = 6
    End Enum

    Private m_sMsg_Amount_to_Auth As String = "The Amount to Authorize includes an additional amount to cover the anticipated tip"

    ''' <summary>
    ''' Only stores the ticket, revenue center and service; all data loading waits for the Load
    ''' event.
    ''' </summary>
    Public Sub New(ByVal ticketID As Integer, ByVal revenueCenterID As Integer, ByRef oPOS As IPOSService)
        Me.InitializeComponent()
        _TicketID = ticketID
        _RevenueCenterID = revenueCenterID
        _oPOS = oPOS
    End Sub

    Private ReadOnly _TicketID As Integer
    Private ReadOnly _RevenueCenterID As Integer
    Private ReadOnly _oPOS As IPOSService
    Private revenueCenter As POS_RevenueCenter
    Private allowCash As Boolean = True
    Private paymentMethods As List(Of POS_PaymentMethod)
    ''' <summary>
    ''' Zero means no authorization is held; it is reset to zero when the card dialog is not
    ''' confirmed.
    ''' </summary>
    Private ccAuthID As Integer = 0



    Private ccReference As String = ""
    ''' <summary>
    ''' Stays 0 unless the revenue center has a tip account code above zero, so no tip is proposed;
    ''' it is a whole-number percent divided by 100 in TextChanged.
    ''' </summary>
    Private tipPercent As Decimal = 0

    Private Sub frmPOS_AuthTicket_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim sales As Decimal = 0
        Dim tax As Decimal = 0
        Dim tip As Decimal = 0
        Dim other As Decimal = 0
        Dim ticketTotal As Decimal = 0

        ' Only the first returned revenue center is used; with none, revenueCenter stays Nothing,
        ' the null-conditional checks below skip tips, and no HouseAcctID is passed to the card
        ' form.
        Dim revenueCenters As List(Of POS_RevenueCenter) = _oPOS.GetRevenueCenters(_RevenueCenterID)
        If revenueCenters IsNot Nothing AndAlso revenueCenters.Count > 0 Then
            revenueCenter = revenueCenters(0)
        End If

        Dim oItems As List(Of POS_Item) = _oPOS.GetItems(_TicketID, 0)

        'SEt values for AuthTicket
        If oItems IsNot Nothing AndAlso oItems.Count > 0 Then
            Dim s As POS_Item
            ' Each non-voided item goes to one bucket at most: items with POS_AcctCodeID set count
            ' as sales, tip-code items as tip, tax codes as tax, and any other item only when its
            ' amount is negative.
            For Each s In oItems
                'Only count items that are not voided 11/7/2017
                If s.Void = False Then
                    'If the Item doesn't have an accounting code - for example - Total Payments - then we don't want to include it in the total.
                    If s.POS_AcctCodeID IsNot Nothing Then
                        sales += s.PostingAmount
                        Continue For
                    End If
                    'If the Accounting Code is a tip, then don't include it
                    If revenueCenter?.TipAcctCodeID IsNot Nothing AndAlso revenueCenter.TipAcctCodeID AndAlso s.AcctCodeID = revenueCenter.TipAcctCodeID Then
                        tip += s.PostingAmount
                        Continue For
                    End If
                    If _oPOS.IsAcctCodeATax(s.AcctCodeID) Then
                        tax += s.PostingAmount
                    ElseIf s.PostingAmount < 0 Then
                        other += s.PostingAmount
                    End If
                End If
            Next
        End If
        ' For example, sales 40.00, tax 3.20, tip 0 and other -5.00 give a total of 38.20.
        ticketTotal = sales + tax + tip + other

        If revenueCenter?.TipAcctCodeID IsNot Nothing Then
            If revenueCenter.TipAcctCodeID > 0 Then
                tipPercent = revenueCenter.TipPercent
            End If
        End If

        ' Setting these two boxes raises TextChanged, which fills txtTip using tipPercent, so
        ' tipPercent must already be set above.
        Me.txtTotal.Text = ticketTotal.ToString("#0.00")
        Me.txtAddlTip.Text = "0.00"
        If ticketTotal > 0 Then
            ' Recomputes the amount from the tip that TextChanged just wrote, rounded to two
            ' places; a zero or negative total gives an authorization amount of 0.00.
            Me.txtAuthAmount.Text = BelroVan.Business.Cashiering.VM_Round(ticketTotal + CDec(Me.txtTip.Text), 2)
        Else
            Me.txtAuthAmount.Text = "0.00"
        End If
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
            Handles pbCancel.Click
        'Return OK to Parent
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, e As EventArgs) _
            Handles pbCancel.MouseLeave
        ' The hover handlers swap the button between translated image variants, the "_G" image on
        ' leave and the "_B" one on enter.
        Me.pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, e As EventArgs) _
            Handles pbCancel.MouseEnter
        Me.pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        ' A blank, non-numeric or non-positive amount makes OK do nothing and leaves the form
        ' open.
        If Me.txtAuthAmount.Text <> "" AndAlso IsNumeric(Me.txtAuthAmount.Text) = True AndAlso CDec(Me.txtAuthAmount.Text) > 0 Then

            ' Both branches set up the card form the same way, in auth-only mode for the typed
            ' amount, and differ only in which form class handles the two listed processor types.
            If CreditCard.CCProcessorType() = CreditCard.CCProcessor.SloansWinDirect Or CreditCard.CCProcessorType() = CreditCard.CCProcessor.EMV_PC Then
                Dim frmcc As New frmFroCC_EMV
                frmcc.Mode = CreditCard.CCFormMode.AuthOnly
                frmcc.CCPayTypeID = CreditCard.CCType.NotACard
                frmcc.TicketID = _TicketID
                If revenueCenter IsNot Nothing Then frmcc.HouseAcctID = revenueCenter.HouseAcctID
                frmcc.ChargeAmount = CDec(Me.txtAuthAmount.Text)

                If frmcc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ccAuthID = frmcc.CCAuthID
                    ' The reference is the last four characters of the card-number box, a dash,
                    ' and the original authorization code.
                    ccReference = Strings.Right(frmcc.txtCCNum.Text, 4) & " - " & frmcc.OrigAuthCode
                    Me.pbOK.Enabled = True
                Else
                    'nothing authorized.  clean up
                    ccAuthID = 0
                    ccReference = ""
                End If
                frmcc.Dispose()
            Else
                Dim frmcc As New frmFroCC
                frmcc.Mode = CreditCard.CCFormMode.AuthOnly
                frmcc.CCPayTypeID = CreditCard.CCType.NotACard
                frmcc.TicketID = _TicketID
                If revenueCenter IsNot Nothing Then frmcc.HouseAcctID = revenueCenter.HouseAcctID
                frmcc.ChargeAmount = CDec(Me.txtAuthAmount.Text)
                If frmcc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ccAuthID = frmcc.CCAuthID
                    ccReference = Strings.Right(frmcc.txtCCNum.Text, 4) & " - " & frmcc.OrigAuthCode
                    Me.pbOK.Enabled = True
                Else
                    'nothing authorized.  clean up
                    ccAuthID = 0
                    ccReference = ""
                End If 'sloans
                frmcc.Dispose()
            End If  'windsdirect
            ' The form closes with OK once the card dialog returns, whatever that dialog's result;
            ' ccAuthID tells whether anything was authorized.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If  'IsNullorEmpty
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, e As EventArgs) _
            Handles pbOK.MouseLeave
        Me.pbOK.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, e As EventArgs) _
            Handles pbOK.MouseEnter
        Me.pbOK.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub txtAddlTip_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtAddlTip.KeyPress
        Dim posDec As Integer = 0

        Select Case e.KeyChar
            Case ChrW(Keys.Back)
                e.Handled = False
            Case "."c
                e.Handled = False
            Case "0"c To "9"c
                ' InStr is 1-based. For "12.50", posDec is 3 and the length of 5 reaches posDec +
                ' 2, so a digit typed with the caret after the point is refused, while digits
                ' before the point are still accepted.
                posDec = InStr(Me.txtAddlTip.Text, ".")
                If posDec > 0 Then
                    'Only allow 2 digits after decimal
                    If (Me.txtAddlTip.Text.Length >= (posDec + 2)) AndAlso (Me.txtAddlTip.SelectionStart >= posDec) Then
                        e.Handled = True
                        Return
                    End If
                End If
                e.Handled = False
            Case Else
                e.Handled = True
        End Select

    End Sub

    Private Sub txtTotal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTotal.KeyPress
        Dim posDec As Integer = 0

        Select Case e.KeyChar
            Case ChrW(Keys.Back)
                e.Handled = False
            Case "."c
                e.Handled = False
            Case "0"c To "9"c
                ' Uses the same two-decimal rule as the extra-tip box: "9.9" (length 3, posDec 2)
                ' still takes a digit after the point, "9.99" does not.
                posDec = InStr(Me.txtTotal.Text, ".")
                If posDec > 0 Then
                    'Only allow 2 digits after decimal
                    If (Me.txtTotal.Text.Length >= (posDec + 2)) AndAlso (Me.txtTotal.SelectionStart >= posDec) Then
                        e.Handled = True
                        Return
                    End If
                End If
                e.Handled = False
            Case Else
                e.Handled = True
        End Select

    End Sub

    Private Sub txtTotal_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTotal.TextChanged, txtAddlTip.TextChanged
        Dim ticketTotal As Decimal = 0
        Dim addlTip As Decimal = 0
        ' A blank, non-numeric or non-positive total leaves ticketTotal at 0 and the tip at 0.00,
        ' so only the extra tip counts.
        If Me.txtTotal.Text <> "" AndAlso IsNumeric(Me.txtTotal.Text) = True AndAlso CDec(Me.txtTotal.Text) > 0 Then
            ticketTotal = CDec(Me.txtTotal.Text)
            ' With a total of 100.00 and tipPercent 18 the tip is 18.00; VM_Round gives two
            ' decimal places.
            Me.txtTip.Text = VM_Round((ticketTotal * tipPercent) / 100, 2).ToString("#0.00")
        Else
            Me.txtTip.Text = "0.00"
        End If

        If Me.txtAddlTip.Text <> "" AndAlso IsNumeric(Me.txtAddlTip.Text) = True AndAlso CDec(Me.txtAddlTip.Text) > 0 Then
            addlTip = CDec(Me.txtAddlTip.Text)
        End If
        ' Continuing that example with an extra tip of 5.00, the authorization amount becomes
        ' 123.00.
        Me.txtAuthAmount.Text = (ticketTotal + CDec(Me.txtTip.Text) + addlTip).ToString("#0.00")


    End Sub
End Class
