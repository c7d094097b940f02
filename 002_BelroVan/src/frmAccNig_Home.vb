' Drives the night audit home screen. On load or entry it counts guests due out and no-shows,
' reads the stored audit status, advances it past stages that have nothing pending, and marks each
' finished stage as complete. Each stage button raises LoadMDIChild with a numeric form index and
' leaves loading the screen to the event's subscriber. The one-button path first runs
' AllowOneButton, which gathers every outstanding condition into one message, saves each checklist
' stage it passes, and lets the event be raised only when nothing is outstanding. Option Compare
' Text makes string comparisons in this file case-insensitive, including the marker check in
' CanPerformNightAudit.
Option Compare Text

Imports BelroVan.Business

Public Class frmAccNig_Home

    ''' <summary>
    ''' Public user-facing texts. The code below joins them with counts, dates and explicit spaces,
    ''' so each text is stored without leading or trailing spaces.
    ''' </summary>
    Public m_sMsg_Guests_are_still_Due_Out As String = "Guests are still Due Out."
    Public m_sMsg_No_Shows_are_unresolved As String = "No Shows are unresolved."
    Public m_sMsg_Pre_Audit_report_has_not_been_viewed As String = "Pre-Audit report has not been viewed."
    Public m_sMsg_Operator_Cash_Out_has_not_been_reviewed As String = "Operator Cash Out has not been reviewed."
    Public m_sMsg_Operator_Transactions_have_not_been_reviewed As String = "Operator Transactions have not been reviewed."
    Public m_sMsg_12_Hours_not_passed_since_the_last_Audit As String = "12 Hours not passed since the last Audit:"
    Public m_sMsg_Current_Audit_Date As String = "Current Audit Date"
    Public m_sMsg_is_not_defined_in_the_Accounting_Periods As String = "is not defined in the Accounting Periods."
    Public m_sMsg_There_are_still As String = "There are still"
    Public m_sMsg_other_Users_still_logged_on As String = "other Users still logged on."
    Public m_sMsg_Unable_to_Authenticate_Software_License_Please_call_Technical_Support As String = "Unable to Authenticate Software License. Please call Technical Support!"
    Public m_sMsg_Unable_to_Authenticate_Software_License_for_7Days_Please_call_Technical_Support As String = "Unable to Authenticate Software License for 7 Days. Please call Technical Support!"
    Public m_sMsg_Unable_To_Authenticate_Software_License_Night_Audit_Has_Already_Been_Performed As String = "Unable To Authenticate Software License-Night Audit Has Already Been Performed."
    Public m_sMsg_Please_wait_while_AutoUpgrade_is_started As String = "Please wait while AutoUpgrade is started!"
    Public m_sMsg_When_finished_please_log_in_and_restart_Night_Audit_Process As String = "When finished, please log in and restart Night Audit Process!"

    ''' <summary>
    ''' Upper-case suffixes for the stage labels. A count label reads as the count, a space, then
    ''' one of these, for example 3 GUESTS DUE OUT.
    ''' </summary>
    Public m_sMsg_GUESTS_DUE_OUT As String = "GUESTS DUE OUT"
    Public m_sMsg_NO_SHOWS As String = "NO SHOWS"
    Public m_sMsg_STATUS_COMPLETE As String = "STATUS COMPLETE"

    ''' <summary>
    ''' Captions and texts for the per-reservation refund notices, and the message box title for the
    ''' two-way checks, all used in btnCR2ErrorLog_Click.
    ''' </summary>
    Public m_sMsg_Conf As String = "Conf:"
    Public m_sMsg_CRS As String = "CRS:"
    Public m_sMsg_First_Name As String = "First Name:"
    Public m_sMsg_Last_Name As String = "Last Name:"
    Public m_sMsg_The_payment_has_already_been_collected_for_this_guest_by_CRS As String = "The payment has already been collected for this guest by CRS."
    Public m_sMsg_Any_refund_due_the_guest_needs_to_be_applied_manually_to_the_Clear_Commerce_website As String = "Any refund due the guest needs to be applied manually to the Clear Commerce website."
    Public m_sMsg_Clerk_informed_of_CRS_Refund As String = "Clerk informed of CRS Refund"
    Public m_sMsg_Two_Way_Checks As String = "Two Way Checks"

    ''' <summary>
    ''' These counts are set only by the Enter/Load handler. AllowOneButton reads them without
    ''' querying again, so they reflect the last time the form was loaded or entered.
    ''' </summary>
    Private mintGuestsDueOut As Integer = 0
    Private mintNoShows As Integer = 0
    ''' <summary>
    ''' The Enter/Load handler and AllowOneButton both refresh this from NightAudit.GetAuditStatus.
    ''' They write each advance back with SetAuditStatus, which keeps the field and the stored
    ''' status in step.
    ''' </summary>
    Private mintAuditStatus As NightAudit.AuditStatus ' = Audit Screens reached: [0 none, 1= DueOut, 2= NoShows, 3= PreRoom&Tax, 4= Operator Cash Out, 5= Operator Trans, 6= Done]
    Public bNewRes As Boolean = True

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Translation runs after InitializeComponent, so the designer-created controls already exist.
    ''' MyFormNew runs last to register this screen in the global app state.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        'Translate the form controls.
        Business.Globals.Translate.TranslateForm(Me)
        MyFormNew()
    End Sub

