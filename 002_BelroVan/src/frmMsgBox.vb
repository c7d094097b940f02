' Shows a fixed message and a password box; pressing Enter or Tab in the box returns OK, and the
' OK button swaps between blue and grey images on hover.
Imports BelroVan.Business.Globals

Public Class frmMsgBox
    Public m_sMsg_Please_Enter_Password As String = "Please Enter Password"
    Public m_sMsg_OverBook As String = "Room Type has been overbooked at least one night. Please enter override password to continue!"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs before the two assignments below, so those texts replace any translated caption;
        ' the fields are read only here, so changing them later shows nothing.
        Translate.TranslateForm(Me)
        lblFormCaption.Text = m_sMsg_OverBook
        Me.Text = m_sMsg_Please_Enter_Password
    End Sub

  
    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = Chr(Keys.Enter) OrElse e.KeyChar = Chr(Keys.Tab) Then
            ' Setting DialogResult on a modal dialog also closes it.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdOK_MouseEnter(sender As Object, e As EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(sender As Object, e As EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

End Class
