Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' Housekeeping's and maintenance's screens on a new database, after the program's own start-up
''' steps (its container, its database and ADMIN's sign-in): each screen is opened from its home
''' form by the handler of its menu button, filled in and saved through its own handlers, and the
''' message boxes it shows are answered and recorded.
''' </summary>
<Collection("Database")>
Public Class HousekeepingMaintenanceTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mMessages As New List(Of String)
    Private ReadOnly mAnswers As New Queue(Of String)
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    Private mHome As Form
    Private Shared ReadOnly NewParent As FieldInfo = GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewParent", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static)

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvhm" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
        Using frm As New frmMain
            GetType(frmMain).GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
        SQLServer.ExecSQL("UPDATE PropertyInfo SET PropertyName = 'Hotel Belro', Country = 1")
        AddHandler mTimer.Tick, AddressOf AnswerMessageBoxes
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        If mHome IsNot Nothing Then mHome.Dispose()
        NewParent.SetValue(Nothing, Nothing)
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

#Region "Driving the screens"

    ''' <summary>Records each message box's text and presses the next queued answer (else its first button).</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.GetType().FullName.Contains("MessageBox") Then Continue For
            Dim sText As String = f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).
                Select(Function(x) CStr(x.GetValue(f))).FirstOrDefault(Function(s) Not String.IsNullOrEmpty(s))
            mMessages.Add(sText)
            Dim sAnswer As String = If(mAnswers.Count > 0, mAnswers.Dequeue(), Nothing)
            Dim buttons = f.Controls.OfType(Of Button)().ToList()
            If buttons.Count = 0 Then Continue For
            Dim btn As Button = buttons.FirstOrDefault(Function(b) sAnswer IsNot Nothing AndAlso b.Text.Replace("&", "") = sAnswer)
            If btn Is Nothing Then btn = buttons.First()
            btn.PerformClick()
        Next
    End Sub

    Private Shared Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Opens a module's home form as the main window does (LastOption -1: its default screen).</summary>
    Private Function OpenHome(Of T As {Form, New})() As T
        Dim home As New T
        home.Controls.Find("lblUser", True)(0).Text = VM_EmpLogIn.EmpLogIn
        home.Controls.Find("lblCS", True)(0).Text = "Client"
        CObj(home).LastOption = -1
        NewParent.SetValue(Nothing, home)
        mHome = home
        home.Show()
        Pump()
        Return home
    End Function

    ''' <summary>The open screen of the home form (its MDI child) of the type asked for.</summary>
    Private Shared Function Screen(Of T As Form)(ByVal home As Form) As T
        Return home.MdiChildren.OfType(Of T)().Single(Function(f) Not f.IsDisposed AndAlso f.Visible)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal frm As Control, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    ''' <summary>Runs a control's event handler as a click on it does (sHandler names the method).</summary>
    Private Shared Sub Click(ByVal frm As Object, ByVal sHandler As String)
        frm.GetType().GetMethod(sHandler, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
        Pump()
    End Sub

    Private Shared Sub Type(ByVal frm As Control, ByVal sName As String, ByVal sText As String)
        Find(Of Control)(frm, sName).Text = sText
    End Sub

    Private Shared Sub Pick(ByVal frm As Control, ByVal sName As String, ByVal sText As String)
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, sName)
        cbo.CreateControl()
        Dim h As IntPtr = cbo.Handle
        For i As Integer = 0 To cbo.Items.Count - 1
            If cbo.GetItemText(cbo.Items(i)) = sText Then
                ' The same entry picked again is picked anew (its change handlers run again).
                If cbo.SelectedIndex = i Then cbo.SelectedIndex = -1
                cbo.SelectedIndex = i
                Return
            End If
        Next
        Throw New ArgumentException(sName & " lists no " & sText & ": " & String.Join(", ", cbo.Items.Cast(Of Object)().Select(Function(o) cbo.GetItemText(o))))
    End Sub

    Private Shared Function Value(ByVal sSQL As String) As Object
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(sSQL, "Value")
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    Private Shared Function Rows(ByVal sSQL As String) As String()
        Return SQLServer.ExecSQLReturnDT(sSQL, "Rows").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0.##"), CStr(o & ""))))).ToArray()
    End Function

    ''' <summary>Two room types and four rooms (101 clean, 102 dirty, 201 clean, 202 dirty).</summary>
    Private Shared Sub AddRooms()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, SortOrder, Active) VALUES (1, 'KING', 'King', 1, 1, 1), (2, 'QQ', 'Two Queens', 1, 2, 1)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus, OutOfService, SortOrder) VALUES (1, '101', 1, 1, 0, 1), (2, '102', 1, 2, 0, 2), (3, '201', 2, 1, 0, 3), (4, '202', 2, 2, 0, 4)")
    End Sub


    ''' <summary>
    ''' Types into a cell of a bound grid as the user does: the cell's editor takes the text and the
    ''' edit ends, so that the grid raises its column events. iRow -1 starts a new row at the end of
    ''' the grid's table (Mono's grid fails on its own new row).
    ''' </summary>
    Private Shared Sub EditCell(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iRow As Integer, ByVal sField As String, ByVal sText As String)
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        If iRow < 0 Then
            dgv.AllowUserToAddRows = False
            Dim dt As DataTable = CType(grd.DataSource, DataTable)
            dt.Rows.Add(dt.NewRow())
            Pump()
            iRow = dgv.Rows.Count - 1
        End If
        Dim col As DataGridViewColumn = dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = sField)
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(iRow).Cells(col.Index)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = sText
        dgv.NotifyCurrentCellDirty(True)
        dgv.EndEdit()
        Pump()
    End Sub

#End Region

    ''' <summary>The grid row (from 1) whose column holds the text.</summary>
    Private Shared Function RowOf(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal iCol As Integer, ByVal sText As String) As Integer
        Return Enumerable.Range(1, grd.Rows.Count - 1).First(Function(r) CStr(grd(r, iCol) & "") = sText)
    End Function

    ''' <summary>
    ''' Housekeeping sections and room assignment: two sections are set up (a second "N" is
    ''' refused) and the rooms put in them; on the room assignment screen a maid is refused
    ''' rooms without their number, then given the two rooms of the north section, another maid
    ''' one room of the south section, and a room of the first maid is refused to the second.
    ''' </summary>
    <Fact>
    Public Sub SectionsAreSetUpAndMaidsAssignedTheirRooms()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'MIA', 'Mia', 'Maid', 1), (7, 'NINA', 'Nina', 'Neat', 1)")
        SQLServer.ExecSQL("INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES (6, 2, 11), (7, 2, 11)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Dim frm As frmHSKP_SetHouSec = Screen(Of frmHSKP_SetHouSec)(home)
        Dim grdSections = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSections")
        For Each a In {({"N", "North wing"}), ({"S", "South wing"}), ({"N", "Annex"})}
            EditCell(grdSections, -1, "Code", a(0))
            EditCell(grdSections, grdSections.Row, "Description", a(1))
        Next
        Assert.Equal({"No duplicates allowed."}, mMessages.Distinct())
        Assert.Equal({"N|North wing", "S|South wing"}, Rows("SELECT Code, Description FROM HSKPSection ORDER BY Code"))
        Dim iNorth As Integer = CInt(Value("SELECT HSKPSectionID FROM HSKPSection WHERE Code = 'N'"))
        Dim iSouth As Integer = CInt(Value("SELECT HSKPSectionID FROM HSKPSection WHERE Code = 'S'"))
        Dim grdRooms = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRooms")
        For r As Integer = 0 To 3
            grdRooms(r, "HSKPSectionID") = If(r < 2, iNorth, iSouth)
        Next
        frm.Close()
        Assert.Equal({"101|" & iNorth, "102|" & iNorth, "201|" & iSouth, "202|" & iSouth}, Rows("SELECT RoomNumber, SectionID FROM Room ORDER BY RoomNumber"))
        mMessages.Clear()

        Click(home, "btnHSKP_RooAssi_B_Click")
        Dim ass As frmHSKP_RooAss = Screen(Of frmHSKP_RooAss)(home)
        Click(ass, "btnRefresh_Click")
        Dim grdMaids As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(ass, "grdMaids")
        For Each a In {({"Mia Maid", "0", iNorth}), ({"Mia Maid", "2", iNorth}), ({"Nina Neat", "1", iSouth})}
            Dim r As Integer = RowOf(grdMaids, 1, CStr(a(0)))
            grdMaids.Select(r, 2)
            grdMaids(r, 2) = a(1)
            grdMaids(r, 3) = a(2)
            ass.GetType().GetMethod("grdMaids_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ass, New Object() {grdMaids, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2)})
            Click(ass, "btnAutAssign_Click")
        Next
        Dim grdTiles As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(ass, "grdDirtyRooms")
        Dim tile = (From r In Enumerable.Range(0, grdTiles.Rows.Count) From c In Enumerable.Range(0, grdTiles.Cols.Count) Where CStr(grdTiles(r, c) & "").StartsWith("101") Select New With {r, c}).First()
        grdTiles.Select(tile.r, tile.c)
        Click(ass, "grdDirtyRooms_DoubleClick")

        Assert.Equal({"Please select Number of Rooms to assign. (2nd column)", "This room is already assigned."}, mMessages)
        Assert.Equal({"101|6|1", "102|6|1", "201|7|1"}, Rows("SELECT R.RoomNumber, A.MaidID, A.ServiceTypeID FROM HSKPMaidAssignment A JOIN Room R ON R.RoomID = A.RoomID ORDER BY R.RoomNumber"))
    End Sub

    ''' <summary>
    ''' Time allotments: the minutes of a stay-over and of a check-out are typed for the two room
    ''' types (minutes that are no number are refused and set to 0); the time analysis of the
    ''' week then gives a king stay of two nights its stay-over and its check-out: 30 + 45 minutes.
    ''' </summary>
    <Fact>
    Public Sub TimeAllotmentsAreKeptAndTheTimeAnalysisCountsTheStaysMinutes()
        AddRooms()
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, RoomTypeID, RoomID, ArrivalDate, DepartureDate, ResStatusID) VALUES (1, 1, 1, '" & VM_Date.ToSql(dDay) & "', '" & VM_Date.ToSql(dDay.AddDays(2)) & "', 1)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Click(home, "btnSubMenu_TimAll_Click_1")
        Dim frm As frmHSKP_SetTimAll = Screen(Of frmHSKP_SetTimAll)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTimAllot")
        For Each a In {({"KING", "abc", "45"}), ({"KING", "30", "45"}), ({"QQ", "20", "40"})}
            Dim r As Integer = RowOf(grd, 2, a(0))
            grd.Select(r, 3)
            grd(r, 3) = a(1)
            grd(r, 4) = a(2)
            frm.GetType().GetMethod("grdTimAllot_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(r, 3)})
        Next
        frm.Close()
        Assert.Equal({"Only Numeric entries are valid"}, mMessages)
        Assert.Equal({"1|30|45", "2|20|40"}, Rows("SELECT RoomTypeID, MinForStayOver, MinForCO FROM HSKPTimeUsage ORDER BY RoomTypeID"))

        Click(home, "btnHSKP_Rep_B_Click")
        Click(home, "btnSubMenu_TimAllAna_Click_1")
        Dim rep As frmHSKP_RepTimAna = Screen(Of frmHSKP_RepTimAna)(home)
        Click(rep, "btnRefresh_Click")
        Dim doc As Object = rep.GetType().GetField("m_rpt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(rep)
        Assert.Equal({"KING|1|1|75|1.25", "QQ|0|0|0|0"}, CType(doc.GetType().GetProperty("DataSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(doc), DataTable).Rows.Cast(Of DataRow)().
                     Select(Function(r) r("RoomType") & "|" & r("StayOvers") & "|" & r("CheckOuts") & "|" & CDec(r("Minutes")).ToString("0.##") & "|" & CDec(r("Hours")).ToString("0.##")).ToArray())
    End Sub

    ''' <summary>The rows a report screen handed to its report (its m_rpt's data), by the columns named.</summary>
    Private Shared Function Reported(ByVal frm As Form, ByVal ParamArray sColumns() As String) As String()
        Dim doc As Object = frm.GetType().GetField("m_rpt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
        Dim dt As DataTable = CType(doc.GetType().GetProperty("DataSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(doc), DataTable)
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", sColumns.Select(Function(c) If(IsDBNull(r(c)), "", CStr(r(c)))))).ToArray()
    End Function

    ''' <summary>
    ''' The housekeeping reports after two rooms' statuses are changed on the room status screen
    ''' and two rooms given to a maid: the status report shows each room's status, the room status
    ''' history the two changes (a range that is no date is refused), and the assignment report the
    ''' maid's rooms.
    ''' </summary>
    <Fact>
    Public Sub TheHousekeepingReportsShowTheStatusesTheirChangesAndTheMaidsRooms()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'MIA', 'Mia', 'Maid', 1)")
        SQLServer.ExecSQL("INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES (6, 2, 11)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_RooSta_B_Click_1")
        Dim sta As frmHSKP_RooSta = Screen(Of frmHSKP_RooSta)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sta, "grdRooSta")
        For Each sRoom As String In {"101", "102"}
            Dim cell = (From r In Enumerable.Range(0, grd.Rows.Count) From c In Enumerable.Range(0, grd.Cols.Count) Where CStr(grd(r, c) & "") = sRoom Select New With {r, c}).First()
            grd.Select(cell.r, cell.c)
            Click(sta, "grdRooSta_DoubleClick")
        Next
        Click(home, "btnHSKP_RooAssi_B_Click")
        Dim ass As frmHSKP_RooAss = Screen(Of frmHSKP_RooAss)(home)
        Click(ass, "btnRefresh_Click")
        Dim grdMaids As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(ass, "grdMaids")
        Dim iMia As Integer = RowOf(grdMaids, 1, "Mia Maid")
        grdMaids.Select(iMia, 2)
        grdMaids(iMia, 2) = 2
        ass.GetType().GetMethod("grdMaids_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ass, New Object() {grdMaids, New C1.Win.C1FlexGrid.RowColEventArgs(iMia, 2)})
        Click(ass, "btnAutAssign_Click")

        Click(home, "btnStaRep_Click")
        Assert.Equal({"101|D|Mia Maid", "102|I|Mia Maid", "201|C|", "202|D|"}, Reported(Screen(Of frmRooStaRep)(home), "Room", "CleanStatus", "Maid"))
        Click(home, "btnSubMenu_RoomStatusHistory_Click")
        Dim hist As frmHSKP_RepRoomStatusHistory = Screen(Of frmHSKP_RepRoomStatusHistory)(home)
        Type(hist, "txtStartDate", Utility.ServerTimeStamp().ToShortDateString())
        Type(hist, "txtEndDate", Utility.ServerTimeStamp().ToShortDateString())
        Click(hist, "btnRefresh_Click")
        Assert.Equal({"101|ADMIN", "102|ADMIN"}, Reported(hist, "RoomNumber", "ChangedBy"))
        Type(hist, "txtStartDate", "x")
        Click(hist, "btnRefresh_Click")
        Click(home, "btnAssRep_Click")
        Dim assRep As frmHSKP_RooAssReport = Screen(Of frmHSKP_RooAssReport)(home)
        Pick(assRep, "cboMaid", "Mia Maid")
        Click(assRep, "pbRefresh_Click")
        Assert.Equal({"101|D|Mia Maid", "102|I|Mia Maid"}, Reported(assRep, "Room", "Status", "Maid"))
        Assert.Equal({"Invalid Date Range"}, mMessages)
    End Sub

    ''' <summary>
    ''' Lost and found: an item found by a maid without any item typed is refused; a watch found in
    ''' room 101 (its guest's name) and an umbrella in the lobby are kept as lots 1 and 2; the
    ''' search lists both and opens the watch's lot, which is claimed.
    ''' </summary>
    <Fact>
    Public Sub LostItemsAreFiledFoundAgainAndClaimed()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'MIA', 'Mia', 'Maid', 1)")
        SQLServer.ExecSQL("INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES (6, 2, 11)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_LosFou_B_Click")
        Dim frm As frmHSKP_LosFou = Screen(Of frmHSKP_LosFou)(home)
        Pick(frm, "cboFoundBy", "Mia Maid")
        Pick(frm, "cboRoom", "101")
        Type(frm, "txtLName", "Smith")
        Type(frm, "txtFName", "John")
        Click(frm, "btnSave_Click")
        Type(frm, "txtKeyItem1", "Gold watch")
        Click(frm, "btnSave_Click")
        Pick(frm, "cboFoundBy", "Mia Maid")
        Find(Of RadioButton)(frm, "rbYes").Checked = True
        Type(frm, "txtLocation", "Lobby")
        Type(frm, "txtKeyItem1", "Umbrella")
        Click(frm, "btnSave_Click")
        Assert.Equal({"Please enter 1 or more lost items."}, mMessages)
        Assert.Equal({"1|1|Smith|Gold watch||6", "2||Lobby|Umbrella||6"}, Rows("SELECT LotNumberID, RoomID, ISNULL(LastName, PublicLocation), KeyItem1, ClaimedByID, ItemFoundByID FROM HSKPLostFound ORDER BY LotNumberID"))

        Click(home, "btnLosSearch_Click")
        Dim sea As frmHSKP_LosFouSea = Screen(Of frmHSKP_LosFouSea)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sea, "grdLots")
        Assert.Equal(2, grd.Rows.Count - grd.Rows.Fixed)
        Type(sea, "txtSearch", "watch")
        Pump()
        Assert.Equal(1, grd.Rows.Count - grd.Rows.Fixed)
        grd.Select(grd.Rows.Fixed, 1)
        Click(sea, "grdLots_DoubleClick")
        frm = Screen(Of frmHSKP_LosFou)(home)
        Assert.Equal("Gold watch", Find(Of TextBox)(frm, "txtKeyItem1").Text)
        Click(frm, "btnClaim_Click")
        Assert.Equal({"1|1", "2|"}, Rows("SELECT LotNumberID, ClaimedByID FROM HSKPLostFound ORDER BY LotNumberID"))
    End Sub

    ''' <summary>
    ''' Supply usage: the soaps a king room and a two-queen room use for a stay-over and a
    ''' check-out are typed (a count that is no number is refused and set to 0); the supply
    ''' analysis of the week gives a king stay of two nights 2 + 1 soaps.
    ''' </summary>
    <Fact>
    Public Sub SupplyUsageIsKeptAndTheSupplyAnalysisCountsTheStaysSupplies()
        AddRooms()
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        SQLServer.ExecSQL("INSERT INTO HSKPItem (HSKPItemID, HSKPItem, Description, Cost) VALUES (1, 'SOAP', 'Bath soap', 0.5), (2, 'TOWEL', 'Bath towel', 3)")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, RoomTypeID, RoomID, ArrivalDate, DepartureDate, ResStatusID) VALUES (1, 1, 1, '" & VM_Date.ToSql(dDay) & "', '" & VM_Date.ToSql(dDay.AddDays(2)) & "', 1)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Click(home, "btnSubMenu_SupUsa_Click_1")
        Dim frm As frmHSKP_SetSupUsa = Screen(Of frmHSKP_SetSupUsa)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomType")
        For Each a In {({"KING", "x", "1"}), ({"KING", "2", "1"}), ({"QQ", "3", "2"}), ({"KING", "2", "1"})}
            Dim r As Integer = RowOf(grd, 3, a(0))
            grd.Select(r, 4)
            Pump()
            grd(r, 4) = a(1)
            grd(r, 5) = a(2)
            frm.GetType().GetMethod("grdRoomType_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(r, 4)})
        Next
        Assert.Equal({"Only Numeric entries are valid"}, mMessages)
        Assert.Equal({"1|1|2|1", "1|2|3|2"}, Rows("SELECT HSKPItemID, RoomTypeID, NumberForStayOver, NumberForCO FROM HSKPSupplyUsage ORDER BY RoomTypeID"))

        Click(home, "btnHSKP_Rep_B_Click")
        Click(home, "btnSubMenu_SupUsaAna_Click_1")
        Dim rep As frmHSKP_RepSupAna = Screen(Of frmHSKP_RepSupAna)(home)
        Click(rep, "btnRefresh_Click")
        Assert.Equal({"SOAP|KING|1|1|3", "SOAP|QQ|0|0|0"}, Reported(rep, "HSKPItem", "RoomType", "StayOvers", "CheckOuts", "Quantity").Where(Function(s) s.StartsWith("SOAP")).Select(Function(s) s.Replace(".00", "")).ToArray())
    End Sub

    ''' <summary>
    ''' Supply usage typed for the king rooms, then for the two-queen rooms, then for the king rooms
    ''' again: the king rooms keep one usage record, with the counts typed last.
    ''' </summary>
    <Fact>
    Public Sub SupplyUsageTypedAgainForARoomTypeIsKeptOnce()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO HSKPItem (HSKPItemID, HSKPItem, Description, Cost) VALUES (1, 'SOAP', 'Bath soap', 0.5), (2, 'TOWEL', 'Bath towel', 3)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Click(home, "btnSubMenu_SupUsa_Click_1")
        Dim frm As frmHSKP_SetSupUsa = Screen(Of frmHSKP_SetSupUsa)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomType")
        For Each a In {({"KING", "2", "1"}), ({"QQ", "3", "2"}), ({"KING", "4", "1"}), ({"QQ", "3", "2"})}
            Dim r As Integer = RowOf(grd, 3, a(0))
            grd.Select(r, 4)
            Pump()
            grd(r, 4) = a(1)
            grd(r, 5) = a(2)
            frm.GetType().GetMethod("grdRoomType_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(r, 4)})
        Next
        Assert.Equal({"1|1|4|1", "1|2|3|2"}, Rows("SELECT HSKPItemID, RoomTypeID, NumberForStayOver, NumberForCO FROM HSKPSupplyUsage ORDER BY RoomTypeID, HSKPSupplyUsageID"))
    End Sub

    ''' <summary>
    ''' Room discrepancies: a room the maid finds as the front desk shows it is refused; room 101
    ''' found dirty (the front desk shows it clean) becomes dirty, and room 201 found occupied is
    ''' recorded; the discrepancy report lists both.
    ''' </summary>
    <Fact>
    Public Sub DiscrepanciesAreRecordedAndReported()
        AddRooms()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_RooSta_B_Click_1")
        Click(home, "btnSubMenu_RooDis_Click_1")
        Dim frm As frmHSKP_RooStaDis = Screen(Of frmHSKP_RooStaDis)(home)
        For Each a In {({"101", "Clean", ""}), ({"101", "Dirty", ""}), ({"201", "", "Occupied"})}
            Pick(frm, "cboRoom", a(0))
            If a(1) <> "" Then Pick(frm, "cboRmSta_Dis", a(1))
            If a(2) <> "" Then Pick(frm, "cboInStatus_Dis", a(2))
            Type(frm, "txtComments", "Checked at noon")
            Click(frm, "btnSave_Click")
            If a(1) = "Clean" Then Pick(frm, "cboRoom", "")
        Next
        Assert.Equal({"Occupancy Status or Clean Status must differ from front desk status."}, mMessages)
        Assert.Equal({"1|1|1|1|2", "3|1|2|1|1"}, Rows("SELECT RoomID, FDRoomStatusID, HSKPRoomStatusID, FDCleanStatusID, HSKPCleanStatusID FROM HSKPDiscrepancy ORDER BY RoomID"))
        Assert.Equal("2", CStr(Value("SELECT HskpStatus FROM Room WHERE RoomNumber = '101'")))

        Click(home, "btnDisRep_Click")
        Dim rep As frmHSKP_RooStaDisRep = Screen(Of frmHSKP_RooStaDisRep)(home)
        Click(rep, "btnRefresh_Click")
        Assert.Equal({"101|Checked at noon", "201|Checked at noon"}, Reported(rep, "RoomNumber", "Comment"))
    End Sub

    ''' <summary>
    ''' A room found dirty (the front desk shows it clean) is shown dirty at the front desk when it
    ''' is chosen again on the discrepancy screen.
    ''' </summary>
    <Fact>
    Public Sub ARoomFoundDirtyIsShownDirtyWhenChosenAgain()
        AddRooms()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_RooSta_B_Click_1")
        Click(home, "btnSubMenu_RooDis_Click_1")
        Dim frm As frmHSKP_RooStaDis = Screen(Of frmHSKP_RooStaDis)(home)
        Pick(frm, "cboRoom", "101")
        Pick(frm, "cboRmSta_Dis", "Dirty")
        Click(frm, "btnSave_Click")
        Pick(frm, "cboRoom", "101")
        Assert.Equal("D", Find(Of TextBox)(frm, "txtRmStatus").Text)
    End Sub

    ''' <summary>
    ''' Maid instructions: the day's two rooms of a maid are listed with her name, and the
    ''' instructions typed for each are kept with the room's assignment.
    ''' </summary>
    <Fact>
    Public Sub MaidInstructionsAreKeptWithTheRoomsAssignment()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'MIA', 'Mia', 'Maid', 1)")
        SQLServer.ExecSQL("INSERT INTO HSKPMaidAssignment (MaidAssignmentID, AssignDate, MaidID, RoomID, ServiceTypeID, AssignedByID) VALUES (1, '" & VM_Date.ToSql(Utility.AccountingTimeStamp()) & "', 6, 1, 1, 1), (2, '" & VM_Date.ToSql(Utility.AccountingTimeStamp()) & "', 6, 2, 1, 1)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnSubMenu_MaiIns_Click_1")
        Dim frm As frmHSKP_RooAssMai = Screen(Of frmHSKP_RooAssMai)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMaidInst")
        Assert.Equal({"101|Mia Maid", "102|Mia Maid"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 1) & "|" & grd(r, 3)).ToArray())
        For Each a In {Tuple.Create(1, "Extra towels"), Tuple.Create(2, "Baby crib")}
            grd(a.Item1, 5) = a.Item2
            frm.GetType().GetMethod("grdMaidInst_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(a.Item1, 5)})
        Next
        Assert.Equal({"1|Extra towels", "2|Baby crib"}, Rows("SELECT RoomID, SpecialInst FROM HSKPMaidAssignment ORDER BY RoomID"))
    End Sub

    ''' <summary>
    ''' The maid instructions sorted by room, last room first: the instruction typed on the first
    ''' row is kept with that row's room.
    ''' </summary>
    <Fact>
    Public Sub MaidInstructionsTypedOnTheSortedListAreKeptWithTheirRoom()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'MIA', 'Mia', 'Maid', 1)")
        SQLServer.ExecSQL("INSERT INTO HSKPMaidAssignment (MaidAssignmentID, AssignDate, MaidID, RoomID, ServiceTypeID, AssignedByID) VALUES (1, '" & VM_Date.ToSql(Utility.AccountingTimeStamp()) & "', 6, 1, 1, 1), (2, '" & VM_Date.ToSql(Utility.AccountingTimeStamp()) & "', 6, 2, 1, 1)")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnSubMenu_MaiIns_Click_1")
        Dim frm As frmHSKP_RooAssMai = Screen(Of frmHSKP_RooAssMai)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMaidInst")
        grd.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 1)
        Assert.Equal("102", CStr(grd(1, 1)))
        grd(1, 5) = "Baby crib"
        frm.GetType().GetMethod("grdMaidInst_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 5)})
        Assert.Equal({"1|", "2|Baby crib"}, Rows("SELECT RoomID, SpecialInst FROM HSKPMaidAssignment ORDER BY RoomID"))
    End Sub

    ''' <summary>
    ''' The other housekeeping reports: the arrivals list the guaranteed stay arriving today and
    ''' not the stay arriving tomorrow; the service history lists the rooms the maid was given (a
    ''' range that is no date is refused); the alert report lists a room move and an early check-out
    ''' told by the front office, then the early check-out alone.
    ''' </summary>
    <Fact>
    Public Sub ArrivalsServiceHistoryAndAlertsAreReported()
        AddRooms()
        Dim dNow As Date = Utility.AccountingTimeStamp()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'MIA', 'Mia', 'Maid', 1)")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, RoomTypeID, RoomID, ArrivalDate, DepartureDate, ResStatusID) VALUES " &
                          "(1, 1, 1, '" & VM_Date.ToSql(dNow.Date) & "', '" & VM_Date.ToSql(dNow.Date.AddDays(2)) & "', 3), (2, 2, 3, '" & VM_Date.ToSql(dNow.Date.AddDays(1)) & "', '" & VM_Date.ToSql(dNow.Date.AddDays(3)) & "', 3)")
        SQLServer.ExecSQL("INSERT INTO HSKPMaidAssignment (MaidAssignmentID, AssignDate, MaidID, RoomID, ServiceTypeID, AssignedByID) VALUES (1, '" & VM_Date.ToSql(dNow) & "', 6, 2, 1, 1), (2, '" & VM_Date.ToSql(dNow) & "', 6, 4, 1, 1)")
        HSKP.HSKPAlert_Update(1, "Room Move", "101", "102")
        HSKP.HSKPAlert_Update(2, "Early Check Out", "201", "201")
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()

        Click(home, "btnHSKP_Rep_B_Click")
        Dim arr As frmHSKP_RepArivals = Screen(Of frmHSKP_RepArivals)(home)
        Click(arr, "btnRefresh_Click")
        Assert.Equal({"1|101|KING"}, Reported(arr, "ResID", "Room", "RoomType"))

        Click(home, "btnSubMneu_SerHis_Click_1")
        Dim his As frmHSKP_RepSerHis = Screen(Of frmHSKP_RepSerHis)(home)
        Click(his, "btnRefresh_Click")
        Assert.Equal({"102|Mia Maid", "202|Mia Maid"}, Reported(his, "RoomNumber", "Maid"))
        Type(his, "txtEndDate", "x")
        Click(his, "btnRefresh_Click")
        Assert.Equal({"Invalid Date Range"}, mMessages)

        Click(home, "btnHSKP_RooSta_B_Click_1")
        Click(home, "btnSubMenu_RooAlert_Click_1")
        Dim alert As frmHSKP_RepAlert = Screen(Of frmHSKP_RepAlert)(home)
        Type(alert, "txtStartDate", Utility.ServerTimeStamp().ToShortDateString())
        Type(alert, "txtEndDate", Utility.ServerTimeStamp().ToShortDateString())
        Click(alert, "btnRefresh_Click")
        Assert.Equal({"Room Move|101|102", "Early Check Out|201|201"}, Reported(alert, "AlertType", "RoomFrom", "RoomTo"))
        Find(Of ComboBox)(alert, "cboType").SelectedIndex = 2
        Click(alert, "btnRefresh_Click")
        Assert.Equal({"Early Check Out|201|201"}, Reported(alert, "AlertType", "RoomFrom", "RoomTo"))
    End Sub

    ''' <summary>
    ''' Maintenance set-up: two common areas and two work order items are added (a common area with
    ''' another's code is refused, and the row left without its code is not kept), and two
    ''' preventive maintenance items with their costs.
    ''' </summary>
    <Fact>
    Public Sub CommonAreasAndMaintenanceItemsAreAddedOnTheSetupScreen()
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetup_Click")
        Dim frm As frmManSetMai = Screen(Of frmManSetMai)(home)
        Dim grdAreas = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdCommonAreas")
        For Each a In {({"POOL", "Swimming pool"}), ({"LOBBY", "Main lobby"}), ({"pool", "Second pool"})}
            EditCell(grdAreas, -1, "CommonAreaCode", a(0))
            EditCell(grdAreas, grdAreas.Row, "Description", a(1))
            grdAreas.UpdateData()
            Pump()
        Next
        Dim grdItems = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdWorkOrderItems")
        For Each a In {"Leaking faucet", "Broken lamp"}
            EditCell(grdItems, -1, "Description", a)
            grdItems.UpdateData()
            Pump()
        Next
        Dim grdPM = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdPreventative")
        For Each a In {({"Filter change", "12", "20", "0"}), ({"Boiler check", "30", "50", "5"})}
            EditCell(grdPM, -1, "Description", a(0))
            EditCell(grdPM, grdPM.Row, "UnitMaterialCost", a(1))
            EditCell(grdPM, grdPM.Row, "UnitLaborCost", a(2))
            EditCell(grdPM, grdPM.Row, "UnitMiscCost", a(3))
            grdPM.UpdateData()
            Pump()
        Next
        frm.Close()

        Assert.Equal({"No duplicates allowed.", "All fields are required."}, mMessages.Distinct())
        Assert.Equal({"LOBBY|Main lobby", "POOL|Swimming pool"}, Rows("SELECT CommonAreaCode, Description FROM MaintCommonArea ORDER BY CommonAreaCode"))
        Assert.Equal({"Broken lamp", "Leaking faucet"}, Rows("SELECT Description FROM MaintItem ORDER BY Description"))
        Assert.Equal({"Boiler check|30|50|5", "Filter change|12|20|0"}, Rows("SELECT Description, UnitMaterialCost, UnitLaborCost, UnitMiscCost FROM MaintPreventativeItem ORDER BY Description"))
    End Sub

    ''' <summary>
    ''' Preventive maintenance: a filter change every 90 days is given to the king rooms and a
    ''' boiler check to the pool on the items screen; the preventive maintenance screen lists the
    ''' two rooms of the filter change as due, refuses to assign them without an employee, then
    ''' gives them to the maintenance employee, and the pool's boiler check too; the search lists
    ''' the three jobs (a material cost that is no number kept in its edit, 12.50 kept) and completes
    ''' them, and the preventive maintenance analysis reports them (an end date that is no date refused).
    ''' </summary>
    <Fact>
    Public Sub PreventiveItemsAreGivenToRoomsAndAreasAndTheirJobsAssigned()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, DeptID, StatusActive) VALUES (5, 'FIX', 'Fred', 'Fixer', 5, 1)")
        SQLServer.ExecSQL("INSERT INTO MaintCommonArea (CommonAreaCodeID, CommonAreaCode, Description) VALUES (1, 'POOL', 'Swimming pool')")
        SQLServer.ExecSQL("INSERT INTO MaintPreventativeItem (PreventativeItemID, Description, UnitMaterialCost, UnitLaborCost, UnitMiscCost) VALUES (1, 'Boiler check', 30, 50, 5), (2, 'Filter change', 12, 20, 0)")
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetup_Click")
        Click(home, "pbSetupAssign_Click")
        Dim frm As frmManSetAss = Screen(Of frmManSetAss)(home)
        Dim grdTypes As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomType")
        Dim grdItems As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdPreventiveItems")
        For Each a In {({"KING", "Filter change", "2"}), ({"POOL", "Boiler check", "1"})}
            grdTypes.Select(Enumerable.Range(1, grdTypes.Rows.Count - 1).First(Function(r) CStr(grdTypes(r, 2)) = a(0)), 2)
            Click(frm, "grdRoomType_Click")
            Dim iItem As Integer = Enumerable.Range(1, grdItems.Rows.Count - 1).First(Function(r) CStr(grdItems(r, 2)) = a(1))
            grdItems.Select(iItem, 3)
            grdItems(iItem, 1) = True
            grdItems(iItem, 3) = a(2)
            grdItems(iItem, 4) = dDay.AddDays(-90).ToShortDateString()
            grdItems(iItem, 5) = "90"
            Click(frm, "grdPreventiveItems_Leave")
        Next
        Assert.Equal({"1|1|90||1", "2|2|90|1|"}, Rows("SELECT PreventativeItemID, Quantity, FrequencyToChange, RoomTypeID, CommonAreaCodeID FROM MaintPreventativeAssignment ORDER BY PreventativeItemID"))
        Assert.Equal(dDay.AddDays(-90), CDate(Value("SELECT MIN(RefStartDate) FROM MaintPreventativeAssignment")).Date)

        Click(home, "pbPreMaint_Click")
        Dim pm As frmManPreMai = Screen(Of frmManPreMai)(home)
        Pick(pm, "cboMaintenanceItem", "Filter change")
        Click(pm, "pbRefresh_Click")
        Click(pm, "pbAssignAll_Click")
        Pick(pm, "cboAssignedTo", "5 - Fixer")
        Click(pm, "pbAssignAll_Click")
        Pick(pm, "cboMaintenanceItem", "Boiler check")
        Click(pm, "pbRefresh_Click")
        Click(pm, "pbAssignAll_Click")

        Assert.Equal({"'Assign To' box cannot be left blank."}, mMessages)
        Assert.Equal({"101|||5", "102|||5", "|1||5"}, Rows("SELECT R.RoomNumber, W.CommonAreaCodeID, W.CompletedDate, W.AssignedToID FROM MaintPreventativeWorkOrder W LEFT JOIN Room R ON R.RoomID = W.RoomID ORDER BY W.CommonAreaCodeID, R.RoomNumber"))

        Click(home, "pbSubSearch_Click")
        Dim sea As frmManPreSea = Screen(Of frmManPreSea)(home)
        Dim grdRooms As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sea, "grdRooms")
        Dim grdAreas As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sea, "grdAreas")
        Assert.Equal({"101", "102", "Swimming pool"}, Enumerable.Range(1, grdRooms.Rows.Count - 1).Select(Function(r) CStr(grdRooms(r, 1))).Concat(
                     Enumerable.Range(1, grdAreas.Rows.Count - 1).Select(Function(r) CStr(grdAreas(r, 2)))).ToArray())
        ' A material cost that is no number stays in its edit; 12.50 is kept.
        grdRooms.Select(1, 5)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grdRooms, New Object() {New KeyPressEventArgs("a"c)})
        grdRooms.Editor.Text = "abc"
        Assert.False(grdRooms.FinishEditing())
        Assert.Equal("abc", grdRooms.Editor.Text)
        grdRooms.Editor.Text = "12.50"
        Assert.True(grdRooms.FinishEditing())
        Assert.Equal({"12.5"}, Rows("SELECT W.MaterialCost FROM MaintPreventativeWorkOrder W JOIN Room R ON R.RoomID = W.RoomID WHERE R.RoomNumber = '101'"))
        Click(sea, "pbComplete_Click")
        sea.Close()
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM MaintPreventativeWorkOrder WHERE CompletedDate IS NULL")))

        Click(home, "pbReports_Click")
        Click(home, "pbPreventiveAnal_Click")
        Dim rep As frmManRepPre = Screen(Of frmManRepPre)(home)
        Assert.Equal(3, Reported(rep, "MaintenanceItem").Length)
        Type(rep, "txtEndDate", "x")
        Click(rep, "pbRefresh_Click")
        Assert.Equal("Invalid date!", mMessages.Last())
    End Sub

    ''' <summary>
    ''' Preventive maintenance: a boiler check due in six common areas lists the six areas, five a
    ''' row, on the preventive maintenance screen.
    ''' </summary>
    <Fact>
    Public Sub SixCommonAreasDueAreListedFiveARow()
        SQLServer.ExecSQL("INSERT INTO MaintCommonArea (CommonAreaCodeID, CommonAreaCode, Description) VALUES (1, 'A1', 'Area 1'), (2, 'A2', 'Area 2'), (3, 'A3', 'Area 3'), (4, 'A4', 'Area 4'), (5, 'A5', 'Area 5'), (6, 'A6', 'Area 6')")
        SQLServer.ExecSQL("INSERT INTO MaintPreventativeItem (PreventativeItemID, Description, UnitMaterialCost, UnitLaborCost, UnitMiscCost) VALUES (1, 'Boiler check', 30, 50, 5)")
        SQLServer.ExecSQL("INSERT INTO MaintPreventativeAssignment (PreventativeItemID, CommonAreaCodeID, FrequencyToChange, Quantity, RefStartDate) SELECT 1, CommonAreaCodeID, 90, 1, '" & VM_Date.ToSql(Utility.AccountingTimeStamp().Date.AddDays(-90)) & "' FROM MaintCommonArea")
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbPreMaint_Click")
        Dim pm As frmManPreMai = Screen(Of frmManPreMai)(home)
        Pick(pm, "cboMaintenanceItem", "Boiler check")
        Click(pm, "pbRefresh_Click")
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pm, "grdAreas")
        Assert.Equal(2, grd.Rows.Count)
        Assert.Equal({"Area 1", "Area 2", "Area 3", "Area 4", "Area 5", "Area 6"}, Enumerable.Range(0, 2).SelectMany(Function(r) {1, 3, 5, 7, 9}.Select(Function(c) CStr(grd(r, c)))).Where(Function(x) x <> "").OrderBy(Function(x) x).ToArray())
    End Sub

    ''' <summary>
    ''' The preventive maintenance search: a material cost given to the pool's job is kept when the
    ''' search is run again.
    ''' </summary>
    <Fact>
    Public Sub ACommonAreaJobsCostIsKeptWhenTheSearchIsRunAgain()
        SQLServer.ExecSQL("INSERT INTO MaintCommonArea (CommonAreaCodeID, CommonAreaCode, Description) VALUES (1, 'POOL', 'Swimming pool')")
        SQLServer.ExecSQL("INSERT INTO MaintPreventativeItem (PreventativeItemID, Description, UnitMaterialCost, UnitLaborCost, UnitMiscCost) VALUES (1, 'Boiler check', 30, 50, 5)")
        SQLServer.ExecSQL("INSERT INTO MaintPreventativeAssignment (PAssignmentID, PreventativeItemID, CommonAreaCodeID, FrequencyToChange, Quantity) VALUES (1, 1, 1, 90, 1)")
        SQLServer.ExecSQL("INSERT INTO MaintPreventativeWorkOrder (PWorkOrderID, PAssignmentID, CommonAreaCodeID, DateAssigned) VALUES (1, 1, 1, '" & VM_Date.ToSql(Utility.AccountingTimeStamp().Date) & "')")
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbPreMaint_Click")
        Click(home, "pbSubSearch_Click")
        Dim sea As frmManPreSea = Screen(Of frmManPreSea)(home)
        Dim grdAreas As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sea, "grdAreas")
        Assert.Equal("Swimming pool", CStr(grdAreas(1, 2)))
        grdAreas(1, 5) = 12.5D
        sea.GetType().GetMethod("grdAreas_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sea, New Object() {grdAreas, New C1.Win.C1FlexGrid.RowColEventArgs(1, 5)})
        Click(sea, "pbRefresh_Click")
        Assert.Equal({"12.5"}, Rows("SELECT MaterialCost FROM MaintPreventativeWorkOrder"))
        Assert.Equal(12.5D, CDec(grdAreas(1, 5)))
    End Sub

    ''' <summary>
    ''' Warranties: two warranty items are set up with their company, invoice and dates (a second
    ''' item with the first one's invoice number is refused); the boiler's serial number is given
    ''' to room 101 and the fridge's to the pool on the warranty screen; the warranty search, set
    ''' from Exclude to all rooms and areas, lists both, then the serial number asked for alone.
    ''' </summary>
    <Fact>
    Public Sub WarrantyItemsAreSetUpGivenTheirSerialNumbersAndFound()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO MaintCommonArea (CommonAreaCodeID, CommonAreaCode, Description) VALUES (1, 'POOL', 'Swimming pool')")
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetup_Click")
        Click(home, "pbSetupWarrantyItems_Click")
        Dim frm As frmManSetWar = Screen(Of frmManSetWar)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdWarrantyItems")
        For Each a In {({"Boiler", "Acme Heating", "Bob", "5551234", "C1", "INV1"}), ({"Fridge", "Cold Co", "Cara", "5559876", "C2", "INV1"})}
            EditCell(grd, -1, "Description", a(0))
            For Each f In {"CompanyName", "Contact", "Telephone", "CustomerNumber", "InvoiceNumber"}.Select(Function(x, i) Tuple.Create(x, a(i + 1)))
                EditCell(grd, grd.Row, f.Item1, f.Item2)
            Next
            If a(0) = "Fridge" Then EditCell(grd, grd.Row, "InvoiceNumber", "INV2")
            EditCell(grd, grd.Row, "PurchaseDate", dDay.AddYears(-1).ToShortDateString())
            EditCell(grd, grd.Row, "WarrantyExpires", dDay.AddYears(2).ToShortDateString())
            grd.UpdateData()
            Pump()
        Next
        frm.Close()
        Assert.Equal({"Invoice numbers must be unique."}, mMessages.Distinct())
        Assert.Equal({"Boiler|Acme Heating|INV1", "Fridge|Cold Co|INV2"}, Rows("SELECT Description, CompanyName, InvoiceNumber FROM MaintWarrantyItem ORDER BY Description"))

        Click(home, "pbWarranty_Click")
        Dim war As frmManWarranNew = Screen(Of frmManWarranNew)(home)
        Dim grdItem As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(war, "grdWarrantyItem")
        Dim grdRooms As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(war, "grdRoomLocations")
        Dim grdAreas As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(war, "grdCommonLocations")
        ' The screen loads its lists as focus enters it (an event Mono does not raise for the
        ' home form's screen, so it is raised here).
        Click(war, "frmManWarranNew_Enter")
        For Each a In {({"Boiler", "101", "SN-100"}), ({"Fridge", "POOL", "SN-200"})}
            grdItem.Select(RowOf(grdItem, 1, a(0)), 1)
            Click(war, "grdWarrantyItem_SelChange")
            Dim grdAt As C1.Win.C1FlexGrid.C1FlexGrid = If(a(1) = "POOL", grdAreas, grdRooms)
            Dim r As Integer = RowOf(grdAt, 2, a(1))
            grdAt.Select(r, 4)
            grdAt(r, 4) = a(2)
            war.GetType().GetMethod(If(a(1) = "POOL", "grdCommonLocations_AfterEdit", "grdRoomLocations_AfterEdit"), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(war, New Object() {grdAt, New C1.Win.C1FlexGrid.RowColEventArgs(r, 4)})
        Next
        Assert.Equal({"Boiler|101||SN-100", "Fridge||1|SN-200"}, Rows("SELECT I.Description, R.RoomNumber, L.CommonAreaCodeID, L.SerialNumber FROM MaintWarrantyList L JOIN MaintWarrantyItem I ON I.WarrantyItemID = L.WarrantyItemID LEFT JOIN Room R ON R.RoomID = L.RoomID ORDER BY I.Description"))

        Click(home, "pbsubWSearch_Click")
        Dim sea As frmManWarSea = Screen(Of frmManWarSea)(home)
        Pick(sea, "cboRooms", "All")
        Pick(sea, "cboCommonAreas", "All")
        Click(sea, "pbRefresh_Click")
        Dim grdSea As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sea, "grdWarrantyItemSearch")
        Assert.Equal({"101|SN-100", "Swimming pool|SN-200"}, Enumerable.Range(1, grdSea.Rows.Count - 1).Select(Function(r) grdSea(r, 1) & "|" & grdSea(r, 5)).ToArray())
        Type(sea, "txtSerialNumber", "200")
        Click(sea, "pbRefresh_Click")
        Assert.Equal({"Swimming pool|SN-200"}, Enumerable.Range(1, grdSea.Rows.Count - 1).Select(Function(r) grdSea(r, 1) & "|" & grdSea(r, 5)).ToArray())
    End Sub

    ''' <summary>
    ''' The work order analysis lists the period's work orders (a room's and the pool's), then the
    ''' pending one alone, then those of the employee they are assigned to; a start date that is no
    ''' date is refused.
    ''' </summary>
    <Fact>
    Public Sub TheWorkOrderAnalysisListsThePeriodsWorkOrdersByStatus()
        AddRooms()
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, DeptID, StatusActive) VALUES (5, 'FIX', 'Fred', 'Fixer', 5, 1)")
        SQLServer.ExecSQL("INSERT INTO MaintItem (MaintItemID, Description) VALUES (1, 'Leaking faucet'), (2, 'Broken lamp')")
        SQLServer.ExecSQL("INSERT INTO MaintCommonArea (CommonAreaCodeID, CommonAreaCode, Description) VALUES (1, 'POOL', 'Swimming pool')")
        SQLServer.ExecSQL("INSERT INTO MaintWorkOrder (MaintWorkOrderID, RoomID, CommonAreaCodeID, MaintItemID, WorkOrderDetail, AssignedToID, OutOfServiceDate, BackInServiceDate, LaborCost, CompletedDate) VALUES " &
                          "(1, 2, NULL, 1, 'Drips', 5, '" & VM_Date.ToSql(dDay) & "', '" & VM_Date.ToSql(dDay.AddDays(1)) & "', 40, '" & VM_Date.ToSql(dDay) & "'), " &
                          "(2, NULL, 1, 2, 'Dark', 5, '" & VM_Date.ToSql(dDay) & "', '" & VM_Date.ToSql(dDay) & "', NULL, NULL)")
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbReports_Click")
        Dim rep As frmManRepWor = Screen(Of frmManRepWor)(home)
        Dim Listed = Function() As String()
                         Dim doc As Object = rep.GetType().GetField("m_rpt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(rep)
                         Dim dt As DataTable = CType(doc.GetType().GetProperty("DataSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(doc), DataTable)
                         Return dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", {r("RoomNumber"), r("Area"), r("Description")}.Select(Function(o) If(IsDBNull(o), "", CStr(o))))).ToArray()
                     End Function
        Assert.Equal({"|Swimming pool|Broken lamp", "102||Leaking faucet"}, Listed())
        Pick(rep, "cboStatus", "PENDING")
        Click(rep, "pbRefresh_Click")
        Assert.Equal({"|Swimming pool|Broken lamp"}, Listed())
        Pick(rep, "cboStatus", "ALL")
        Pick(rep, "cboAssignedTo", "5 - Fixer")
        Click(rep, "pbRefresh_Click")
        Assert.Equal(2, Listed().Length)
        Type(rep, "txtStartDate", "31/31/x")
        Click(rep, "pbRefresh_Click")
        Assert.Equal({"Invalid date!"}, mMessages.Distinct())
    End Sub

    ''' <summary>
    ''' The pending guest requests opened over the discrepancy screen: their close button goes back
    ''' to the discrepancy screen.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheGuestRequestsGoesBackToTheScreenUnderThem()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_RooSta_B_Click_1")
        Click(home, "btnSubMenu_RooDis_Click_1")
        Click(home, "lblGuestRequestsPending_Click")
        Screen(Of frmFroSupResSrq)(home)
        Click(home, "btnSubClose_Click")
        Assert.IsType(Of frmHSKP_RooStaDis)(home.MdiChildren.Single(Function(f) f.Visible AndAlso Not f.IsDisposed))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>On a new database, each menu button of the two home forms opens its screen with no message.</summary>
    <Fact>
    Public Sub EveryMenuButtonOpensItsScreen()
        Dim seen As New List(Of String)
        Dim home As Form = OpenHome(Of frmHSKP_Home)()
        For Each sHandler As String In {"btnHSKP_RooAssi_B_Click", "btnSubMenu_MaiIns_Click_1", "btnAssRep_Click", "btnHSKP_RooSta_B_Click_1", "btnSubMenu_RooDis_Click_1",
                                        "btnSubMenu_RooAlert_Click_1", "btnStaRep_Click", "btnDisRep_Click", "btnHSKP_LosFou_B_Click", "btnLosSearch_Click",
                                        "btnHSKP_Rep_B_Click", "btnSubMenu_SupUsaAna_Click_1", "btnSubMenu_TimAllAna_Click_1", "btnSubMneu_SerHis_Click_1",
                                        "btnHSKP_Setup_B_Click", "btnSubMenu_SupUsa_Click_1", "btnSubMenu_TimAll_Click_1", "btnSubMenu_RoomStatusHistory_Click"}
            Try
                Click(home, sHandler)
                seen.Add(home.MdiChildren.Last(Function(f) f.Visible AndAlso Not f.IsDisposed).GetType().Name)
            Catch ex As Exception
                seen.Add(sHandler & " failed: " & If(ex.InnerException, ex).Message)
            End Try
        Next
        home.Dispose()
        home = OpenHome(Of frmMaintenance)()
        For Each sHandler As String In {"pbWorkOrders_Click", "pbWOSearch_Click", "pbPreMaint_Click", "pbSubSearch_Click", "pbWarranty_Click", "pbsubWSearch_Click",
                                        "pbReports_Click", "pbPreventiveAnal_Click", "pbSetup_Click", "pbSetupAssign_Click", "pbSetupWarrantyItems_Click", "pbInfo_Click"}
            Try
                Click(home, sHandler)
                seen.Add(home.MdiChildren.Last(Function(f) f.Visible AndAlso Not f.IsDisposed).GetType().Name)
            Catch ex As Exception
                seen.Add(sHandler & " failed: " & If(ex.InnerException, ex).Message)
            End Try
        Next
        Assert.Equal({"frmHSKP_RooAss", "frmHSKP_RooAssMai", "frmHSKP_RooAssReport", "frmHSKP_RooSta", "frmHSKP_RooStaDis", "frmHSKP_RepAlert", "frmRooStaRep",
                      "frmHSKP_RooStaDisRep", "frmHSKP_LosFou", "frmHSKP_LosFouSea", "frmHSKP_RepArivals", "frmHSKP_RepSupAna", "frmHSKP_RepTimAna", "frmHSKP_RepSerHis",
                      "frmHSKP_SetHouSec", "frmHSKP_SetSupUsa", "frmHSKP_SetTimAll", "frmHSKP_RepRoomStatusHistory",
                      "frmManWorOrd", "frmManWorSea", "frmManPreMai", "frmManPreSea", "frmManWarranNew", "frmManWarSea", "frmManRepWor", "frmManRepPre", "frmManSetMai",
                      "frmManSetAss", "frmManSetWar", "frmInfo"}, seen.ToArray())
        Assert.Empty(mMessages)
    End Sub

End Class
