' Asks for a void reason in a dialog that closes only once the text is not blank, and the caller
' reads VoidReason afterward. Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroCasDetVdR
    Inherits System.Windows.Forms.Form

    Public m_sMsg_Must_enter_a_Void_Reason As String = "Must enter a Void Reason!"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Translate this form
        Call Globals.Translate.TranslateForm(Me)

    End Sub

    Public ReadOnly Property VoidReason() As String
        Get
            ' Returns the text untrimmed, so leading and trailing spaces are kept.
            VoidReason = txtVoidReason.Text
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Input made only of spaces counts as empty and keeps the dialog open.
        If Trim(txtVoidReason.Text) <> "" Then
            Me.Close()
        Else
            MsgBox(m_sMsg_Must_enter_a_Void_Reason)
        End If
    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

End Class
