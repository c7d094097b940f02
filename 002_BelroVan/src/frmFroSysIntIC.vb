' Lists internet-charge postings from the cashiering transaction log for a chosen date range,
' posting category and optional room, and shows the count and total of the non-void amounts. Load
' reads the device configuration, seeds both dates from the system date and starts a one-shot
' timer whose tick runs the first listing; the refresh button reruns it later. sbShowRecords calls
' fnBuildFilter first, because that call fills miPC, which fnGetPostType then reads for each row.
' The mbShowing flag keeps sbShowRecords from re-entering while Application.DoEvents lets other
' clicks through. Text comparison mode makes the string matches below case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroSysIntIC

    'public messages
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Call_Type As String = "Call Type"
    Public m_sMsg_Phone_Num As String = "Phone #"
    Public m_sMsg_Charge As String = "Charge"
    Public m_sMsg_Clerk As String = "Clerk"
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"

    'new translate messages
    Public m_sMsg_0x0004400f_AUTO As String = "AUTO"
    Public m_sMsg_0x00052bd4_VOID As String = "VOID"
    Public m_sMsg_0x45a67365_Guest_Charges As String = "Guest Charges"
    Public m_sMsg_0x45e2e965_Lost_Charges As String = "Lost Charges"

    ''' <summary>
    ''' Kept for the life of the form, so each monitor click reuses the same dialog instance.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    Dim lvItem As ListViewItem

    ''' <summary>
    ''' Posting codes for the category filter; fnBuildFilter sets only indexes 0 (guest) and 1
    ''' (lost).
    ''' </summary>
    Dim miPC(20) As Integer
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDevices As New DataTable
    Dim mdtCashTL As New DataTable
    Dim mdtRoomLUT As New DataTable
    Dim mdtSecEmp As New DataTable
    Dim mdtSysPar As New DataTable
    Dim marrTypes As ArrayList
    Dim marrPrtCodes As ArrayList
    Dim marrDefG As ArrayList
    Dim marrDefC As ArrayList
    ''' <summary>
    ''' Set nowhere in the code shown here.
    ''' </summary>
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' True only while sbShowRecords is walking the log, so a refresh raised through DoEvents
    ''' returns at once.
    ''' </summary>
    Dim mbShowing As Boolean = False
    Dim csPortDesc As String
    Dim csDevType As String
    Dim csIntNum As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Globals.Translate.TranslateForm(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs on every repaint, so after Load places the form at 2000,2000 the first paint moves it
    ''' to the top-left corner and every later paint keeps it there.
    ''' </summary>
    Private Sub frmFroSysIntIC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 0
        Me.Left = 0
    End Sub

    Private Sub frmFroSysIntIC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*********************************************************************************
        ' 04-26-2007
        ' Description: Add headers to listview and initialize tables
        '*********************************************************************************

        Me.Top = 2000
        Me.Left = 2000

        lvReport.Columns.Add(m_sMsg_Date_Time, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Room_Num, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Call_Type, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Phone_Num, 170, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Charge, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Clerk, 100, HorizontalAlignment.Left)

        ' Each device table must hold at least one row, because the lines below read Rows(0) with
        ' no check.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 7") '7 = InternetCharges
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 7") '7 = Internet Access/Charges
        mdtSysPar = Globals.Tables.SystemParam("")

        csPortDesc = mdtDevices.Rows(0)("Description")
        csDevType = mdtDevices.Rows(0)("Type")
        csIntNum = mdtDevices.Rows(0)("DevID")

        ' Both dates start at the system date from the parameter table, not the machine clock.
        txtDateStart.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        txtDateEnd.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        ' Index 0 is "all" in fnBuildFilter, so the first listing covers both categories.
        cbPC.Text = cbPC.Items(0)

        ' The tick disables the timer and lists once, after the form is up instead of during Load.
        tmrShowLog.Enabled = True

    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        '*********************************************************************************
        ' 04-26-2007
        ' Description: Display monitor form
        '*********************************************************************************

        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        ' The log path is rebuilt from the device type on each click, so the dialog always opens
        ' the current file.
        frmMon.ShowDialog(Me)

    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        '*********************************************************************************
        ' 04-26-2007
        ' Description: Show requested records
        '*********************************************************************************

        sbShowRecords()

    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Reloads the whole log, room table and employee table on each call and does all filtering in
    ''' memory, so the list is always rebuilt from fresh data.
    ''' </summary>
    Private Sub sbShowRecords()
        '*********************************************************************************
        ' 04-27-2007
        ' Description: Retrieve records and add to listview
        '*********************************************************************************
        Dim i As Integer
        Dim j As Integer
        Dim sFolio As Int32
        Dim sbBox As String = ""
        Dim slStr As String = ""
        Dim slAC As String = ""
        Dim sRoomNum As String = ""
        Dim liCount As Integer
        Dim dStart As Date
        Dim dEnd As Date
        Dim dTLD As Date
        Dim dAmount As Double = 0
        Dim sFilter As String
        Dim arr As String()
        Dim arrRef As String()

        If mbShowing Then Exit Sub

        mdtCashTL = Globals.Tables.CashieringTransLog("", False, "")
        mdtRoomLUT = Globals.Tables.RoomLUT("")
        mdtSecEmp = Globals.Tables.SecEmployee("", 0)

        ' Must run before the loop, because it refreshes miPC, which fnGetPostType uses to name
        ' each row's category.
        sFilter = fnBuildFilter()

        ' The check comes after the tables are reloaded, so a bad date still costs one fetch.
        If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            Exit Sub
        End If
        ' The range covers whole days at both ends. For example, a start of 5/1 and an end of 5/2
        ' take in 5/1 00:00:00 through 5/2 23:59:59.
        dStart = CDate(txtDateStart.Text & " 00:00:00")
        dEnd = CDate(txtDateEnd.Text & " 23:59:59")

        ' The codes are joined with "~". With a guest code of 101 and a lost code of 102, "All"
        ' gives "101~102".
        arr = Split(sFilter, "~")

        ' The list and total are reset on every call, so repeated refreshes don't add up.
        lvReport.Items.Clear()
        dAmount = 0

        ' The Finally clears the flag even if a row fails to convert, so later refreshes are not
        ' locked out.
        mbShowing = True
        Try
            For j = 0 To mdtCashTL.Rows.Count - 1
                slAC = mdtCashTL.Rows(j).Item("AcctCodeID").ToString
                dTLD = CDate(mdtCashTL.Rows(j).Item("PostedDate"))
                For i = 0 To UBound(arr)

                    ' A row is kept only when its account code equals one filter code and its
                    ' posted date falls inside the inclusive range.
                    If slAC = arr(i) And (dTLD >= dStart And dTLD <= dEnd) Then
                        sRoomNum = ""
                        ' The three ID checks run in order and a later non-empty ID overwrites an
                        ' earlier one, so a house account wins over a group folio, which wins over
                        ' a reservation folio.
                        If mdtCashTL.Rows(j).Item("ResSubFolioID").ToString <> "" Then
                            sRoomNum = fnGetRoom(mdtCashTL.Rows(j).Item("ResSubFolioID").ToString)
                        End If

                        If mdtCashTL.Rows(j).Item("GroupSubFolioID").ToString <> "" Then
                            sRoomNum = fnGetRoom(mdtCashTL.Rows(j).Item("GroupSubFolioID").ToString)
                        End If

                        If mdtCashTL.Rows(j).Item("HouseAcctID").ToString <> "" Then
                            sRoomNum = fnGetRoom(mdtCashTL.Rows(j).Item("HouseAcctID").ToString)
                        End If


                        ' An empty room box matches all rows; otherwise the text must equal the
                        ' looked-up room, so "-----" rows drop out.
                        If txtRoom.Text = "" Or txtRoom.Text = sRoomNum Then
                            ' Only the text before the first "-" of the reference goes in the
                            ' phone column; "ABC-12" shows "ABC".
                            arrRef = Split(mdtCashTL.Rows(j).Item("reference").ToString, "-")
                            lvItem = lvReport.Items.Add(Format(CDate(mdtCashTL.Rows(j).Item("PostedDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm:ss"))
                            lvItem.SubItems.Add(sRoomNum)
                            lvItem.SubItems.Add(fnGetPostType(CInt(mdtCashTL.Rows(j).Item("AcctCodeID"))))
                            lvItem.SubItems.Add(Trim(arrRef(0)))
                            ' A void row shows VOID and adds nothing to the total. Postings of
                            ' 5.00 and 3.50 plus a void 2.00 list 3 rows and total 8.50.
                            If CBool(mdtCashTL.Rows(j).Item("Void")) Then
                                lvItem.SubItems.Add(m_sMsg_0x00052bd4_VOID)
                            Else
                                lvItem.SubItems.Add(Format(Val(mdtCashTL.Rows(j).Item("PostingAmount").ToString), "0.00"))
                                dAmount += Val(mdtCashTL.Rows(j).Item("PostingAmount").ToString)
                            End If

                            ' AutoPostType "1" marks a system posting, shown as AUTO instead of a
                            ' clerk login.
                            If mdtCashTL.Rows(j).Item("AutoPostType").ToString = "1" Then
                                lvItem.SubItems.Add(m_sMsg_0x0004400f_AUTO)
                            Else
                                lvItem.SubItems.Add(fnGetUser(mdtCashTL.Rows(j).Item("PostedByID").ToString))
                            End If
                        End If

                    End If

                    ' Counts inner passes, not listed rows, and yields to the message loop every
                    ' 50 passes to keep the window responsive.
                    liCount += 1
                    If liCount Mod 50 = 0 Then
                        Application.DoEvents()
                    End If
                Next
            Next
        Finally
            mbShowing = False
        End Try

        ' The count is the number of listed rows, void rows included, while the total skips voids.
        lblRecNum.Text = CStr(lvReport.Items.Count)
        lblTotal.Text = Format(dAmount, "0.00")
    End Sub

    Private Function fnGetUser(ByVal sEmpID As String) As String
        '*********************************************************************************
        ' 07-12-2007
        ' Description: Return user based on UserNo
        '*********************************************************************************
        Dim i As Integer

        ' Linear scan of the employee table loaded by sbShowRecords; the first matching ID wins.
        For i = 0 To mdtSecEmp.Rows.Count - 1
            If mdtSecEmp.Rows(i).Item("EmployeeID").ToString = sEmpID Then
                Return mdtSecEmp.Rows(i).Item("EmpLogin").ToString
            End If
        Next
        ' "-----" marks an employee ID with no match in the table.
        Return "-----"
    End Function

    ''' <summary>
    ''' Each of the three folio or account IDs is matched against the table's ResSubFolioID column,
    ''' and "-----" comes back when none matches.
    ''' </summary>
    Private Function fnGetRoom(ByVal sResID As String) As String
        Dim i As Integer

        For i = 0 To mdtRoomLUT.Rows.Count - 1
            If mdtRoomLUT.Rows(i).Item("ResSubFolioID").ToString = sResID Then
                Return mdtRoomLUT.Rows(i).Item("RoomNumber").ToString
            End If
        Next
        Return "-----"
    End Function

    Private Function fnGetPostType(ByVal iAC As Integer) As String
        '*********************************************************************************
        ' 04-26-2007
        ' Description: Based on iAC, return the posting category name
        '*********************************************************************************
        Dim k As Integer

        ' Only k of 0 and 1 map to a name; any other code gets no category text.
        For k = 0 To 2
            If iAC = miPC(k) Then
                Select Case k
                    Case 0
                        Return m_sMsg_0x45a67365_Guest_Charges
                    Case 1
                        Return m_sMsg_0x45e2e965_Lost_Charges
                End Select
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the posting codes for the chosen category, joined with "~" when there are several.
    ''' </summary>
    Private Function fnBuildFilter() As String
        Dim cs As String = ""
        Dim i As Integer

        ' Read from the first posting-code row on every call, so a changed code is picked up at
        ' the next refresh.
        miPC(0) = Val(mdtDeviceIPC.Rows(0)("guest_charges").ToString)
        miPC(1) = Val(mdtDeviceIPC.Rows(0)("lost").ToString)

        ' An index outside 0 to 2 leaves cs empty, so the split gives one empty code that no row
        ' matches and the list comes up empty.
        Select Case cbPC.SelectedIndex

            Case 0
                'all
                cs = miPC(0).ToString & "~"
                For i = 1 To 1
                    cs &= miPC(i).ToString & "~"
                Next
                ' Drops the trailing "~" left by the loop.
                cs = Strings.Left(cs, cs.Length - 1)

            Case 1
                'guest charges
                cs = miPC(0).ToString

            Case 2
                'lost charges
                cs = miPC(1).ToString
        End Select

        Return cs
    End Function

    ''' <summary>
    ''' Rewrites a valid entry in short-date form; a bad one shows the message and cancels, so focus
    ''' stays in the box.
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
    ''' The Tag tells Cal1_DateSelected which box gets the picked date; clicking the same button
    ''' again hides the calendar.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Tag = "start"

        Cal1.TodayDate = mdtSysPar.Rows(0)("SystemDate")
        Cal1.SelectionStart = txtDateStart.Text
        Cal1.SelectionEnd = txtDateStart.Text
        ' Needs txtDateStart to hold a valid date, which the Validating handler enforces.
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Tag = "end"
        Cal1.TodayDate = mdtSysPar.Rows(0)("SystemDate")
        Cal1.SelectionStart = txtDateEnd.Text
        Cal1.SelectionEnd = txtDateEnd.Text
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Only e.Start is used, so a range picked in the calendar still fills one date.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Select Case CStr(Cal1.Tag)
            Case "start"
                txtDateStart.Text = e.Start.ToShortDateString
                Cal1.Visible = False

            Case "end"
                txtDateEnd.Text = e.Start.ToShortDateString
                Cal1.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Disabling first makes this a one-time start-up listing.
    ''' </summary>
    Private Sub tmrShowLog_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrShowLog.Tick
        tmrShowLog.Enabled = False
        sbShowRecords()
    End Sub
End Class
