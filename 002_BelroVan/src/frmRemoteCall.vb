' Collects a callback or feature request from the user and submits it through a web service. The
' caller sets sEmailDestination before the form loads; the form fills its fields from the
' logged-in employee and the property information table. btnSend_Click validates the fields and
' turns the option buttons into iPriority. SendToWebSrv then sends these together with the
' property name and email stored at load time.
Option Compare Text
Imports System.ComponentModel
Imports BelroVan.Business
Partial Public Class frmRemoteCall
    ''' <summary>
    ''' Public fields hold the captions and prompts the form shows.
    ''' </summary>
    Public m_sMsg_BelroVan_Callback_Re As String = "BelroVan Callback Request"
    Public m_sMsg_If_you_would_like_callback As String = "If you would like to request for one of our technicians to contact you, please fill out the form below. " & _
                                                     "Please note the call back times listed at the bottom of of this screen."
    Public m_sMsg_BelroVan_Feature_Req As String = "BelroVan Feature Request"
    Public m_sMsg_If_you_would_like_feature As String = "If you would like to request a new feature in BelroVan, please fill out the form below. " & _
                                                     "Although we may not be able to personally respond to every feature request received, " & _
                                                     "your feedback is very important to us."
    Public m_sMsg_Please_enter_Contact_Name As String = "Please enter Contact Name."
    Public m_sMsg_Please_enter_Contact_Emai As String = "Please enter Contact Email address."
    Public m_sMsg_Please_enter_Contact_Phon As String = "Please enter Contact Phone number."
    Public m_sMsg_Please_select_the_Priorit As String = "Please select the Priority."
    Public m_sMsg_Please_enter_Message As String = "Please enter Message."
    Public m_sMsg_Your_request_has_been_sub As String = "Your request has been submitted."
    Public m_sMsg_Your_request_has_NOT_been As String = "Your request has NOT been submitted!"
    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"

    ''' <summary>
    ''' Must be set before Load: it picks the callback or feature-request layout, decides whether a
    ''' priority is required, and is passed on to the web service. A value matching neither case
    ''' leaves the designer's captions and visibility unchanged.
    ''' </summary>
    Public sEmailDestination As String

    Private iOutBuff As Byte()
    Private sPropertyName As String
    Private sPropertyEmail As String
    ''' <summary>
    ''' Written by btnSend_Click from the option buttons and read by SendToWebSrv; it holds an
    ''' enPriority value as an Integer.
    ''' </summary>
    Private iPriority As Integer

    ''' <summary>
    ''' Underlying values follow declaration order, Normal = 0, Low = 1, High = 2, so choosing
    ''' optHigh sends 2.
    ''' </summary>
    Private Enum enPriority
        Normal
        Low
        High
    End Enum

    ''' <summary>
    ''' Translation comes after InitializeComponent so the controls already exist when the form is
    ''' passed to it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Business.Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmRemoteCall_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub frmRemoteCall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTxtBoxes()
    End Sub


    ''' <summary>
    ''' Only the first row of the property table is read, and DBNull columns are skipped.
    ''' </summary>
    Private Sub FillTxtBoxes()
        ' fill up the name, email, property info if data available
        txtName.Text = Globals.VM_EmpLogIn.LastName & " " & Globals.VM_EmpLogIn.Firstname
        Dim oDt As DataTable
        ' Option Compare Text and UCase make this match ignore case.
        Select Case UCase(sEmailDestination)
            Case UCase("CallBacks@vendor.example")
                Text = m_sMsg_BelroVan_Callback_Re
                gbPriority.Visible = True
                lblPriorityExpl.Visible = True
                lblPropertyInfo.Text = m_sMsg_If_you_would_like_callback
            Case UCase("Suggestions@vendor.example")
                Text = m_sMsg_BelroVan_Feature_Req
                gbPriority.Visible = False
                lblPriorityExpl.Visible = False
                lblPropertyInfo.Text = m_sMsg_If_you_would_like_feature
        End Select
        If oDt Is Nothing Then
            oDt = Globals.Tables.PropertyInfo("")
        End If
        If oDt.Rows.Count > 0 Then
            If oDt.Rows(0)("Telephone") IsNot Convert.DBNull Then
                ' An AreaCode of "555" and a Telephone of "1234" give "555-1234".
                txtPhone.Text = oDt.Rows(0)("AreaCode") & "-" & oDt.Rows(0)("Telephone")
            Else
                txtPhone.Text = ""
            End If
            ' On DBNull, sPropertyEmail and the text box keep their earlier values.
            If oDt.Rows(0)("Email") IsNot Convert.DBNull Then
                sPropertyEmail = oDt.Rows(0)("Email")
                txtEmail.Text = sPropertyEmail
            End If
            If oDt.Rows(0)("PropertyName") IsNot Convert.DBNull Then
                sPropertyName = oDt.Rows(0)("PropertyName")
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: name, email, phone, priority, message. The first failure shows
    ''' its prompt and returns without sending, so the user fixes one field per click.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If Trim(txtName.Text) = "" Then
            MsgBox(m_sMsg_Please_enter_Contact_Name)
            txtName.Focus()
            Exit Sub
        End If

        'test for correct email format
        If Not Utility.IsValidEMail(Trim(txtEmail.Text)) Then    ' test if textbox has a value
            MsgBox(m_sMsg_Please_enter_Contact_Emai)
            txtEmail.Enabled = True
            txtEmail.Focus()
            Exit Sub
        End If

        If Trim(txtPhone.Text) = "" Then    ' test if textbox has a value
            MsgBox(m_sMsg_Please_enter_Contact_Phon)
            txtPhone.Focus()
            Exit Sub
        End If

        If UCase(sEmailDestination) = UCase("CallBacks@vendor.example") Then
            ' A priority is required only for callback requests; any other destination is sent as
            ' Low.
            If Not optHigh.Checked And Not optNormal.Checked And Not optLow.Checked Then  ' test if a priority is selected
                MsgBox(m_sMsg_Please_select_the_Priorit)
                Exit Sub
            Else
                If optHigh.Checked Then
                    iPriority = enPriority.High
                ElseIf optNormal.Checked Then
                    iPriority = enPriority.Normal
                ElseIf optLow.Checked Then
                    iPriority = enPriority.Low
                End If
            End If
        Else ' Suggestions
            iPriority = enPriority.Low
        End If

        ' The trimmed message must be 1 to 900 characters, so text of only spaces is rejected, as
        ' is a 901-character message. The untrimmed text is what gets sent.
        If (Trim(txtMessage.Text).Length < 1) OrElse (Trim(txtMessage.Text).Length > 900) Then  ' test if textbox has a value
            MsgBox(m_sMsg_Please_enter_Message & " < 900 chars.")
            txtMessage.Focus()
            Exit Sub
        End If

        ' Send is disabled while the call runs and re-enabled afterwards. The form closes whatever
        ' the outcome.
        btnSend.Enabled = False
        Dim sStatus As String = SendToWebSrv()
        btnSend.Enabled = True
        ' Only the exact string "Success" counts as sent; any other return, including the empty
        ' string from a failed call, is shown as the error text.
        If sStatus = "Success" Then
            MsgBox(m_sMsg_Your_request_has_been_sub)
        Else
            MsgBox(m_sMsg_Your_request_has_NOT_been & vbCrLf & vbCrLf & m_sMsg_Error & ": " & sStatus)
        End If
        Close()
    End Sub


    ''' <summary>
    ''' Builds the phone string, calls InitiateCall and returns its reply as the status. On an
    ''' exception it shows the message and returns an empty string.
    ''' </summary>
    Private Function SendToWebSrv() As String
        'Calls a web service to send information supplied
        Dim sRet As String

        Dim dt As DataTable
        dt = Supervisor.GetSystemParamDT()

        Dim sUrl As String = ""
        Dim ws As CorpReporting = Nothing
        Try
            ' The stored wsURL is used only when the table has a row and the value is neither null
            ' nor empty; otherwise the built-in default endpoint is used.
            If (dt IsNot Nothing) AndAlso (dt.Rows.Count > 0) AndAlso (Not IsDBNull(dt.Rows(0)("wsURL"))) AndAlso (dt.Rows(0)("wsURL") <> "") Then
                sUrl = dt.Rows(0)("wsURL")
                ws = New CorpReporting(sUrl)
            Else
                ws = New CorpReporting("https://webservices.vendor.example/wsCorpReporting.asmx")
            End If
            Dim sPhone As String
            If txtExt.Text.Length = 0 Then
                sPhone = txtPhone.Text
            Else
                ' Phone "555-1234" with extension "12" is sent as "555-1234 Ext: 12".
                sPhone = txtPhone.Text & " Ext: " & txtExt.Text
            End If
            sRet = ws.InitiateCall(sPropertyName, sPropertyEmail, Utility.GetSerialNum(), sEmailDestination, txtName.Text, _
                                         txtEmail.Text, sPhone, txtMessage.Text, iPriority)
        Catch ex As Exception
            sRet = ""
            MsgBox("ws.InitiateCall(): " & ex.Message)
        Finally
            ws = Nothing
        End Try
        Return sRet

    End Function

    ''' <summary>
    ''' Only non-empty text is checked here, so an empty box passes. btnSend_Click still rejects it.
    ''' Setting e.Cancel keeps focus in the box until the address is valid or cleared.
    ''' </summary>
    Private Sub txtEmail_Validating(sender As Object, e As CancelEventArgs) Handles txtEmail.Validating
        If CType(sender, TextBox).Text <> "" Then
            If Utility.IsValidEMail(CType(sender, TextBox).Text) = False Then
                CType(sender, TextBox).Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
            End If
        End If
    End Sub
End Class
