' Runs a modal dialog where the user chooses to print and/or email a folio or registration card.
' The caller sets EmailAddress, RatePrivate_Reservation and RegCard_FromRes before showing it, and
' Load uses them to prefill the controls. OK validates the address and writes the choices back
' into the properties. The caller reads PrintFolio, EmailFolio and EmailAddress only when the
' result is DialogResult.OK.
Option Compare Text

Public Class frmFroEmailFolio
    Public m_sMsg_0xa27867c4_Warning_before_sending_email_T As String = "Warning before sending email: The rate is private."
    Public m_sMsg_0x1c41afd5_RegCard_Options As String = "RegCard Options"
    Public m_sMsg_0x546419d2_Print_RegCard As String = "Print RegCard"
    Public m_sMsg_0x5470e1ba_Email_RegCard As String = "Email RegCard"
    Public m_sMsg_0x12f65c5a_Invalid_Email_Address As String = "Invalid Email Address!"

    Private m_sEmail As String
    Private m_bEmail As Boolean
    Private m_bPrint As Boolean
    ''' <summary>
    ''' When true, Load leaves email unchecked even if an address is supplied, and shows the
    ''' private-rate warning.
    ''' </summary>
    Private m_bRatePrivate_Reservation As Boolean
    ''' <summary>
    ''' When true, Load swaps the group and checkbox captions to the registration-card wording.
    ''' </summary>
    Private m_bRegCard_FromRes As Boolean = False

    Public Property RatePrivate_Reservation() As Boolean
        Get
            Return (m_bRatePrivate_Reservation)
        End Get
        Set(ByVal Value As Boolean)
            m_bRatePrivate_Reservation = Value
        End Set
    End Property
    ''' <summary>
    ''' Set by the caller to prefill the address; after OK it holds the trimmed text of txtEmail.
    ''' </summary>
    Public Property EmailAddress() As String
        Get
            Return (m_sEmail)
        End Get
        Set(ByVal Value As String)
            m_sEmail = Value
        End Set
    End Property
    Public Property PrintFolio() As Boolean
        Get
            Return (m_bPrint)
        End Get
        Set(ByVal Value As Boolean)
            m_bPrint = Value
        End Set
    End Property
    Public Property EmailFolio() As Boolean
        Get
            Return (m_bEmail)
        End Get
        Set(ByVal Value As Boolean)
            m_bEmail = Value
        End Set
    End Property

    Public Property RegCard_FromRes() As Boolean
        Get
            Return (m_bRegCard_FromRes)
        End Get
        Set(ByVal Value As Boolean)
            m_bRegCard_FromRes = Value
        End Set
    End Property

    ''' <summary>
    ''' Cancel writes nothing back, so the properties keep whatever the caller set.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Hover handlers swap each button between its "_G" (idle) and "_B" (hover) images from the
    ''' translated picture sets.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub


    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Only a non-empty, invalid address blocks OK. For example, email checked with "  " trims
        ' to "", passes this check, and then ends with EmailFolio False.
        If cbEmail.Checked AndAlso Trim(txtEmail.Text) <> "" AndAlso Business.Utility.IsValidEMail(Trim(txtEmail.Text)) = False Then
            MsgBox(m_sMsg_0x12f65c5a_Invalid_Email_Address, MsgBoxStyle.Information)
            txtEmail.Focus()
            Exit Sub
        End If
        EmailFolio = cbEmail.Checked
        PrintFolio = cbPrint.Checked
        EmailAddress = Trim(txtEmail.Text)
        ' Email is never reported as wanted without an address, even if the box was checked.
        If EmailAddress = "" Then EmailFolio = False
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub frmFroEmailFolio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        ' A blank or whitespace-only address leaves email unchecked. Setting Checked here raises
        ' cbEmail_CheckedChanged when the value changes, which shows or hides the address fields.
        If Trim(EmailAddress) <> "" Then
            txtEmail.Text = EmailAddress
            If m_bRatePrivate_Reservation Then
                cbEmail.Checked = False
                MsgBox(m_sMsg_0xa27867c4_Warning_before_sending_email_T)
            Else
                cbEmail.Checked = True
            End If
        Else
            cbEmail.Checked = False
        End If

        ' Printing is checked by default on every load.
        cbPrint.Checked = True

        If m_bRegCard_FromRes = True Then
            Me.GroupBox1.Text = m_sMsg_0x1c41afd5_RegCard_Options
            Me.cbPrint.Text = m_sMsg_0x546419d2_Print_RegCard
            Me.cbEmail.Text = m_sMsg_0x5470e1ba_Email_RegCard
        End If
    End Sub

    Private Sub cbEmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEmail.CheckedChanged
        If cbEmail.Checked = True Then
            ' Comparing against lblEmail.Visible skips updating the controls when they already
            ' match the checkbox state.
            If lblEmail.Visible = False Then
                lblEmail.Visible = True
                txtEmail.Visible = True
                txtEmail.Enabled = True
            End If
        Else
            If lblEmail.Visible = True Then
                lblEmail.Visible = False
                txtEmail.Visible = False
                txtEmail.Enabled = False
            End If
        End If
    End Sub

    Private Sub frmFroEmailFolio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            'Enter
            Case ChrW(Keys.Return)
                ' Enter acts like the OK button; pbOK_Click does not use its sender or event
                ' arguments, so passing Nothing is enough.
                pbOK_Click(Nothing, Nothing)
        End Select
    End Sub

    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        ' Checks the raw, untrimmed text, while OK trims before validating; an empty box passes.
        If CType(sender, TextBox).Text <> "" AndAlso Business.Utility.IsValidEMail(CType(sender, TextBox).Text) = False Then
            CType(sender, TextBox).Focus()
            MsgBox(m_sMsg_0x12f65c5a_Invalid_Email_Address, MsgBoxStyle.Information)
            ' Cancelling the event keeps focus in the text box until the address is valid or
            ' cleared.
            e.Cancel = True
        End If
    End Sub
End Class
