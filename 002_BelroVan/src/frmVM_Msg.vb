Imports BelroVan.Business

Partial Public Class frmVM_Msg

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Call Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Keeps the designer title.
    ''' </summary>
    Sub New(ByVal strMsg As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        txtMsg.Text = strMsg
        Call Globals.Translate.TranslateForm(Me)

    End Sub

    Sub New(ByVal strMsg As String, ByVal strTitle As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Text = strTitle
        txtMsg.Text = strMsg

        Call Globals.Translate.TranslateForm(Me)

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' Callers of ShowDialog receive OK from this button.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub frmVM_Msg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Counts the displayed lines, wrapped ones included, so a long wrapped line also gets a scroll bar.
        If Me.txtMsg.GetLineFromCharIndex(Me.txtMsg.TextLength) + 1 > 14 Then
            Me.txtMsg.ScrollBars = ScrollBars.Vertical
        End If

        Me.pbOK.Focus()

    End Sub

End Class
