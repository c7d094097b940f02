' A Windows Forms dialog that makes a user sign in again after an automatic log-off. Pressing OK
' or Enter runs UserValidate. If the typed name matches the session's database user, only the
' session password is checked. Otherwise ValidateNewLogIn looks up the employee record, requires
' it to be active, and switches the application language if this employee prefers another one. On
' success the dialog closes with OK and leaves the validated identity in EmpLogIn and EmpID for
' the caller to read; Cancel closes without changing them.
Option Compare Text

Imports BelroVan.Business

Public Class AutoLogOff
    Public m_sMsg_Invalid_Login As String = "Username or Password invalid, Please Re-Enter!"
    Public m_sMsg_Invalid_Password As String = "Password invalid, Please Re-Enter!"
    Public m_sMsg_Invalid_Attempt As String = "Invalid Login Attempt"
    Public m_sMsg_AutoLogOff As String = "Auto Log Off"
    ''' <summary>
    ''' Filled either from the current session user in UserValidate or from the employee row in
    ''' ValidateNewLogIn.
    ''' </summary>
    Private m_strEmpLogIn As String
    Private m_intEmpID As Integer

    Public Property EmpLogIn() As String
        Get
            Return m_strEmpLogIn
        End Get
        Set(ByVal value As String)
            m_strEmpLogIn = value
        End Set
    End Property

    Public Property EmpID() As Integer
        Get
            Return m_intEmpID
        End Get
        Set(ByVal value As Integer)
            m_intEmpID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only if the lookup yields a row and the first row's StatusActive is true; any
    ''' further rows are ignored. An empty result writes a security-log entry naming the attempted
    ''' user, while an inactive user is rejected without one.
    ''' </summary>
    Private Function ValidateNewLogIn(ByVal sName As String, ByVal sPassword As String) As Boolean
        Dim UserOK As Boolean = False
        Dim dt As DataTable = Business.Utility.GetEmpByLogin(sName, sPassword)

        If dt.Rows.Count > 0 Then
            If dt.Rows(0)("StatusActive") Then
                UserOK = True
                With dt.Rows(0)
                    EmpID = .Item("EmployeeID")
                    EmpLogIn = .Item("EmpLogIn")
                    Globals.VM_EmpLogIn.LangID = .Item("LanguagePrefID")
                End With
                ' Runs only when the preference differs; e.g. current language 1 and preference 2
                ' sets LanguageID to 2, reinitialises culture and the system language code, resets
                ' the translation model, then retranslates this dialog and NewMain and reloads
                ' NewMain's images.
                If Globals.VM_EmpLogIn.LangID <> Globals.Translate.LanguageID Then
                    Globals.Translate.LanguageID = Globals.VM_EmpLogIn.LangID
                    Globals.Culture.Init(Globals.Translate.LanguageID)
                    Globals.Translate.SetSystemLangCode(Globals.Translate.LanguageID)
                    BelroVan.Business.TranslationModel.reset()
                    Globals.Translate.TranslateForm(Me)
                    Refresh()
                    Globals.Translate.TranslateForm(NewMain)
                    NewMain.RefreshImages()
                End If

            Else
                UserOK = False
            End If

        Else
            Business.Utility.SetSecurityLog(m_sMsg_Invalid_Attempt & ": " & sName, 0, 0, 0, False, Business.Utility.eSecLog.InvalidLogin)
            UserOK = False
        End If

        ValidateNewLogIn = UserOK
    End Function

#Region " Command Buttons & Background "
    ''' <summary>
    ''' The hover handlers swap blue and grey button images fetched through the translator, so the
    ''' images follow the current language.
    ''' </summary>
    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub
    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub
    Private Sub pbCancel_Grey_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel_Grey.MouseEnter
        pbCancel_Grey.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub
    Private Sub pbCancel_Grey_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel_Grey.MouseLeave
        pbCancel_Grey.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    ''' <summary>
    ''' On failure this focus call runs after the one inside UserValidate, so the password box ends
    ''' up focused even when UserValidate focused the user name.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If UserValidate() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            txtPassword.Focus()
        End If

    End Sub
    Private Sub AutoLogOff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key value 13 is Enter, and it follows the same path as the OK button.
        If e.KeyValue = 13 Then
            If UserValidate() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                txtPassword.Focus()
            End If

        End If
    End Sub
#End Region


    Private Function UserValidate() As Boolean
        Me.Cursor = Cursors.WaitCursor

        Dim Success As Boolean = False

        ' Option Compare Text makes the name comparison case-insensitive; the password is compared
        ' ordinally, so its letter case must match. A name matching the current session's user is
        ' checked only against the session password, not the employee records.
        If txtUserName.Text = Globals.VM_App.DBuserid Then
            If String.Equals(txtPassword.Text, Globals.VM_App.DBpassword, StringComparison.Ordinal) Then
                Success = True
                EmpLogIn = Globals.VM_EmpLogIn.EmpLogIn
                EmpID = Globals.VM_EmpLogIn.EmployeeID
            Else
                MsgBox(m_sMsg_Invalid_Password)
                txtPassword.Focus()
                Success = False
            End If
        Else
            If ValidateNewLogIn(txtUserName.Text, txtPassword.Text) Then
                ' The session credentials are replaced only when a session user id already exists
                ' and the typed name is non-empty. After that, a later login with this name takes
                ' the session-password branch.
                If Globals.VM_App.DBuserid <> "" And txtUserName.Text <> "" Then
                    Globals.VM_App.DBuserid = txtUserName.Text
                    Globals.VM_App.DBpassword = txtPassword.Text
                End If
                Success = True
            Else
                MsgBox(m_sMsg_Invalid_Login)
                txtUserName.Focus()
                Success = False
            End If
        End If

        UserValidate = Success

        ' The cursor is restored on every path, but the message boxes above appear while the wait
        ' cursor is still set.
        Me.Cursor = Cursors.Default

    End Function


    Private Sub AutoLogOff_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' The caption is set after TranslateForm, so this message replaces whatever title the
        ' translation produced.
        Me.Text = m_sMsg_AutoLogOff
        ' Training mode pre-fills the demo credentials and skips the focus and bring-to-front
        ' steps.
        If Globals.VM_App.bTrainingMode Then
            txtUserName.Text = "demo"
            txtPassword.Text = "demo"
        Else
            txtPassword.Focus()
            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Cancel leaves EmpLogIn and EmpID untouched, so the caller should check DialogResult before
    ''' reading them.
    ''' </summary>
    Private Sub pbCancel_Grey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel_Grey.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
