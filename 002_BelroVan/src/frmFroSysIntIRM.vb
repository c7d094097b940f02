' Lists the cashiering postings made for device interface 6, filtered by posting code, date range
' and room. Load reads that interface's posting codes, its device row and the system date, then
' starts a one-shot timer that runs the first report. sbShowRecords reloads the transaction, room
' and employee tables on every refresh. It then calls fnBuildFilter, which also fills miPC for
' fnGetPostType, and adds one ListView row for each matching posting. The two date boxes are
' checked when focus leaves them, and both share one calendar whose Tag records which box it
' fills.
Option Compare Text
#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

Public Class frmFroSysIntIRM

#Region " Multi-language Support - Change Text, Variables "
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Call_Type As String = "Call Type"
    Public m_sMsg_Phone_Num As String = "Phone #"
    Public m_sMsg_Charge As String = "Charge"
    Public m_sMsg_Clerk As String = "Clerk"
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    'Common strings from Posted Codes
    Public m_sMsg_0x45adc1d4_Movie_Charges As String = "Movie Charges"
    Public m_sMsg_0x45e2e965_Lost_Charges As String = "Lost Charges"

    ''' <summary>
    ''' AUTO fills the Clerk column when AutoPostType is "1", and VOID replaces the amount of a
    ''' voided posting.
    ''' </summary>
    Public m_sMsg_0x0004400f_AUTO As String = "AUTO"
    Public m_sMsg_0x00052bd4_VOID As String = "VOID"
#End Region

#Region " Variable declarations "
    Private frmMon As New frmSetIntAccMon
    Private lvItem As ListViewItem
    ''' <summary>
    ''' Only indexes 0 (movie code) and 1 (lost code) are filled, by fnBuildFilter; the other
    ''' entries stay zero.
    ''' </summary>
    Private miPC(20) As Integer
    Private mdtDeviceIPC As New DataTable
    Private mdtDevices As New DataTable
    Private mdtCashTL As New DataTable
    Private mdtRoomLUT As New DataTable
    Private mdtSecEmp As New DataTable
    Private mdtSysPar As New DataTable
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrDefG As ArrayList
    Private marrDefC As ArrayList
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Re-entry guard for sbShowRecords, needed because DoEvents inside its loop can process
    ''' another refresh click or timer tick while a report is still being built.
    ''' </summary>
    Private mbShowingRecords As Boolean = False
    ''' <summary>
    ''' These three are read in Load from the first device row; csDevType picks the log file shown
    ''' by the monitor.
    ''' </summary>
    Private csPortDesc As String
    Private csDevType As String
    Private csIntNum As String
#End Region

