' Shows a dialog for choosing one earlier credit card authorization from a list of payments, and
' hands its auth ID, auth code and account number back to the caller. The constructor takes the
' payments and an optional card type filter. Load fills the combo with the non-payment entries
' that match that filter, or cancels at once if none match. OK copies the chosen entry into the
' public properties and closes with DialogResult.OK. Cancel clears them and closes with Cancel.
Option Compare Text

Imports System
Imports BelroVan.Business
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Collections
Imports System.Windows.Forms
Imports ChilkatDotNet4
Imports BelroVan.Business.Globals.DatabaseManager
Imports BelroVan.Shared.Contracts.Models.POS

Public Class frmPOS_PickAuth

#Region " Declarations"
    ''' <summary>
    ''' The caller reads these three properties after the dialog closes; zero and empty strings mean
    ''' nothing was chosen.
    ''' </summary>
    Public Property CCAuthID As Integer = 0
    Public Property AuthCode As String = ""
    Public Property CCNum As String = ""

    Public m_sMsg_No_Auths_Found As String = "No Authorizations Found!"

#End Region

    Private ReadOnly _payments As List(Of POS_Payment)
    Private ReadOnly _creditCardTypeID As Integer = 0


    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        CCAuthID = 0
        AuthCode = ""
        CCNum = ""
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        ' This only acts when a listed entry with a positive ID is selected; otherwise the click
        ' does nothing and the form stays open.
        If cboAuthorizations.SelectedIndex >= 0 AndAlso DirectCast(cboAuthorizations.SelectedItem, ComboArray).ID > 0 Then
            For Each payment In _payments
                ' The selected ValueMember holds the auth ID. The first matching payment wins, so
                ' if two payments share an ID, the earlier one in the list is returned.
                If payment.CCAuthID = cboAuthorizations.SelectedValue Then
                    CCAuthID = payment.CCAuthID.Value
                    AuthCode = payment.AuthCode
                    CCNum = payment.AccountNumber
                    Exit For
                End If
            Next
            ' If no payment matched, the dialog stays open.
            If CCAuthID > 0 Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        ' The highlighted image appears only when OK would actually accept the selection.
        If cboAuthorizations.SelectedIndex >= 0 AndAlso DirectCast(cboAuthorizations.SelectedItem, ComboArray).ID > 0 Then
            Me.pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
        End If
    End Sub

    Public Sub New(payments As List(Of POS_Payment), Optional creditCardTypeID As Integer = 0)
        Me.InitializeComponent()
        _payments = payments
        _creditCardTypeID = creditCardTypeID
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Dim arrAuthorizations As New ArrayList

    Private Sub frmPOS_GetAuth_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        arrAuthorizations.Clear()

        For Each payment In _payments
            If Not payment.IsPayment Then
                ' A card type of zero lists every authorization; any other value keeps only
                ' entries of that card type.
                If (_creditCardTypeID <> 0 AndAlso (_creditCardTypeID = payment.CreditCardTypeID)) OrElse _creditCardTypeID = 0 Then
                    ' Inserting at index 0 shows the entries in reverse order. For example, an
                    ' account ending 1234 with an amount of 1500 shows as "1234 - 1,500.00 - "
                    ' followed by the holder name.
                    arrAuthorizations.Insert(0, New ComboArray(Microsoft.VisualBasic.Right(payment.AccountNumber, 4) & " - " & payment.PaymentAmount.ToString("#,##0.00").PadLeft(10).Trim & " - " & payment.CardHolderName, payment.CCAuthID.Value))
                End If
            End If
        Next

        If arrAuthorizations.Count > 0 Then
            cboAuthorizations.DataSource = arrAuthorizations
            cboAuthorizations.DisplayMember = "Description"
            cboAuthorizations.ValueMember = "ID"
        Else
            MsgBox(m_sMsg_No_Auths_Found)
            ' With nothing to pick, this reuses the cancel handler, so the properties are cleared
            ' and the result is Cancel.
            pbCancel_Click(sender, e)
        End If
    End Sub

End Class
