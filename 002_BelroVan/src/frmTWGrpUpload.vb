' Pushes group data to the two-way interface in two ways: OK uploads new groups and then new group
' reservations up to a clamped end date, and the resync area runs either a one-click resync or
' three manual steps. Step 1 writes vmGroupResync.txt and sends per-group packets. Step 2 runs
' vmScraper.exe into the adjusts file in the install folder, and Step 3 reads that file back and
' sends one adjustment per discrepancy line, so Step 3 must run after Step 2. The handlers share
' mblnResyncing, which blocks OK, Cancel and button highlighting while work runs, and
' mstrErrorLog, which gathers errors from Steps 2 and 3. Option Compare Text makes every string
' comparison in the file case-insensitive.
Option Compare Text

Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.TwoWay

Public Class frmTWGrpUpload

    ''' <summary>
    ''' True while a resync or a manual step runs; OK, Cancel and the hover images check it so the
    ''' form cannot be closed or re-run mid-work. btnReSync clears it in Finally, and each step
    ''' handler clears it as its last statement.
    ''' </summary>
    Private mblnResyncing As Boolean
    ''' <summary>
    ''' Collects error and warning lines from Step 2 and Step 3. This form only ever appends to it,
    ''' so it keeps growing across repeated runs in the same instance, and Step 3 writes all of it
    ''' to ScrapeLog when it is non-empty.
    ''' </summary>
    Private mstrErrorLog As String
    ''' <summary>
    ''' File name only; it is joined to mstrInstallPath by plain concatenation, so the install path
    ''' must already end with a directory separator. Step 2 writes it, Step 3 reads it, and the
    ''' one-click resync opens it in Notepad.
    ''' </summary>
    Private mstrAdjustsFile As String = "vmGroupAdjusts.txt"
    Private mstrInstallPath As String
    ''' <summary>
    ''' Data source for cboGroups, with a blank entry of ID -1 at the top, so SelectedValue is -1
    ''' when no group is picked.
    ''' </summary>
    Private marrGroups As ArrayList
    ''' <summary>
    ''' Data source for cboSearch; each entry's ID equals its position (0 to 3), which lets
    ''' cboSearch.SelectedIndex stand in for the ID.
    ''' </summary>
    Private marrSearch As ArrayList
    ''' <summary>
    ''' Both window bounds are date-only, because the Load handler strips the time. They are the
    ''' limits checked by the two date boxes and by Cal2.
    ''' </summary>
    Private mdAuditDate As Date
    Private mdDate51Week As Date
    ''' <summary>
    ''' Display texts for message boxes, labels and combo entries; as public fields, callers can
    ''' overwrite them before the form uses them.
    ''' </summary>
    Public m_sMsg_10_All_Groups As String = "All Groups"
    Public m_sMsg_19_Individual_Group_ID As String = "Individual Group ID"
    Public m_sMsg_18_Active_Groups_only As String = "Active Groups only"
    Public m_sMsg_18_Cancel_Groups_only As String = "Cancel Groups only"
    Public m_sMsg_Group_Sync_Complete As String = "Group Sync Complete!"
    Public m_sMsg_Group_Sync_Error As String = "Group Sync Error"
    Public m_sMsg_Group_Reservations_Sync_C As String = "Group Reservations Sync Complete!"
    Public m_sMsg_Group_Reservations_Sync_E As String = "Group Reservations Sync Error"
    Public m_sMsg_Run_the_Resync_Groups_Uti As String = "Run the Resync Groups Utility?"
    Public m_sMsg_Resync_Groups As String = "Resync Groups"
    Public m_sMsg_Group_Resync_Completed_Su As String = "Group Resync Completed Successfully!"
    Public m_sMsg_Two_Way_interface_is_not As String = "Two Way interface is not active. Cannot sync at this time!"
    Public m_sMsg_Selected_date_range_shoul As String = "Selected date range should be between"
    Public m_sMsg_and As String = "and"
    Public m_sMsg_Clicking_OK_will_upload_n As String = "Clicking OK will upload new group allocations from"
    Public m_sMsg_to_the_selected_end_date As String = "to the selected end date."
    Public m_sMsg_The_default_end_date_is_51 As String = "The default end date is 51 weeks from today."

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each click toggles the end-date calendar. When it opens, it is seeded from txtEndDate if
    ''' that parses as a date, otherwise from the accounting timestamp.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        Cal1.Top = 96
        Cal1.Left = 152
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            Cal1.BringToFront()

            If IsDate(Trim(txtEndDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtEndDate.Text)))
            Else
                Cal1.SetDate(AccountingTimeStamp())
            End If

            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Handles DateSelected rather than DateChanged, so only a finished pick writes the end date.
    ''' The calendar is then hidden and disabled, so the next toggle in pbArrivalStart_Click reopens
    ''' it.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        txtEndDate.Text = e.Start.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub frmTWGrpUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim datAudit As Date
        Dim datEndDate As Date

        datAudit = AccountingTimeStamp()
        ' The default end is MaxGDSDays - 1 days after the audit timestamp; for example, with
        ' MaxGDSDays of 357 the box shows the audit date + 356 days, matching the 51-week wording
        ' of the label.
        datEndDate = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, datAudit)
        txtEndDate.Text = datEndDate.ToShortDateString

        Label1.Text = (m_sMsg_Clicking_OK_will_upload_n & " " & datAudit.ToShortDateString & " " & m_sMsg_to_the_selected_end_date & "  " & vbCrLf & vbCrLf & m_sMsg_The_default_end_date_is_51)

        ' Lets sync routines report progress into lblProgress. The FormClosed handler removes this
        ' subscription, so the two calls must stay paired.
        AddHandler ProgressEvent, AddressOf sbProgressEvent

        mstrInstallPath = VM_InstallPath()

        ' Converting to the short date string and back drops the time of day, so the window bounds
        ' compare as whole dates in the Leave and Cal2 checks.
        mdAuditDate = CDate(datAudit.ToShortDateString)
        mdDate51Week = CDate(datEndDate.ToShortDateString)

        txtDateFrom.Text = mdAuditDate
        txtDateTo.Text = mdDate51Week

        ' Must run after the bounds are set, because the group list query is built from
        ' mdAuditDate and mdDate51Week.
        LoadCombos()

    End Sub

    ''' <summary>
    ''' Handler for ProgressEvent. Application.DoEvents lets the form repaint and take input while
    ''' the long synchronous work that raises the event is still running.
    ''' </summary>
    Private Sub sbProgressEvent(ByVal strProgressInfo As String)

        ' A Nothing value also equals "" in VB string comparison, so it clears the label too.
        If strProgressInfo <> "" Then
            lblProgress.Text = "  Syncing - " & strProgressInfo
        Else
            lblProgress.Text = ""
        End If

        lblProgress.Refresh()
        Me.Refresh()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Ignored while a resync runs, so this button cannot close the form mid-work.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        If Not mblnResyncing Then
            Me.Close()
        End If

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        ' Shows the highlighted image only when idle, while MouseLeave always restores the normal
        ' image whatever the flag says.
        If Not mblnResyncing Then
            pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
        End If

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        If Not mblnResyncing Then
            pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
        End If

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")

    End Sub

    ''' <summary>
    ''' Runs two phases in sequence, new groups and then new group reservations, each with the same
    ''' end-date rule, then shows the sync log and closes the form. A failure in the first phase is
    ''' reported but does not stop the second.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim dt As New DataTable
        Dim dr As DataRow
        Dim datAudit As Date
        Dim datEndDate As Date

        If Not mblnResyncing Then
            ' This is the full timestamp, not just the date, so a clamped end date keeps the audit
            ' time of day.
            datAudit = AccountingTimeStamp()

            pbOK.Enabled = False
            pbCancel.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()

            '------------------------------------------------------
            'Sync Groups first
            '------------------------------------------------------
            If IsDate(Trim(txtEndDate.Text)) Then
                datEndDate = CDate(Trim(txtEndDate.Text))
                'Limit syncing to 51 weeks out
                If DateDiff(DateInterval.Day, datAudit, datEndDate) > VM_TW.MaxGDSDays - 1 Then
                    datEndDate = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, datAudit)
                End If
                dt = GetNewGroups(datEndDate)
            Else
                ' An end box that is not a date falls back to VM_Date.gdatDefaultDate instead of
                ' the clamped window.
                dt = GetNewGroups(VM_Date.gdatDefaultDate)
            End If

            Try
                Dim blnSleep As Boolean = False

                For Each dr In dt.Rows
                    'VM calls '6001' to sync groups
                    SyncNewGroup(dr("GroupID"), dr("ArrivalDate"), dr("DepartureDate"), 0, 0, False)
                    blnSleep = True
                Next

                ' The MySleep call runs once after the whole batch, and only if at least one group
                ' was sent; with no rows there is no pause.
                If blnSleep Then
                    DeviceServer.MySleep(180000)
                End If

                Cursor.Current = Cursors.Default
                MsgBox(m_sMsg_Group_Sync_Complete)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_Group_Sync_Error)
            Finally
                ' Restores the wait cursor after the success path set it to Default, so the
                ' reservation phase below runs under it either way.
                Cursor.Current = Cursors.WaitCursor
            End Try

            '------------------------------------------------------
            'Upload the Reservations
            '------------------------------------------------------
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()

            ' Same end-date rule as the group phase, re-read from the box.
            If IsDate(Trim(txtEndDate.Text)) Then
                datEndDate = CDate(Trim(txtEndDate.Text))
                'Limit syncing to 51 weeks out
                If DateDiff(DateInterval.Day, datAudit, datEndDate) > VM_TW.MaxGDSDays - 1 Then
                    datEndDate = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, datAudit)
                End If
                dt = GetNewReservations(datEndDate, True)
            Else
                dt = GetNewReservations(VM_Date.gdatDefaultDate, True)
            End If

            Try
                Dim blnSleep As Boolean = False

                '[GroupReservations] is linked via a view at the BW side, so we'll only need to "upload" [Reservations]
                For Each dr In dt.Rows
                    ' Sends one GroupReservationSync packet per ResID. An exception on any row
                    ' jumps to the catch, skipping the remaining rows and the log view.
                    DeviceServer.sbSend(enFNCodesToTW.GroupReservationSync, dr("ResID"))
                    blnSleep = True
                Next

                If blnSleep Then
                    DeviceServer.MySleep(180000)
                End If

                'Success!
                Cursor.Current = Cursors.Default
                MsgBox(m_sMsg_Group_Reservations_Sync_C)

                '------------------------------------------------------
                'View Log
                '------------------------------------------------------
                Dim frm As New frmSyncLog
                ' The log window always covers today through MaxGDSDays - 1 days, not the end date
                ' the user chose.
                frm.StartDate = AccountingTimeStamp.Date
                frm.EndDate = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, frm.StartDate)
                frm.Mode = 2
                frm.ShowDialog()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_Group_Reservations_Sync_E)
            Finally
                Cursor.Current = Cursors.Default
                pbOK.Enabled = True
                pbCancel.Enabled = True
                ' Closes the form whether the reservation phase succeeded or failed.
                Me.Close()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' One-click resync. After a Yes (No is the default button), it disables the manual steps and
    ''' runs either the overlay or the NEW resync for the selected mode and group. The Step buttons
    ''' stay disabled afterwards.
    ''' </summary>
    Private Sub btnReSync_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReSync.Click
        Try
            If MsgBox(m_sMsg_Run_the_Resync_Groups_Uti, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, m_sMsg_Resync_Groups) = MsgBoxResult.Yes Then
                btnStep1.Enabled = False
                btnStep2.Enabled = False
                btnStep3.Enabled = False
                mblnResyncing = True

                Cursor.Current = Cursors.WaitCursor
                Me.Refresh()
                Application.DoEvents()

                If GroupOverlay() Then
                    ' CDate throws if either date box holds a non-date, though the Leave handlers
                    ' normally keep them valid. SelectedIndex is passed as the mode (0 individual
                    ' group, 1 all, 2 active, 3 cancelled), and SelectedValue is -1 for the blank
                    ' group entry.
                    ResyncGroupsOverlay(CDate(txtDateFrom.Text), CDate(txtDateTo.Text), cboSearch.SelectedIndex, cboGroups.SelectedValue)
                Else
                    ResyncGroupsNEW(CDate(txtDateFrom.Text), CDate(txtDateTo.Text), cboSearch.SelectedIndex, cboGroups.SelectedValue)
                End If

                MsgBox(m_sMsg_Group_Resync_Completed_Su)

                ' Only after the non-overlay path, and only if the adjusts file exists, is it
                ' opened in Notepad; Shell returns without waiting.
                If Not GroupOverlay() Then
                    If File.Exists(mstrInstallPath & mstrAdjustsFile) Then
                        Shell("Notepad.exe " & mstrInstallPath & mstrAdjustsFile, AppWinStyle.NormalFocus)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            Me.Refresh()
            mblnResyncing = False
        End Try
    End Sub

    ''' <summary>
    ''' Step 1 of the manual resync. It makes two passes over GetGroupResyncs for the clamped end
    ''' date: the first writes one line per group block to the file and sends a verify packet per
    ''' room row, and the second sends request and allotment packets per block and appends the same
    ''' lines again.
    ''' </summary>
    Private Sub btnStep1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStep1.Click
        ' A relative name, so the file lands in the current working directory, not the install
        ' path used by Steps 2 and 3.
        Dim strFileName As String = "vmGroupResync.txt"
        Dim strRecord As String
        Dim sw As StreamWriter
        Dim intGroupID As Integer = 0
        Dim dtGroups As DataTable
        Dim dr As DataRow
        Dim datStart As Date
        Dim datEnd As Date
        Dim datAudit As Date
        Dim strBWHotelID As String
        Dim arrParam As New ArrayList
        Dim intRoomtypeID As Integer

        If Not DeviceServer.isDevActive(VM_TW.TWAdapter.CR2, 15000) Then
            MsgBox(m_sMsg_Two_Way_interface_is_not)
            Exit Sub
        End If

        ' Does nothing, silently, when the end box is not a date.
        If Not IsDate(Trim(txtEndDate.Text)) Then
            Exit Sub
        End If

        btnStep1.Enabled = False
        mblnResyncing = True

        ' Removes earlier output so a run with no rows leaves no stale file behind.
        If File.Exists(strFileName) Then
            File.Delete(strFileName)
        End If

        strBWHotelID = GetHotelID(VM_TW.TWAdapter.CR2)

        datStart = AccountingTimeStamp.Date
        datEnd = CDate(Trim(txtEndDate.Text))
        If DateDiff(DateInterval.Day, datStart, datEnd) > VM_TW.MaxGDSDays - 1 Then
            datEnd = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, datStart)
        End If

        dtGroups = GetGroupResyncs(datEnd)

        If Not dtGroups Is Nothing Then
            If dtGroups.Rows.Count > 0 Then
                sw = File.CreateText(strFileName)

                For Each dr In dtGroups.Rows
                    ' Any exception on a row is swallowed and the row skipped; text already
                    ' written for that row stays in the file.
                    Try
                        ' A new output line starts when GroupID or StartDate differs from the
                        ' previous row, so rows for one block must be adjacent. For example, rows
                        ' (7, A, K,RA), (7, A, Q,RA), (8, A, K,RB) give 'H A E G7 K,RA Q,RA' and
                        ' 'H A E G8 K,RB', where H is the hotel ID.
                        If intGroupID <> CInt(dr("GroupID")) OrElse
                          datStart <> CDate(dr("StartDate")) Then
                            ' The line break goes before each header except the first, so the last
                            ' line is ended after the loop.
                            If intGroupID <> 0 Then
                                sw.WriteLine("")
                            End If
                            strRecord = strBWHotelID & " " &
                                        Format(CDate(dr("StartDate")), "MM/dd/yyyy") & " " &
                                        Format(CDate(dr("EndDate")), "MM/dd/yyyy") & " " &
                                        CType(dr("GroupCode"), String)
                            sw.Write(strRecord)
                            lblProgress.Text = CType(dr("GroupCode"), String) & " - " & Format(dr("StartDate"), VM_Date.VM_DateInfo.dtShortFormat)
                            ' Each new block shows its group code in lblProgress between two
                            ' MySleep calls (4000, then 1000) before the label is cleared.
                            DeviceServer.MySleep(4000)
                            lblProgress.Text = ""
                            DeviceServer.MySleep(1000)
                            datStart = CDate(dr("StartDate"))
                            intGroupID = dr("GroupID")

                        End If

                        ' Room type and qualifier are joined with '|' for the lookup, the same key
                        ' format Step 3 builds from the scraper's comma pair.
                        intRoomtypeID = GetVMRoomTypeIDByRmNQual(dr("BWRoomType") & "|" & dr("BWRoomQual"))
                        arrParam.Clear()
                        ' The verify packet goes out only when the pass-through call reports no
                        ' error and returns a non-blank first entry; the room pair is written to
                        ' the file either way.
                        If TW_PSPECIFIC_PassThru(arrParam, CDate(dr("StartDate")), CDate(dr("EndDate")), CType(dr("GroupCode"), String), intRoomtypeID, 0) = TW_ErrorCode.vbNoError AndAlso
                           arrParam.Count > 0 AndAlso Trim(arrParam(0)) <> "" Then
                            DeviceServer.sbSend(enFNCodesToTW.TW_GROUPRESVERIFY, arrParam(0))
                        End If
                        sw.Write(" " & CType(dr("BWRoomType"), String) & "," & CType(dr("BWRoomQual"), String))
                    Catch exRow As Exception
                    End Try
                Next

                ' Ends the last line; intGroupID is still 0 only if no row reached the header
                ' code.
                If intGroupID <> 0 Then
                    sw.WriteLine("")
                    DeviceServer.MySleep(5000)
                End If

                sw.Flush()
                sw.Close()
            End If
        End If

        ' The second pass re-reads the clock and the end box and queries again, so its rows can
        ' differ from the first pass.
        datAudit = AccountingTimeStamp.Date
        datEnd = CDate(Trim(txtEndDate.Text))
        If DateDiff(DateInterval.Day, datAudit, datEnd) > VM_TW.MaxGDSDays - 1 Then
            datEnd = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, datAudit)
        End If
        dtGroups = GetGroupResyncs(datEnd)

        intGroupID = 0
        ' Resetting both trackers makes block detection start over for this pass.
        datStart = VM_Date.gdatDefaultDate
        If Not dtGroups Is Nothing Then
            If dtGroups.Rows.Count > 0 Then
                ' AppendText creates the file if the first pass wrote nothing; otherwise it adds
                ' lines below the first pass's output.
                sw = File.AppendText(strFileName)

                For Each dr In dtGroups.Rows
                    Try
                        If intGroupID <> CInt(dr("GroupID")) OrElse
                          datStart <> CDate(dr("StartDate")) Then
                            ' Tilde-separated record with two-digit years:
                            ' start~end~0~code~(empty)~GroupID~. The allotment record below is the
                            ' same without the empty field.
                            strRecord = Format(CDate(dr("StartDate")).Date, "MM/dd/yy") & "~"
                            strRecord &= Format(CDate(dr("EndDate")).Date, "MM/dd/yy") & "~"
                            strRecord &= "0" & "~"
                            strRecord &= CType(dr("GroupCode"), String) & "~"
                            strRecord &= "" & "~"
                            strRecord &= CType(dr("GroupID"), String) & "~"
                            'file16: The first packet is the "Block" start wanted when original GroupReqtSync was sent to BW.
                            DeviceServer.sbSend(enFNCodesToTW.GroupReqtSync, strRecord)

                            strRecord = Format(CDate(dr("StartDate")).Date, "MM/dd/yy") & "~"
                            strRecord &= Format(CDate(dr("EndDate")).Date, "MM/dd/yy") & "~"
                            strRecord &= "0" & "~"
                            strRecord &= CType(dr("GroupCode"), String) & "~"
                            strRecord &= CType(dr("GroupID"), String) & "~"
                            'file17: Our change in Allocation per Roomtype.
                            DeviceServer.sbSend(enFNCodesToTW.GroupAllotSync, strRecord)

                            If intGroupID <> 0 Then
                                sw.WriteLine("")
                            End If
                            strRecord = strBWHotelID & " " &
                                        Format(CDate(dr("StartDate")), "MM/dd/yyyy") & " " &
                                        Format(CDate(dr("EndDate")), "MM/dd/yyyy") & " " &
                                        CType(dr("GroupCode"), String)
                            sw.Write(strRecord)
                            lblProgress.Text = CType(dr("GroupCode"), String) & " - " & CDate(dr("StartDate")).ToShortDateString
                            ' Pauses here are 6000 then 1000, compared with 4000 then 1000 in the
                            ' first pass.
                            DeviceServer.MySleep(6000)
                            lblProgress.Text = ""
                            DeviceServer.MySleep(1000)
                            datStart = CDate(dr("StartDate"))
                            intGroupID = dr("GroupID")
                        End If
                        sw.Write(" " & CType(dr("BWRoomType"), String) & "," & CType(dr("BWRoomQual"), String))
                    Catch exRow As Exception
                    End Try
                Next

                If intGroupID <> 0 Then
                    sw.WriteLine("")
                    DeviceServer.MySleep(7000)
                End If

                sw.Flush()
                sw.Close()
            End If
        End If

        mblnResyncing = False

    End Sub

    ''' <summary>
    ''' Step 2 runs vmScraper.exe through cmd with its standard output redirected into the adjusts
    ''' file, blocking for up to 90 minutes.
    ''' </summary>
    Private Sub btnStep2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStep2.Click
        Dim procID As Integer
        Dim intTimeOutMs As Integer = 5400000  '90 minutes

        btnStep1.Enabled = False
        btnStep2.Enabled = False
        mblnResyncing = True

        If File.Exists(mstrInstallPath & mstrAdjustsFile) Then
            File.Delete(mstrInstallPath & mstrAdjustsFile)
        End If

        ' With Wait set, Shell returns 0 when the process ends within the timeout and its process
        ' ID when the timeout expires. vmScraper.exe is located by cmd's normal search, not
        ' through the install path.
        procID = Shell("cmd /c vmScraper.exe > """ & mstrInstallPath & mstrAdjustsFile & """", AppWinStyle.Hide, True, intTimeOutMs)
        If procID <> 0 Then
            Try
                ' A failed kill is swallowed; the timeout is still logged for Step 3 to report.
                Process.GetProcessById(procID).Kill()
            Catch ex As Exception
            End Try
            mstrErrorLog &= "Error: vmScraper.exe Time Out!" & vbCrLf
        End If

        mblnResyncing = False

    End Sub

    ''' <summary>
    ''' Step 3 reads the adjusts file line by line, sends an adjustment packet for each valid
    ''' discrepancy, and writes a summary plus all gathered errors to ScrapeLog.
    ''' </summary>
    Private Sub btnStep3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStep3.Click
        Dim arrValues() As String
        Dim intRoomType As Integer
        Dim strRooms As String

        Dim strArrivalDate As String
        Dim arrAdj As New ArrayList

        Dim intCounter As Integer

        If Not DeviceServer.isDevActive(VM_TW.TWAdapter.CR2, 15000) Then
            MsgBox(m_sMsg_Two_Way_interface_is_not)
            Exit Sub
        End If

        btnStep1.Enabled = False
        btnStep2.Enabled = False
        btnStep3.Enabled = False
        mblnResyncing = True

        If File.Exists(mstrInstallPath & mstrAdjustsFile) Then
            Dim sr As StreamReader
            Dim strRecord As String

            sr = File.OpenText(mstrInstallPath & mstrAdjustsFile)

            Try
            strRecord = sr.ReadLine
            Do While strRecord IsNot Nothing
                If strRecord <> "" Then
                    ' Lines whose first five characters, after right-trimming, read 'error' in any
                    ' case are copied into the error log unchanged.
                    If LCase(Strings.Left(RTrim(strRecord), 5)) <> "error" Then
                        ' Split on single spaces, a line must have exactly four fields: a US date,
                        ' the value passed as TW_PRSADJ_1UP's second argument, 'type,qual', and
                        ' its last argument. Doubled spaces create empty fields and fail the
                        ' count.
                        arrValues = Split(strRecord, " ")
                        If arrValues.Length = 4 Then
                            strRooms = Replace(arrValues(2), ",", "|")
                            intRoomType = GetVMRoomTypeIDByRmNQual(strRooms)
                            ' Comparing an Integer with Nothing tests for 0, so a lookup result of
                            ' 0 counts as not found.
                            If intRoomType <> Nothing Then
                                arrAdj.Clear()
                                ' The arrival date is parsed in US order and used as both start
                                ' and end of the adjustment.
                                strArrivalDate = VM_Date.ParseUS(arrValues(0))
                                If TW_PRSADJ_1UP(arrAdj, arrValues(1), intRoomType, CDate(strArrivalDate), CDate(strArrivalDate), False, arrValues(3)) = TW_ErrorCode.vbNoError Then
                                    If arrAdj.Count > 0 AndAlso arrAdj(0) <> "" Then
                                        lblProgress.Text = "PRSADJ: " & arrValues(1) & " - " & CDate(strArrivalDate).ToShortDateString & " - " & strRooms

                                        '---------------------------------------------------------------------------------------
                                        ' ECHO LOG displays in RED 
                                        ' - Sends the PRSADJ packets requesting to increase the allocation in SRS
                                        ' 	* File 8 to make the DB In-Sync
                                        '---------------------------------------------------------------------------------------
                                        DeviceServer.MySleep(2000)
                                        Try
                                            'Sends out for MonitEch 1012. Then File 8 to CR2
                                            DeviceServer.sbSendBW(enFNCodesToSRV.FN_TWCMD, enFNCodesToTW.TW_PRSADJ, arrAdj(0))
                                        Catch exAdj As Exception
                                            mstrErrorLog &= "Error: PRSADJ sbSendBW - " & arrValues(1) & " - " & CDate(strArrivalDate).ToShortDateString & vbCrLf
                                        End Try
                                        lblProgress.Text = ""
                                        DeviceServer.MySleep(1000)

                                        ' Counts every packet handed to sbSendBW, including ones
                                        ' whose send threw and was logged.
                                        intCounter += 1
                                    End If
                                Else
                                    mstrErrorLog &= "Error: PRSADJ - " & Replace(arrAdj(0), vbCrLf, "") & vbCrLf
                                End If
                            Else
                                mstrErrorLog &= "Error: RoomType/Qualifier not found - " & strRooms & vbCrLf
                            End If
                        Else
                            mstrErrorLog &= "Error: Invalid columns - '" & strRecord & "'" & vbCrLf
                        End If
                    Else
                        mstrErrorLog &= strRecord & vbCrLf
                    End If
                End If
                strRecord = sr.ReadLine
            Loop
            Finally
                ' The reader is closed even if a line throws, but that exception still leaves the
                ' handler and skips the summary log.
                sr.Close()
            End Try
            ' One 15000 pause after the loop, only when at least one adjustment went out.
            If intCounter > 0 Then
                DeviceServer.MySleep(15000)
            End If
        Else
            mstrErrorLog &= "Warning: '" & mstrInstallPath & mstrAdjustsFile & "' File Not Found!" & vbCrLf
        End If

        ' The summary is stamped with the machine clock, not the accounting timestamp.
        ScrapeLog("Group Resync Finished:" & Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss.ffff") & ": " & intCounter & " discrepancies found.")

        If mstrErrorLog <> "" Then
            ScrapeLog("************************* List of Errors *************************" & vbCrLf & mstrErrorLog & vbCrLf)
            ScrapeLog("******************************************************************" & vbCrLf)
        End If

        mblnResyncing = False

    End Sub

    Private Sub frmTWGrpUpload_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed

        ' Matches the AddHandler in the Load handler; without it, ProgressEvent would keep calling
        ' this form's handler after the form closes.
        RemoveHandler ProgressEvent, AddressOf sbProgressEvent

    End Sub

    ''' <summary>
    ''' Cal2 serves both date boxes. Its Top value (21 here, 26 for the To box) records which box
    ''' opened it, and Cal2_DateChanged dispatches on that value, so both numbers must stay in step
    ''' there.
    ''' </summary>
    Private Sub pbArrivalStartDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStartDate.Click
        Cal2.Top = 21
        Cal2.Left = 230
        Cal2.Visible = Not Cal2.Visible
        Cal2.Enabled = Not Cal2.Enabled
        If Cal2.Visible Then
            Cal2.BringToFront()
            If IsDate(Trim(txtDateFrom.Text)) Then
                Cal2.SetDate(CDate(Trim(txtDateFrom.Text)))
            Else
                Cal2.SetDate(AccountingTimeStamp())
            End If

            Cal2.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Same toggle as the From picker but at Top 26, which routes the pick to txtDateTo.
    ''' </summary>
    Private Sub pbArrivalEndDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEndDate.Click
        Cal2.Top = 26
        Cal2.Left = 230
        Cal2.Visible = Not Cal2.Visible
        Cal2.Enabled = Not Cal2.Enabled
        If Cal2.Visible Then
            Cal2.BringToFront()
            If IsDate(Trim(txtDateTo.Text)) Then
                Cal2.SetDate(CDate(Trim(txtDateTo.Text)))
            Else
                Cal2.SetDate(AccountingTimeStamp())
            End If

            Cal2.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Text that is not a date or lies outside the window snaps back to the audit date; nothing
    ''' checks that From stays before To.
    ''' </summary>
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        If Not IsDate(txtDateFrom.Text) OrElse CDate(txtDateFrom.Text) < mdAuditDate OrElse
           CDate(txtDateFrom.Text) > mdDate51Week Then
            txtDateFrom.Text = mdAuditDate
        End If

    End Sub

    ''' <summary>
    ''' Same rule, but the fallback is the window's end.
    ''' </summary>
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        If Not IsDate(txtDateTo.Text) OrElse CDate(txtDateTo.Text) < mdAuditDate OrElse
           CDate(txtDateTo.Text) > mdDate51Week Then
            txtDateTo.Text = mdDate51Week
        End If

    End Sub

    ''' <summary>
    ''' Fills both combos. Each part has its own Try, so a failed group query leaves cboGroups empty
    ''' without stopping the search list.
    ''' </summary>
    Private Sub LoadCombos()
        Try
            Dim strSQL As String
            Dim intDefaultDateFormat As Integer
            Dim FormatChosen As String = UCase(VM_Date.VM_DateInfo.dtDateFormat)

            ' Unrecognized formats fall back to 101, the same code as MM/DD/YY.
            Select Case FormatChosen
                Case "YY/MM/DD" : intDefaultDateFormat = 111
                Case "DD/MM/YY" : intDefaultDateFormat = 103
                Case "MM/DD/YY" : intDefaultDateFormat = 101
                Case Else : intDefaultDateFormat = 101
            End Select

            ' Builds a table-function expression from the window bounds as SQL date literals plus
            ' the format code, and passes it to BuildComboArray with the GroupName and GroupID
            ' column names.
            strSQL = "udf_VM_LoadGroupsCombo(" & "'" & VM_Date.ToSql(mdAuditDate) & "','" & VM_Date.ToSql(mdDate51Week) & "'," & intDefaultDateFormat.ToString & ")"
            marrGroups = Utility.BuildComboArray(strSQL, "GroupName", "GroupID", "", "", "", "GroupName", True)

            ' This blank first entry is why SelectedValue is -1 when no group is picked.
            marrGroups.Insert(0, New ComboArray("", -1))

            cboGroups.DataSource = marrGroups
            cboGroups.DisplayMember = "Description"
            cboGroups.ValueMember = "ID"


        Catch ex As Exception

        End Try

        Try
            marrSearch = New System.Collections.ArrayList

            ' Each insert goes to index 0, so the list ends as Individual (0), All (1), Active
            ' (2), Cancel (3), with IDs equal to positions.
            marrSearch.Insert(0, New ComboArray(m_sMsg_18_Cancel_Groups_only, 3))
            marrSearch.Insert(0, New ComboArray(m_sMsg_18_Active_Groups_only, 2))
            marrSearch.Insert(0, New ComboArray(m_sMsg_10_All_Groups, 1))
            marrSearch.Insert(0, New ComboArray(m_sMsg_19_Individual_Group_ID, 0))

            cboSearch.DataSource = marrSearch
            cboSearch.DisplayMember = "Description"
            cboSearch.ValueMember = "ID"


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Mode 0 works on a single group, so it shows the group combo; modes 1 to 3 use the date
    ''' window and show the date boxes and their pickers instead.
    ''' </summary>
    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged
        Select Case cboSearch.SelectedIndex
            Case 0
                cboGroups.Visible = True
                txtDateFrom.Visible = False
                txtDateTo.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                pbArrivalStartDate.Visible = False
                pbArrivalEndDate.Visible = False

            Case 1, 2, 3
                cboGroups.Visible = False
                txtDateFrom.Visible = True
                txtDateTo.Visible = True
                Label3.Visible = True
                Label4.Visible = True
                pbArrivalStartDate.Visible = True
                pbArrivalEndDate.Visible = True
        End Select
    End Sub

    Private Sub Cal2_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateSelected
        Try
            ' Dispatches on the Top value set by whichever picker opened Cal2: 21 for From, 26 for
            ' To.
            Select Case Cal2.Top
                Case 21
                    ' A pick for either box is checked against the audit date and the window's
                    ' end.
                    If CDate(e.Start.ToShortDateString) < mdAuditDate OrElse CDate(e.Start.ToShortDateString) > mdDate51Week Then
                        ' When the pick is rejected, the box keeps its old value.
                        MsgBox(m_sMsg_Selected_date_range_shoul & " " & mdAuditDate & " " & m_sMsg_and & " " & mdDate51Week)
                    Else
                        txtDateFrom.Text = e.Start.ToShortDateString
                    End If
                Case 26
                    If CDate(e.Start.ToShortDateString) > mdDate51Week OrElse CDate(e.Start.ToShortDateString) < mdAuditDate Then
                        MsgBox(m_sMsg_Selected_date_range_shoul & " " & mdAuditDate & " " & m_sMsg_and & " " & mdDate51Week)
                    Else
                        txtDateTo.Text = e.Start.ToShortDateString
                    End If
            End Select

        Catch ex As Exception

        Finally
            ' Cal2 is always hidden afterwards, including after a rejected pick or an exception.
            Cal2.Visible = False
            Cal2.Enabled = False
            Cal2.SendToBack()
        End Try
    End Sub
End Class
