' Shows a pop-up that thanks a loyalty member at the tier held in TierLevel and offers a choice of
' reward. The text is built once, when the form loads, so the caller must set TierLevel before
' showing the form.
Imports BelroVan.Business

Public Class frmFroResElitePop
    Public Property TierLevel As String

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_MouseEnter(sender As Object, e As EventArgs) Handles cmdSave.MouseEnter
        ' Hovering swaps in the plain save image, and leaving restores the _G variant.
        cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub cmdSave_MouseLeave(sender As Object, e As EventArgs) Handles cmdSave.MouseLeave
        cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub frmFroResElitePop_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' TierLevel is read only here, so changing it after load leaves the text as it was.
        txtEliteRecognition.Text = "Thank you for staying with Harborline Hotels and being a LOYAL Harborline Rewards member. As a " + TierLevel + " member, we would like to offer you the option of choosing two snacks and two water bottles or 500 bonus points for your stay." + vbCrLf + vbCrLf + "Which would you like?"

    End Sub

End Class