#End Region

#Region "Form Events"
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    ''' <summary>
    ''' Overridable hook that raises LoadMDIChild. Every button handler routes through it, passing
    ''' args whose FrmIndex tells the subscriber which screen to load.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub
#End Region

    ''' <summary>
    ''' Records this form's runtime type name and a fixed screen name in the global app state each
    ''' time the form is constructed.
    ''' </summary>
    Private Sub MyFormNew()
        ' Set stuff up here....
        Globals.VM_App.sModuleName = Me.GetType().ToString()
        Globals.VM_App.sScreenName = "frmAccNig_Home"
    End Sub
    ''' <summary>
    ''' RaiseEvent runs its subscribers synchronously, so the wait cursor stays up while they handle
    ''' index 39 and is reset to the default afterwards.
    ''' </summary>
    Private Sub btnPreAud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreAud.Click
        Dim args As New MDIChildEventArgs
        args.FrmIndex = 39
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ChildFormRaiseEvent(args)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The stage buttons differ only in the FrmIndex they send: btnGueDue sends 37, btnNoShow 38,
    ''' btnOpeCsh 40 and btnOpeTra 41.
    ''' </summary>
    Private Sub btnGueDue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGueDue.Click
        Dim args As New MDIChildEventArgs
        args.FrmIndex = 37
        ChildFormRaiseEvent(args)
    End Sub
    Private Sub btnNoShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoShow.Click
        Dim args As New MDIChildEventArgs
        args.FrmIndex = 38
        ChildFormRaiseEvent(args)
    End Sub
    Private Sub btnOpeCsh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpeCsh.Click
        Dim args As New MDIChildEventArgs
        args.FrmIndex = 40
        ChildFormRaiseEvent(args)
    End Sub
    Private Sub btnOpeTra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpeTra.Click
        Dim args As New MDIChildEventArgs
        args.FrmIndex = 41
        ChildFormRaiseEvent(args)
    End Sub
    ''' <summary>
    ''' Index 44 is raised only when AllowOneButton reports nothing outstanding. Otherwise
    ''' AllowOneButton has already shown the reasons, and nothing is raised.
    ''' </summary>
    Private Sub btnOneBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOneBut.Click
        Dim args As New MDIChildEventArgs
        If AllowOneButton() Then
            args.FrmIndex = 44
            ChildFormRaiseEvent(args)
        End If

    End Sub

    ''' <summary>
    ''' Reports every reservation flagged with CRS_CANCEL_REFUND = 1, then runs the two-way checks.
    ''' It raises index 43 regardless of what either step found.
    ''' </summary>
    Private Sub btnCR2ErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCR2ErrorLog.Click
        Dim args As New MDIChildEventArgs
        Dim sMsg As String

        Dim dtErrorRes As DataTable
        ' Isnull turns a missing confirmation number or name into an empty string, so the notice
        ' shows a blank field instead of a null.
        Dim sSQL As String = "Select ResID,Isnull(CentralConfNumber,'') as CentralConfNumber, "
        sSQL &= " Isnull(FirstName,'') as FirstName,Isnull(LastName,'') as LastName "
        sSQL &= " From Reservation "
        sSQL &= " Join GuestHistory On Reservation.GuestHistoryID = GuestHistory.GuestHistoryID "
        sSQL &= " Where CRS_CANCEL_REFUND = 1 "
        ' The inner join on GuestHistory means a flagged reservation with no matching guest
        ' history row is not returned or reported.
        dtErrorRes = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

        ' Shows one blocking message box per flagged reservation, each followed by a modification
        ' log entry for the logged-in employee. For example, three flagged rows give three prompts
        ' and three log entries.
        For x As Integer = 0 To dtErrorRes.Rows.Count - 1
            MsgBox(m_sMsg_Conf & " " & dtErrorRes.Rows(x)("ResID") & "  CRS: " & dtErrorRes.Rows(x)("CentralConfNumber") & "  " &
                m_sMsg_First_Name & " " & dtErrorRes.Rows(x)("FirstName") & "  " &
                m_sMsg_Last_Name & " " & dtErrorRes.Rows(x)("LastName") & vbNewLine &
                m_sMsg_The_payment_has_already_been_collected_for_this_guest_by_CRS & " " &
                m_sMsg_Any_refund_due_the_guest_needs_to_be_applied_manually_to_the_Clear_Commerce_website)
            Reservation.AddResModLog(dtErrorRes.Rows(x)("ResID"), m_sMsg_Clerk_informed_of_CRS_Refund, "", "", Globals.VM_EmpLogIn.EmployeeID)
        Next

        ' Clears every flag in one statement, after all rows have been shown and logged, so the
        ' same reservations are not reported on the next click.
        Globals.SQLServer.ExecSQL("Update Reservation Set CRS_CANCEL_REFUND = 0 Where CRS_CANCEL_REFUND = 1")


        ' Only non-empty text returned by TwoWayChecks is shown, under the Two Way Checks title.
        sMsg = TwoWay.TwoWayChecks()
        If sMsg <> "" Then
            MsgBox(sMsg, MsgBoxStyle.Information, m_sMsg_Two_Way_Checks)
        End If

        args.FrmIndex = 43
        ChildFormRaiseEvent(args)
    End Sub

    ''' <summary>
    ''' Each MouseEnter/MouseLeave pair swaps the button image between a translated image and its _g
    ''' variant, looked up by key in the frmSAM_pics image set.
    ''' </summary>
    Private Sub btnGueDue_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGueDue.MouseEnter
        btnGueDue.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnGueDue_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGueDue.MouseLeave
        btnGueDue.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

    Private Sub btnNoShow_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoShow.MouseEnter
        btnNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnNoShow_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoShow.MouseLeave
        btnNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

    Private Sub btnPreAud_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreAud.MouseEnter
        btnPreAud.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnPreAud_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreAud.MouseLeave
        btnPreAud.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

    Private Sub btnOpeCsh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpeCsh.MouseEnter
        btnOpeCsh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnOpeCsh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpeCsh.MouseLeave
        btnOpeCsh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

    Private Sub btnOpeTra_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpeTra.MouseEnter
        btnOpeTra.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnOpeTra_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpeTra.MouseLeave
        btnOpeTra.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

    ''' <summary>
    ''' The one-button and exit buttons use their own image keys rather than pbView.
    ''' </summary>
    Private Sub btnOneBut_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOneBut.MouseEnter
        btnOneBut.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOneBut")
    End Sub

    Private Sub btnOneBut_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOneBut.MouseLeave
        btnOneBut.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOneBue_g")
    End Sub

    Private Sub btnExit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.MouseEnter
        btnExit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExit")
    End Sub

    Private Sub btnExit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.MouseLeave
        btnExit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExit_g")
    End Sub

    Private Sub btnCR2ErrorLog_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCR2ErrorLog.MouseEnter
        btnCR2ErrorLog.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnCR2ErrorLog_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCR2ErrorLog.MouseLeave
        btnCR2ErrorLog.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

    ''' <summary>
    ''' Returns True only when no blocking condition was found. Each failing check appends one line
    ''' to sAuditStatusMsg, and all lines are shown together in a single box. Each passing check
    ''' advances the stored audit status one stage.
    ''' </summary>
    Private Function AllowOneButton() As Boolean
        Dim iUserCount As Integer = 0
        Dim dtAuditingDate, dtLastAuditTime As DateTime
        Dim dtCurrDateTime As DateTime
        Dim sAuditStatusMsg As String = ""

        ' The 12-hour comparison below uses this server time, not the local clock.
        dtCurrDateTime = Utility.ServerTimeStamp()
        ' Refreshes the audit date, stage and last audit time by reference. The due-out and
        ' no-show counts used next still come from the load handler.
        NightAudit.GetAuditStatus(dtAuditingDate, mintAuditStatus, dtLastAuditTime) ' sets the [current] audit state

        'Order or Audit Joint: There are 4 main sections that are checked here if there are >pending< items to deal with:
        '1] [ Guests Due Out ] and No Shows
        '2] Pre Room And Tax <=> Pre Audit Report	-->(merge 1&2 with same button=> view both)
        '3] Operator CashOut Report
        '4] Operator Transactions
        If mintAuditStatus < NightAudit.AuditStatus.Is_Guests_Due OrElse mintGuestsDueOut > 0 Then
            ' A stage line is added when the status is below that stage or items remain. For
            ' example, status Is_No_Shows with 0 due out adds nothing, while 2 due out adds "2
            ' Guests are still Due Out." even after the stage was passed.
            sAuditStatusMsg = sAuditStatusMsg & mintGuestsDueOut & " " & m_sMsg_Guests_are_still_Due_Out & vbNewLine
        End If
        If mintAuditStatus < NightAudit.AuditStatus.Is_No_Shows OrElse mintNoShows > 0 Then
            sAuditStatusMsg = sAuditStatusMsg & mintNoShows & " " & m_sMsg_No_Shows_are_unresolved & vbNewLine
        End If
        ' These three checks test only the ordered stage value, so any status below
        ' Is_Pre_Audit_Report adds all three lines.
        If mintAuditStatus < NightAudit.AuditStatus.Is_Pre_Audit_Report Then sAuditStatusMsg = sAuditStatusMsg & m_sMsg_Pre_Audit_report_has_not_been_viewed & vbNewLine
        If mintAuditStatus < NightAudit.AuditStatus.Is_Operator_Cashout Then sAuditStatusMsg = sAuditStatusMsg & m_sMsg_Operator_Cash_Out_has_not_been_reviewed & vbNewLine
        If mintAuditStatus < NightAudit.AuditStatus.Is_Operator_Tran Then sAuditStatusMsg = sAuditStatusMsg & m_sMsg_Operator_Transactions_have_not_been_reviewed & vbNewLine
        '(not Training mode AND if Last Audit Date < 12 hours from now then show Audit Dates) -- this should have been done in [Sign On] process ...if here then will check it and Enable 1B
        If Not Globals.VM_App.bTrainingMode AndAlso DateDiff(DateInterval.Minute, dtLastAuditTime, dtCurrDateTime) <= 720 Then
            ' 720 minutes is 12 hours. Outside training mode, a last audit no more than 12 hours
            ' before the server time adds this line and blocks the one-button.
            sAuditStatusMsg = sAuditStatusMsg & m_sMsg_12_Hours_not_passed_since_the_last_Audit & " " & Format(dtLastAuditTime, "MM/dd/yyyy hh:mm:ss tt") & vbNewLine
            'Case when Last Audit time passed the 12 hours then should set Audit Status to "completed".[cuz if not then every Sign On they'd see "come back later"] 
        ElseIf mintAuditStatus = NightAudit.AuditStatus.Is_Operator_Tran Then
            ' The checklist stage is reached only from Is_Operator_Tran, and only when the 12-hour
            ' line was not added; training mode always skips that line.
            mintAuditStatus = NightAudit.AuditStatus.Is_Night_Audit_Check_List
            NightAudit.SetAuditStatus(dtAuditingDate, mintAuditStatus)
        End If
        'If still pending OR if the Last Audit was in the threshold (active), then show..."12 hours not passed since the last Audit: 2/8/2008 11:10 pm"

        ' Check for Auditing date on the server against the current application date
        If Not NightAudit.IsValidAuditDate(dtAuditingDate) Then
            ' An audit date missing from the accounting periods blocks the audit. Otherwise the
            ' status advances only from the checklist stage, so this step moves only after the
            ' previous one moved, possibly earlier in this same call.
            sAuditStatusMsg = sAuditStatusMsg & m_sMsg_Current_Audit_Date & " " & dtAuditingDate.ToShortDateString() & " " & m_sMsg_is_not_defined_in_the_Accounting_Periods & vbNewLine
        ElseIf mintAuditStatus = NightAudit.AuditStatus.Is_Night_Audit_Check_List Then
            mintAuditStatus = NightAudit.AuditStatus.Is_Accounting_Date_Checked
            NightAudit.SetAuditStatus(dtAuditingDate, mintAuditStatus)
        End If

        ' Verify that no other users are logged in
        iUserCount = Utility.GetUserCount()
        If iUserCount > 1 Then
            ' The number shown is the user count minus one, so a count of 3 reads "There are still
            ' 2 other Users still logged on."
            sAuditStatusMsg = sAuditStatusMsg & m_sMsg_There_are_still & " " & iUserCount - 1 & " " & m_sMsg_other_Users_still_logged_on & vbNewLine
        ElseIf mintAuditStatus = NightAudit.AuditStatus.Is_Accounting_Date_Checked Then
            ' This is the last link of the chain. Starting at Is_Operator_Tran, one call with all
            ' three checks passing moves through the checklist, accounting-date and other-users
            ' stages, saving each separately.
            mintAuditStatus = NightAudit.AuditStatus.Is_OtherUsers_Checked
            NightAudit.SetAuditStatus(dtAuditingDate, mintAuditStatus)
        End If


        ' As of V5 - Night Audit shall only require an "ONLINE" check at preaudit through the Web Service. "ONLINE PREAUDIT by csr: N/A Offline
        If Not Globals.VM_App.bTrainingMode Then
            ' Employee ID 1 skips the license web service checks here and in CanPerformNightAudit,
            ' while training mode skips this whole block.
            If Not (Globals.VM_EmpLogIn.EmployeeID = 1) Then
                ' Verify License Key
                If NightAudit.WSCanConnect() Then
                    If NightAudit.WSIsPropertyOnHold(dtAuditingDate.Date) Then
                        ' An on-hold property adds a message, but the days-without-connection
                        ' counter is still reset to 0 because the service was reached.
                        sAuditStatusMsg = sAuditStatusMsg & vbNewLine & m_sMsg_Unable_to_Authenticate_Software_License_Please_call_Technical_Support & vbNewLine
                    End If
                    NightAudit.WSSetDaysWOConn(0) 'no Longer Restricting the use based on lack of verifying against the Web Service
                    NightAudit.WSSetPropertyVersion()       ' set Version of Build passing [on this Machine]
                Else
                    ' When the service cannot be reached, the counter is raised by one and the
                    ' returned value is compared with 7, so the message appears once it exceeds 7.
                    ' A successful connection in the branch above resets the counter.
                    If NightAudit.WSSetDaysWOConn(1) > 7 Then   ' add 1 to total and set
                        sAuditStatusMsg = sAuditStatusMsg & vbNewLine & m_sMsg_Unable_to_Authenticate_Software_License_for_7Days_Please_call_Technical_Support & vbNewLine
                    End If
                End If
            End If


            ' This check runs even when the web service was unreachable above. It also runs for
            ' employee ID 1, for whom CanPerformNightAudit returns True.
            If Not CanPerformNightAudit() Then
                sAuditStatusMsg = sAuditStatusMsg & vbNewLine & m_sMsg_Unable_To_Authenticate_Software_License_Night_Audit_Has_Already_Been_Performed
            End If

            ' Italy functionality: check to make sure all guests are registered.
            If Globals.Country.IsItalyLocal() Then
                ' Registration is checked against the accounting timestamp, not the server time
                ' used for the 12-hour test.
                If Not New Data.Front_Office.RoomMember.RoomMemberRepository().AreAllRoomMembersRegistered(Utility.AccountingTimeStamp()) Then
                    sAuditStatusMsg = sAuditStatusMsg & vbNewLine & "Room Member data has not been registered for all In-House Guests!"
                End If
            End If

            If Not Globals.VM_App.bTrainingMode AndAlso NightAudit.WSAutoUpgrade() Then
                ' When an upgrade is due, the device server is told to start it and instructions
                ' are appended. That makes the method return False, so index 44 is not raised.
                Globals.DeviceServer.sbSend(enFNCodesToSRV.fncAutoUpgrade, "")
                ''15] Return to User the Signed-On <Login or ?Status? Screen>.  Give User Process Instructions!=<"Please wait while AutoUpgrade is started...">
                ''16] If No Upgrade.  If Yes Upgrade Properties then Command System to Upgrade 
                ''17] User added Presentation like the regular NT Server => Informs User that System Not accessible.  n/i the meantime Server Upgrades w/b processed.
                sAuditStatusMsg = sAuditStatusMsg & vbNewLine & m_sMsg_Please_wait_while_AutoUpgrade_is_started & vbNewLine & vbNewLine & m_sMsg_When_finished_please_log_in_and_restart_Night_Audit_Process
            End If

        End If

        ' Show error messages
        If sAuditStatusMsg <> "" Then
            ' All collected lines appear in one OK-only box, and the caller receives False
            ' whenever anything was shown.
            MsgBox(sAuditStatusMsg, MsgBoxStyle.OkOnly)
        End If

        Return (sAuditStatusMsg = "")
    End Function

    ''' <summary>
    ''' Returns False only when the remote record's last successfully completed audit date falls
    ''' after the current accounting date. Any exception, such as one from the remote call or from
    ''' ParseUS, leaves the initial True.
    ''' </summary>
    Private Function CanPerformNightAudit() As Boolean
        Try
            CanPerformNightAudit = True

            If Not (Globals.VM_EmpLogIn.EmployeeID = 1) Then

                Dim dtSystemParamDT As DataTable
                Dim sURL As String = ""
                Dim sLastSuccessCompletedAuditDate As String
                Dim oCorpReporting As Global.BelroVan.Business.CorpReporting
                Dim Serialnum As String = ""

                ' Check the system parameter for the website and serial number (if added )
                dtSystemParamDT = Supervisor.GetSystemParamDT()
                ' wsURL is used only when the first parameter row holds a non-null, non-empty
                ' value, and SerialNum is read only in that case.
                If Not dtSystemParamDT Is Nothing AndAlso dtSystemParamDT.Rows.Count > 0 Then
                    If Not IsDBNull(dtSystemParamDT.Rows(0)("wsURL")) AndAlso dtSystemParamDT.Rows(0)("wsURL") <> "" Then
                        sURL = dtSystemParamDT.Rows(0)("wsURL")
                        Serialnum = dtSystemParamDT.Rows(0)("SerialNum")
                    End If
                End If
                ' With no configured URL, a built-in default service address is used.
                If sURL = "" Then
                    oCorpReporting = New Global.BelroVan.Business.CorpReporting("https://webservices.example/wsCorpReporting.asmx")
                Else
                    oCorpReporting = New Global.BelroVan.Business.CorpReporting(sURL)
                End If
                sLastSuccessCompletedAuditDate = oCorpReporting.GetPropertiesTableValueByFldName(Serialnum, "LastSuccessCompletedAuditDate")
                ' No connection OR 1900 Default Date OR No value set
                If sLastSuccessCompletedAuditDate <> "" AndAlso sLastSuccessCompletedAuditDate <> "*IMAGE*TECH*IP*" Then
                    ' Only the date parts are compared. If the remote date is one day after the
                    ' accounting date the result is False, while an equal date still allows the
                    ' audit.
                    If Utility.AccountingTimeStamp().Date < Globals.VM_Date.ParseUS(sLastSuccessCompletedAuditDate).Date Then
                        CanPerformNightAudit = False
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Handles both Load and Enter, so counts, stage advances and labels are refreshed each time
    ''' the form is activated, not only when it first opens.
    ''' </summary>
    Private Sub frmAccNig_Home_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter, MyBase.Load

        ' Shows the CR2 error log button and its labels when the CRZalriTro2 license flag is set.
        If Globals.LicenseKey.CRZalriTro2 Then
            lblCR2ErrorLog.Visible = True
            btnCR2ErrorLog.Visible = True
            lblCR2ErrorLogStatus.Visible = True
        End If

        'Check for Due Outs running the query of the No_Shows
        mintGuestsDueOut = NightAudit.GetGuestsDueCount()

        'Check for No Shows running the query of the No_Shows
        mintNoShows = NightAudit.GetNoShowCount()

        Dim dtLastAuditTime, dtAuditDate As DateTime
        NightAudit.GetAuditStatus(dtAuditDate, mintAuditStatus, dtLastAuditTime) 'Audit Status=99 when Audit has been Completed.
        ' A completed audit is reset to Is_None so that the next visit starts a new cycle.
        If mintAuditStatus = NightAudit.AuditStatus.Is_Complete Then
            mintAuditStatus = NightAudit.AuditStatus.Is_None     'now tart new process
            NightAudit.SetAuditStatus(dtAuditDate, mintAuditStatus)
        End If

        ' The advances below run in order within one pass. Starting from Is_None with 0 due out
        ' and 0 no shows, the status moves to Is_Guests_Due and then to Is_No_Shows, saving each
        ' step.
        If mintAuditStatus = NightAudit.AuditStatus.Is_None AndAlso mintGuestsDueOut = 0 Then
            'Note: can not Disable 1A ONLY if 1B is disabled-
            mintAuditStatus = NightAudit.AuditStatus.Is_Guests_Due
            NightAudit.SetAuditStatus(dtAuditDate, mintAuditStatus)
        End If

        If mintAuditStatus = NightAudit.AuditStatus.Is_Guests_Due AndAlso mintNoShows = 0 Then
            mintAuditStatus = NightAudit.AuditStatus.Is_No_Shows
            NightAudit.SetAuditStatus(dtAuditDate, mintAuditStatus)
        End If

        ' The count labels are rewritten every time, but the status labels below are only ever set
        ' to complete by this handler, never cleared.
        lblGuestsDueCount.Text = mintGuestsDueOut & " " & m_sMsg_GUESTS_DUE_OUT
        lblNoShowsCount.Text = mintNoShows & " " & m_sMsg_NO_SHOWS

        If mintGuestsDueOut = 0 Then
            lblGuestDueStatus.Text = m_sMsg_STATUS_COMPLETE 'STATUS SET TO COMPLETE
        End If
        If mintNoShows = 0 Then
            lblNoShowsStatus.Text = m_sMsg_STATUS_COMPLETE 'STATUS SET TO COMPLETE
        End If
        ' These >= tests treat any later stage as meaning this one is done, while Is_Complete is
        ' excluded from that rule.
        If mintAuditStatus >= NightAudit.AuditStatus.Is_Pre_Audit_Report AndAlso mintAuditStatus <> NightAudit.AuditStatus.Is_Complete Then
            lblPreAuditStatus.Text = m_sMsg_STATUS_COMPLETE 'STATUS SET TO COMPLETE
        End If
        If mintAuditStatus >= NightAudit.AuditStatus.Is_Operator_Tran AndAlso mintAuditStatus <> NightAudit.AuditStatus.Is_Complete Then
            lblOperatorTransStatus.Text = m_sMsg_STATUS_COMPLETE 'STATUS SET TO COMPLETE
        End If
        If mintAuditStatus >= NightAudit.AuditStatus.Is_Operator_Cashout AndAlso mintAuditStatus <> NightAudit.AuditStatus.Is_Complete Then 'STATUS SET TO COMPLETE
            lblOperatorCashOutStatus.Text = m_sMsg_STATUS_COMPLETE
        End If
    End Sub
End Class
