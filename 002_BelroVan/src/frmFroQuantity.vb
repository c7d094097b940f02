' Asks for a quantity and a per-unit amount, multiplies them into a total, and closes with OK only
' when that total is a positive number. CalculateTotal is the shared check: typing a quantity and
' leaving the amount field both run it, and it blanks any empty, non-numeric or negative field it
' meets. The picture buttons swap translated images on hover and set DialogResult for the caller.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroQuantity
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub frmFroChange_Load(
            sender As Object,
            e As EventArgs
        ) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        txtQuantity.Focus()
        txtQuantity.Select()
    End Sub

    ''' <summary>
    ''' Blanks the total first, so every early exit leaves txtTotal empty and OK will refuse.
    ''' Quantity is checked before amount, so a bad quantity leaves a bad amount untouched. Example:
    ''' quantity 3 and amount 2.5 give a total of 7.5, passed through DecimalToCurrency.
    ''' </summary>
    Private Sub CalculateTotal()
        txtTotal.Text = ""
        If txtQuantity.Text <> "" Then
            If IsNumeric(txtQuantity.Text) Then
                If CDec(txtQuantity.Text) < 0 Then
                    ' Clearing the quantity raises TextChanged, but that handler ignores empty
                    ' text, so this does not loop.
                    txtQuantity.Text = ""
                    Exit Sub
                End If
            Else
                txtQuantity.Text = ""
                Exit Sub
            End If
        Else
            txtQuantity.Text = ""
            Exit Sub
        End If

        If txtAmountPer.Text <> "" Then
            If IsNumeric(txtAmountPer.Text) Then
                If CDec(txtAmountPer.Text) < 0 Then
                    txtAmountPer.Text = ""
                    Exit Sub
                End If
            Else
                txtAmountPer.Text = ""
                Exit Sub
            End If
        Else
            txtAmountPer.Text = ""
            Exit Sub
        End If

        ' The product reads the amount back from its reformatted text.
        txtAmountPer.Text = Utility.DecimalToCurrency(CDec(txtAmountPer.Text))
        txtTotal.Text = Utility.DecimalToCurrency(CDec(txtAmountPer.Text) * CDec(txtQuantity.Text))
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        ' With an amount typed but no numeric total yet, this click only shows the total; a second
        ' click is needed to accept.
        If txtAmountPer.Text <> "" Then
            If txtTotal.Text = "" OrElse Not IsNumeric(txtTotal.Text) Then
                CalculateTotal()
                Exit Sub
            End If
        End If

        CalculateTotal()

        ' A zero total, for example quantity 0, keeps the dialog open.
        If IsNumeric(txtTotal.Text) AndAlso CDec(txtTotal.Text) > 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantity.TextChanged
        If txtQuantity.Text <> "" Then
            CalculateTotal()
        End If
    End Sub

    Private Sub txtAmountPer_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAmountPer.Leave
        If txtAmountPer.Text <> "" Then
            CalculateTotal()
        End If
    End Sub
End Class
