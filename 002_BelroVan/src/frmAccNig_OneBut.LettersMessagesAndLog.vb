' Builds the night-audit messages: an SMS summary of the previous day's totals, an email to
' supervisors about rooms back in service today, and guest letters for arrival reminders,
' cancellation regrets, thank-yous and birthdays. Each guest-letter routine first reads the system
' parameter row and exits if its settings are off or incomplete. It then loops over reservation
' rows from a NightAudit query and emails each guest an HTML template when one resolves, or a
' plain email otherwise. Exceptions in those routines go to LogError, which writes to the
' application log. Option Compare Text makes string equality tests here case-insensitive.
Option Compare Text

#Region " Imports "

Imports BelroVan.Business
Imports BelroVan.Business.Globals

#End Region

Partial Public Class frmAccNig_OneBut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads three report tables for the day before the audit date and packs cash, credit card,
    ''' revenue, ADR and occupancy figures into one line of text.
    ''' </summary>
    Private Sub Send_SMS_NightAuditTotals() ' Send the Night Audit Totals to users by SMS message

        Dim iLenVarStd As Integer = 0
        iLenVarStd = NightAudit.GetVarFmt
        Dim sMsgText As String
        Dim dtDate As Date
        Dim sCaptionDate As String

        Dim dtStat As DataTable
        Dim dADR As Double = 0
        Dim dOccPCT As Double = 0
        Dim ri As DataRow

        Dim dtPayOrigin As DataTable
        Dim dCash As Double = 0
        Dim dCredit As Double = 0

        Dim dtRevenueSum As DataTable
        Dim dRevenueEarned As Double = 0

        dtDate = NightAudit.GetAuditDate
        ' The reports cover the day that just closed, so an audit date of day N reports on day
        ' N-1.
        dtDate = dtDate.AddDays(-1)

        sCaptionDate = dtDate.ToString(VM_Date.VM_DateInfo.dtDateFormat)

        dtStat = Reports.DailyReportStatRecap(dtDate, iLenVarStd)
        ' Only the first statistics row is read; if there are none, ADR and occupancy stay 0 and
        ' print as 0.00.
        If dtStat.Rows.Count > 0 Then
            dADR = dtStat.Rows(0)("ADR")
            dOccPCT = dtStat.Rows(0)("DailyOccPercent")
        End If

        dtPayOrigin = Reports.DailyReportDepositTotals(dtDate)
        ' Sums AmtToday across all rows of each posting type, so several cash or card rows add up.
        ' Types other than the two named are ignored. The trimmed comparison is case-insensitive
        ' under Option Compare Text.
        For Each ri In dtPayOrigin.Rows
            If Trim(ri("AcctPostingType")) = "CASH & CHECKS" Then
                dCash += ri("AmtToday")
            ElseIf Trim(ri("AcctPostingType")) = "CREDIT CARDS" Then
                dCredit += ri("AmtToday")
            End If
        Next

        dtRevenueSum = Reports.DailyReportExemptRevenueSummary(dtDate, iLenVarStd)

        If dtRevenueSum.Rows.Count > 0 Then
            ' Like the statistics, only the first summary row counts, and revenue stays 0 when the
            ' table is empty.
            dRevenueEarned = dtRevenueSum.Rows(0)("DailyRev")
        End If

        sMsgText = sCaptionDate
        sMsgText += " " + dtDate.DayOfWeek.ToString
        ' "#0.00" keeps at least one integer digit and two decimals with no thousands separator,
        ' so 1234.5 prints as 1234.50 and 0.456 as 0.46.
        sMsgText += " Cash= " + Format(dCash, "#0.00")
        sMsgText += " Credit Cards= " + Format(dCredit, "#0.00")
        sMsgText += " Revenue= " + Format(dRevenueEarned, "#0.00")
        sMsgText += " ADR= " + Format(dADR, "#0.00")
        sMsgText += " Occ%= " + Format(dOccPCT, "#0.00")

        ' The whole summary goes out as one message body through the email utility, using the
        ' SMS_MGMT key and a fixed subject.
        Globals.UtilityEmail.SendEmail_SMTP_ToUsers(0, "SMS_MGMT", "Night Audit Report", sMsgText)

    End Sub

    ''' <summary>
    ''' Finds uncompleted work orders whose rooms return to service today and emails the room list
    ''' to every supervisor, only when at least one room matches.
    ''' </summary>
    Private Sub MailToSupervisorsBackInServiceRooms()

        Dim sSQL As String = ""
        Dim ri As DataRow
        Dim dtOOS As DataTable
        Dim dtEmp As DataTable
        Dim sRoomNumber As String
        Dim sMsgText As String

        Dim dtTodayDate As Date


        ' The time part is dropped so the SQL literal below holds only today's accounting date.
        dtTodayDate = Utility.AccountingTimeStamp().Date


        sSQL = "        SELECT rm.RoomNumber, mi.[Description] As AssignedItem, RTrim(se.[FirstName]) + ' ' + RTrim(se.[LastName]) As AssignedTo FROM MaintWorkOrder wo "
        sSQL += " Inner Join Room rm On wo.RoomID = rm.RoomID Inner Join MaintItem mi ON wo.MaintItemID = mi.MaintItemID Inner Join SecEmployee se ON wo.AssignedToID = se.EmployeeID "
        ' Matches rows whose back-in-service date is today, differs from the out-of-service date,
        ' and has no completion date. The date is written into the SQL text by VM_Date.ToSql.
        sSQL += " Where BackInServiceDate = '" + VM_Date.ToSql(dtTodayDate) + "'" & " And BackInServiceDate <> OutOfServiceDate" & " And CompletedDate Is Null"

        dtOOS = SQLServer.ExecSQLReturnDT(sSQL, "AvailableRooms")

        sRoomNumber = ""
        For Each ri In dtOOS.Rows
            ' Each number is right-aligned in six characters and followed by ", ", so room 101
            ' becomes "   101, ".
            sRoomNumber += CStr(ri("RoomNumber")).PadLeft(6) + ", "
        Next

        If sRoomNumber <> "" Then
            ' Strips the trailing separator left by the loop, so "   101,    102, " becomes "
            ' 101,    102".
            If Mid(sRoomNumber, Len(sRoomNumber) - 1, 2) = ", " Then
                sRoomNumber = Mid(sRoomNumber, 1, Len(sRoomNumber) - 2)
            End If

            ' Recipients are every employee flagged Supervisor = 1; NightAudit.SendMail receives
            ' this table of IDs.
            sSQL = " Select EmployeeID " & " FROM SecEmployee" & " Where Supervisor = 1 "

            dtEmp = SQLServer.ExecSQLReturnDT(sSQL, "Supervisors")
            sMsgText = "These rooms are now back in service: " + sRoomNumber

            NightAudit.SendMail(sMsgText, dtEmp)
        End If

    End Sub

    ''' <summary>
    ''' Shows a long-running step's progress in the archive label, or clears the label when given an
    ''' empty message.
    ''' </summary>
    Private Sub sbProgressEvent(ByVal strProgressMsg As String)

        If strProgressMsg <> "" Then
            lblArchiveProgress.Text = m_sMsg_Syncing + strProgressMsg
        Else
            lblArchiveProgress.Text = ""
        End If
        ' Refresh repaints the label at once, so the text appears even while the caller is still
        ' busy on the UI thread.
        lblArchiveProgress.Refresh()
    End Sub

    ''' <summary>
    ''' Writes the exception's message, fixed module and screen names, source, stack trace and
    ''' target site to the application log as an Error entry.
    ''' </summary>
    Private Sub LogError(ByRef objException As Exception)
        Try
            'Define variables required to log the error.
            Dim objExceptionSave As Exception = objException
            ' Any exception while building or writing the entry is swallowed by the empty Catch,
            ' for example when TargetSite is Nothing. In that case no entry is written and the
            ' caller carries on.
            Dim strError As String = objException.Message + "" + vbCrLf + vbCrLf + "ModuleName: " + "Accounting" + vbCrLf + _
                                                            "ScreenName: " + "frmAccNig_OneBut" + vbCrLf + _
                                                            "Source: " + objExceptionSave.Source + vbCrLf + _
                                                            "Stack Trace:  " + objExceptionSave.StackTrace + vbCrLf + _
                                                            "Target Site:  " + objExceptionSave.TargetSite.ToString
            objExceptionSave = Nothing

            'Log the error.
            UtilityLogger.AppLog(strError, EventLogEntryType.Error)
        Catch

        End Try
    End Sub

    Private Sub SendGuestArrivalsReminders()

        Dim oRegCard As New RegCardConfirmLetter
        Dim ri As DataRow

        Dim dtRes As DataTable
        Dim dtSys As DataTable

        Dim sConfNum As String
        Dim sFileName As String
        Dim sLetterPath As String

        ' One Try covers the whole loop, so an exception on any reservation is logged and stops
        ' the rest of the reminders.
        Try
            dtSys = Supervisor.GetSystemParamDT()

            ' Without a system parameter row, no reminders are sent.
            If dtSys Is Nothing OrElse dtSys.Rows.Count <= 0 Then Exit Sub

            'Related columns read only from SysTemParam record
            If IsDBNull(dtSys.Rows(0)("ASend_GuestArrRem")) OrElse dtSys.Rows(0)("ASend_GuestArrRem") = False _
                    OrElse IsDBNull(dtSys.Rows(0)("Days_GuestArrRem")) OrElse dtSys.Rows(0)("Days_GuestArrRem") <= 0 _
                    OrElse IsDBNull(dtSys.Rows(0)("EmailSub_GuestArrRem")) OrElse dtSys.Rows(0)("EmailSub_GuestArrRem") = "" _
                    OrElse IsDBNull(dtSys.Rows(0)("CusLetterId_GuestArrRem")) OrElse dtSys.Rows(0)("CusLetterId_GuestArrRem") <= 0 Then
                ' All four settings must be usable before anything is sent: the enabled flag true,
                ' a day count above zero, a non-empty subject and a letter id above zero.
                Exit Sub
            End If

            ' Looks ahead from the audit date: with Days_GuestArrRem = 3 the query is asked for
            ' the date three days after the audit date.
            dtRes = NightAudit.GetReservationsforArrivalReminders(DateAdd(DateInterval.Day, dtSys.Rows(0)("Days_GuestArrRem"), NightAudit.GetAuditDate))
            If dtRes Is Nothing OrElse dtRes.Rows.Count <= 0 Then Exit Sub


            For Each ri In dtRes.Rows

                sConfNum = Reservation.ConfirmationNumberFromRes(ri("ResID"))
                ' When no confirmation number is found, the reservation ID takes its place in the
                ' subject's "CONF #" text.
                If sConfNum = "" Then sConfNum = ri("ResID")

                ' The template id comes from each reservation row, not from the system parameters.
                ' An empty path sends the letter by the Word route instead.
                sLetterPath = Reservation.GetHTMLFileName(0, False, ri("CusLetterId_GuestArrRem"))


                If Len(sLetterPath) > 0 Then
                    '#Region "HTML Letter Send"
                    If Reservation.EmailHTML(sLetterPath, ri("Email"), ri("ResID"), 1,
                                          1, ri("Subject") + " CONF # " + sConfNum) Then
                        'LogAction
                        Reservation.AddResModLog(ri("ResID"), "NA EMail Confirm Letter", "", "", VM_EmpLogIn.EmployeeID)
                    End If
                    '#End Region HTML Letter Send
                Else
                    '#Region "Word Letter Send"
                    sFileName = oRegCard.SaveConfirmLetterToFile(ri("ResSubFolioID"), "")
                    ' The Word route saves the reservation's confirmation letter to a file for its
                    ' sub-folio and attaches it; the address is lowercased first.
                    If Globals.UtilityEmail.SendEmail(LCase(ri("Email")),
                                               ri("Subject") + " CONF # " + sConfNum,
                                              ri("Message"), sFileName) Then

                        ' The modification log entry is written only when the send reports
                        ' success, so failed emails leave no trace in the reservation history.
                        Reservation.AddResModLog(ri("ResID"), "NA EMail Confirm Letter", "", "", VM_EmpLogIn.EmployeeID)
                    End If
                    '#End Region Word Letter Send
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub SendCancellationRegretsLetters()

        Dim ri As DataRow

        Dim dtRes As DataTable
        Dim dtSys As DataTable

        Dim sConfNum As String
        Dim sLetterPath As String

        Try
            dtSys = Supervisor.GetSystemParamDT

            ' Without a system parameter row, no regret letters are sent.
            If dtSys Is Nothing OrElse dtSys.Rows.Count <= 0 Then Exit Sub

            'Related columns read only from SysTemParam record
            If IsDBNull(dtSys.Rows(0)("ASend_CancelRegrLet")) OrElse dtSys.Rows(0)("ASend_CancelRegrLet") = False _
            OrElse IsDBNull(dtSys.Rows(0)("Days_CancelRegrLet")) OrElse dtSys.Rows(0)("Days_CancelRegrLet") <= 0 _
            OrElse IsDBNull(dtSys.Rows(0)("EmailSub_CancelRegrLet")) OrElse dtSys.Rows(0)("EmailSub_CancelRegrLet") = "" _
            OrElse IsDBNull(dtSys.Rows(0)("CusLetterId_CancelRegrLet")) OrElse dtSys.Rows(0)("CusLetterId_CancelRegrLet") <= 0 Then
                ' As with reminders, the enabled flag, a positive day count, a subject and a
                ' positive letter id are all required.
                Exit Sub
            End If

            ' Looks back from the audit date: with Days_CancelRegrLet = 2 the query is asked for
            ' the date two days before the audit date.
            dtRes = NightAudit.GetReservationsforCancellationRegretsLetters(DateAdd(DateInterval.Day, dtSys.Rows(0)("Days_CancelRegrLet") * -1, NightAudit.GetAuditDate()))
            If dtRes Is Nothing OrElse dtRes.Rows.Count <= 0 Then Exit Sub

            For Each ri In dtRes.Rows

                sConfNum = Reservation.ConfirmationNumberFromRes(ri("ResID"))
                If sConfNum = "" Then sConfNum = ri("ResID")

                ' An empty template path falls through to a plain email, which here carries no
                ' attachment.
                sLetterPath = Reservation.GetHTMLFileName(0, False, ri("CusLetterId_CancelRegrLet"))

                If Len(sLetterPath) > 0 Then
                    '#Region "HTML Letter Send"
                    If Reservation.EmailHTML(sLetterPath, ri("Email"), ri("ResID"), 1, 1,
                                         ri("Subject") + " CONF # " + sConfNum) Then
                        'LogAction
                        Reservation.AddResModLog(ri("ResID"), "NA EMail Regret Letter", "", "", VM_EmpLogIn.EmployeeID)
                    End If
                    '#End Region HTML Letter Send

                Else
                    '#Region "Word Letter Send"
                    If Globals.UtilityEmail.SendEmail(LCase(ri("Email")),
                                               ri("Subject") + " CONF # " + sConfNum,
                                               ri("Message"), "") Then
                        'LogAction
                        Reservation.AddResModLog(ri("ResID"), "NA EMail Regret Letter", "", "", VM_EmpLogIn.EmployeeID)
                    End If
                    '#End Region Word Letter Send
                End If

            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Public entry with two modes. iResID = 0 is the night-audit batch. Any other value sends to
    ''' that one reservation, which ignores the enabled flag and day count but still needs a subject
    ''' and letter id.
    ''' </summary>
    Public Sub ThankYouLetters(Optional ByVal iResID As Integer = 0)

        Dim ri As DataRow

        Dim dtSys As DataTable
        Dim dtRes As DataTable

        Dim sConfNum As String
        Dim sLetterPath As String

        Dim dtSendDate As Date

        Try

            dtSys = Supervisor.GetSystemParamDT()

            If iResID = 0 Then 'Executed From Night Audit
                'Related columns read only from SysTemParam record
                If dtSys Is Nothing OrElse dtSys.Rows.Count <= 0 _
                   OrElse IsDBNull(dtSys.Rows(0)("ASend_ThanksLetter")) OrElse dtSys.Rows(0)("ASend_ThanksLetter") = False _
                   OrElse IsDBNull(dtSys.Rows(0)("Days_ThanksLetter")) OrElse dtSys.Rows(0)("Days_ThanksLetter") <= 0 _
                   OrElse IsDBNull(dtSys.Rows(0)("EmailSub_ThanksLetter")) OrElse dtSys.Rows(0)("EmailSub_ThanksLetter") = "" _
                   OrElse IsDBNull(dtSys.Rows(0)("CusLetterId_ThanksLetter")) OrElse dtSys.Rows(0)("CusLetterId_ThanksLetter") <= 0 Then
                    Exit Sub
                End If
                ' With Days_ThanksLetter = 5 the batch targets the date five days before the audit
                ' date.
                dtSendDate = DateAdd(DateInterval.Day, dtSys.Rows(0)("Days_ThanksLetter") * -1, NightAudit.GetAuditDate())
            Else
                'Related columns read only from SysTemParam record
                If dtSys Is Nothing OrElse dtSys.Rows.Count <= 0 _
                   OrElse IsDBNull(dtSys.Rows(0)("EmailSub_ThanksLetter")) OrElse dtSys.Rows(0)("EmailSub_ThanksLetter") = "" _
                   OrElse IsDBNull(dtSys.Rows(0)("CusLetterId_ThanksLetter")) OrElse dtSys.Rows(0)("CusLetterId_ThanksLetter") <= 0 Then
                    Exit Sub
                End If
                ' A single-reservation call uses the audit date itself as the send date.
                dtSendDate = NightAudit.GetAuditDate()
            End If

            ' iResID is passed through so the query can narrow the result to one reservation; 0
            ' leaves the batch selection to the date.
            dtRes = NightAudit.GetReservationsforThankYouLetters(dtSendDate, iResID)
            If dtRes Is Nothing OrElse dtRes.Rows.Count <= 0 Then Exit Sub

            For Each ri In dtRes.Rows

                sConfNum = Reservation.ConfirmationNumberFromRes(ri("ResID"))
                If sConfNum = "" Then sConfNum = ri("ResID")

                sLetterPath = Reservation.GetHTMLFileName(0, False, ri("CusLetterId_ThanksLetter"))

                If Len(sLetterPath) > 0 Then
                    '#Region "HTML Letter Send"
                    If Reservation.EmailHTML(sLetterPath, ri("Email"), ri("ResID"), 1, 1,
                                         ri("Subject") + " CONF # " + sConfNum) Then
                        'LogAction
                        Reservation.AddResModLog(ri("ResID"), "NA EMail Thank You Letter", "", "", VM_EmpLogIn.EmployeeID)
                    End If
                    '#End Region HTML Letter Send
                Else
                    '#Region "Normal Letter Send"
                    If Globals.UtilityEmail.SendEmail(LCase(ri("Email")),
                                               ri("Subject") + " CONF # " + sConfNum,
                                              ri("Message"), "") Then
                        'LogAction
                        Reservation.AddResModLog(ri("ResID"), "NA EMail Thank You Letter", "", "", VM_EmpLogIn.EmployeeID)
                    End If
                    '#End Region Normal Letter Send

                End If

            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Public Sub BirthDayLetters(Optional ByVal iResID As Integer = 0)

        Dim dtBdays As DataTable
        Dim rg As DataRow
        Dim sLetterPath As String

        Try
            ' Unlike the other letters, no system parameter row is checked here. The query rows
            ' supply the template id, subject and message.
            dtBdays = NightAudit.GetReservationsforBirthDayLetters()

            If dtBdays Is Nothing OrElse dtBdays.Rows.Count <= 0 Then Exit Sub

            For Each rg In dtBdays.Rows

                sLetterPath = Reservation.GetHTMLFileName(0, False, rg("CusLetterId_BirthDayLetter"))
                If Len(sLetterPath) > 0 Then
                    ' Birthday HTML mail is keyed by GuestHistoryID with a different type
                    ' argument, 2 instead of 1. No reservation modification log is written in
                    ' either route.
                    If Not Reservation.EmailHTML(sLetterPath, rg("Email"), rg("GuestHistoryID"), 1, 2, rg("Subject")) Then
                        ' On a failed HTML send the loop jumps to the label and moves on to the
                        ' next guest, so one failure does not stop the rest.
                        GoTo NextBirthDay
                    End If
                Else

                    ' The plain route sends without an attachment and moves on whether or not the
                    ' send succeeds.
                    Globals.UtilityEmail.SendEmail(LCase(rg("Email")), rg("Subject"), rg("Message"), "")
                End If
NextBirthDay:
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

End Class
