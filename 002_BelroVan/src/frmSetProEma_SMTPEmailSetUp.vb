' Loads the SMTP settings from the first row of the system parameter table into the form, and lets
' the user edit them. On save, it sends a test email from the hotel address to that same address
' using the entered values. The values are written back to the table and the form closed only when
' the send succeeds; Cancel closes without saving. On load the form is translated first, then the
' fields are filled, and hovering a button swaps its image.
Option Compare Text

Public Class frmSetProEma_SMTPEmailSetUp

    ''' <summary>
    ''' Used as the test message body; the next field is its subject, and the two after are the
    ''' messages shown when the save fails.
    ''' </summary>
    Public m_sMsg_Email_Settings_Complete As String = "Congratulations! Your email settings have been configured."
    Public m_sMsg_Email_Settings_Subject As String = "BelroVan Test Email"
    Public m_sMsg_Email_Test_Failed As String = "Email test failed. Please verify your settings."
    Public m_sMsg_Error As String = "Error"


    Private Sub pbSave_G_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave_G.Click
        Dim sHotelEmail As String = ""
        Dim sRetError As String = ""
        Try

            sHotelEmail = Business.Utility.GetHotelEmail
            ' A blank hotel address is replaced by a fixed no-reply address, which then serves as
            ' both sender and recipient.
            If Len(Trim(sHotelEmail)) = 0 Then
                sHotelEmail = "No-Reply@hotel-pms.example"
            End If

            ' Val turns non-numeric port text into 0, and SendSmtpEmailTest reads 0 as "use the
            ' default port for the chosen security". A combo with nothing selected (-1) falls into
            ' its plain-connection branch.
            If SendSmtpEmailTest(txtSMTPServer.Text, txtSMTPUserName.Text, txtSMTPPassword.Text, m_sMsg_Email_Settings_Subject, m_sMsg_Email_Settings_Complete, sHotelEmail, sHotelEmail, sRetError, CInt(Val(txtSMTPPort.Text)), cboSMTPSecurity.SelectedIndex) Then
                Apply_SMTP_Changes()
                Me.Close()
            Else
                MsgBox(m_sMsg_Email_Test_Failed)
            End If


        Catch ex As Exception
            MsgBox(String.Concat(m_sMsg_Error, ex.Message))

        End Try
    End Sub


    ''' <summary>
    ''' Returns True without sending anything when host, user name and password are all empty, so
    ''' blank settings can still be saved. sRetError is set only after a send attempt; if an
    ''' exception is raised, the result is False and sRetError is left as passed in.
    ''' </summary>
    Function SendSmtpEmailTest(ByVal sSmtpHost As String, ByVal sSmtpUsername As String, ByVal sSmtpPassword As String, ByVal sSubject As String, ByVal sBody As String, ByVal sFrom As String, ByVal sTo As String, ByRef sRetError As String, Optional ByVal sSmtpPort As Integer = 25, Optional ByVal iSmtpSecurity As Integer = 0) As Boolean

        Dim mailman As New Chilkat.MailMan()
        Dim email As New Chilkat.Email()
        Dim bSuccess As Boolean = False
        Dim sTestTo As String = ""

        Try
            If sSmtpHost = "" And sSmtpUsername = "" And sSmtpPassword = "" Then

                bSuccess = True

            Else
                ' Any string unlocks the component for the 1st 30-days.
                mailman.UnlockComponent("CHILKAT_UNLOCK_CODE")

                'SmtpSsl = 1 means use SSL for 465; SmtpSsl = 0 means assume TLS connection for 587

                mailman.SmtpHost = sSmtpHost
                mailman.SmtpUsername = sSmtpUsername
                mailman.SmtpPassword = sSmtpPassword

                ' Index 1 is implicit SSL (default 465), 2 is STARTTLS (default 587), and any
                ' other value is a plain connection (default 25). A nonzero port always overrides
                ' the default. For example, security 2 with port 0 connects on 587, while security
                ' 2 with port 2525 uses 2525.
                Select Case iSmtpSecurity
                    Case 1
                        mailman.SmtpSsl = 1
                        mailman.StartTLS = 0
                        mailman.SmtpPort = IIf(sSmtpPort = 0, 465, sSmtpPort)

                    Case 2
                        mailman.SmtpSsl = 0
                        mailman.StartTLS = 1
                        mailman.SmtpPort = IIf(sSmtpPort = 0, 587, sSmtpPort)

                    Case Else
                        mailman.SmtpSsl = 0
                        mailman.StartTLS = 0
                        mailman.SmtpPort = IIf(sSmtpPort = 0, 25, sSmtpPort)

                End Select

                email.Subject = sSubject
                email.Body = sBody
                email.From = sFrom
                ' sTestTo is still empty here, so the recipient address is sTo, which is also
                ' passed as the display name.
                email.AddTo(IIf(sTestTo = "", sTo, sTestTo), sTo)

                bSuccess = mailman.SendEmail(email)
                sRetError = mailman.LastErrorText
            End If

        Catch ex As Exception
            bSuccess = False

        Finally
            ' Assigning the result in Finally gives every path, including the caught exception,
            ' the value of bSuccess.
            SendSmtpEmailTest = bSuccess

        End Try

    End Function

    ''' <summary>
    ''' Expects the parameter table to have at least one row, and edits only row 0. Port text that
    ''' is not numeric is stored as 25.
    ''' </summary>
    Private Sub Apply_SMTP_Changes()

        Dim dTable As System.Data.DataTable = Business.Supervisor.GetSystemParamDT
        Dim row As DataRow = dTable.Rows(0)
        row.BeginEdit()
        row.Item("SMTP_Server") = txtSMTPServer.Text
        row.Item("SMTP_Port") = IIf(IsNumeric(txtSMTPPort.Text), txtSMTPPort.Text, 25)
        row.Item("SMTP_UserName") = txtSMTPUserName.Text
        row.Item("SMTP_UserPassword") = txtSMTPPassword.Text
        row.Item("SMTP_Security") = cboSMTPSecurity.SelectedIndex
        row.EndEdit()
        Business.TwoWay.UpdateTable(dTable)

        ' Clears the row's modified state once UpdateTable has run, so the same edit is not seen
        ' as pending later.
        dTable.AcceptChanges()

    End Sub

    Private Sub pbCancel_G_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel_G.Click

        Me.Close()

    End Sub

    Private Sub pbSave_G_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave_G.MouseEnter

        ' Shows the "_B" image while the pointer is over the button; MouseLeave restores the "_G"
        ' image.
        pbSave_G.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")

    End Sub

    Private Sub pbSave_G_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave_G.MouseLeave

        pbSave_G.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")

    End Sub

    Private Sub pbCancel_G_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel_G.MouseEnter

        pbCancel_G.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbCancel_G_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel_G.MouseLeave

        pbCancel_G.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub txtSMTPPort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPPort.Leave

        If Not IsNumeric(txtSMTPPort.Text) Then
            ' Resetting non-numeric text to 25 means the port normally holds a number by the time
            ' Save runs.
            txtSMTPPort.Text = 25
        End If

    End Sub

    Private Sub frmSetProEma_SMTPEmailSetUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        SetUp_SMTP()
    End Sub

    ''' <summary>
    ''' Each column that holds DBNull gets a default: empty text, port 25, or security index 0. An
    ''' exception stops the fill at that column without any message.
    ''' </summary>
    Private Sub SetUp_SMTP()
        Try
            Dim myDT As DataTable = Business.Supervisor.GetSystemParamDT

            If Not myDT Is Nothing Then
                If myDT.Rows.Count > 0 Then
                    If Not IsDBNull(myDT.Rows(0).Item("SMTP_Server")) Then
                        txtSMTPServer.Text = Trim(CType(myDT.Rows(0).Item("SMTP_Server"), String))
                    Else
                        txtSMTPServer.Text = ""
                    End If
                    If Not IsDBNull(myDT.Rows(0).Item("SMTP_Port")) Then
                        txtSMTPPort.Text = Trim(CType(myDT.Rows(0).Item("SMTP_Port"), String))
                    Else
                        txtSMTPPort.Text = 25
                    End If
                    If Not IsDBNull(myDT.Rows(0).Item("SMTP_UserName")) Then
                        txtSMTPUserName.Text = Trim(CType(myDT.Rows(0).Item("SMTP_UserName"), String))
                    Else
                        txtSMTPUserName.Text = ""
                    End If
                    If Not IsDBNull(myDT.Rows(0).Item("SMTP_UserPassword")) Then
                        txtSMTPPassword.Text = Trim(CType(myDT.Rows(0).Item("SMTP_UserPassword"), String))
                    Else
                        txtSMTPPassword.Text = ""
                    End If
                    If Not IsDBNull(myDT.Rows(0).Item("SMTP_Security")) Then
                        ' Uses the stored number directly as the combo index, matching the
                        ' SelectedIndex saved by Apply_SMTP_Changes.
                        cboSMTPSecurity.SelectedIndex = myDT.Rows(0).Item("SMTP_Security")
                    Else
                        cboSMTPSecurity.SelectedIndex = 0
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
