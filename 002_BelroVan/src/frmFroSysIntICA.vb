' Shows a report of call-accounting posts for device interface 2 between two dates, optionally
' narrowed to one room. Load reads the interface's posting codes, its device row and the system
' date, fills the date boxes, and starts a timer that fires once to build the first report; the
' refresh button rebuilds it. sbShowRecords turns the combo choice into an account-code filter
' through fnBuildFilter, which must run first because it also fills miPC for fnGetPostType. It
' then queries either the cashiering log or the wakeup log, adds one row per record, drops
' adjacent duplicate rows and totals the charges. Option Compare Text makes every string
' comparison here case-insensitive, including the phone prefix tests and the duplicate check.
Option Compare Text
Option Explicit On
Option Strict On

Imports BelroVan.Business

Public Class frmFroSysIntICA

#Region " Constants "
    ''' <summary>
    ''' Public mutable fields rather than constants; they supply the column headers, the message box
    ''' text and the words written into the Call Type, Phone # and Clerk columns.
    ''' </summary>
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Call_Type As String = "Call Type"
    Public m_sMsg_Phone_Num As String = "Phone #"
    Public m_sMsg_Charge As String = "Charge"
    Public m_sMsg_Clerk As String = "Clerk"
    Public m_sMsg_Directory_Assistance As String = "Directory Assistance"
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
    Public m_sMsg_0x00005704_SET As String = "SET"
    Public m_sMsg_0x5b630610_ANSWERED As String = "ANSWERED"
    Public m_sMsg_0x5b67ac70_NOT_ANSWERED As String = "NOT ANSWERED"
    Public m_sMsg_0x0004400f_AUTO As String = "AUTO"
    Public m_sMsg_0x00472bfe_Admin As String = "Admin"
    Public m_sMsg_0x0004a844_Lost As String = "Lost"
