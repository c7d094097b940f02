' Lists credit card settlement batches for a date range and the card authorizations behind them,
' and lets the user resettle a day or run incremental authorizations. Load reads the device
' interface and system parameter tables, builds the list columns and sets a default range, then a
' one-shot timer runs the first refresh and the 30-day batch number check. A refresh fills
' mdtCCBatch and redraws the batch list. Picking a batch, or typing a card's last digits and
' refreshing, fills mdtCCAuth and shows one line per authorization with its net amount. Option
' Compare Text makes every string test here case-insensitive, so "nd" matches "ND" and "in"
' matches "IN".
Option Compare Text

Imports System.Drawing
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.CreditCard
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals

Public Class frmFroSysIntCC
    ''' <summary>
    ''' Message and caption text used for column headers, prompts and status labels; the column
    ''' headers are read once in Load, so later changes to those fields do not rename existing
    ''' columns.
    ''' </summary>
    Public m_sMsg_Invalid_Credentials As String = "Invalid Password to Run CC Incrementals"
    Public m_sMsg_Invalid_Pwd As String = "Invalid Password"
    Public m_sMsg_Run_Increment As String = "Run the Credit Card Incremental Routine?"
    Public m_sMsg_Incrementals As String = "Incremental Authorizations"
    Public m_sMsg_Print_Folio_Prompt As String = "Do you want to print this folio?"
    Public m_sMsg_Cannot_Settle_Pwd As String = "Your passcode does not allow you to re-settle the credit card batch!"
    Public m_sMsg_Resettle_Prompt As String = "Re-Settle Credit Cards for Date"
    Public m_sMsg_Resettle_Title As String = "Resettle Credit Cards"
    Public m_sMsg_30_Day_Seq_Warning As String = "The batch numbers for the last 30 days are not in sequence which can be caused by an account number being changed or a batch being settled after the original transaction date. If this is not either case, please contact technical support to verify."
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    Public m_sMsg_Label_Resettling As String = "Resettling Credit Cards"
    Public m_sMsg_Pass_Reqd As String = "Password required"
    Public m_sMsg_Permission_Reqd As String = "You do not have permission to run this routine!"
    Public m_sMsg_Enter_Pass As String = "Please enter Password"
    Public m_sMsg_Label_Auth_Increment = "Authorizing Incrementals"
    Public m_sMsg_Batch_Num As String = "Batch #"
    Public m_sMsg_Audit_Date As String = "Audit Date"
    Public m_sMsg_Settlement_Date As String = "Settlement Date"
    Public m_sMsg_Charges As String = "Charges"
    Public m_sMsg_Credits As String = "Credits"
    Public m_sMsg_Total As String = "Total"
    Public m_sMsg_Posted As String = "Posted"
    Public m_sMsg_CC_Number As String = "CC Number"
    Public m_sMsg_CC_Exp As String = "CC Exp"
    Public m_sMsg_CC_Status As String = "CC Status"
    Public m_sMsg_Amount As String = "Amount"
    Public m_sMsg_Guest_Name As String = "Guest Name"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Conf_Num As String = "Conf #"
    Public m_sMsg_Room As String = "Room"
    Public m_sMsg_Stat As String = "Stat"
    Public m_sMsg_0x235af830_Declined As String = "Declined"
    Public m_sMsg_0x4be45f87_Missing As String = "Missing"
    Public m_sMsg_0x95232a67_Unsettled As String = "Unsettled"

    ''' <summary>
    ''' Created once with the form and shown modally again on each Monitor click, so the same
    ''' monitor form instance is reused.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    ''' <summary>
    ''' Scratch reference to the list item being filled; each listing method reassigns it before
    ''' adding subitems.
    ''' </summary>
    Dim lvItem As ListViewItem
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDevices As New DataTable
    ''' <summary>
    ''' Authorization rows for the current listing; the add helpers read it by row index, so it must
    ''' be refilled before they run.
    ''' </summary>
    Dim mdtCCAuth As New DataTable
    ''' <summary>
    ''' All batches, newest audit date first; filled by refresh and read by both the batch listing
    ''' and the batch lookup in sbShowAuthRecords1.
    ''' </summary>
    Dim mdtCCBatch As New DataTable
    Dim mdtSecEmp As New DataTable
    Dim mdtSysPar As New DataTable
    ''' <summary>
    ''' Settled batches in the 30-day window, filled only by IsConsecutiveNum.
    ''' </summary>
    Dim mdtCCBatchB As New DataTable

    Dim marrTypes As ArrayList
    Dim marrPrtCodes As ArrayList
    Dim marrDefG As ArrayList
    Dim marrDefC As ArrayList

    ''' <summary>
    ''' Stays False until Load has built the columns and dates, so selection events raised during
    ''' setup do not start an authorization listing.
    ''' </summary>
    Dim bFormLoaded As Boolean = False

    ''' <summary>
    ''' Taken from the first row of the device table for DEVID 3; csDevType selects the log file the
    ''' monitor shows.
    ''' </summary>
    Dim csPortDesc, csDevType, csIntNum As String

    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As BelroVan.Controls.CasFolioEventArgs)

    Public Event LoadCashDtl As LoadCashDetail

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Call translation procedure
        Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Raises LoadCashDtl to whatever handlers are attached; being Overridable, a derived form can
    ''' replace this step.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As BelroVan.Controls.CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    ''' <summary>
    ''' Every paint puts the form back at the top-left corner, so the 2000,2000 position set in Load
    ''' lasts only until the first paint.
    ''' </summary>
    Private Sub frmFroSysIntCC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 0
        Me.Left = 0
    End Sub

    Private Sub frmFroSysIntCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Top = 2000
        Me.Left = 2000

        ' Each lookup must return at least one row: the Rows(0) reads below throw when a table is
        ' empty, and Load stops there.
        mdtDeviceIPC = Tables.DeviceInterfacePostingCodes("where INTID = 3")
        mdtDevices = Tables.DeviceInterfaces("where DEVID = 3")
        mdtSysPar = Tables.SystemParam("")

        csPortDesc = mdtDevices.Rows(0).Item("Description")
        csDevType = mdtDevices.Rows(0).Item("Type")
        csIntNum = mdtDevices.Rows(0).Item("DevID")

        ' Column order fixes the subitem indexes the rest of the form reads, such as SubItems(1)
        ' for the audit date of a batch.
        lvBatch.Columns.Add(m_sMsg_Batch_Num, 100, HorizontalAlignment.Left)
        lvBatch.Columns.Add(m_sMsg_Audit_Date, 162, HorizontalAlignment.Center)
        lvBatch.Columns.Add(m_sMsg_Settlement_Date, 162, HorizontalAlignment.Center)
        lvBatch.Columns.Add(m_sMsg_Charges, 129, HorizontalAlignment.Right)
        lvBatch.Columns.Add(m_sMsg_Credits, 129, HorizontalAlignment.Right)
        lvBatch.Columns.Add(m_sMsg_Total, 131, HorizontalAlignment.Right)

        ' Fourteen columns; rsfID, gsfID and fsID have zero width, so those IDs are held but
        ' hidden. The add helpers append one more subitem, CCAuthID at SubItems(14), which has no
        ' column.
        lvAuth.Columns.Add(m_sMsg_Posted, 71, HorizontalAlignment.Left)
        lvAuth.Columns.Add(m_sMsg_CC_Number, 162, HorizontalAlignment.Left)
        lvAuth.Columns.Add(m_sMsg_CC_Exp, 58, HorizontalAlignment.Center)
        lvAuth.Columns.Add(m_sMsg_CC_Status, 104, HorizontalAlignment.Center)
        lvAuth.Columns.Add(m_sMsg_Amount, 67, HorizontalAlignment.Right)
        lvAuth.Columns.Add(m_sMsg_Guest_Name, 108, HorizontalAlignment.Left)
        lvAuth.Columns.Add(m_sMsg_Arrival, 71, HorizontalAlignment.Left)
        lvAuth.Columns.Add(m_sMsg_Conf_Num, 66, HorizontalAlignment.Center)
        lvAuth.Columns.Add(m_sMsg_Room, 49, HorizontalAlignment.Right)
        lvAuth.Columns.Add("", 20, HorizontalAlignment.Center)
        lvAuth.Columns.Add(m_sMsg_Stat, 39, HorizontalAlignment.Right)
        lvAuth.Columns.Add("rsfID", 0, HorizontalAlignment.Center)
        lvAuth.Columns.Add("gsfID", 0, HorizontalAlignment.Center)
        lvAuth.Columns.Add("fsID", 0, HorizontalAlignment.Center)

        ' Default range is system date minus 30 through system date minus 1, which gives 30 days
        ' that end the day before the system date.
        txtDateStart.Text = DateAdd(DateInterval.Day, -30, CDate(mdtSysPar.Rows(0).Item("SystemDate"))).ToShortDateString
        txtDateEnd.Text = DateAdd(DateInterval.Day, -1, CDate(mdtSysPar.Rows(0).Item("SystemDate"))).ToShortDateString

        bFormLoaded = True

        ' Deferring the first refresh to the timer lets Load return before the batches are read
        ' and the warning box can appear.
        tmrShowLog.Enabled = True

    End Sub

    ''' <summary>
    ''' The log path comes from the device type read in Load, so clicking before Load has run would
    ''' pass an empty type.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        frmMon.LogFileName = DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    ''' <summary>
    ''' Both dates are checked before any table is read, since the listings convert the text with
    ''' CDate and would throw on bad input.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            Exit Sub
        End If
        mdtCCBatch = Tables.CCBatch("ORDER BY AuditDate DESC, BatchNum DESC")
        mdtSecEmp = Tables.SecEmployee("", 0)
        ' sbShowBatchRecords clears both lists, so with an empty card box sbShowAuthRecords1 finds
        ' no selected batch and leaves the authorization list empty until a batch is picked.
        sbShowBatchRecords()

        If txtCC.Text = "" Then
            sbShowAuthRecords1()
        Else
            sbShowAuthRecords2()
        End If
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Walks the range one day at a time from the end date back to the start date and adds every
    ''' batch whose audit date is that day, newest day first. A day with no batch gets a red
    ''' placeholder line with batch number "0" and Missing; a batch with no settle date shows
    ''' Unsettled in red.
    ''' </summary>
    Private Sub sbShowBatchRecords()
        Dim i As Integer, iRec As Short, iRow As Integer, dDate As Date, bFound As Boolean
        Dim dDateStart As Date = CDate(txtDateStart.Text & " 00:00:00")
        Dim dDateEnd As Date = CDate(txtDateEnd.Text & " 23:59:59")

        lvBatch.Items.Clear()
        lvAuth.Items.Clear()

        ' DateDiff plus one days are visited: a start two days before the end gives i = 0, 1, 2
        ' and three days. An end before the start makes the bound negative, so no lines are added.
        For i = 0 To DateDiff(DateInterval.Day, CDate(txtDateStart.Text), CDate(txtDateEnd.Text))
            dDate = DateAdd(DateInterval.Day, -i, CDate(txtDateEnd.Text))
            bFound = False

            For iRow = 0 To mdtCCBatch.Rows.Count - 1
                ' Exact Date equality, so an AuditDate that carries a time of day does not match
                ' the midnight value of dDate.
                If dDate = CDate(mdtCCBatch.Rows(iRow).Item("AuditDate")) Then
                    bFound = True

                    lvItem = lvBatch.Items.Add(mdtCCBatch.Rows(iRow).Item("BatchNum"))
                    lvItem.SubItems.Add(Format(CDate(mdtCCBatch.Rows(iRow).Item("AuditDate")), VM_Date.VM_DateInfo.dtShortFormat))
                    If mdtCCBatch.Rows(iRow).Item("DateSettled").ToString = "" Then
                        lvItem.SubItems.Add(m_sMsg_0x95232a67_Unsettled)
                        lvItem.ForeColor = Color.Red
                    Else
                        lvItem.SubItems.Add(Format(mdtCCBatch.Rows(iRow).Item("DateSettled"), VM_Date.VM_DateInfo.dtShortFormat))
                    End If

                    ' Credits show negated and the total is sales minus credits: sales 500 and
                    ' credits 120 give 500.00, -120.00 and 380.00. Charges use a thousands
                    ' separator, credits and total do not, and a null in either field gives a
                    ' total of 0.00.
                    With mdtCCBatch.Rows(iRow)
                        If Not IsDBNull(.Item("SalesTotal")) Then
                            lvItem.SubItems.Add(Format(.Item("SalesTotal"), "#,##0.00"))
                        Else
                            lvItem.SubItems.Add(Format(0, "#,##0.00"))
                        End If
                        If Not IsDBNull(.Item("CreditsTotal")) Then
                            lvItem.SubItems.Add(Format(-.Item("CreditsTotal"), "0.00"))
                        Else
                            lvItem.SubItems.Add(Format(0, "0.00"))
                        End If
                        If Not IsDBNull(.Item("SalesTotal")) AndAlso Not IsDBNull(.Item("CreditsTotal")) Then
                            lvItem.SubItems.Add(Format(mdtCCBatch.Rows(iRow).Item("SalesTotal") - mdtCCBatch.Rows(iRow).Item("CreditsTotal"), "0.00"))
                        Else
                            lvItem.SubItems.Add(Format(0, "0.00"))
                        End If
                    End With

                    iRec += 1

                    ' Every 50 added lines the message queue is pumped so the window keeps
                    ' repainting; clicks can also be handled in mid-fill.
                    If iRec Mod 50 = 0 Then Application.DoEvents()

                End If
            Next

            If bFound = False Then
                ' The placeholder carries only date, Missing and two zeros, so its Total cell is
                ' blank. Its "0" text later tells sbShowAuthRecords1 and the resettle handler that
                ' no batch row exists.
                lvItem = lvBatch.Items.Add("0")
                lvItem.SubItems.Add(Format(dDate, VM_Date.VM_DateInfo.dtShortFormat))
                lvItem.SubItems.Add(m_sMsg_0x4be45f87_Missing)
                lvItem.SubItems.Add("0")
                lvItem.SubItems.Add("0")
                lvItem.ForeColor = Color.Red
                iRec += 1
                If iRec Mod 50 = 0 Then Application.DoEvents()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Always checks the 30 days ending the day before the system date, whatever range the text
    ''' boxes show. When a gap is found, the audit date that IsConsecutiveNum writes back is
    ''' appended to the warning.
    ''' </summary>
    Private Sub sbBatchMsgBox()
        Dim dDateStart As Date = DateAdd(DateInterval.Day, -30, CDate(mdtSysPar.Rows(0).Item("SystemDate")))
        Dim dDateEndB As Date = DateAdd(DateInterval.Day, -1, CDate(mdtSysPar.Rows(0).Item("SystemDate")))

        If IsConsecutiveNum(dDateStart, dDateEndB) = False Then
            MsgBox(m_sMsg_30_Day_Seq_Warning & dDateEndB)
        End If

    End Sub

    ''' <summary>
    ''' Sorts the settled batches in the range by numeric batch number, highest first, and compares
    ''' neighbours. Returns True for zero or one row. On the first pair that differs by 3 or more,
    ''' it returns False and writes the lower batch's audit date into dDateEndB, which is passed
    ''' ByRef. Example: 120 then 118 differ by 2 and pass; 120 then 117 differ by 3 and fail.
    ''' </summary>
    Private Function IsConsecutiveNum(ByVal dDateStart As Date, ByRef dDateEndB As Date) As Boolean
        Dim cWhere As String, i As Integer

        ' The dateSettled test keeps unsettled batches out: an empty string fails the comparison,
        ' and a NULL makes it unknown under SQL rules.
        cWhere = "AuditDate BETWEEN '" & VM_Date.ToSql(dDateStart) & "' AND '" & VM_Date.ToSql(dDateEndB) & "' and dateSettled <> ''"
        mdtCCBatchB = Tables.CCBatchB(cWhere & "ORDER BY Convert(Integer, dbo.CCBatch.BatchNum) DESC")

        IsConsecutiveNum = True

        For i = 0 To mdtCCBatchB.Rows.Count - 1
            ' Stopping at the last row keeps Rows(i + 1) inside the table.
            If mdtCCBatchB.Rows.Count - 1 = i Then Exit For

            If Math.Abs(CInt(mdtCCBatchB.Rows(i).Item("BatchNum") - mdtCCBatchB.Rows(i + 1).Item("BatchNum"))) >= 3 Then
                IsConsecutiveNum = False
                dDateEndB = mdtCCBatchB.Rows(i + 1).Item("auditDate")
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Lists the authorizations of the selected batch as one line per CCAuthID. Rows come sorted by
    ''' CCAuthID, so each group's rows sit together. A group is written out when the ID changes and
    ''' once more after the last row, and always from its first row with the running total.
    ''' </summary>
    Private Sub sbShowAuthRecords1()
        Dim iBatchID, iBatchRow, iChkOutID, i, iAuthID, iStartRow As Integer
        Dim bND As Boolean, dBatchDate As Date
        Dim decTotal, decAmount As Decimal
        Dim cWhere As String

        If lvBatch.SelectedItems.Count = 0 Then Exit Sub

        ' A "0" placeholder has no batch row, so iBatchID becomes -1 and only unbatched rows
        ' posted on that day are fetched.
        If lvBatch.Items(lvBatch.SelectedItems(0).Index).Text = "0" Then
            iBatchID = -1
            dBatchDate = lvBatch.Items(lvBatch.SelectedItems(0).Index).SubItems(1).Text
        Else
            For iBatchRow = 0 To mdtCCBatch.Rows.Count - 1

                ' Matches the displayed batch number against mdtCCBatch; if nothing matches,
                ' iBatchID stays 0 and the unbatched-only query below is used.
                If CInt(lvBatch.Items(lvBatch.SelectedItems(0).Index).Text) = mdtCCBatch.Rows(iBatchRow).Item("BatchNum") Then
                    iBatchID = mdtCCBatch.Rows(iBatchRow).Item("CCBatchID")
                    dBatchDate = lvBatch.Items(lvBatch.SelectedItems(0).Index).SubItems(1).Text
                    Exit For
                End If
            Next
        End If

        ' Only transaction request types 5 and 6 are fetched. For a real batch, rows already in
        ' the batch are included, plus unbatched rows posted on its audit date.
        cWhere = "Where CCTransReqID In (5,6) "
        If iBatchID > 0 Then
            cWhere = cWhere & "And ((CCBatchID IS NULL And DatePosted = '" & VM_Date.ToSql(dBatchDate) & "') Or CCBatchID = " & iBatchID & ")"
        Else
            cWhere = cWhere & "And CCBatchID IS NULL And DatePosted = '" & VM_Date.ToSql(dBatchDate) & "'"
        End If

        mdtCCAuth = Tables.CCAuth_Batch(cWhere & " ORDER BY CCAuthID, CCTransReqID")
        lvAuth.Items.Clear()

        ' iChkOutID is still 0 here, so the first row's ID seeds the first group.
        If mdtCCAuth.Rows.Count > 0 Then iAuthID = mdtCCAuth.Rows(iChkOutID).Item("CCAuthID")

        iStartRow = 0
        bND = True

        For iChkOutID = 0 To mdtCCAuth.Rows.Count - 1
            If iAuthID <> mdtCCAuth.Rows(iChkOutID).Item("CCAuthID") Then

                'add previous row
                sbShowAuthAdd1(iStartRow, decTotal, bND, iBatchID)

                'start next row
                decTotal = 0
                iAuthID = mdtCCAuth.Rows(iChkOutID).Item("CCAuthID")
                iStartRow = iChkOutID
                bND = True
            End If

            ' bND ends True only when every row of the group has response code ND; a single other
            ' code clears it for that group.
            If mdtCCAuth.Rows(iChkOutID).Item("ResponseCode") <> "ND" Then
                bND = False
            End If

            decAmount = mdtCCAuth.Rows(iChkOutID).Item("CDAuthAmount")

            ' Net rule: status 1 or 2 with response AA adds request types 1 and 2 and subtracts 3
            ' and 4; status 3, 4 or 5 adds type 5 and subtracts type 6. Since this query fetches
            ' only types 5 and 6, only the second rule changes the total here, e.g. a 100 type 5
            ' and a 30 type 6 give 70.00.
            Select Case mdtCCAuth.Rows(iChkOutID).Item("CCAuthStatusID")
                Case 1, 2
                    If mdtCCAuth.Rows(iChkOutID).Item("ResponseCode") = "AA" Then
                        Select Case mdtCCAuth.Rows(iChkOutID).Item("CCTransReqID")
                            Case 1, 2
                                decTotal = decTotal + decAmount
                            Case 3, 4
                                decTotal = decTotal - decAmount
                        End Select
                    End If
                Case 3, 4, 5
                    Select Case mdtCCAuth.Rows(iChkOutID).Item("CCTransReqID")
                        Case 5
                            decTotal = decTotal + decAmount
                        Case 6
                            decTotal = decTotal - decAmount
                    End Select
            End Select

            'show next row
            If iChkOutID = mdtCCAuth.Rows.Count - 1 Then
                ' The last row flushes the final group; an empty table never enters the loop and
                ' adds no line.
                sbShowAuthAdd1(iStartRow, decTotal, bND, iBatchID)
                Exit For
            End If

        Next

        lblRecNum.Text = lvAuth.Items.Count

    End Sub

    ''' <summary>
    ''' Builds one authorization line from row iRowA, the first row of its group, with decTotal as
    ''' the group's net amount. Guest name and the Room cell depend on house account and group
    ''' fields, and the status text becomes Declined for an all-ND group in a real batch.
    ''' </summary>
    Private Sub sbShowAuthAdd1(ByVal iRowA As Integer, ByVal decTotal As Decimal, ByVal bND As Boolean, ByVal iBatchID As Integer)
        'iRowA = Index to mdtCCAuth
        Dim cName, cCoName, cCoCode, cGrpName, cResRoom As String

        cName = mdtCCAuth.Rows(iRowA).Item("LastName") + ", " + mdtCCAuth.Rows(iRowA).Item("FirstName")
        cCoName = mdtCCAuth.Rows(iRowA).Item("HouseDesc").ToString
        cCoCode = mdtCCAuth.Rows(iRowA).Item("HouseAcctCode").ToString
        cGrpName = mdtCCAuth.Rows(iRowA).Item("GroupName").ToString
        cResRoom = mdtCCAuth.Rows(iRowA).Item("RoomNumber").ToString

        lvItem = lvAuth.Items.Add(Format(mdtCCAuth.Rows(iRowA).Item("DatePosted"), VM_Date.VM_DateInfo.dtDateFormat))
        ' The stored card number is decrypted and passed to GetCCMask before display, so the list
        ' shows only the masked form.
        lvItem.SubItems.Add(GetCCMask(Crypto2011.DecryptData(mdtCCAuth.Rows(iRowA).Item("CCNum").ToString), 4, "X", True, 4))
        ' First and last two characters of ExpDate joined by a slash: "1234" gives "12/34".
        ' lvAuth_DoubleClick later checks for this five-character shape.
        lvItem.SubItems.Add(Strings.Left(mdtCCAuth.Rows(iRowA).Item("ExpDate"), 2) + "/" + Strings.Right(mdtCCAuth.Rows(iRowA).Item("ExpDate"), 2)) 'exp date
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("AuthStatus").ToString) 'auth status
        lvItem.SubItems.Add(Format(decTotal, "0.00")) 'total auth at time folio made
        ' A house account line shows the account description instead of the guest name.
        If cCoCode = "" Then
            lvItem.SubItems.Add(cName)
        Else
            lvItem.SubItems.Add(cCoName)
        End If
        If IsDBNull(mdtCCAuth.Rows(iRowA).Item("ArrivalDate")) Then
            lvItem.SubItems.Add("")
        Else
            lvItem.SubItems.Add(Format(mdtCCAuth.Rows(iRowA).Item("ArrivalDate"), VM_Date.VM_DateInfo.dtDateFormat))
        End If
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("ConfNumber").ToString) 'Conf. #
        ' Room column: house code when there is neither room nor group, the room when only a room
        ' exists, the group name when only a group exists, and blank when both exist.
        If cResRoom = "" AndAlso cGrpName = "" Then
            lvItem.SubItems.Add(cCoCode)
        ElseIf cResRoom <> "" AndAlso cGrpName = "" Then
            lvItem.SubItems.Add(cResRoom)
        ElseIf cResRoom = "" And cGrpName <> "" Then
            lvItem.SubItems.Add(cGrpName)
        Else : lvItem.SubItems.Add("")
        End If

        ' Actual SubItems positions from here on are 9 for the folio number, 10 for ResStatus, 11
        ' and 12 for the sub-folio IDs, 13 for FolioStatusID and 14 for CCAuthID;
        ' lvAuth_DoubleClick reads 10, 11, 12 and 14.
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("FolioNumber").ToString) '10
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("ResStatus").ToString) '11
        lvItem.SubItems.Add(CStr(mdtCCAuth.Rows(iRowA).Item("ResSubFolioID"))) '12
        lvItem.SubItems.Add(CStr(mdtCCAuth.Rows(iRowA).Item("GroupSubFolioID"))) '13
        lvItem.SubItems.Add(CStr(mdtCCAuth.Rows(iRowA).Item("FolioStatusID"))) '14
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("CCAuthID").ToString) '15

        ' A placeholder day (iBatchID -1) never shows Declined, even when every row is ND.
        If bND And iBatchID <> -1 Then
            lvItem.SubItems(3).Text = m_sMsg_0x235af830_Declined
        End If

        ' Red marks a group whose first row is not yet in any batch.
        If mdtCCAuth.Rows(iRowA).Item("CCBatchID").ToString = "" Then
            lvItem.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Lists authorizations posted within the date range whose card matches the last digits typed
    ''' in txtCC, grouped and totalled by the same rules as sbShowAuthRecords1. No request type
    ''' filter applies here, so approved status 1 and 2 rows also count toward the total.
    ''' </summary>
    Private Sub sbShowAuthRecords2()
        Dim iAuthID, i, iCC, iStartRow As Integer
        Dim bND As Boolean
        Dim dDateStart As Date, dDateEnd As Date
        Dim decTotal, decAmount As Decimal

        Try

            dDateStart = CDate(txtDateStart.Text)
            dDateEnd = CDate(txtDateEnd.Text)

            ' Only the last four characters of the trimmed text are passed on, so "123456789"
            ' sends "6789" and "12" sends "12"; Cashiering.FilterLast4Dig's result becomes
            ' mdtCCAuth.
            mdtCCAuth = Cashiering.FilterLast4Dig(Tables.CCAuth_Lookup("Where DatePosted Between '" & VM_Date.ToSql(dDateStart) & " 00:00:00' And '" & VM_Date.ToSql(dDateEnd) & " 23:59:59' ORDER BY CCNum, CCAuthID, CCTransReqID"), Strings.Right(RTrim(txtCC.Text), 4))

            lvAuth.Items.Clear()

            If mdtCCAuth.Rows.Count > 0 Then iAuthID = mdtCCAuth.Rows(iCC).Item("CCAuthID")

            iStartRow = 0
            bND = True

            For iCC = 0 To mdtCCAuth.Rows.Count - 1

                If iAuthID <> mdtCCAuth.Rows(iCC).Item("CCAuthID") Then

                    'add previous row
                    sbShowAuthAdd2(iStartRow, decTotal, bND)

                    'start next row
                    decTotal = 0
                    iAuthID = mdtCCAuth.Rows(iCC).Item("CCAuthID")
                    iStartRow = iCC
                    bND = True
                End If

                If mdtCCAuth.Rows(iCC).Item("ResponseCode") <> "ND" Then bND = False

                decAmount = mdtCCAuth.Rows(iCC).Item("CDAuthAmount")
                Select Case mdtCCAuth.Rows(iCC).Item("CCAuthStatusID")
                    Case 1, 2

                        If mdtCCAuth.Rows(iCC).Item("ResponseCode") = "AA" Then
                            Select Case mdtCCAuth.Rows(iCC).Item("CCTransReqID")
                                Case 1, 2
                                    decTotal = decTotal + decAmount
                                Case 3, 4
                                    decTotal = decTotal - decAmount
                            End Select
                        End If

                    Case 3, 4, 5
                        Select Case mdtCCAuth.Rows(iCC).Item("CCTransReqID")
                            Case 5
                                decTotal = decTotal + decAmount
                            Case 6
                                decTotal = decTotal - decAmount
                        End Select
                End Select

                'show next row
                If iCC = mdtCCAuth.Rows.Count - 1 Then
                    sbShowAuthAdd2(iStartRow, decTotal, bND)
                End If

            Next
        Catch ex As Exception
            ' A failure ends the listing with a message. The count below then shows
            ' just the rows added so far.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

        lblRecNum.Text = lvAuth.Items.Count

    End Sub

    ''' <summary>
    ''' Same line layout as sbShowAuthAdd1, except that the name is always the guest's, there is no
    ''' house code fallback for the Room cell, and Declined is shown for any all-ND group.
    ''' </summary>
    Private Sub sbShowAuthAdd2(ByVal iRowA As Integer, ByVal decTotal As Decimal, ByVal bND As Boolean)

        Dim cName, cGrpName, cResRoom As String

        cName = mdtCCAuth.Rows(iRowA).Item("LastName") + ", " + mdtCCAuth.Rows(iRowA).Item("FirstName")
        cGrpName = mdtCCAuth.Rows(iRowA).Item("GroupName").ToString
        cResRoom = mdtCCAuth.Rows(iRowA).Item("RoomNumber").ToString

        lvItem = lvAuth.Items.Add(Format(mdtCCAuth.Rows(iRowA).Item("DatePosted"), VM_Date.VM_DateInfo.dtDateFormat))
        lvItem.SubItems.Add(GetCCMask(Crypto2011.DecryptData(mdtCCAuth.Rows(iRowA).Item("CCNum") & ""), 4, "X", True, 4))
        lvItem.SubItems.Add(Strings.Left(mdtCCAuth.Rows(iRowA).Item("ExpDate"), 2) + "/" + Strings.Right(mdtCCAuth.Rows(iRowA).Item("ExpDate"), 2)) 'exp date
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("AuthStatus")) 'auth status
        lvItem.SubItems.Add(Format(decTotal, "0.00")) 'total auth at time folio made
        lvItem.SubItems.Add(cName)
        If IsDBNull(mdtCCAuth.Rows(iRowA).Item("ArrivalDate")) Then
            lvItem.SubItems.Add("")
        Else
            lvItem.SubItems.Add(Format(mdtCCAuth.Rows(iRowA).Item("ArrivalDate"), VM_Date.VM_DateInfo.dtDateFormat))
        End If
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("ConfNumber").ToString) 'Conf. #
        If cResRoom <> "" AndAlso cGrpName = "" Then
            lvItem.SubItems.Add(cResRoom)
        ElseIf cResRoom = "" And cGrpName <> "" Then
            lvItem.SubItems.Add(cGrpName)
        Else : lvItem.SubItems.Add("")
        End If

        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("FolioNumber").ToString) '10
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("ResStatus").ToString) '11
        lvItem.SubItems.Add(CStr(mdtCCAuth.Rows(iRowA).Item("ResSubFolioID"))) '12
        lvItem.SubItems.Add(CStr(mdtCCAuth.Rows(iRowA).Item("GroupSubFolioID"))) '13
        lvItem.SubItems.Add(CStr(mdtCCAuth.Rows(iRowA).Item("FolioStatusID"))) '14
        lvItem.SubItems.Add(mdtCCAuth.Rows(iRowA).Item("CCAuthID").ToString) '15

        If bND Then lvItem.SubItems(3).Text = m_sMsg_0x235af830_Declined
        If mdtCCAuth.Rows(iRowA).Item("CCBatchID").ToString = "" Then
            lvItem.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' A parseable entry is rewritten in short date form; an unparseable one shows a message, and
    ''' cancelling keeps focus in the box.
    ''' </summary>
    Private Sub txtDateStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateStart.Validating
        Try
            txtDateStart.Text = CDate(txtDateStart.Text).ToShortDateString
        Catch
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            e.Cancel = True
        End Try
    End Sub

    Private Sub txtDateEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateEnd.Validating
        Try
            txtDateEnd.Text = CDate(txtDateEnd.Text).ToShortDateString
        Catch
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' The Tag records which box the shared calendar fills; the calendar opens on the current start
    ''' date and clicking again hides it.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Tag = "start"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        Cal1.SelectionStart = CDate(txtDateStart.Text)
        Cal1.SelectionEnd = CDate(txtDateStart.Text)
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Tag = "end"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        Cal1.SelectionStart = CDate(txtDateEnd.Text)
        Cal1.SelectionEnd = CDate(txtDateEnd.Text)
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Only the date picked first in a range is used, and a Tag other than "start" or "end" leaves
    ''' both boxes unchanged.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Select Case CStr(Cal1.Tag)
            Case "start"
                txtDateStart.Text = e.Start
                Cal1.Visible = False
            Case "end"
                txtDateEnd.Text = e.Start
                Cal1.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the card box puts the next refresh in batch mode. A cleared selection also reaches
    ''' here, and sbShowAuthRecords1 then returns at once.
    ''' </summary>
    Private Sub lvBatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBatch.SelectedIndexChanged
        If bFormLoaded = False Then Exit Sub

        txtCC.Text = ""
        sbShowAuthRecords1()

    End Sub

    ''' <summary>
    ''' Disabling first makes this a single run: one refresh, then the 30-day sequence warning.
    ''' </summary>
    Private Sub tmrShowLog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShowLog.Tick
        tmrShowLog.Enabled = False
        pbRefresh_Click(sender, e)
        sbBatchMsgBox()
    End Sub

    ''' <summary>
    ''' Any edit, calendar pick or Validating rewrite clears the batch list, so it never shows
    ''' batches from an older range.
    ''' </summary>
    Private Sub txtDateStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateStart.TextChanged
        lvBatch.Items.Clear()
    End Sub

    Private Sub txtDateEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateEnd.TextChanged
        lvBatch.Items.Clear()
    End Sub

    Private Sub lvBatch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBatch.DoubleClick
        Dim dDate As Date

        ' The audit date comes from SubItems(1), so a "0" placeholder day can be resettled too.
        dDate = CDate(lvBatch.Items(lvBatch.SelectedItems(0).Index).SubItems(1).Text)
        ' Only users with MGT_ADMIN access may resettle; anyone else is told so.
        If IsDate(dDate) AndAlso VM_EmpLogIn.AccessMGT_ADMIN Then
            ' With the iPCharge processor only employee 1 may go on; anyone else returns here with
            ' no message.
            If CCProcessorType() = CCProcessor.iPCharge And VM_EmpLogIn.EmployeeID <> 1 Then Exit Sub
            If MsgBox(m_sMsg_Resettle_Prompt & ": " & dDate.ToShortDateString & "?", MsgBoxStyle.YesNo, m_sMsg_Resettle_Title) = MsgBoxResult.Yes Then
                Try
                    Cursor.Current = Cursors.WaitCursor
                    lblCCProcess.Text = m_sMsg_Label_Resettling & "..."
                    lblCCProcess.Visible = True
                    prgCCTrans.Visible = True
                    Me.Refresh()
                    Application.DoEvents()

                    CreditCard.SettleCreditCards(dDate, New ProgressBarProxy(prgCCTrans))
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information)
                Finally
                    lblCCProcess.Visible = False
                    prgCCTrans.Visible = False

                    ' The refresh in Finally runs whether settling succeeds or fails, so the batch
                    ' list shows the state after the attempt.
                    pbRefresh_Click(Nothing, Nothing)

                    Cursor.Current = Cursors.Default
                End Try
            End If
        Else
            MsgBox(m_sMsg_Cannot_Settle_Pwd)
        End If

    End Sub

    Private Sub lvAuth_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAuth.DoubleClick
        Dim sID, iID, i, type As Integer
        Dim oFolio As CashieringFolio

        ' Employee 1 is sent to the number-fix dialog when the masked card or the expiry fails the
        ' checks. The handler stops after that dialog, and OK refreshes the lists first.
        If VM_EmpLogIn.EmployeeID = 1 Then
            ' The card check runs on the masked text in SubItems(1); the expiry must read as five
            ' characters with "/" third, as built by the add helpers.
            If IsValidCard(lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(1).Text, type) = False OrElse lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(2).Text = "" OrElse lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(2).Text.Length <> 5 OrElse Mid(lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(2).Text, 3, 1) <> "/" Then
                Dim frmFroCCFixNum As New frmFroCCFixNum
                ' SubItems(14) is the CCAuthID appended last by the add helpers.
                frmFroCCFixNum.CCAuthID = lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(14).Text
                Dim dlgResult As DialogResult = frmFroCCFixNum.ShowDialog()
                frmFroCCFixNum.Dispose()
                If dlgResult = DialogResult.OK Then
                    pbRefresh_Click(Nothing, Nothing)
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If

        ' Printing is offered only when the status in SubItems(10) is IN or OUT.
        If lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(10).Text = "IN" Or lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(10).Text = "OUT" Then
            If MsgBox(m_sMsg_Print_Folio_Prompt, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' A nonzero ResSubFolioID prints a reservation folio; otherwise a nonzero
                ' GroupSubFolioID prints a group folio. When both are zero, sID stays 0 and the
                ' group branch runs with iID 0.
                If CInt(lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(11).Text) <> 0 Then
                    iID = lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(11).Text
                    sID = 1
                ElseIf CInt(lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(12).Text) <> 0 Then
                    iID = lvAuth.Items(lvAuth.SelectedItems(0).Index).SubItems(12).Text
                    sID = 2
                End If

                oFolio = New CashieringFolio
                oFolio.CheckOut = False

                If sID = 1 Then
                    oFolio.ResSubFolioID = iID
                    oFolio.PrintCashieringFolio(0, 0, False, False, True, True, False, "", "", 0, False, 0)
                Else
                    oFolio.PrintGroupCashieringFolio(iID, 0, False, True, True, False, "", "", False)
                End If

                oFolio = Nothing


            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs incremental authorizations after a confirmation. MGT_ADMIN users go straight to the
    ''' run; others must enter a password, which GetCCResettlePwd checks.
    ''' </summary>
    Private Sub btnAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorize.Click
        If MsgBox(m_sMsg_Run_Increment, MsgBoxStyle.YesNo, m_sMsg_Incrementals) = MsgBoxResult.Yes Then
            If VM_EmpLogIn.AccessMGT_ADMIN = False Then
                Dim frmMsgBox As New frmMsgBox
                Dim sPassword As String

                frmMsgBox.Text = m_sMsg_Pass_Reqd '"Password required"
                frmMsgBox.lblFormCaption.Text = m_sMsg_Permission_Reqd & vbCrLf & m_sMsg_Enter_Pass '"You do not have permission to run this routine!" & vbCrLf & "Please enter Password"

                frmMsgBox.txtPassword.Focus()
                frmMsgBox.ShowDialog(Me)

                sPassword = frmMsgBox.txtPassword.Text
                frmMsgBox.Dispose()

                ' An empty or cancelled password returns focus to the button and runs nothing.
                If sPassword = "" Then
                    sender.Select()
                    sender.Focus()
                    Exit Sub
                End If

                ' A bad password is logged first, then reported, and the routine does not run.
                If Not GetCCResettlePwd(sPassword) Then
                    SetSecurityLog(m_sMsg_Invalid_Credentials, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, False, Utility.eSecLog.LoginFail)
                    MsgBox(m_sMsg_Invalid_Pwd, MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If

            Try
                Cursor.Current = Cursors.WaitCursor
                lblCCProcess.Text = m_sMsg_Label_Auth_Increment & "..."
                lblCCProcess.Visible = True
                prgCCTrans.Visible = True
                Me.Refresh()
                Application.DoEvents()

                ' The progress proxy wraps prgCCTrans for the run; errors are shown as messages,
                ' and Finally hides the progress controls either way.
                GetIncrementals(New ProgressBarProxy(prgCCTrans))
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information)
            Finally
                lblCCProcess.Visible = False
                prgCCTrans.Visible = False
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub
End Class
