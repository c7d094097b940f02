' Lists posted charges from the cashiering transaction log between two dates, showing each with
' its room, call category, number, amount and clerk, and totals them. Load reads the posting-code
' row for interface 1, the device row for device 1 and the system parameters. It then fills both
' date boxes with the system date and starts a timer whose first tick runs the report once.
' sbShowRecords calls fnBuildFilter first, because that call refills miPC, which fnGetPostType
' later reads to name each row's account code. Option Compare Text makes the string comparisons
' here, such as the room filter and the calendar tag, ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroSysIntCA

    ''' <summary>
    ''' Text for the report's column headings and the invalid-date message box.
    ''' </summary>
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Call_Type As String = "Call Type"
    Public m_sMsg_Phone_Num As String = "Phone #"
    Public m_sMsg_Charge As String = "Charge"
    Public m_sMsg_Clerk As String = "Clerk"

    'Post Type
    Public m_sMsg_Directory_Assistance As String = "Directory Assistance"
    ''' <summary>
    ''' Labels that fnGetPostType returns for the Call Type column.
    ''' </summary>
    Public m_sMsg_Credit_Card As String = "Credit Card"
    Public m_sMsg_Local As String = "Local"
    Public m_sMsg_Long_Distance As String = "Long Distance"
    Public m_sMsg_Toll_Free As String = "Toll Free"
    Public m_sMsg_International As String = "International"
    Public m_sMsg_900_976 As String = "900/976"
    Public m_sMsg_Admin As String = "Admin"
    Public m_sMsg_Lost As String = "Lost"
    Public m_sMsg_Operator As String = "Operator"
    Public m_sMsg_Emergency As String = "Emergency"

    ''' <summary>
    ''' Shown in the Charge column instead of an amount for voided rows; Val of this text is 0, so
    ''' voided rows add nothing to the total.
    ''' </summary>
    Public m_sMsg_0x00052bd4_VOID As String = "VOID"
    ''' <summary>
    ''' Shown in the Clerk column instead of a login when the row's AutoPostType is "1".
    ''' </summary>
    Public m_sMsg_0x0004400f_AUTO As String = "AUTO"
    ''' <summary>
    ''' Created once with the form, so every click on pbMonitor reuses the same monitor window.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    Dim lvItem As ListViewItem

    ''' <summary>
    ''' Posting codes filled by fnBuildFilter at entries 0 to 10, in the order directory assistance,
    ''' credit card, local, long distance, toll free, international, 900, admin, admin house, lost,
    ''' lost house.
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
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' Set while sbShowRecords fills the list; that loop calls Application.DoEvents, so without
    ''' this guard a refresh click could start a second run part way through.
    ''' </summary>
    Dim mbShowing As Boolean = False

    Dim csPortDesc As String
    Dim csDevType As String
    Dim csIntNum As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs on every repaint and pins the form to the top-left corner, so the 2000,2000 position
    ''' set in Load lasts only until the first paint.
    ''' </summary>
    Private Sub frmFroSysIntCA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 0
        Me.Left = 0
    End Sub

    Private Sub frmFroSysIntCA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 2000
        Me.Left = 2000

        lvReport.Columns.Add(m_sMsg_Date_Time, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Room_Num, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Call_Type, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Phone_Num, 170, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Charge, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Clerk, 100, HorizontalAlignment.Left)

        ' Row 0 of each of these tables is read below without a check, so each query must return
        ' at least one row.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 1")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 1")
        mdtSysPar = Globals.Tables.SystemParam("")

        csPortDesc = mdtDevices.Rows(0)("Description")
        csDevType = mdtDevices.Rows(0)("Type")
        csIntNum = mdtDevices.Rows(0)("DevID")

        ' Both boxes start on the system date from the parameters table, not the computer clock.
        txtDateStart.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString
        txtDateEnd.Text = CDate(mdtSysPar.Rows(0)("SystemDate")).ToShortDateString

        ' fnBuildFilter reads cbPC.SelectedIndex, and both index 0 and an unmatched index select
        ' codes 0 to 6.
        cbPC.Text = cbPC.Items(0)
        ' The report is not built here; the first timer tick runs it once after Load has finished.
        tmrShowLog.Enabled = True
    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The log path depends on the device type read in Load.
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)

        frmMon.ShowDialog(Me)

    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        ' Hovering swaps between the _C and _G images of the translated picture set.
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        sbShowRecords()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch: queries the log for the chosen codes and dates, adds one row
    ''' per entry that passes the room filter, collapses adjacent identical rows, then counts and
    ''' totals what remains.
    ''' </summary>
    Private Sub sbShowRecords()
        'manipulate the records between these two dates by type
        'and display them.
        Dim iItem As Integer
        Dim dTotCharge As Double
        Dim iRec As Integer
        Dim sFilter As String
        Dim sCodes As String
        Dim sPostType As String

        Dim sRoom As String
        Dim sPosition As String

        If mbShowing Then Exit Sub

        ' Reloaded on each run; fnGetRoom and fnGetUser search these tables row by row.
        mdtRoomLUT = Globals.Tables.RoomLUT("")
        mdtSecEmp = Globals.Tables.SecEmployee("", 0)

        ' Must run before fnGetPostType is called below, since it also refills miPC.
        sCodes = fnBuildFilter()

        ' IsDate is checked first so the CDate calls below cannot throw on bad text.
        If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            Exit Sub
        End If
        Dim dStartDate As Date = CDate(txtDateStart.Text)
        Dim dEndDate As Date = CDate(txtDateEnd.Text)
        lvReport.Items.Clear()
        dTotCharge = 0
        sFilter = "Where "
        If sCodes <> "" Then sFilter = sFilter + "AcctCodeID In (" + sCodes + ") And "

        ' With codes "21,22", the clause reads "Where AcctCodeID In (21,22) And PostedDate Between
        ' '<start> 00:00:00' And '<end> 23:59:59'", so the whole end day is included.
        sFilter = sFilter + "PostedDate Between '" + Globals.VM_Date.ToSql(dStartDate) + " 00:00:00' And '" + Globals.VM_Date.ToSql(dEndDate) + " 23:59:59'"
        mdtCashTL = Globals.Tables.CashieringTransLog(sFilter, False, "")

        ' Set only after the early exits above, and cleared in Finally, so an exception in the
        ' loop does not leave the form refusing to refresh.
        mbShowing = True
        Try
            For iRec = 0 To mdtCashTL.Rows.Count - 1
                sPosition = mdtCashTL.Rows(iRec)("AcctCodeID").ToString
                sRoom = ""
                ' Later non-empty IDs override earlier ones, so a row with both a reservation and
                ' a house account ID shows the house account's room. fnGetRoom matches all three
                ' IDs against the ResSubFolioID column.
                If mdtCashTL.Rows(iRec)("ResSubFolioID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(iRec)("ResSubFolioID").ToString)
                If mdtCashTL.Rows(iRec)("GroupSubFolioID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(iRec)("GroupSubFolioID").ToString)
                If mdtCashTL.Rows(iRec)("HouseAcctID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(iRec)("HouseAcctID").ToString)

                ' An empty room box shows every row; otherwise the room text must match exactly.
                ' Rows with no folio or house ID get room "", so they appear only when the box is
                ' empty.
                If txtRoom.Text = "" Or txtRoom.Text = sRoom Then
                    ' The text before the first "-" in reference is taken as the dialled number.
                    ' Split returns one element when there is no "-", so sArray(0) always exists.
                    Dim sArray() As String = Split(mdtCashTL.Rows(iRec)("reference").ToString, "-")
                    sPostType = fnGetPostType(sPosition, Trim(sArray(0)), sRoom)
                    ' The date uses the system's short date format plus 24-hour time.
                    lvItem = lvReport.Items.Add(Format(CDate(mdtCashTL.Rows(iRec)("PostedDate").ToString), Globals.VM_Date.VM_DateInfo.dtShortFormat + " HH:mm:ss"))
                    lvItem.SubItems.Add(sRoom)
                    lvItem.SubItems.Add(sPostType)
                    lvItem.SubItems.Add(Trim(sArray(0)))

                    If CBool(mdtCashTL.Rows(iRec)("Void")) = True Then
                        lvItem.SubItems.Add(m_sMsg_0x00052bd4_VOID)
                    Else
                        lvItem.SubItems.Add(Format(Val(mdtCashTL.Rows(iRec)("PostingAmount").ToString), "0.00"))
                    End If

                    If mdtCashTL.Rows(iRec)("AutoPostType").ToString = "1" Then
                        lvItem.SubItems.Add(m_sMsg_0x0004400f_AUTO)
                    Else
                        lvItem.SubItems.Add(fnGetUser(mdtCashTL.Rows(iRec)("PostedByID").ToString))
                    End If

                    iItem += 1
                    ' Yields to the message loop every 50 added rows; mbShowing blocks a nested
                    ' run meanwhile.
                    If iItem Mod 50 = 0 Then Application.DoEvents()
                End If

            Next
        Finally
            mbShowing = False
        End Try

        ' Walks bottom-up, comparing each row's joined column text with the last kept row below
        ' it. An identical row is removed, so each run of adjacent duplicates shrinks to its
        ' lowest row. Non-adjacent duplicates stay.
        For iRec = lvReport.Items.Count - 1 To 0 Step -1
            Dim sCurrent As String
            sCurrent = lvReport.Items(iRec).SubItems(0).Text
            sCurrent = sCurrent & lvReport.Items(iRec).SubItems(1).Text
            sCurrent = sCurrent & lvReport.Items(iRec).SubItems(2).Text
            sCurrent = sCurrent & lvReport.Items(iRec).SubItems(3).Text
            sCurrent = sCurrent & lvReport.Items(iRec).SubItems(4).Text
            sCurrent = sCurrent & lvReport.Items(iRec).SubItems(5).Text
            If sPosition = sCurrent Then
                lvReport.Items(iRec).Remove()
            Else
                sPosition = sCurrent
            End If
        Next

        ' Sums the Charge column after duplicates are gone; a "12.50" entry adds 12.5 and "VOID"
        ' adds 0.
        dTotCharge = 0
        For iRec = 0 To lvReport.Items.Count - 1
            dTotCharge = dTotCharge + Val(lvReport.Items(iRec).SubItems(4).Text)
        Next
        lblRecNum.Text = lvReport.Items.Count
        lblTotal.Text = Format(dTotCharge, "0.00")

    End Sub

    ''' <summary>
    ''' Linear search of mdtSecEmp by EmployeeID, returning the login text, or "-----" when nothing
    ''' matches.
    ''' </summary>
    Private Function fnGetUser(ByVal sEmpID As String) As String
        Dim iRec As Integer

        For iRec = 0 To mdtSecEmp.Rows.Count - 1
            If mdtSecEmp.Rows(iRec)("EmployeeID").ToString = sEmpID Then
                fnGetUser = mdtSecEmp.Rows(iRec)("EmpLogin").ToString
                Exit Function
            End If
        Next

        fnGetUser = "-----"
    End Function

    ''' <summary>
    ''' Linear search of mdtRoomLUT by ResSubFolioID, returning the room number, or "-----" when
    ''' nothing matches.
    ''' </summary>
    Private Function fnGetRoom(ByVal sResID As String) As String
        Dim iRec As Integer

        For iRec = 0 To mdtRoomLUT.Rows.Count - 1
            If mdtRoomLUT.Rows(iRec)("ResSubFolioID").ToString = sResID Then
                fnGetRoom = mdtRoomLUT.Rows(iRec)("RoomNumber").ToString
                Exit Function
            End If
        Next

        fnGetRoom = "-----"
    End Function

    ''' <summary>
    ''' Labels a row first by its account code through miPC, then relabels it by the dialled
    ''' number's prefix.
    ''' </summary>
    Private Function fnGetPostType(ByVal iAC As Integer, ByVal sPhone As String, ByRef sRoom As String) As String

        Dim iLoop As Integer
        iLoop = 0
        ' When two miPC entries hold the same code, the later check wins. The code-based label
        ' survives only for a 2-character number starting with "0" other than "00", such as "05",
        ' because every other branch below assigns or exits.
        Do
            If iAC = miPC(0) Then fnGetPostType = m_sMsg_Directory_Assistance
            If iAC = miPC(1) Then fnGetPostType = m_sMsg_Credit_Card
            If iAC = miPC(2) Then fnGetPostType = m_sMsg_Local
            If iAC = miPC(3) Then fnGetPostType = m_sMsg_Long_Distance
            If iAC = miPC(4) Then fnGetPostType = m_sMsg_Toll_Free
            If iAC = miPC(5) Then fnGetPostType = m_sMsg_International
            If iAC = miPC(6) Then fnGetPostType = "900/976"
            If iAC = miPC(7) Then fnGetPostType = m_sMsg_Admin
            If iAC = miPC(8) Then fnGetPostType = m_sMsg_Admin
            If iAC = miPC(9) Then fnGetPostType = m_sMsg_Lost
            If iAC = miPC(10) Then fnGetPostType = m_sMsg_Lost
            iLoop = iLoop + 1
        Loop Until iLoop > 10

        ' Examples: "011..." is International, "0" or "00" is Operator, and "0" with at least 2
        ' more characters is Credit Card. "1800" and similar prefixes are Toll Free, "1900"/"1976"
        ' is 900/976, and other "1..." numbers are Long Distance unless they end in 5551212.
        ' "911"/"411" are Emergency/Directory Assistance, and anything else, including an empty
        ' number, is Local.
        Select Case Microsoft.VisualBasic.Left(sPhone, 1)
            Case "0"
                If Microsoft.VisualBasic.Left(sPhone, 3) = "011" Then fnGetPostType = m_sMsg_International : Exit Function
                If sPhone = "00" Or sPhone = "0" Then fnGetPostType = m_sMsg_Operator : Exit Function
                If sPhone.Length > 2 Then fnGetPostType = m_sMsg_Credit_Card

            Case "1"
                If Microsoft.VisualBasic.Left(sPhone, 4) = "1800" Or Microsoft.VisualBasic.Left(sPhone, 4) = "1866" Or Microsoft.VisualBasic.Left(sPhone, 4) = "1877" Or Microsoft.VisualBasic.Left(sPhone, 4) = "1888" Or Microsoft.VisualBasic.Left(sPhone, 4) = "1855" Then fnGetPostType = m_sMsg_Toll_Free : Exit Function
                If Microsoft.VisualBasic.Left(sPhone, 4) = "1900" Or Microsoft.VisualBasic.Left(sPhone, 4) = "1976" Then fnGetPostType = "900/976" : Exit Function
                If Microsoft.VisualBasic.Right(sPhone, 7) = "5551212" Then fnGetPostType = m_sMsg_Directory_Assistance : Exit Function
                fnGetPostType = m_sMsg_Long_Distance

            Case Else
                If Microsoft.VisualBasic.Left(sPhone, 3) = "911" Then fnGetPostType = m_sMsg_Emergency : Exit Function
                If Microsoft.VisualBasic.Left(sPhone, 3) = "411" Then fnGetPostType = m_sMsg_Directory_Assistance : Exit Function
                fnGetPostType = m_sMsg_Local
        End Select

    End Function

    ''' <summary>
    ''' Refills miPC from row 0 on every call, with Val turning blank or non-numeric cells into 0,
    ''' then returns the AcctCodeID list for the chosen category. Indexes 1 to 8 map to the single
    ''' codes for directory assistance, local, long distance, toll free, international, 900, admin
    ''' and lost.
    ''' </summary>
    Private Function fnBuildFilter() As String
        'determine what posting codes to filter by
        miPC(0) = Val(mdtDeviceIPC.Rows(0)("directory_assistance").ToString)
        miPC(1) = Val(mdtDeviceIPC.Rows(0)("credit_card").ToString)
        miPC(2) = Val(mdtDeviceIPC.Rows(0)("local").ToString)
        miPC(3) = Val(mdtDeviceIPC.Rows(0)("long_distance").ToString)
        miPC(4) = Val(mdtDeviceIPC.Rows(0)("toll_free").ToString)
        miPC(5) = Val(mdtDeviceIPC.Rows(0)("international").ToString)
        miPC(6) = Val(mdtDeviceIPC.Rows(0)("calls_900").ToString)
        miPC(7) = Val(mdtDeviceIPC.Rows(0)("admin").ToString)
        miPC(8) = Val(mdtDeviceIPC.Rows(0)("admin_house").ToString)
        miPC(9) = Val(mdtDeviceIPC.Rows(0)("lost").ToString)
        miPC(10) = Val(mdtDeviceIPC.Rows(0)("lost_house").ToString)

        Dim i As Integer
        Select Case cbPC.SelectedIndex
            Case 0
                fnBuildFilter = ""
                For i = 0 To 6
                    fnBuildFilter = fnBuildFilter + miPC(i).ToString + ","
                Next
                ' Left drops the trailing comma, e.g. "21,22,23," becomes "21,22,23".
                fnBuildFilter = Microsoft.VisualBasic.Left(fnBuildFilter, fnBuildFilter.Length - 1)
            Case 1 : fnBuildFilter = miPC(0).ToString
            Case 2 : fnBuildFilter = miPC(2).ToString
            Case 3 : fnBuildFilter = miPC(3).ToString
            Case 4 : fnBuildFilter = miPC(4).ToString
            Case 5 : fnBuildFilter = miPC(5).ToString
            Case 6 : fnBuildFilter = miPC(6).ToString
            Case 7 : fnBuildFilter = miPC(7).ToString
            Case 8 : fnBuildFilter = miPC(9).ToString
            Case Else
                fnBuildFilter = ""
                For i = 0 To 6
                    fnBuildFilter = fnBuildFilter + miPC(i).ToString + ","
                Next
                fnBuildFilter = Microsoft.VisualBasic.Left(fnBuildFilter, fnBuildFilter.Length - 1)
        End Select
    End Function

    ''' <summary>
    ''' Rewrites any text CDate accepts in short date form. On failure, cancelling keeps focus in
    ''' the box until the date is valid.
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
    ''' Cal1 is shared by both date boxes; Tag records which box receives the pick, and any click
    ''' toggles visibility regardless of which button opened it.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Tag = "start"
        Cal1.TodayDate = mdtSysPar.Rows(0)("SystemDate")
        Cal1.SelectionStart = CDate(txtDateStart.Text)
        Cal1.SelectionEnd = CDate(txtDateStart.Text)
        Cal1.Visible = Not (Cal1.Visible)
        If Cal1.Visible = True Then Cal1.BringToFront()
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Tag = "end"
        Cal1.TodayDate = mdtSysPar.Rows(0)("SystemDate")
        Cal1.SelectionStart = CDate(txtDateEnd.Text)
        Cal1.SelectionEnd = CDate(txtDateEnd.Text)
        Cal1.Visible = Not (Cal1.Visible)
        If Cal1.Visible = True Then Cal1.BringToFront()
    End Sub

    ''' <summary>
    ''' Only e.Start is used, so a dragged range sets just its first day; the calendar hides after a
    ''' pick.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Select Case CStr(Cal1.Tag)
            Case "start"
                txtDateStart.Text = e.Start.ToShortDateString()
                Cal1.Visible = False
            Case "end"
                txtDateEnd.Text = e.Start.ToShortDateString()
                Cal1.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Disables itself first so the timer runs the report only once; later runs come from
    ''' pbRefresh.
    ''' </summary>
    Private Sub tmrShowLog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShowLog.Tick
        tmrShowLog.Enabled = False
        sbShowRecords()
    End Sub

End Class
