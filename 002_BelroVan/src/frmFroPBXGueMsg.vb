' Shows a dialog where the user types a message, which the caller reads from m_sMessage after
' checking DialogResult. SetMessageForName can add a name to the prompt label beforehand. On load,
' the form is translated and its OK and Cancel picture boxes get their "_G" images, which swap to
' "_B" while the mouse is over them. OK stores the trimmed text, cut to 5000 characters. Cancel
' stores an empty string.
Imports BelroVan.Business

Public Class frmFroPBXGueMsg
    Public m_sMessage As String

    Public Sub SetMessageForName(ByVal sName As String)
        ' Appends to whatever Label1 already shows, so calling this twice adds the trimmed name
        ' twice instead of replacing it.
        Label1.Text = Label1.Text & Trim(sName)
    End Sub

    Private Sub frmSetOwnLoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globals.Translate.TranslateForm(Me)
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        m_sMessage = txtMessage.Text.Trim
        ' The trim happens first, so surrounding whitespace never counts toward the limit; a
        ' 5200-character entry keeps characters 1 to 5000, since Mid is 1-based.
        If m_sMessage.Length > 5000 Then
            m_sMessage = Mid(m_sMessage, 1, 5000)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Clearing here means a caller that reads m_sMessage after Cancel gets an empty string,
        ' not text from an earlier OK.
        m_sMessage = String.Empty
        Me.Close()
    End Sub

    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        ' Releasing Tab inside the message box sends focus to the OK picture box.
        If e.KeyCode = Keys.Tab Then
            pbOK.Focus()
        End If
    End Sub
End Class
