Imports System.Net
Imports System.Net.Mail

Partial Public Module Globals

    ''' <summary>
    ''' Mail from the property, sent through the SMTP server of the e-mail setup screen
    ''' (SystemParam SMTP_Server, SMTP_Port, SMTP_Security: 0 none, 1 SSL, 2 TLS, SMTP_UserName,
    ''' SMTP_UserPassword). The sender address is SMTP_UserName. A send that fails returns False.
    ''' </summary>
    Public Class UtilityEmail

        Private Shared Function Send(ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String, ByVal attachments As IEnumerable, ByVal sSenderName As String) As Boolean
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM SystemParam", "SystemParam")
            If dt.Rows.Count = 0 OrElse Not dt.Columns.Contains("SMTP_Server") OrElse Trim(dt.Rows(0)("SMTP_Server") & "") = "" Then Return False
            Dim dr As DataRow = dt.Rows(0)
            Dim sUser As String = Trim(dr("SMTP_UserName") & "")
            Try
                Using oMsg As New MailMessage
                    oMsg.From = If(Trim(sSenderName & "") = "", New MailAddress(sUser), New MailAddress(sUser, sSenderName))
                    For Each sAddress As String In Split(sTo & "", ";")
                        If Trim(sAddress) <> "" Then oMsg.To.Add(Trim(sAddress))
                    Next
                    oMsg.Subject = sSubject
                    oMsg.Body = sBody
                    If attachments IsNot Nothing Then
                        For Each oFile As Object In attachments
                            If Trim(oFile & "") <> "" Then oMsg.Attachments.Add(New Attachment(CStr(oFile)))
                        Next
                    End If
                    Dim iPort As Integer = If(IsNumeric(dr("SMTP_Port")), CInt(dr("SMTP_Port")), 25)
                    Using oSmtp As New SmtpClient(Trim(dr("SMTP_Server") & ""), iPort)
                        oSmtp.EnableSsl = IsNumeric(dr("SMTP_Security")) AndAlso CInt(dr("SMTP_Security")) > 0
                        If sUser <> "" Then oSmtp.Credentials = New NetworkCredential(sUser, CStr(dr("SMTP_UserPassword") & ""))
                        oSmtp.Send(oMsg)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                UtilityLogger.TextLog("E-mail to " & sTo & " failed: " & ex.Message, "BelroVan.log")
                Return False
            End Try
        End Function

        ''' <summary>Sends a mail with an optional attachment (sAttachment "" for none).</summary>
        Public Shared Function SendEmail_Smtp(ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String, ByVal sAttachment As String, Optional ByVal bHtml As Boolean = False) As Boolean
            Return Send(sTo, sSubject, sBody, New String() {sAttachment}, "")
        End Function

        Public Shared Function SendEmail(ByVal sTo As String, ByVal sSubject As String, ByVal sMessage As String, Optional ByVal sAttachment As String = "") As Boolean
            Return Send(sTo, sSubject, sMessage, New String() {sAttachment}, "")
        End Function

        ''' <summary>Mails a document (an exported report) with the sender shown as sSenderName.</summary>
        Public Shared Function EmailDocument(ByVal sFileName As String, ByVal sTo As String, ByVal sSubject As String, ByVal sText As String, ByVal sSenderName As String) As Boolean
            Return Send(sTo, sSubject, sText, New String() {sFileName}, sSenderName)
        End Function

        Public Shared Function EmailMultipleDocument(ByVal fileNames As IEnumerable, ByVal sTo As String, ByVal sSubject As String, ByVal sText As String, ByVal sSenderName As String) As Boolean
            Return Send(sTo, sSubject, sText, fileNames, sSenderName)
        End Function

        ''' <summary>
        ''' Texts the employees who take text alerts (SecEmployee.SMS_TurnOn): employee iEmployeeID,
        ''' or with 0 every employee whose alert column sGroup (SMS_HSKP, SMS_MGMT, ...) is set. The
        ''' text goes to CELL_PHONE at the mail domain of the employee's carrier (SMSDomains.Domain).
        ''' True when every text was sent and there was at least one.
        ''' </summary>
        Public Shared Function SendEmail_SMTP_ToUsers(ByVal iEmployeeID As Integer, ByVal sGroup As String, ByVal sSubject As String, ByVal sMessage As String) As Boolean
            Dim dtEmp As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM SecEmployee", "SecEmployee")
            Dim dtDomains As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM SMSDomains", "SMSDomains")
            Dim iSent As Integer = 0
            Dim bAll As Boolean = True
            For Each dr As DataRow In dtEmp.Rows
                If Not dtEmp.Columns.Contains("SMS_TurnOn") OrElse IsDBNull(dr("SMS_TurnOn")) OrElse Not CBool(dr("SMS_TurnOn")) Then Continue For
                If iEmployeeID <> 0 Then
                    If CInt(dr("EmployeeID")) <> iEmployeeID Then Continue For
                ElseIf Not dtEmp.Columns.Contains(sGroup) OrElse IsDBNull(dr(sGroup)) OrElse Not CBool(dr(sGroup)) Then
                    Continue For
                End If
                Dim sDomain As String = ""
                For Each drDomain As DataRow In dtDomains.Rows
                    If Not IsDBNull(dr("CELL_CARRIER_ID")) AndAlso CInt(drDomain("ID")) = CInt(dr("CELL_CARRIER_ID")) Then sDomain = Trim(drDomain("Domain") & "")
                Next
                Dim sPhone As String = New String(CStr(dr("CELL_PHONE") & "").Where(Function(c) Char.IsDigit(c)).ToArray())
                If sPhone = "" OrElse sDomain = "" Then Continue For
                If Send(sPhone & "@" & sDomain, sSubject, sMessage, Nothing, "") Then iSent += 1 Else bAll = False
            Next
            Return iSent > 0 AndAlso bAll
        End Function
    End Class

End Module
