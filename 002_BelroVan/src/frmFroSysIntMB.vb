' Lists cashiering transactions for the mini bar and lost-charge posting codes of one device
' interface, filtered by a date range and optionally by room, with a row count and a total of
' non-void amounts. Load reads the posting codes, the device row and the system date, then starts
' a timer whose first tick runs sbShowRecords; the refresh button runs it again. sbShowRecords
' calls fnBuildFilter to fill miPC and build the code list, then resolves each matching row
' through fnGetRoom, fnGetPostType and fnGetUser against tables it has just reloaded. Option
' Compare Text makes every string = in the file ignore case, including the code, room and
' calendar-tag matches.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroSysIntMB

    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Call_Type As String = "Call Type"
    Public m_sMsg_Phone_Num As String = "Phone #"
    Public m_sMsg_Charge As String = "Charge"
    Public m_sMsg_Clerk As String = "Clerk"
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    Public m_sMsg_0x45e2e965_Lost_Charges As String = "Lost Charges"
    Public m_sMsg_0xfa6d0547_Mini_Bar_Charges As String = "Mini Bar Charges"
    Public m_sMsg_0x0004400f_AUTO As String = "AUTO"
    Public m_sMsg_0x00052bd4_VOID As String = "VOID"
    ''' <summary>
    ''' The monitor dialog is kept for the form's lifetime and reused on every click of pbMonitor.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon
    Private lvItem As ListViewItem
    ''' <summary>
    ''' Posting codes filled by fnBuildFilter: index 0 holds the mini bar code and index 1 the lost
    ''' code; only indexes 0 to 2 are read.
    ''' </summary>
    Private miPC(20) As Integer
    ''' <summary>
    ''' Load fills the posting-code, device and system-parameter tables once; sbShowRecords reloads
    ''' the transaction log, room lookup and employee tables on every run.
    ''' </summary>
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
    ''' Re-entry guard for sbShowRecords, because DoEvents inside it can let a refresh click or
    ''' timer tick arrive mid-run.
    ''' </summary>
    Private mbShowing As Boolean = False
    Private csPortDesc As String
    Private csDevType As String
    Private csIntNum As String
    Public Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroSysIntMB_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Pins the form to the top-left corner on every repaint, undoing the off-screen position
        ' set in Load.
        Top = 0 : Left = 0
    End Sub

    Private Sub frmFroSysIntMB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the form off-screen while the columns and tables are set up; the first Paint
        ' moves it back.
        Top = 2000 : Left = 2000
        lvReport.Columns.Add(m_sMsg_Date_Time, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Room_Num, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Call_Type, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Phone_Num, 170, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Charge, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Clerk, 100, HorizontalAlignment.Left)

        ' Interface 12 is read here, and Rows(0) below assumes each of these queries returns at
        ' least one row.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 12")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 12")
        mdtSysPar = Globals.Tables.SystemParam("")
        csPortDesc = mdtDevices.Rows(0).Item("Description") : csDevType = mdtDevices.Rows(0).Item("Type") : csIntNum = mdtDevices.Rows(0).Item("DevID")
        ' Both ends of the range default to the system date, so the first listing covers a single
        ' business day.
        txtDateStart.Text = CDate(mdtSysPar.Rows(0).Item("SystemDate")).ToShortDateString
        txtDateEnd.Text = CDate(mdtSysPar.Rows(0).Item("SystemDate")).ToShortDateString
        ' Starts on the first entry, which fnBuildFilter treats as all guest charges
        ' (SelectedIndex 0).
        cbPC.Text = cbPC.Items(0)
        ' The first listing waits for the timer, so the form can show before the transaction log
        ' is read.
        tmrShowLog.Enabled = True

    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The log path comes from the device type read in Load and is set again before each show.
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)

    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        sbShowRecords()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub sbShowRecords()
        Dim iRecNum, iIDX As Integer
        Dim sCode As String = ""
        Dim iItemCnt As Integer
        Dim dTotal As Double
        Dim sRoom As String = ""
        ' Returns at once if a run is already in progress; Finally clears the flag even on the
        ' early exit for invalid dates.
        If mbShowing Then Exit Sub
        mbShowing = True
        Try
            ' The tables are reloaded on each run so that postings made since the last refresh
            ' appear.
            mdtCashTL = Globals.Tables.CashieringTransLog("", False, "")
            mdtRoomLUT = Globals.Tables.RoomLUT("")
            mdtSecEmp = Globals.Tables.SecEmployee("", 0)
            ' The filter is built before date validation, so miPC is current by the time
            ' fnGetPostType runs below.
            Dim csFilter As String = fnBuildFilter()
            Dim dtPosted As DateTime
            If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
                MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
                Exit Sub
            End If
            ' Times are appended so the range covers whole days: 01/05 to 01/06 becomes 01/05
            ' 00:00:00 through 01/06 23:59:59.
            Dim dtStart As DateTime = txtDateStart.Text & " " & "00:00:00"
            Dim dtEnd As DateTime = txtDateEnd.Text & " " & "23:59:59"
            Dim cArrFields() As String = Split(csFilter, "~")
            Dim sTempArr() As String

            lvReport.Items.Clear()
            dTotal = 0
            ' Every transaction row is tested against each code in the filter, so a code listed
            ' twice would list and total a matching row twice.
            For iRecNum = 0 To mdtCashTL.Rows.Count - 1
                sCode = mdtCashTL.Rows(iRecNum).Item("AcctCodeID").ToString
                dtPosted = mdtCashTL.Rows(iRecNum).Item("PostedDate")
                For iIDX = 0 To UBound(cArrFields)
                    If sCode = cArrFields(iIDX) And dtPosted >= dtStart And dtPosted <= dtEnd Then
                        sRoom = ""
                        ' Later non-empty IDs overwrite earlier ones: a house account wins over a
                        ' group folio, which wins over a reservation folio. All three are looked
                        ' up in the room table's ResSubFolioID column.
                        If mdtCashTL.Rows(iRecNum).Item("ResSubFolioID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(iRecNum).Item("ResSubFolioID").ToString)
                        If mdtCashTL.Rows(iRecNum).Item("GroupSubFolioID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(iRecNum).Item("GroupSubFolioID").ToString)
                        If mdtCashTL.Rows(iRecNum).Item("HouseAcctID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(iRecNum).Item("HouseAcctID").ToString)
                        ' An empty room box shows every room; otherwise the resolved room must
                        ' match exactly, ignoring case.
                        If txtRoom.Text = "" Or txtRoom.Text = sRoom Then
                            ' Only the text before the first hyphen of the reference is shown as
                            ' the phone number; a reference with no hyphen is shown whole.
                            sTempArr = Split(mdtCashTL.Rows(iRecNum).Item("reference").ToString, "-")
                            lvItem = lvReport.Items.Add(Format(CDate(mdtCashTL.Rows(iRecNum).Item("PostedDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm:ss"))
                            lvItem.SubItems.Add(sRoom)
                            lvItem.SubItems.Add(fnGetPostType(mdtCashTL.Rows(iRecNum).Item("AcctCodeID")))
                            lvItem.SubItems.Add(Trim(sTempArr(0)))
                            ' Void rows show VOID instead of an amount and add nothing to the
                            ' total; for example, 12.50, a void 8.00 and 3.25 total 15.75.
                            If CBool(mdtCashTL.Rows(iRecNum).Item("Void")) <> False Then
                                lvItem.SubItems.Add(m_sMsg_0x00052bd4_VOID)
                            Else
                                lvItem.SubItems.Add(Format(Val(mdtCashTL.Rows(iRecNum).Item("PostingAmount").ToString), "0.00"))
                                dTotal += Val(mdtCashTL.Rows(iRecNum).Item("PostingAmount").ToString)
                            End If
                            ' Rows with AutoPostType 1 show AUTO instead of a clerk login.
                            If mdtCashTL.Rows(iRecNum).Item("AutoPostType").ToString = "1" Then
                                lvItem.SubItems.Add(m_sMsg_0x0004400f_AUTO)
                            Else
                                lvItem.SubItems.Add(fnGetUser(mdtCashTL.Rows(iRecNum).Item("PostedByID").ToString))
                            End If
                            iItemCnt += 1
                            ' Pumps messages every 50 listed rows so the window stays responsive
                            ' on long logs; mbShowing blocks re-entry from events handled here.
                            If iItemCnt Mod 50 = 0 Then Windows.Forms.Application.DoEvents()
                        End If
                    End If
                Next

            Next
            lblRecNum.Text = lvReport.Items.Count
            lblTotal.Text = Format(dTotal, "0.00")
        Finally
            mbShowing = False
        End Try
    End Sub

    ''' <summary>
    ''' Linear search of the employee table loaded by sbShowRecords; the first match wins, and an
    ''' unknown ID yields -----.
    ''' </summary>
    Private Function fnGetUser(ByVal sEmpID As String) As String
        Dim iRecNum As Integer

        For iRecNum = 0 To mdtSecEmp.Rows.Count - 1
            If mdtSecEmp.Rows(iRecNum).Item("EmployeeID").ToString = sEmpID Then
                fnGetUser = mdtSecEmp.Rows(iRecNum).Item("EmpLogin").ToString
                Exit Function
            End If
        Next
        fnGetUser = "-----"
    End Function

    ''' <summary>
    ''' Linear search of the room table loaded by sbShowRecords for any folio or account ID; the
    ''' first match wins, and no match yields -----.
    ''' </summary>
    Private Function fnGetRoom(ByVal sResID As String) As String
        Dim iRecNum As Integer

        For iRecNum = 0 To mdtRoomLUT.Rows.Count - 1
            If mdtRoomLUT.Rows(iRecNum).Item("ResSubFolioID").ToString = sResID Then
                fnGetRoom = mdtRoomLUT.Rows(iRecNum).Item("RoomNumber").ToString
                Exit Function
            End If
        Next
        fnGetRoom = "-----"
    End Function

    ''' <summary>
    ''' Maps an account code to its label using the miPC values set by fnBuildFilter. The mini bar
    ''' test comes first, so it wins if both codes are equal, and a code matching neither returns
    ''' Nothing.
    ''' </summary>
    Private Function fnGetPostType(ByVal iAC As Integer) As String

        For iIDX As Integer = 0 To 2
            If iAC = miPC(0) Then fnGetPostType = m_sMsg_0xfa6d0547_Mini_Bar_Charges : Exit Function
            If iAC = miPC(1) Then fnGetPostType = m_sMsg_0x45e2e965_Lost_Charges : Exit Function
        Next
    End Function

    ''' <summary>
    ''' Returns the selected posting codes joined by ~, the separator that sbShowRecords splits on.
    ''' With mini bar 301 and lost 305, index 0 gives 301~305~0, because index 2 is never assigned
    ''' and stays 0 once the trailing ~ is cut. Index 1 gives 301, index 2 gives 305, and any other
    ''' index returns an empty string.
    ''' </summary>
    Private Function fnBuildFilter() As String
        Dim sFilter As String = "", iIDX As Integer

        ' Val turns a blank or non-numeric column into 0.
        miPC(0) = Val(mdtDeviceIPC.Rows(0).Item("movie_charges").ToString)
        miPC(1) = Val(mdtDeviceIPC.Rows(0).Item("lost").ToString)

        Select Case cbPC.SelectedIndex
            Case 0  'all guest charges
                sFilter = miPC(0).ToString & "~"
                For iIDX = 1 To 2
                    sFilter &= miPC(iIDX).ToString & "~"
                Next
                sFilter = Microsoft.VisualBasic.Left(sFilter, sFilter.Length - 1)
            Case 1 'mini bar charges
                sFilter = miPC(0).ToString
            Case 2  'lost charges
                sFilter = miPC(1).ToString
        End Select

        Return sFilter
    End Function

    ''' <summary>
    ''' Normalizes the text to short date format; an entry that cannot be parsed shows a warning and
    ''' cancels, which keeps focus in the box.
    ''' </summary>
    Private Sub txtDateStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateStart.Validating
        Try
            txtDateStart.Text = CDate(txtDateStart.Text).ToShortDateString
        Catch
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date) : e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the start box: the text is normalized, or a warning is shown and focus stays.
    ''' </summary>
    Private Sub txtDateEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateEnd.Validating
        Try
            txtDateEnd.Text = CDate(txtDateEnd.Text).ToShortDateString
        Catch
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date) : e.Cancel = True
        End Try
    End Sub

    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' The tag tells Cal1_DateSelected which box to write, and clicking again hides the
        ' calendar. CDate below throws if the box text is not a date.
        Cal1.Tag = "start"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        Cal1.SelectionStart = CDate(txtDateStart.Text)
        Cal1.SelectionEnd = CDate(txtDateStart.Text)
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible = True Then Cal1.BringToFront()

    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' Same as pbStart_Click, but for the end box.
        Cal1.Tag = "end"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        Cal1.SelectionStart = CDate(txtDateEnd.Text)
        Cal1.SelectionEnd = CDate(txtDateEnd.Text)
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible = True Then Cal1.BringToFront()

    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Only the start of the picked range is used; an unknown tag leaves both boxes and the
        ' calendar unchanged.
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
        ' The timer is disabled first, so it fires only once and sbShowRecords does not repeat on
        ' every interval.
        tmrShowLog.Enabled = False
        sbShowRecords()

    End Sub

End Class
