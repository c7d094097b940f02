' Lets the user re-enter the card number and expiration date of a stored credit card authorization
' and saves them back. Setting CCAuthID loads the authorization row into mdtCCAuth and shows its
' expiration date. cmdOK_Click then validates both fields and writes the edited row back through
' that same table, so CCAuthID must be set before OK is pressed. The card-number mask switches
' between the AMEX and standard layouts as the user types.
Option Compare Text

Imports BelroVan.Business
Public Class frmFroCCFixNum
    Private mintCCTypeID As Integer
    Public Property CCAuthID() As Integer
        Get
            Return mintCCAuthID
        End Get
        Set(ByVal Value As Integer)
            ' The ID is stored before the lookup, so the getter returns it even when no row is
            ' found.
            mintCCAuthID = Value
            'Load Credit Card Information
            mdtCCAuth = CreditCard.GetCCAuthByCCAuthID(mintCCAuthID)
            If mdtCCAuth IsNot Nothing AndAlso mdtCCAuth.Rows.Count > 0 Then
                With mdtCCAuth.Rows(0)
                    txtExpDate.Text = .Item("ExpDate").ToString
                End With
            End If
        End Set
    End Property

    Private mintCCAuthID As Integer
    ''' <summary>
    ''' Holds the row loaded by the CCAuthID setter; cmdOK_Click edits and saves this same table.
    ''' </summary>
    Private mdtCCAuth As DataTable

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' Each failed check sets focus and throws; the Catch below shows the message and skips
            ' Close, so the dialog stays open.
            If Trim(Me.txtCCNum.Text) <> "" AndAlso CreditCard.IsValidCard(Me.txtCCNum.Text, Me.mintCCTypeID) Then
            Else
                Me.txtCCNum.Focus()
                Throw New Exception("Please enter Valid Credit Card Number!")
            End If
            ' Text must be MMYY: month 02 becomes the 1st of February, plus one month minus one
            ' day gives the last day of February, which must not be before the accounting date.
            If Len(Me.txtExpDate.Text) = 4 AndAlso VM_Date.ParseUS(Mid(Me.txtExpDate.Text, 1, 2) + "/1/" + Mid(Me.txtExpDate.Text, 3, 2)).AddMonths(1).AddDays(-1) >= AccountingTimeStamp.Date Then
            Else
                Me.txtExpDate.Focus()
                Throw New Exception("Please enter Valid Expiration Date!")
            End If
            'Update Credit Card Information
            If mdtCCAuth IsNot Nothing AndAlso mdtCCAuth.Rows.Count > 0 Then
                With mdtCCAuth.Rows(0)
                    ' Only the card number is encrypted; the expiration date and type are stored
                    ' as typed.
                    .Item("CCNum") = Crypto2011.EncryptData(Me.txtCCNum.Text)
                    .Item("ExpDate") = Me.txtExpDate.Text
                    .Item("CreditCardTypeID") = Me.mintCCTypeID
                    SQLServer.UpdateByDataTable(mdtCCAuth, "")
                End With
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' These hover handlers swap between the blue and grey translated button images.
    ''' </summary>
    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        Me.cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        Me.cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        Me.cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        Me.cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub txtCCNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCCNum.TextChanged
        Dim tmpText As String = ""
        With Me.txtCCNum
            ' Numbers starting with 34 or 37 get the AMEX layout.
            If Microsoft.VisualBasic.Left(.Text, 2) = "34" OrElse Microsoft.VisualBasic.Left(.Text, 2) = "37" Then
                'AMEX card
                If Microsoft.VisualBasic.Mid(.Mask, 12, 1) <> "-" Then
                    tmpText = .Text
                    .Mask = "####-######-#####"
                End If
            Else
                If Microsoft.VisualBasic.Mid(.Mask, 12, 1) = "-" Then
                    tmpText = .Text
                    .Mask = "####-####-####-####"
                End If
            End If
            ' tmpText is set only when the mask changed; the captured text is written back over
            ' the whole field so it fits the new layout, and the caret moves to the end.
            If tmpText <> "" Then
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                .SelectedText = tmpText
                .SelectionStart = .Text.Length + 1
            End If
        End With
    End Sub
End Class
