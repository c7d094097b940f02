' Reports cashiering transactions for device interface 8 over a date range, listing them in
' lvReport with a running total of amounts. Load reads the device record, its posting codes and
' the system date, then starts a one-shot timer. The timer fills the revenue-center combo and runs
' the first report. sbShowRecords reloads its lookup tables on every run, gets an account-code
' filter from fnBuildFilter, and filters each log row by code, date, room and check. It resolves
' rooms and posting codes through linear lookups. Because the report loop calls DoEvents,
' mbShowing keeps the refresh button and the timer from starting a second run while one is in
' progress.
Option Compare Text
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports BelroVan.Business

Partial Public Class frmFroSysIntR

    ''' <summary>
    ''' Translation runs after InitializeComponent, because the designer controls must exist before
    ''' their captions can be replaced.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)

    End Sub

#Region "Tag Messages"
    ''' <summary>
    ''' These public fields hold the default texts for column headers, the date error and the
    ''' posting-type labels, and Load reads them when it builds the columns.
    ''' </summary>
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Posting_Code As String = "Posting Code"
    Public m_sMsg_Posting_Description As String = "Posting Description"
    Public m_sMsg_Reference As String = "Reference"
    Public m_sMsg_Amount As String = "Amount"
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    Public m_sMsg_0x45e2e965_Lost_Charges As String = "Lost Charges"
    Public m_sMsg_0xf14525e0_City_Ledger_Charges As String = "City Ledger Charges"
    Public m_sMsg_0x45a67365_Guest_Charges As String = "Guest Charges"
    Public m_sMsg_0x00052bd4_VOID As String = "VOID"
#End Region
    ''' <summary>
    ''' Each paint moves the form back to the top-left corner, undoing the off-screen position that
    ''' Load sets.
    ''' </summary>
    Private Sub frmFroSysIntR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Me.Top = 0
        Me.Left = 0
    End Sub


    ''' <summary>
    ''' The monitor form is created once with this form, so repeated clicks on pbMonitor show the
    ''' same instance.
    ''' </summary>
    Dim frmMonR As New frmSetIntAccMonR
    Dim lvItem As ListViewItem
    ''' <summary>
    ''' Slots 0 to 3 hold account code IDs that fnBuildFilter loads from the chosen device row, and
    ''' fnGetPostType compares against slots 0 to 2.
    ''' </summary>
    Dim miPC(20) As Integer
    ''' <summary>
    ''' This is the index of the DeviceInterface_R row that supplies the account IDs.
    ''' </summary>
    Dim miRowR As Integer
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDeviceR As New DataTable
    Dim mdtDeviceR_RC As New DataTable
    Dim mdtDevices As New DataTable
    Dim mdtAcntCode As New DataTable
    Dim mdtCashTL As New DataTable
    Dim mdtRoomLUT As New DataTable
    Dim mdtSecEmp As New DataTable
    Dim mdtSysPar As New DataTable
    Dim marrTypes As ArrayList
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' This re-entrancy flag is shared by pbRefresh_Click and tmrShowLog_Tick.
    ''' </summary>
    Dim mbShowing As Boolean = False
    Dim csPortDesc As String
    Dim csDevType As String
    Dim csIntNum As String
    '********************************************************************************
    ' Form   : frmFroSysIntR - Frontdesk System - Kiosk Interface - Report
    ' Date   : 06 OCT 2011
    '********************************************************************************
    Private Sub frmFroSysIntR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'overcome form flickering
        Me.Top = 2000
        Me.Left = 2000

        lvReport.Columns.Add(m_sMsg_Date_Time, 155, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Room_Num, 100, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Posting_Code, 100, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Posting_Description, 230, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Reference, 143, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Amount, 85, HorizontalAlignment.Right)

        ' Interface 8 is fixed here, and the two queries filter on different columns with the same
        ' number.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 8")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 8")
        mdtSysPar = Globals.Tables.SystemParam("")

        ' Row 0 must exist, because the indexer throws on an empty result and Load stops at this
        ' point.
        csPortDesc = mdtDevices.Rows(0)("Description")
        csDevType = mdtDevices.Rows(0)("Type")
        csIntNum = mdtDevices.Rows(0)("DevID")

        ' Both dates default to the SystemDate parameter rather than the PC clock.
        txtDateStart.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        txtDateEnd.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        ' The first posting type is selected, and fnBuildFilter maps it to "*", which matches
        ' every account code.
        cbPC.Text = cbPC.Items(0)
        ' The timer defers combo setup and the first report until the form has finished loading.
        tmrShowLog.Enabled = True

    End Sub

    Private Sub sbSetupCombos()
        Try
            marrTypes = Utility.BuildComboArray("DeviceInterface_R_RevCenter", "RevCenterDesc", "IntID", "RevCenterNum", "", "", "", True)

            ' Any failure while building the combo is swallowed, which leaves cbRev unbound and
            ' its text empty.
            cbRev.DataSource = marrTypes
            cbRev.DisplayMember = "Description"
            cbRev.ValueMember = "ID"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The label is set before Show, so the monitor displays the log path for this device type.
        frmMonR.lblCurFile.Text = Globals.DeviceServer.LogFilePath(csDevType)
        frmMonR.Show()
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        ' Hovering swaps between two translated images of the same button.
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' A click during a running report is ignored, and Finally clears the flag even if the
        ' report throws.
        If mbShowing Then Exit Sub
        mbShowing = True
        Try
            sbShowRecords()
        Finally
            mbShowing = False
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub sbShowRecords()
        Dim cnt As Integer
        Dim dTotals As Double
        Dim i As Integer, j As Integer
        Dim sDept As String, sRoom As String, sRoomChk As String, sAcctCode As String, sRev As String
        Dim dtFrom As Date
        Dim dtTo As Date
        Dim dtDate As Date
        Dim arrRev() As String, arrCharges() As String, arrCheck() As String
        Dim arrPCode() As String

        ' Every run reloads all tables with empty filters, so each refresh sees new postings.
        mdtDeviceR = Globals.Tables.DeviceInterface_R("")
        mdtDeviceR_RC = Globals.Tables.DeviceInterface_R_RC("")
        mdtAcntCode = Globals.Tables.AccountingCode("")
        mdtCashTL = Globals.Tables.CashieringTransLog("", False, "")
        mdtRoomLUT = Globals.Tables.RoomLUT("")
        mdtSecEmp = Globals.Tables.SecEmployee("", 0)

        ' The loop leaves miRowR at the last row whose is_used is true, or at 0 if no row is used.
        miRowR = 0
        For i = 0 To mdtDeviceR.Rows.Count - 1
            If CBool(mdtDeviceR.Rows(i)("is_used")) = True Then
                miRowR = i
            End If
        Next

        ' The revenue center is the text before the first "-" in the combo text; for example "12 -
        ' Bar" gives "12".
        arrRev = Split(cbRev.Text, "-")
        sRev = Trim(arrRev(0))
        ' fnBuildFilter must run after miRowR is set, because it reads that row.
        sAcctCode = fnBuildFilter(sRev)

        If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            Exit Sub
        End If
        ' The end bound is stretched to 23:59:59 so the whole end day is included, and equal start
        ' and end dates cover exactly one day.
        dtFrom = CDate(txtDateStart.Text + " 00:00:00")
        dtTo = CDate(txtDateEnd.Text + " 23:59:59")

        ' "*" splits into a single wildcard element, while "40~41" splits into the two codes 40
        ' and 41.
        arrCharges = Split(sAcctCode, "~")

        lvReport.Items.Clear()

        dTotals = 0

        For j = 0 To mdtCashTL.Rows.Count - 1
            sDept = mdtCashTL.Rows(j)("AcctCodeID").ToString
            dtDate = CDate(mdtCashTL.Rows(j)("PostedDate").ToString)
            For i = 0 To UBound(arrCharges)
                If (sDept = arrCharges(i) Or arrCharges(i) = "*") And (dtDate >= dtFrom And dtDate <= dtTo) Then
                    sRoom = ""

                    ' The three lookups run in order, and the last non-empty ID wins, so
                    ' HouseAcctID overrides GroupSubFolioID, which overrides ResSubFolioID. A miss
                    ' yields "-----".
                    If mdtCashTL.Rows(j)("ResSubFolioID").ToString <> "" Then
                        sRoom = fnGetRoom(mdtCashTL.Rows(j)("ResSubFolioID").ToString)
                    End If

                    If mdtCashTL.Rows(j)("GroupSubFolioID").ToString <> "" Then
                        sRoom = fnGetRoom(mdtCashTL.Rows(j)("GroupSubFolioID").ToString)
                    End If

                    If mdtCashTL.Rows(j)("HouseAcctID").ToString <> "" Then
                        sRoom = fnGetRoom(mdtCashTL.Rows(j)("HouseAcctID").ToString)
                    End If

                    If sRoom = "NTH" Then
                        System.Console.WriteLine("hi there")
                    End If
                    ' For any posting type except the first, the room box is cleared, so only the
                    ' first type can filter by room.
                    If cbPC.SelectedIndex <> 0 Then
                        txtRoom.Text = ""
                    End If

                    sRoomChk = ""
                    ' The reference is split on "-", the part before it is compared with the
                    ' revenue center, and the part after it is the check; for example "12-345"
                    ' gives "12" and "345".
                    arrCheck = Split(mdtCashTL.Rows(j)("reference").ToString, "-")
                    If UBound(arrCheck) >= 1 Then
                        sRoomChk = arrCheck(1)
                    End If

                    ' An empty box means no filter, and because of Option Compare Text the matches
                    ' ignore case.
                    If (txtRoom.Text = "" Or txtRoom.Text = sRoom) And (txtCheck.Text = "" Or txtCheck.Text = sRoomChk) Then
                        arrPCode = Split((fnGetPostCode(mdtCashTL.Rows(j)("AcctCodeID"))), "-")

                        ' Without a room or check filter, only rows whose reference prefix equals
                        ' the revenue center are listed, while either filter lists matches from
                        ' any center.
                        If sRev = arrCheck(0) Or txtRoom.Text <> "" Or txtCheck.Text <> "" Then

                            ' The date column uses the application's short date format followed by
                            ' 24-hour time.
                            lvItem = lvReport.Items.Add(Format(CDate(mdtCashTL.Rows(j)("PostedDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm:ss"))
                            lvItem.SubItems.Add(sRoom)
                            ' "AcctCode-Description" is split on "-", so the fallback "***-***"
                            ' shows "***" in both columns.
                            lvItem.SubItems.Add(arrPCode(0))
                            lvItem.SubItems.Add(arrPCode(1))
                            lvItem.SubItems.Add(mdtCashTL.Rows(j)("reference").ToString)

                            ' Voided rows show the VOID text and are left out of the total.
                            If CBool(mdtCashTL.Rows(j)("Void")) = True Then
                                lvItem.SubItems.Add(m_sMsg_0x00052bd4_VOID)
                            Else
                                ' Val reads the leading number from the text and returns 0 for
                                ' text that isn't numeric.
                                lvItem.SubItems.Add(Format(Val(mdtCashTL.Rows(j)("PostingAmount").ToString), "0.00"))
                                dTotals = dTotals + Val(mdtCashTL.Rows(j)("PostingAmount").ToString)
                            End If

                            cnt = cnt + 1
                            ' DoEvents runs every 50 listed rows to keep the window responsive
                            ' during a long report.
                            If cnt Mod 50 = 0 Then Application.DoEvents()
                        End If
                    End If
                End If
            Next
        Next


        ' The count equals the number of rows added, because the list was cleared before the loop.
        lblRecNum.Text = lvReport.Items.Count
        lblTotal.Text = Format(dTotals, "0.00")
    End Sub

    ''' <summary>
    ''' This is a linear search by EmployeeID that returns "-----" when no employee matches.
    ''' </summary>
    Private Function fnGetUser(ByVal sEmpID As String) As String
        Dim j As Integer

        For j = 0 To mdtSecEmp.Rows.Count - 1
            If mdtSecEmp.Rows(j)("EmployeeID").ToString = sEmpID Then
                Return mdtSecEmp.Rows(j)("EmpLogin").ToString
            End If
        Next
        Return "-----"

    End Function

    ''' <summary>
    ''' All three ID kinds are looked up in RoomLUT's ResSubFolioID column, and the first match
    ''' returns its room number.
    ''' </summary>
    Private Function fnGetRoom(ByVal sResID As String) As String
        Dim j As Integer

        For j = 0 To mdtRoomLUT.Rows.Count - 1
            If mdtRoomLUT.Rows(j)("ResSubFolioID").ToString = sResID Then
                Return mdtRoomLUT.Rows(j)("RoomNumber").ToString
            End If
        Next
        Return "-----"

    End Function

    ''' <summary>
    ''' The code is mapped to a label by comparing it with slots 0, 1 and 2, in that order.
    ''' </summary>
    Private Function fnGetPostType(ByVal iAC As Integer) As String
        For i As Integer = 0 To 2
            If iAC = miPC(0) Then
                Return m_sMsg_0x45a67365_Guest_Charges
            End If

            If iAC = miPC(1) Then
                Return m_sMsg_0xf14525e0_City_Ledger_Charges
            End If

            If iAC = miPC(2) Then
                Return m_sMsg_0x45e2e965_Lost_Charges
            End If
        Next
    End Function

    ''' <summary>
    ''' The first matching account code wins, and "***-***" is returned when the ID is not found.
    ''' </summary>
    Private Function fnGetPostCode(ByVal iAC As Integer) As String
        Dim i As Integer
        Dim sTmp As String = "***-***"

        For i = 0 To mdtAcntCode.Rows.Count - 1
            If mdtAcntCode.Rows(i)("AcctCodeID") = iAC Then
                sTmp = mdtAcntCode.Rows(i)("AcctCode") + "-" + mdtAcntCode.Rows(i)("Description")
                Exit For
            End If
        Next
        Return sTmp
    End Function

    ''' <summary>
    ''' The account IDs come from the miRowR row, and Val turns a blank value into 0.
    ''' </summary>
    Private Function fnBuildFilter(ByVal sRev As String) As String
        miPC(0) = Val(mdtDeviceR.Rows(miRowR)("defguestacct").ToString)
        miPC(1) = Val(mdtDeviceR.Rows(miRowR)("cityacct").ToString)
        miPC(2) = Val(mdtDeviceR.Rows(miRowR)("defcityacct").ToString)
        miPC(3) = Val(mdtDeviceR.Rows(miRowR)("lostacct").ToString)


        ' The returned filter follows the posting type: index 0 gives "*", index 1 gives
        ' "cityacct~defcityacct" (for example "40~41"), and index 2 gives lostacct.
        Select Case cbPC.SelectedIndex
            Case 0  'guest room charges
                Return "*"
            Case "1" 'city ledger charges
                Return miPC(1).ToString + "~" + miPC(2).ToString
            Case 2  'lost charges
                Return miPC(3).ToString
        End Select


    End Function

    ''' <summary>
    ''' A valid entry is rewritten as a short date, while an invalid one cancels validation so focus
    ''' stays in the box.
    ''' </summary>
    Private Sub txtDateStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateStart.Validating
        Try
            txtDateStart.Text = CDate(txtDateStart.Text).ToShortDateString()
        Catch
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            e.Cancel = True
        End Try
    End Sub

    Private Sub txtDateEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateEnd.Validating
        Try
            txtDateEnd.Text = CDate(txtDateEnd.Text).ToShortDateString()
        Catch
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' One calendar serves both date boxes, and its Tag records which box the selected date goes
    ''' to. A second click on the button hides the calendar.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Tag = "start"
        Cal1.TodayDate = mdtSysPar.Rows(0)("SystemDate")
        Cal1.SelectionStart = CDate(txtDateStart.Text)
        Cal1.SelectionEnd = CDate(txtDateStart.Text)
        Cal1.Visible = Not (Cal1.Visible)
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Tag = "end"
        Cal1.TodayDate = mdtSysPar.Rows(0)("SystemDate")
        Cal1.SelectionStart = CDate(txtDateEnd.Text)
        Cal1.SelectionEnd = CDate(txtDateEnd.Text)
        Cal1.Visible = Not (Cal1.Visible)
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' e.Start is used because only a single date is picked, and the Tag match ignores case under
    ''' Option Compare Text.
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

    Private Sub tmrShowLog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShowLog.Tick
        ' The timer is disabled first, so this setup and the first report run only once.
        tmrShowLog.Enabled = False
        sbSetupCombos()
        If mbShowing Then Exit Sub
        mbShowing = True
        Try
            sbShowRecords()
        Finally
            mbShowing = False
        End Try
    End Sub

End Class
