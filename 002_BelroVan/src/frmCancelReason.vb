' A small modal dialog that closes with DialogResult OK when its OK button is clicked or when
' Enter or Tab is pressed anywhere on the form, and it swaps the button image between blue and
' grey as the pointer enters and leaves it.
Imports BelroVan.Business

Public Class frmCancelReason
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyPreview lets the form's KeyPress handler see Enter and Tab even while a child control
        ' has focus.
        Me.KeyPreview = True
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmCancelReason_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Chr(13) is Enter and Chr(9) is Tab, so either key confirms the dialog the same way the
        ' OK button does.
        If e.KeyChar = Chr(13) OrElse e.KeyChar = Chr(9) Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub
    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