#Region " Form Events "
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Global.BelroVan.Business.Globals.Translate.TranslateForm(Me)
    End Sub
    Private Sub frmFroSysIntIRM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs on every repaint, so the 2000/2000 position set in Load only lasts until the form
        ' first paints.
        Me.Top = 0
        Me.Left = 0
    End Sub
    Private Sub frmFroSysIntIRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'move form
        Me.Top = 2000
        Me.Left = 2000

        'format columns
        lvReport.Columns.Add(m_sMsg_Date_Time, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Room_Num, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Call_Type, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Phone_Num, 170, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Charge, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Clerk, 100, HorizontalAlignment.Left)

        'load data
        mdtDeviceIPC = BelroVan.Business.Globals.Tables.DeviceInterfacePostingCodes("where INTID = 6")
        mdtDevices = BelroVan.Business.Globals.Tables.DeviceInterfaces("where DEVID = 6")
        mdtSysPar = BelroVan.Business.Globals.Tables.SystemParam("")

        'gather int info
        csPortDesc = CStr(mdtDevices.Rows(0)("Description"))
        csDevType = CStr(mdtDevices.Rows(0)("Type"))
        csIntNum = CStr(mdtDevices.Rows(0)("DevID"))

        'set up form
        txtDateStart.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        txtDateEnd.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        ' Selects the first entry, which fnBuildFilter treats as index 0, meaning both codes.
        cbPC.Text = CStr(cbPC.Items(0))
        ' The timer defers the first report until loading has finished; its Tick handler disables
        ' it, so it fires once.
        tmrShowLog.Enabled = True
    End Sub
    Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        'show monitor
        frmMon.LogFileName = BelroVan.Business.Globals.DeviceServer.LogFilePath(csDevType)
        frmMon.ShowDialog(Me)
    End Sub
    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub
    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        'refresh form with posting records
        sbShowRecords()
    End Sub
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub
    Private Sub sbShowRecords()
        If mbShowingRecords Then Exit Sub
        mbShowingRecords = True
        Try
            'load data
            mdtCashTL = BelroVan.Business.Globals.Tables.CashieringTransLog("", False, "")
            mdtRoomLUT = BelroVan.Business.Globals.Tables.RoomLUT("")
            mdtSecEmp = BelroVan.Business.Globals.Tables.SecEmployee("", 0)


            Dim sFilter As String
            ' Must run before the loop, because it also fills miPC, which fnGetPostType reads.
            sFilter = fnBuildFilter()
            Dim iCounter1 As Integer
            Dim iTotal As Double
            Dim iCT As Integer
            Dim iRow As Integer
            Dim sRoomNumber As String
            Dim dRec As Date
            Dim sType As String
            Dim dSD As Date
            Dim dED As Date
            ' On a bad date the method exits early; the Finally block still clears
            ' mbShowingRecords.
            If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
                MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
                Exit Sub
            End If
            dSD = CDate(txtDateStart.Text & " 00:00:00")
            ' The end bound of 23:59:59 takes in the whole end day, e.g. start and end both 1/5
            ' keeps postings from 1/5 00:00:00 through 1/5 23:59:59.
            dED = CDate(txtDateEnd.Text & " 23:59:59")

            ' One element when a single code is chosen, two when index 0 joins both codes.
            Dim sFA() As String = Split(sFilter, "~")

            lvReport.Items.Clear()
            iTotal = 0
            For iRow = 0 To mdtCashTL.Rows.Count - 1
                sType = mdtCashTL.Rows(iRow)("AcctCodeID").ToString
                dRec = CDate(mdtCashTL.Rows(iRow)("PostedDate"))
                For iCT = 0 To UBound(sFA)
                    If sType = sFA(iCT) And _
                        (dRec >= dSD And dRec <= dED) Then
                        ' The three IDs are checked in order and a later non-empty one overwrites
                        ' the earlier result, so the house account wins over the group, which wins
                        ' over the reservation. Every ID is looked up in RoomLUT's ResSubFolioID
                        ' column, and "-----" means no match.
                        sRoomNumber = ""
                        If mdtCashTL.Rows(iRow)("ResSubFolioID").ToString <> "" Then
                            sRoomNumber = fnGetRoom(mdtCashTL.Rows(iRow)("ResSubFolioID").ToString)
                        End If
                        If mdtCashTL.Rows(iRow)("GroupSubFolioID").ToString <> "" Then
                            sRoomNumber = fnGetRoom(mdtCashTL.Rows(iRow)("GroupSubFolioID").ToString)
                        End If
                        If mdtCashTL.Rows(iRow)("HouseAcctID").ToString <> "" Then
                            sRoomNumber = fnGetRoom(mdtCashTL.Rows(iRow)("HouseAcctID").ToString)
                        End If
                        ' An empty room box keeps every row. Option Compare Text makes this
                        ' comparison, and the code match above, case-insensitive.
                        If txtRoom.Text = "" Or txtRoom.Text = sRoomNumber Then
                            Dim sArry() As String
                            ' The phone column is the trimmed text before the first "-" in the
                            ' reference, e.g. "ABC - 12" gives "ABC"; a reference with no "-" is
                            ' used whole.
                            sArry = Split(mdtCashTL.Rows(iRow)("reference").ToString, "-")
                            lvItem = lvReport.Items.Add(Format(CDate(mdtCashTL.Rows(iRow)("PostedDate")), BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm:ss"))
                            lvItem.SubItems.Add(sRoomNumber)
                            lvItem.SubItems.Add(fnGetPostType(CInt(mdtCashTL.Rows(iRow)("AcctCodeID"))))
                            lvItem.SubItems.Add(Trim(sArry(0)))
                            ' Voided postings show VOID and add nothing to the total.
                            If CBool(mdtCashTL.Rows(iRow)("Void")) Then
                                lvItem.SubItems.Add(m_sMsg_0x00052bd4_VOID)
                            Else
                                ' Val reads the leading number and gives 0 for text that is not
                                ' numeric, e.g. "12.5" shows as "12.50".
                                lvItem.SubItems.Add(Format(CDbl(Val(mdtCashTL.Rows(iRow)("PostingAmount").ToString)), "0.00"))
                                iTotal = iTotal + CDbl(Val(mdtCashTL.Rows(iRow)("PostingAmount").ToString))
                            End If
                            If mdtCashTL.Rows(iRow)("AutoPostType").ToString = "1" Then
                                lvItem.SubItems.Add(m_sMsg_0x0004400f_AUTO)
                            Else
                                lvItem.SubItems.Add(fnGetUser(mdtCashTL.Rows(iRow)("PostedByID").ToString))
                            End If
                            iCounter1 = iCounter1 + 1
                            ' Every 50 rows shown, DoEvents lets the window repaint and respond;
                            ' mbShowingRecords keeps this from starting a nested report.
                            If (iCounter1 Mod 50) = 0 Then
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        End If
                    End If
                Next iCT
            Next iRow

            'set labels
            lblRecNum.Text = CStr(lvReport.Items.Count)
            lblTotal.Text = Format(CDbl(iTotal), "0.00")
        Finally
            mbShowingRecords = False
        End Try
    End Sub
    ''' <summary>
    ''' Maps an employee ID to its login by linear search, taking the first match; "-----" when
    ''' there is none.
    ''' </summary>
    Private Function fnGetUser(ByVal sEmpID As String) As String
        Dim iRow As Int32
        For iRow = 0 To mdtSecEmp.Rows.Count - 1
            If mdtSecEmp.Rows(iRow)("EmployeeID").ToString = sEmpID Then
                Return mdtSecEmp.Rows(iRow)("EmpLogin").ToString
                Exit For
            End If
        Next iRow
        Return "-----"
    End Function
    Private Function fnGetRoom(ByVal sResID As String) As String
        'get room number given reservation ID
        Dim iRow As Int32
        For iRow = 0 To mdtRoomLUT.Rows.Count - 1
            If mdtRoomLUT.Rows(iRow)("ResSubFolioID").ToString = sResID Then
                Return mdtRoomLUT.Rows(iRow)("RoomNumber").ToString
                Exit For
            End If
        Next iRow
        Return "-----"
    End Function
    ''' <summary>
    ''' The loop counter is never used, so the result is settled on the first pass. The movie code
    ''' is tested first, so it wins if both codes are equal; a code matching neither gives Nothing,
    ''' the String default.
    ''' </summary>
    Private Function fnGetPostType(ByVal iAC As Integer) As String
        'return type in string
        Dim lCounter1 As Int32
        For lCounter1 = 0 To 2
            If iAC = miPC(0) Then
                Return m_sMsg_0x45adc1d4_Movie_Charges
                Exit For
            ElseIf iAC = miPC(1) Then
                Return m_sMsg_0x45e2e965_Lost_Charges
                Exit For
            End If


        Next lCounter1
    End Function
    Private Function fnBuildFilter() As String
        'get selected Posting Codes to filter on
        Dim iFilter As String
        ' Val followed by CInt turns an empty or non-numeric column into 0.
        miPC(0) = CInt(Val(mdtDeviceIPC.Rows(0)("movie_charges").ToString))
        miPC(1) = CInt(Val(mdtDeviceIPC.Rows(0)("lost").ToString))

        ' Index follows the combo order: 0 all, 1 movie, 2 lost. For 0, the codes are joined with
        ' "~" and the trailing separator is trimmed, e.g. "12~34~" becomes "12~34".
        Select Case cbPC.SelectedIndex
            Case 0
                iFilter = miPC(0).ToString & "~"
                Dim lCounter1 As Int32
                For lCounter1 = 1 To 1
                    iFilter = iFilter & miPC(lCounter1).ToString & "~"
                Next lCounter1
                iFilter = Microsoft.VisualBasic.Left(iFilter, iFilter.Length - 1)
            Case 1
                iFilter = miPC(0).ToString
            Case 2
                iFilter = miPC(1).ToString

        End Select

        Return iFilter

    End Function
    Private Sub txtDateStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateStart.Validating
        ' CDate throws on text that is not a date, and On Error turns that into the message.
        ' Setting e.Cancel keeps focus in the box, and a valid entry is rewritten in short-date
        ' form.
        On Error GoTo ErrHandler
        txtDateStart.Text = CDate(txtDateStart.Text).ToShortDateString

        Exit Sub
ErrHandler:
        MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
        e.Cancel = True
    End Sub
    Private Sub txtDateEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateEnd.Validating
        ' Same check as the start box; the calendar handlers also rely on these boxes holding
        ' valid dates.
        On Error GoTo ErrHandler
        txtDateEnd.Text = CDate(txtDateEnd.Text).ToShortDateString

        Exit Sub
ErrHandler:
        MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
        e.Cancel = True
    End Sub
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' Both date boxes share one calendar; Tag tells Cal1_DateSelected which box to fill.
        ' TodayDate is set to the system date so the highlighted day matches the report default.
        ' Each click toggles the calendar, preset to the box's current date.
        Cal1.Tag = "start"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0)("SystemDate"))

        Cal1.SelectionStart = CDate(txtDateStart.Text)
        Cal1.SelectionEnd = CDate(txtDateStart.Text)
        Cal1.Visible = Not (Cal1.Visible)
        'bring calendar to top
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub
    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' The end button works the same way, tagging the calendar "end" so the picked date goes to
        ' txtDateEnd.
        Cal1.Tag = "end"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0)("SystemDate"))

        Cal1.SelectionStart = CDate(txtDateEnd.Text)
        Cal1.SelectionEnd = CDate(txtDateEnd.Text)

        Cal1.Visible = Not (Cal1.Visible)
        'bring calendar to top
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If
    End Sub
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Only e.Start is used, so a dragged range fills the box with its first day, and the
        ' calendar is hidden after a pick.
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
        ' Disabled before the report runs so the timer fires only once, however long the report
        ' takes.
        tmrShowLog.Enabled = False
        sbShowRecords()
    End Sub
#End Region
End Class
