' A modal dialog used in three ways, chosen by Mode: checking a supervisor login against the
' database, choosing a new user password that must pass length, character and history rules, and
' entering a new certificate password twice. Callers fill the name, login and previous-password
' fields before setting Mode, because the ePassword branch builds its heading from them at that
' moment. pbOK_Click branches on the same mode, sets DialogResult to OK only on success, and
' leaves the result in SupervisorID or Password. Option Compare Text makes every string comparison
' here case-insensitive.
Option Compare Text
Option Explicit On
Option Strict Off

Imports BelroVan.Business

Public Class frmIsSupervisor

    ''' <summary>
    ''' Public so a caller can replace the wording before use; the Mode setter reads them when Mode
    ''' is assigned, and pbOK_Click reads them when it validates.
    ''' </summary>
    Public m_sMsg_Enter_Cert_Password As String = "Please enter new Certificate password!"
    Public m_sMsg_Enter_New_Password As String = "Please enter new user password"
    Public m_sMsg_Password As String = "Password"
    Public m_sMsg_Confirm As String = "Confirm"
    Public m_sMsg_Not_Valid_Super As String = "Not a valid Supervisor login!"
    Public m_sMsg_Super_Reqd As String = "Supervisor required"
    Public m_sMsg_Invalid_Login As String = "Invalid Supervisor Login"
    Public m_sMsg_New_User_Password As String = "New user password"
    Public m_sMsg_Invalid_Password As String = "Invalid password!"
    Public m_sMsg_Password_Guidelines As String = "Password must be at least 7 alphanumeric characters and can not be one of 4 passwords used in the past."
    Public m_sMsg_New_Password As String = "New password"
    Public m_sMsg_Auth_Reqd As String = "Authorization Required"

    Private mMode As eMode
    Private mPassword As String = ""
    Private miIDSupervisor As Integer
    Public sLastName As String
    Public sFirstName As String
    Public sLogin As String
    ''' <summary>
    ''' Stored encrypted passwords that ValidatePassword compares with the encrypted new password,
    ''' so a new password may not equal any of these five.
    ''' </summary>
    Public sPassword0 As String
    Public sPassword1 As String
    Public sPassword2 As String
    Public sPassword3 As String
    Public sPassword4 As String
    ''' <summary>
    ''' Numbering starts at 1, so an unset mMode is 0 and matches no Case in pbOK_Click.
    ''' </summary>
    Public Enum eMode
        eSupervisor = 1
        ePassword
        eCertPW
    End Enum
    ''' <summary>
    ''' TranslateForm runs after InitializeComponent because it works on controls that only exist
    ''' once the designer code has built them.
    ''' </summary>
    Sub New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Set only in eSupervisor mode by pbOK_Click; a value above zero marks a matched supervisor.
    ''' </summary>
    Public ReadOnly Property SupervisorID() As Integer
        Get
            Return miIDSupervisor
        End Get
    End Property

    ''' <summary>
    ''' In ePassword mode this holds the encrypted password; in eCertPW mode it holds the trimmed
    ''' plain text.
    ''' </summary>
    Public ReadOnly Property Password() As String
        Get
            Return mPassword
        End Get
    End Property

    Public Property Mode() As eMode
        Get
            Return mMode
        End Get
        Set(ByVal Value As eMode)
            mMode = Value
            ' In both password modes txtUsr takes the first entry and txtPwd the confirmation,
            ' both masked; the certificate allows 15 characters and the user password 12.
            Select Case mMode
                Case eMode.eCertPW
                    Label3.Text = m_sMsg_Enter_Cert_Password
                    Label1.Text = m_sMsg_Password
                    Label2.Text = m_sMsg_Confirm
                    txtUsr.PasswordChar = "*"
                    txtPwd.PasswordChar = "*"
                    txtUsr.MaxLength = 15
                    txtPwd.MaxLength = 15
                    LblPasswordRules.Visible = False

                Case eMode.ePassword
                    Me.Text = m_sMsg_Auth_Reqd
                    ' vbLf starts a new line; the names are read now, so later changes to them do
                    ' not update the heading.
                    Label3.Text = m_sMsg_Enter_New_Password & vbLf & sLastName & "," & sFirstName & " (" & sLogin & ")"
                    Label1.Text = m_sMsg_Password
                    Label2.Text = m_sMsg_Confirm
                    txtUsr.PasswordChar = "*"
                    txtPwd.PasswordChar = "*"
                    txtUsr.MaxLength = 12
                    txtPwd.MaxLength = 12

                Case eMode.eSupervisor

            End Select
        End Set
    End Property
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

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Select Case mMode
            Case eMode.eSupervisor
                ' Tries the current encoding first and then the older one on the upper-cased
                ' password, so a login stored under either encoding is accepted.
                miIDSupervisor = Supervisor.IsSupervisor(txtUsr.Text, Globals.Crypto2011.EncryptPassword(Trim(txtPwd.Text)))
                If miIDSupervisor <= 0 Then
                    miIDSupervisor = Supervisor.IsSupervisor(txtUsr.Text, Globals.Crypto2011.EncryptPassword_Old(UCase(Trim(txtPwd.Text))))
                End If

                If txtUsr.Text <> "" AndAlso txtPwd.Text <> "" AndAlso miIDSupervisor > 0 Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    MsgBox(m_sMsg_Not_Valid_Super, , m_sMsg_Super_Reqd)
                    ' Logs the failed attempt with the typed login under the currently logged-in
                    ' employee.
                    Utility.SetSecurityLog(m_sMsg_Invalid_Login & ": " & txtUsr.Text, Globals.VM_EmpLogIn.EmployeeID, 0, 0, False, Utility.eSecLog.eInvalidLogin)
                    txtUsr.Text = ""
                    txtPwd.Text = ""

                End If

            ' Checks run in order: both boxes filled, entries equal after trimming
            ' (case-insensitive here), then ValidatePassword; each failure clears both boxes and
            ' returns focus to the first.
            Case eMode.ePassword
                If txtUsr.Text = "" OrElse txtPwd.Text = "" Then
                    MsgBox(m_sMsg_Enter_New_Password, , m_sMsg_New_User_Password)
                    txtUsr.Text = ""
                    txtPwd.Text = ""
                    txtUsr.Focus()
                ElseIf Trim(txtUsr.Text) <> Trim(txtPwd.Text) Then
                    MsgBox(m_sMsg_Invalid_Password, , m_sMsg_New_User_Password)
                    txtUsr.Text = ""
                    txtPwd.Text = ""
                    txtUsr.Focus()
                ElseIf Not ValidatePassword() Then
                    MsgBox(m_sMsg_Invalid_Password & " " & m_sMsg_Password_Guidelines, , m_sMsg_New_User_Password)
                    txtUsr.Text = ""
                    txtPwd.Text = ""
                    txtUsr.Focus()
                Else
                    mPassword = Globals.Crypto2011.EncryptPassword(Trim(txtUsr.Text))
                    ' When the changed account is the one the application uses for its database
                    ' login, its stored database password is updated too.
                    RefreshAppPassword()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                End If
            Case eMode.eCertPW
                If txtUsr.Text = "" OrElse txtPwd.Text = "" Then
                    MsgBox(m_sMsg_Enter_Cert_Password, , m_sMsg_New_Password)
                    txtUsr.Text = ""
                    txtPwd.Text = ""
                    txtUsr.Focus()
                ElseIf Trim(txtUsr.Text) <> Trim(txtPwd.Text) Then
                    MsgBox(m_sMsg_Invalid_Password, , m_sMsg_New_Password)
                    txtUsr.Text = ""
                    txtPwd.Text = ""
                    txtUsr.Focus()
                Else
                    ' No length or character rules apply to the certificate password, only that
                    ' both entries match.
                    mPassword = Trim(txtUsr.Text)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                End If
        End Select
    End Sub
    Private Sub txtUsr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsr.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPwd.Focus()
        End If
    End Sub

    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The handler ignores its arguments, so passing Nothing is enough to submit on Enter.
            pbOK_Click(Nothing, Nothing)
        End If
    End Sub

    Private Function ValidatePassword() As Boolean
        ' Requires at least 7 characters with at least one digit and one letter: "abc1234" passes,
        ' "abcdefg" fails for lack of a digit. The encrypted form of the untrimmed text is then
        ' checked against the five stored passwords.
        Dim sEncryptedNewPassword As String = Globals.Crypto2011.EncryptPassword(txtPwd.Text)
        If txtPwd.TextLength < 7 Or Not IsAlphaNumeric() Then
            Return False
        End If
        If (sEncryptedNewPassword = sPassword0) OrElse (sEncryptedNewPassword = sPassword1) OrElse (sEncryptedNewPassword = sPassword2) OrElse (sEncryptedNewPassword = sPassword3) OrElse (sEncryptedNewPassword = sPassword4) Then
            Return False
        End If
        Return True
    End Function

    Private Function IsAlphaNumeric() As Boolean
        ' Two separate patterns, so the digit and the ASCII letter may appear anywhere; other
        ' characters are allowed.
        Return System.Text.RegularExpressions.Regex.IsMatch(txtPwd.Text, "[0-9]+") And System.Text.RegularExpressions.Regex.IsMatch(txtPwd.Text, "[a-zA-Z]+")
    End Function

    Private Sub RefreshAppPassword()
        ' Compared case-insensitively; the untrimmed plain text is stored, not the encrypted value
        ' kept in mPassword.
        If Me.sLogin = Globals.VM_App.DBuserid Then
            Globals.VM_App.DBpassword = txtUsr.Text
        End If
    End Sub

End Class