#End Region

    ''' <summary>
    ''' One monitor form instance is created with this form and reused on every monitor click.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon

    Private lvItem As ListViewItem
    ''' <summary>
    ''' Slots 0 to 10 are filled by fnBuildFilter with posting codes in a fixed order (0 directory
    ''' assistance through 10 lost house), and fnGetPostType and the filter cases index them by that
    ''' order.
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
    ''' Set while rows are being added so that a refresh reached through Application.DoEvents
    ''' returns at once instead of rebuilding the list mid-loop.
    ''' </summary>
    Private bLoading As Boolean = False

    Private csPortDesc As String
    Private csDevType As String
    Private csIntNum As String

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Call Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Every repaint moves the form to the top-left corner, so the off-screen 2000,2000 position
    ''' set in Load lasts only until the first paint.
    ''' </summary>
    Private Sub frmFroSysIntICA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 0
        Me.Left = 0
    End Sub

    Private Sub frmFroSysIntICA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 2000
        Me.Left = 2000

        lvReport.Columns.Add(m_sMsg_Date_Time, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Room_Num, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Call_Type, 175, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Phone_Num, 170, HorizontalAlignment.Left)
        lvReport.Columns.Add(m_sMsg_Charge, 75, HorizontalAlignment.Right)
        lvReport.Columns.Add(m_sMsg_Clerk, 100, HorizontalAlignment.Left)

        ' Each lookup below reads Rows(0) with no count check, so at least one posting-code row,
        ' one device row and one system parameter row must exist or Load throws.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 2")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 2")
        mdtSysPar = Globals.Tables.SystemParam("")

        csPortDesc = CStr(mdtDevices.Rows(0).Item("Description"))
        csDevType = CStr(mdtDevices.Rows(0).Item("Type"))
        csIntNum = CStr(mdtDevices.Rows(0).Item("DevID"))

        txtDateStart.Text = CDate(mdtSysPar.Rows(0).Item("SystemDate")).ToShortDateString
        txtDateEnd.Text = CDate(mdtSysPar.Rows(0).Item("SystemDate")).ToShortDateString
        ' Selects the first combo entry, which fnBuildFilter treats as all guest call codes; the
        ' combo must hold at least one item.
        cbPC.Text = CStr(cbPC.Items(0))

        ' The report is built from the timer tick after Load returns, not from Load itself.
        tmrShowLog.Enabled = True
    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The log path is looked up on each click from the device type read in Load.
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType)
        frmMon.ShowDialog(Me)
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Call sbShowRecords()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub sbShowRecords()
        Dim saCashTL() As String
        Dim iNumFormat As Integer
        Dim dTotal As Double
        Dim i As Integer
        Dim sFilter As String
        Dim sSearch1 As String
        Dim sSearch2 As String
        Dim sOwner As String = ""
        Dim sReference As String
        Dim sRoom As String = ""
        Dim sAcctCode As String
        Dim dStart As Date
        Dim dEnd As Date
        Dim bAllAccts As Boolean
        Dim sAcctStr As String = ""

        If bLoading Then Exit Sub

        ' Both lookup tables are reloaded on every refresh, so fnGetRoom and fnGetUser resolve
        ' against current data.
        mdtRoomLUT = Globals.Tables.RoomLUT("")
        mdtSecEmp = Globals.Tables.SecEmployee("", 0)

        ' Must come before any call to fnGetPostType, because it is what fills miPC from the
        ' posting-code row.
        sFilter = fnBuildFilter()
        If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
            MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
            Exit Sub
        End If
        dStart = CDate(txtDateStart.Text)
        dEnd = CDate(txtDateEnd.Text)

        lvReport.Items.Clear()
        dTotal = 0
        sSearch1 = "Where "
        sSearch2 = "Where "
        ' An empty filter only comes from the combo's Case Else in fnBuildFilter (no selection or
        ' an index above 8); index 0 produces a list of seven codes.
        If sFilter <> "" Then
            sSearch1 = sSearch1 & "AcctCodeID In (" & sFilter & ") And "
            bAllAccts = False
        Else
            bAllAccts = True
        End If
        ' Both searches cover whole days, from midnight of the start date to 23:59:59 of the end
        ' date, so a start and end on the same day return that day's records.
        sSearch1 = sSearch1 & "PostedDate Between " & "'" & Globals.VM_Date.ToSql(dStart) & " 00:00:00' And '" & Globals.VM_Date.ToSql(dEnd) & " 23:59:59'"
        sSearch2 = sSearch2 & "DateLog Between " & "'" & Globals.VM_Date.ToSql(dStart) & " 00:00:00' And '" & Globals.VM_Date.ToSql(dEnd) & " 23:59:59'"

        ' If bAllAccts above is true get ALL INTERFACE and DEVICE Posts....
        If bAllAccts = True Then
            ' Shapes wakeup log rows into the cashiering log's columns so the row loop can treat
            ' them alike: AcctCodeID -1 sends them down the interface branch, ResSubFolioID
            ' carries the room number, and Reference packs room, Wakeup code and two times
            ' separated by " - ".
            sAcctStr = "  Select -1 As AcctCodeID, "
            sAcctStr += " Room.RoomNumber As ResSubFolioID, "
            sAcctStr += " '' As GroupSubFolioID, "
            sAcctStr += " '' As HouseAcctID, "
            sAcctStr += " Cast(Room.RoomNumber As Varchar) + ' - ' + 'Wakeup - ' + Cast(Wakeup As Varchar) + ' - ' + Convert(Varchar(8), TimeCallWU_Occurred, 108) + ' - ' +  Convert(Varchar(8), TimeCallWU_Was, 108) As Reference, "
            sAcctStr += " DateLog As PostedDate, "
            sAcctStr += " 0 As Void, "
            sAcctStr += " 0 As PostingAmount, "
            sAcctStr += " 0 As AutoPostType, "
            sAcctStr += " 1 As PostedByID "
            sAcctStr += " From DeviceInterface_ICA_WU_Log "
            sAcctStr += " Join Room On DeviceInterface_ICA_WU_Log.RoomID = Room.RoomID "

            If sSearch2 <> "" Then
                sAcctStr += sSearch2
            End If

            mdtCashTL = Globals.SQLServer.ExecSQLReturnDT(sAcctStr, "DeviceInterface_ICA_WU_Log")
        Else
            If cbPC.SelectedIndex = 0 Then 'Load ALL 7 PostCodes
                mdtCashTL = Globals.Tables.CashieringTransLog(sSearch1, True, sSearch2)
            Else
                mdtCashTL = Globals.Tables.CashieringTransLog(sSearch1, False, sSearch2)
            End If
        End If
        ' Raised only for the row loop and cleared in Finally, so an exception while adding rows
        ' still lets later refreshes run.
        bLoading = True
        Try
            For i = 0 To (mdtCashTL.Rows.Count - 1)
                sAcctCode = mdtCashTL.Rows(i).Item("AcctCodeID").ToString
                sRoom = ""
                ' If bAllAccts is true NOT ANY PostCodeCode has been selected combo selected was ALL INTERFACES...
                If bAllAccts = True Then
                    ' For wakeup rows this column already holds the room number; otherwise it is a
                    ' folio ID that fnGetRoom maps to a room number or "-----".
                    If mdtCashTL.Rows(i).Item("ResSubFolioID").ToString <> "" Then sRoom = mdtCashTL.Rows(i).Item("ResSubFolioID").ToString
                Else ' Selected a SPECIFIC PostCodeCode
                    If mdtCashTL.Rows(i).Item("ResSubFolioID").ToString <> "" Then
                        sRoom = fnGetRoom(mdtCashTL.Rows(i).Item("ResSubFolioID").ToString)
                    End If
                End If
                ' A group or house ID, when present, overrides the room found above; the house ID
                ' is checked last and wins if both are set.
                If mdtCashTL.Rows(i).Item("GroupSubFolioID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(i).Item("GroupSubFolioID").ToString)
                If mdtCashTL.Rows(i).Item("HouseAcctID").ToString <> "" Then sRoom = fnGetRoom(mdtCashTL.Rows(i).Item("HouseAcctID").ToString)

                ' An empty room box keeps every row; otherwise only rows whose resolved room
                ' matches it, ignoring case.
                If txtRoom.Text = "" Or txtRoom.Text = sRoom Then
                    saCashTL = Split(mdtCashTL.Rows(i).Item("reference").ToString, "-")

                    ' This code applies to specific Ipc posts NOT to interface posts
                    If CDbl(sAcctCode) > 0 Then ' ISFOLIO IPC POST
                        sReference = fnGetPostType(CInt(sAcctCode), Trim(saCashTL(0)), sRoom)
                        sOwner = Trim(saCashTL(0))
                    Else ' INTERFACE 
                        ' For a wakeup reference like "101 - Wakeup - 1 - 06:00:00 - 06:05:00" the
                        ' pieces are 0 room, 1 "Wakeup", 2 the Wakeup code, 3 TimeCallWU_Occurred,
                        ' 4 TimeCallWU_Was; code 1 shows piece 4 and codes 2 and 3 show piece 3.
                        sRoom = saCashTL(0)
                        sReference = Trim(saCashTL(1))
                        Select Case CInt(Trim(saCashTL(2)))
                            Case 1
                                sOwner = m_sMsg_0x00005704_SET & ": " 'SET:  OWNER = 1 (Gst=2,Hse=3)
                                sOwner &= Trim(saCashTL(4)) 'ROOM NUMBER	
                            Case 2
                                sOwner = m_sMsg_0x5b630610_ANSWERED & ": " 'ANSWERED: OWNER = 2
                                sOwner &= Trim(saCashTL(3)) ' PHONE NUMBER	
                            Case 3
                                sOwner = m_sMsg_0x5b67ac70_NOT_ANSWERED & ": " 'NOT ANSWERED: OWNER = 3
                                sOwner &= Trim(saCashTL(3)) ' PHONE NUMBER	
                            Case Else
                                sOwner = ""
                        End Select
                    End If

                    lvItem = lvReport.Items.Add(Format(CDate(mdtCashTL.Rows(i).Item("PostedDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm:ss"))
                    lvItem.SubItems.Add(sRoom)
                    lvItem.SubItems.Add(sReference)
                    lvItem.SubItems.Add(sOwner)
                    ' A voided post shows VOID instead of an amount, and Val("VOID") is 0, so it
                    ' adds nothing to the total.
                    If CBool(mdtCashTL.Rows(i).Item("Void")) Then
                        lvItem.SubItems.Add("VOID")
                    Else
                        lvItem.SubItems.Add(Format(Val(mdtCashTL.Rows(i).Item("PostingAmount").ToString), "0.00"))
                    End If
                    ' Automatic posts show AUTO; others show the poster's login, or "-----" when
                    ' the ID is not in the employee table.
                    If mdtCashTL.Rows(i).Item("AutoPostType").ToString = "1" Then
                        lvItem.SubItems.Add(m_sMsg_0x0004400f_AUTO)
                    Else
                        lvItem.SubItems.Add(fnGetUser(CStr(mdtCashTL.Rows(i).Item("PostedByID").ToString)))
                    End If
                    iNumFormat += 1S
                    ' Lets the window repaint and handle input every 50 added rows (after the
                    ' 50th, 100th and so on); bLoading keeps a refresh click from re-entering
                    ' meanwhile.
                    If iNumFormat Mod 50 = 0 Then Application.DoEvents()
                End If
            Next
        Finally
            bLoading = False
        End Try

        'Clean up Duplicate posts
        For i = (lvReport.Items.Count - 1) To 0 Step -1
            ' Walks from the bottom up, joining all six columns into one key and removing a row
            ' whose key equals the row just below it, so only adjacent identical rows collapse;
            ' sSearch2 still holds the "Where" clause at the start, so the last row is always
            ' kept.
            sSearch1 = lvReport.Items(i).SubItems(0).Text
            sSearch1 = sSearch1 & lvReport.Items(i).SubItems(1).Text
            sSearch1 = sSearch1 & lvReport.Items(i).SubItems(2).Text
            sSearch1 = sSearch1 & lvReport.Items(i).SubItems(3).Text
            sSearch1 = sSearch1 & lvReport.Items(i).SubItems(4).Text
            sSearch1 = sSearch1 & lvReport.Items(i).SubItems(5).Text
            If sSearch2 = sSearch1 Then
                lvReport.Items(i).Remove()
            Else
                sSearch2 = sSearch1
            End If
        Next

        'Figure out Total of charges
        dTotal = 0
        ' Sums the Charge column as shown after duplicates are gone, so removed rows are not
        ' counted.
        For i = 0 To (lvReport.Items.Count - 1)
            dTotal = dTotal + Val(lvReport.Items(i).SubItems(4).Text)
        Next

        lblRecNum.Text = CStr(lvReport.Items.Count)
        lblTotal.Text = Format(dTotal, "0.00")
    End Sub

    ''' <summary>
    ''' Linear search of the employee table reloaded in sbShowRecords; returns the first matching
    ''' login, or "-----" when none matches.
    ''' </summary>
    Private Function fnGetUser(ByVal sEmpID As String) As String
        Dim i As Integer
        For i = 0 To mdtSecEmp.Rows.Count - 1
            If mdtSecEmp.Rows(i).Item("EmployeeID").ToString = sEmpID Then
                fnGetUser = mdtSecEmp.Rows(i).Item("EmpLogin").ToString
                Exit Function
            End If
        Next
        fnGetUser = "-----"
    End Function

    ''' <summary>
    ''' Linear search of the room lookup by folio ID; returns the first match's room number, or
    ''' "-----" when none matches.
    ''' </summary>
    Private Function fnGetRoom(ByVal sResID As String) As String
        Dim i As Integer
        For i = 0 To mdtRoomLUT.Rows.Count - 1
            If mdtRoomLUT.Rows(i).Item("ResSubFolioID").ToString = sResID Then
                fnGetRoom = mdtRoomLUT.Rows(i).Item("RoomNumber").ToString
                Exit Function
            End If
        Next
        fnGetRoom = "-----"
    End Function

    ''' <summary>
    ''' The code match runs first, with a later match overriding an earlier one, so codes shared by
    ''' admin and admin house both give Admin. The prefix rules then replace it in every case except
    ''' a number starting with 0 that is two or fewer characters long and not "0" or "00".
    ''' </summary>
    Private Function fnGetPostType(ByVal iAC As Integer, ByVal sPhone As String, ByRef sRoom As String) As String
        Dim i As Integer
        Dim sPC As String
        Dim sTemp As String

        sPC = ""

        For i = 0 To 10
            If iAC = miPC(0) Then
                sPC = m_sMsg_Directory_Assistance
            End If
            If iAC = miPC(1) Then
                sPC = m_sMsg_Credit_Card
            End If
            If iAC = miPC(2) Then
                sPC = m_sMsg_Local
            End If
            If iAC = miPC(3) Then
                sPC = m_sMsg_Long_Distance
            End If
            If iAC = miPC(4) Then
                sPC = m_sMsg_Toll_Free
            End If
            If iAC = miPC(5) Then
                sPC = m_sMsg_International
            End If
            If iAC = miPC(6) Then
                sPC = "900/976"
            End If
            If iAC = miPC(7) Then
                sPC = m_sMsg_Admin
            End If
            If iAC = miPC(8) Then
                sPC = m_sMsg_Admin
            End If
            If iAC = miPC(9) Then
                sPC = m_sMsg_Lost
            End If
            If iAC = miPC(10) Then
                sPC = m_sMsg_Lost
            End If

        Next i

        ' ByRef lets this replace the caller's room column with Admin or Lost when the combo is on
        ' the admin (7) or lost/found (8) entry.
        If cbPC.SelectedIndex = 7 Then
            sRoom = m_sMsg_0x00472bfe_Admin
        End If
        If cbPC.SelectedIndex = 8 Then
            sRoom = m_sMsg_0x0004a844_Lost
        End If

        sTemp = Strings.Left(sPhone, 1)
        If sTemp = "0" Then
            ' For example "01144..." is International, "0" or "00" is Operator, and "0212..."
            ' (longer than two characters) is Credit Card.
            If Strings.Left(sPhone, 3) = "011" Then
                sPC = m_sMsg_International
            ElseIf sPhone = "00" Or sPhone = "0" Then
                sPC = m_sMsg_Operator
            ElseIf sPhone.Length > 2 Then
                sPC = m_sMsg_Credit_Card
            End If
        ElseIf sTemp = "1" Then
            ' For example "18005551212" is Toll Free because the toll-free prefixes are tested
            ' before the 5551212 ending, while "12125551212" is Directory Assistance and
            ' "12125550000" is Long Distance.
            If Strings.Left(sPhone, 4) = "1800" Or Strings.Left(sPhone, 4) = "1866" Or Strings.Left(sPhone, 4) = "1877" Or Strings.Left(sPhone, 4) = "1888" Or Strings.Left(sPhone, 4) = "1855" Then
                sPC = m_sMsg_Toll_Free
            ElseIf Strings.Left(sPhone, 4) = "1900" Or Strings.Left(sPhone, 4) = "1976" Then
                sPC = m_sMsg_900_976
            ElseIf Strings.Right(sPhone, 7) = "5551212" Then
                sPC = m_sMsg_Directory_Assistance
            Else
                sPC = m_sMsg_Long_Distance
            End If
        Else
            ' Any number starting with neither 0 nor 1 is Emergency for 911, Directory Assistance
            ' for 411, and Local otherwise, for example "2125551212".
            If Strings.Left(sPhone, 3) = "911" Then
                sPC = m_sMsg_Emergency
            ElseIf Strings.Left(sPhone, 3) = "411" Then
                sPC = m_sMsg_Directory_Assistance
            Else
                sPC = m_sMsg_Local
            End If
        End If
        fnGetPostType = sPC
    End Function

    Private Function fnBuildFilter() As String
        Dim i As Integer
        Dim sFilter As String = ""

        ' Val turns an empty or non-numeric column into 0, so a missing posting code becomes code
        ' 0 in both the filter and the type match.
        miPC(0) = CInt(Val(mdtDeviceIPC.Rows(0).Item("directory_assistance").ToString))
        miPC(1) = CInt(Val(mdtDeviceIPC.Rows(0).Item("credit_card").ToString))
        miPC(2) = CInt(Val(mdtDeviceIPC.Rows(0).Item("local").ToString))
        miPC(3) = CInt(Val(mdtDeviceIPC.Rows(0).Item("long_distance").ToString))
        miPC(4) = CInt(Val(mdtDeviceIPC.Rows(0).Item("toll_free").ToString))
        miPC(5) = CInt(Val(mdtDeviceIPC.Rows(0).Item("international").ToString))
        miPC(6) = CInt(Val(mdtDeviceIPC.Rows(0).Item("calls_900").ToString))
        miPC(7) = CInt(Val(mdtDeviceIPC.Rows(0).Item("admin").ToString))
        miPC(8) = CInt(Val(mdtDeviceIPC.Rows(0).Item("admin_house").ToString))
        miPC(9) = CInt(Val(mdtDeviceIPC.Rows(0).Item("lost").ToString))
        miPC(10) = CInt(Val(mdtDeviceIPC.Rows(0).Item("lost_house").ToString))

        Select Case cbPC.SelectedIndex
            ' Joins codes 0 to 6, for example 10 through 16 gives "10,11,12,13,14,15,16" after the
            ' trailing comma is cut; the admin and lost codes are not included.
            Case 0 ' ALL GUEST CALLS
                sFilter = ""
                For i = 0 To 6
                    sFilter &= miPC(i).ToString & ","
                Next
                sFilter = Strings.Left(sFilter, sFilter.Length - 1)
            ' Combo positions map to miPC slots: 1 to slot 0, 2 to 2, 3 to 3, 4 to 4, 5 to 5, 6 to
            ' 6, 7 to 7 and 8 to 9, so no entry selects slot 1, 8 or 10 alone.
            Case 1 ' DIRECTORY ASSISTANCE
                sFilter = miPC(0).ToString
            Case 2 ' LOCAL
                sFilter = miPC(2).ToString
            Case 3 ' LONG DISTANCE
                sFilter = miPC(3).ToString
            Case 4 ' TOLL FREE
                sFilter = miPC(4).ToString
            Case 5 ' INTERNATIONAL
                sFilter = miPC(5).ToString
            Case 6 ' 900/976
                sFilter = miPC(6).ToString
            Case 7 ' ADMIN CALLS
                sFilter = miPC(7).ToString
            Case 8 ' LOST/FOUND CALLS
                sFilter = miPC(9).ToString
            Case Else ' ALL GUEST CALLS
                sFilter = ""
        End Select

        fnBuildFilter = sFilter
    End Function

    ''' <summary>
    ''' Rewrites a valid entry in short date form; on failure Cancel keeps focus in the box until a
    ''' parseable date is entered.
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

    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' The Tag records which box the shared calendar fills; each click toggles the calendar and
        ' starts it on that box's current date.
        Cal1.Tag = "start"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        Cal1.SelectionStart = CDate(txtDateStart.Text)
        Cal1.SelectionEnd = CDate(txtDateStart.Text)
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible = True Then Cal1.BringToFront()
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Tag = "end"
        Cal1.TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        Cal1.SelectionStart = CDate(txtDateEnd.Text)
        Cal1.SelectionEnd = CDate(txtDateEnd.Text)
        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible = True Then Cal1.BringToFront()
    End Sub

    ''' <summary>
    ''' Writes only the first day of the selection into the box named by the Tag, then hides the
    ''' calendar.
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
        ' Disabled first so the tick runs only once, giving a single initial report after Load.
        tmrShowLog.Enabled = False
        Call sbShowRecords()
    End Sub
End Class
