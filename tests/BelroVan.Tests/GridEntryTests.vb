Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' Typing into the new row of a set-up screen's grid, and a module's screen told it is entered,
''' on a new database after the program's own start-up steps (its container, its database and
''' ADMIN's sign-in); each screen is opened from its home form as its menu opens it.
''' </summary>
<Collection("Database")>
Public Class GridEntryTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mMessages As New List(Of String)
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    Private mHome As Form
    Private Shared ReadOnly NewParent As FieldInfo = GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewParent", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static)

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvge" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
        Using frm As New frmMain
            GetType(frmMain).GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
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

    ''' <summary>Records each message box's text and presses its first button.</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.GetType().FullName.Contains("MessageBox") OrElse Not f.Visible Then Continue For
            Dim sText As String = f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).
                Select(Function(x) CStr(x.GetValue(f))).FirstOrDefault(Function(s) Not String.IsNullOrEmpty(s))
            mMessages.Add(sText)
            f.Controls.OfType(Of Button)().First().PerformClick()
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

    Private Shared Function Screen(Of T As Form)(ByVal home As Form) As T
        Return home.MdiChildren.OfType(Of T)().Single(Function(f) Not f.IsDisposed)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal frm As Control, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal frm As Object, ByVal sHandler As String)
        frm.GetType().GetMethod(sHandler, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
        Pump()
    End Sub

    Private Shared ReadOnly WndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

    ''' <summary>
    ''' A key as the message loop hands it to the grid (no window of the test has the keyboard's
    ''' focus): its key-down, offered to the key handling first, then the character it types.
    ''' </summary>
    Private Shared Sub Key(ByVal dgv As Control, ByVal k As Keys, ByVal ch As Char)
        Dim m As Message = Message.Create(dgv.Handle, &H100, New IntPtr(k), IntPtr.Zero)
        If dgv.PreProcessControlMessage(m) = PreProcessControlState.MessageProcessed Then
            Pump()
            Return
        End If
        WndProc.Invoke(dgv, New Object() {m})
        If ch <> Nothing Then
            m = Message.Create(dgv.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
            If Not dgv.PreProcessMessage(m) Then WndProc.Invoke(dgv, New Object() {m})
        End If
        Pump()
    End Sub

    ''' <summary>Types the text into the grid's current cell, then the key that ends it (Tab, Enter).</summary>
    Private Shared Sub Type(ByVal dgv As DataGridView, ByVal sText As String, ByVal kEnd As Keys)
        For Each ch As Char In sText
            Key(dgv, If(ch = " "c, Keys.Space, CType(AscW(Char.ToUpperInvariant(ch)), Keys)), ch)
        Next
        Key(dgv, kEnd, Nothing)
    End Sub

    ''' <summary>The grid's DataGridView, with the cursor put on its new row in the column given (as a click there does).</summary>
    Private Shared Function NewRow(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iCol As Integer) As DataGridView
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells(grd.Columns(iCol).DataField)
        Pump()
        Return dgv
    End Function

    Private Shared Function Value(ByVal sSQL As String) As Object
        Return SQLServer.ExecSQLReturnDT(sSQL, "Value").Rows(0)(0)
    End Function

    Private Shared Function Rows(ByVal sSQL As String) As String
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(sSQL, "Rows")
        Return String.Join(";", dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)))
    End Function

    ''' <summary>
    ''' A section typed into the new row of the housekeeping sections grid (its code, Tab, its
    ''' description, Enter) is saved with both.
    ''' </summary>
    <Fact>
    Public Sub SectionTypedIntoTheNewRowIsSaved()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Dim frm As frmHSKP_SetHouSec = Screen(Of frmHSKP_SetHouSec)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSections")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "NW", Keys.Tab)
        Type(dgv, "North wing", Keys.Enter)

        Assert.Equal("NW|North wing", Rows("SELECT Code, Description FROM HSKPSection"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' A common area typed into the new row of the maintenance set-up screen: without its
    ''' description the row is refused (all fields are required); with it, the row is saved and
    ''' shown again with its stored key.
    ''' </summary>
    <Fact>
    Public Sub CommonAreaTypedIntoTheNewRowIsSavedOnceComplete()
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetupMaintenance_Click")
        Dim frm As frmManSetMai = Screen(Of frmManSetMai)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdCommonAreas")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "POOL", Keys.Tab)
        grd.UpdateData()
        Assert.Equal("", Rows("SELECT CommonAreaCode, Description FROM MaintCommonArea"))

        Type(dgv, "Pool deck", Keys.Enter)
        grd.UpdateData()
        Pump()

        Assert.Equal("POOL|Pool deck", Rows("SELECT CommonAreaCode, Description FROM MaintCommonArea"))
        Assert.Equal(CInt(Value("SELECT CommonAreaCodeID FROM MaintCommonArea")), CInt(grd.Columns(0).CellValue(0)))
        Assert.Equal(1, grd.RowCount)
        Assert.Equal({"All fields are required."}, mMessages)
    End Sub

    ''' <summary>
    ''' The warranty screen fills its list of warranty items when it is entered: the maintenance
    ''' window, opened from the main window's button, shows it from its Warranty button with the
    ''' items stored.
    ''' </summary>
    <Fact>
    Public Sub WarrantyScreenListsItsItemsWhenOpenedFromTheMaintenanceWindow()
        SQLServer.ExecSQL("INSERT INTO MaintWarrantyItem (WarrantyItemID, Description, CompanyName, PurchaseDate, WarrantyExpires) VALUES (4, 'Ice machine', 'Cold Co', '2026-01-05', '2028-01-05'), (5, 'Boiler', 'Heat Inc', '2025-03-01', '2030-03-01')")
        Dim sShown As String = Nothing
        Dim tmr As New Timer With {.Interval = 50}
        ' Run once the maintenance window is open (it is a dialog of the main window).
        AddHandler tmr.Tick,
            Sub()
                tmr.Stop()
                Dim home As Form = CType(NewParent.GetValue(Nothing), Form)
                Try
                    Click(home, "pbWarranty_Click")
                    Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(Screen(Of frmManWarranNew)(home), "grdWarrantyItem")
                    sShown = String.Join(";", Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 1) & "|" & grd(r, 2)))
                Catch ex As Exception
                    sShown = ex.ToString()
                Finally
                    home.Close()
                End Try
            End Sub
        Using main As New frmMain
            tmr.Start()
            Click(main, "pbBtn4_Click")
        End Using
        tmr.Dispose()

        Assert.Equal("Boiler|Heat Inc;Ice machine|Cold Co", sShown)
    End Sub

    ''' <summary>A screen of the management window, opened as its menu picture opens it (ScreenSettings).</summary>
    Private Function OpenManagement(Of T As Form)(ByVal sValue As String) As T
        Dim home As frmManagement = If(TryCast(mHome, frmManagement), OpenHome(Of frmManagement)())
        Dim eValue As Object = [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+Management"), sValue)
        home.GetType().GetMethod("ScreenSettings", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(home, New Object() {eValue})
        Pump()
        Return Screen(Of T)(home)
    End Function

    ''' <summary>
    ''' A key typed at a cell that edits in a list (and released on the grid, as the list opens after the key): the list opens
    ''' on the entry of that letter (the letters sMore typed on go on with its code); Tab picks it and moves on.
    ''' </summary>
    Private Shared Function Pick(ByVal dgv As DataGridView, ByVal k As Keys, ByVal ch As Char, Optional ByVal sMore As String = "") As String
        Key(dgv, k, ch)
        WndProc.Invoke(dgv, New Object() {Message.Create(dgv.Handle, &H101, New IntPtr(k), IntPtr.Zero)})
        Pump()
        Dim cb As ComboBox = dgv.Controls.OfType(Of ComboBox)().Single()
        For Each c As Char In sMore
            Key(cb, CType(AscW(Char.ToUpperInvariant(c)), Keys), c)
        Next
        Dim sText As String = cb.Text
        Dim m As Message = Message.Create(cb.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero)
        If Not cb.PreProcessMessage(m) Then WndProc.Invoke(cb, New Object() {m})
        Pump()
        Return sText
    End Function

    ''' <summary>
    ''' Market segments typed into the new row of the sales and marketing set-up: each new row is
    ''' active (the screen's default for the new row the cursor enters), the second is added after
    ''' the first and leaves it as typed, and both are kept when the screen is closed.
    ''' </summary>
    <Fact>
    Public Sub MarketSegmentsTypedIntoTheNewRowAreAddedActive()
        Dim home As frmSalesMarket = OpenHome(Of frmSalesMarket)()
        Click(home, "pbSetup_Click")
        Dim frm As frmSAMSetup = Screen(Of frmSAMSetup)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdMarketSegments")
        For Each a() As String In {New String() {"LEIS", "Leisure"}, New String() {"GOV", "Government"}}
            Dim dgv As DataGridView = NewRow(grd, 1)
            Type(dgv, a(0), Keys.Tab)
            Type(dgv, a(1), Keys.Enter)
        Next
        For Each sBox As String In {"chkReqMarquet", "chkRequiredReason", "chkRequiredReferral"}
            Find(Of CheckBox)(frm, sBox).Checked = True
        Next
        frm.Close()
        Pump()

        Assert.Equal("GOV|Government|1;LEIS|Leisure|1", Rows("SELECT MarketSegment, Description, CAST(SegmentActive AS int) FROM SalesMarketSegment ORDER BY MarketSegment"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' A market segment typed into the new row under the code of the last of thirty kept, further
    ''' down the list than the grid shows, is refused with the screen's message and not kept twice.
    ''' </summary>
    <Fact>
    Public Sub MarketSegmentUnderACodeFurtherDownTheListIsRefused()
        SQLServer.ExecSQL("INSERT INTO SalesMarketSegment (MarketSegID, MarketSegment, Description) VALUES " & String.Join(", ", Enumerable.Range(1, 30).Select(Function(i) "(" & i & ", 'S" & i.ToString("00") & "', 'Segment " & i & "')")))
        Dim home As frmSalesMarket = OpenHome(Of frmSalesMarket)()
        Click(home, "pbSetup_Click")
        Dim frm As frmSAMSetup = Screen(Of frmSAMSetup)(home)
        Type(NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdMarketSegments"), 1), "s30", Keys.Tab)
        For Each sBox As String In {"chkReqMarquet", "chkRequiredReason", "chkRequiredReferral"}
            Find(Of CheckBox)(frm, sBox).Checked = True
        Next
        frm.Close()
        Pump()

        Assert.Equal("Duplicate Entries are not allowed.", mMessages.FirstOrDefault())
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM SalesMarketSegment WHERE MarketSegment = 'S30'")))
    End Sub

    ''' <summary>
    ''' A daily detail heading typed into the new row under the code of the last of thirty kept, further
    ''' down the list than the grid shows, is refused with the screen's message and not kept twice.
    ''' </summary>
    <Fact>
    Public Sub DailyDetailHeadingUnderACodeFurtherDownTheListIsRefused()
        SQLServer.ExecSQL("INSERT INTO ReportCategory (ReportCatID, CategoryCode, CategoryType, CategoryHeading) VALUES " & String.Join(", ", Enumerable.Range(1, 30).Select(Function(i) "(" & i & ", 'H" & i.ToString("00") & "', 'G', 'Heading " & i & "')")))
        Dim frm As frmSetAccRep = OpenManagement(Of frmSetAccRep)("AccountingReportHeadings")
        Type(NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDailyDetail"), 1), "H30", Keys.Tab)
        frm.Close()
        Pump()

        Assert.Equal("Code already in use.", mMessages.FirstOrDefault())
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM ReportCategory WHERE CategoryCode = 'H30'")))
    End Sub

    ''' <summary>
    ''' A season typed into the new row (start date, Tab, end date, Tab, description, Enter): the
    ''' dates pass the screen's check as typed and the season is kept when the screen is left.
    ''' </summary>
    <Fact>
    Public Sub SeasonTypedIntoTheNewRowIsKept()
        Dim frm As frmSetRatSea = OpenManagement(Of frmSetRatSea)("RateSeasons")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSeason")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "12/01/2026", Keys.Tab)
        Type(dgv, "12/31/2026", Keys.Tab)
        Type(dgv, "Winter", Keys.Enter)
        frm.Close()
        Pump()

        Assert.Equal("2026-12-01|2026-12-31|Winter", Rows("SELECT CONVERT(varchar(10), StartDate, 120), CONVERT(varchar(10), EndDate, 120), Description FROM Season"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' An accounting period typed into the first of two blank period rows (start date, Tab, end
    ''' date, Enter): the start date passes the screen's check while the end date is still blank,
    ''' the other blank row overlaps nothing, and the period is kept when the screen is left.
    ''' </summary>
    <Fact>
    Public Sub AccountingPeriodTypedIntoABlankRowIsKept()
        SQLServer.ExecSQL("DELETE FROM AccountingPeriod WHERE AcctPeriodID >= 12")
        Dim frm As frmSetAccRep = OpenManagement(Of frmSetAccRep)("AccountingReportHeadings")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdAccountingPeriod")
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(11).Cells(grd.Columns(1).DataField)
        Pump()
        Type(dgv, "01/01/2030", Keys.Tab)
        Type(dgv, "01/31/2030", Keys.Enter)
        frm.Close()
        Pump()

        Assert.Equal("2030-01-01|2030-01-31", Rows("SELECT CONVERT(varchar(10), StartDate, 120), CONVERT(varchar(10), EndDate, 120) FROM AccountingPeriod WHERE AcctPeriodID >= 12"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' A season typed into the new row whose start falls in a season kept before it is refused with
    ''' the screen's message and not kept.
    ''' </summary>
    <Fact>
    Public Sub SeasonOverlappingAnotherIsRefused()
        For Each a() As String In {New String() {"12/01/2026", "12/31/2027", "Winter"}, New String() {"12/15/2027", "12/31/2028", "Next winter"}}
            Dim frm As frmSetRatSea = OpenManagement(Of frmSetRatSea)("RateSeasons")
            Dim dgv As DataGridView = NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSeason"), 1)
            Type(dgv, a(0), Keys.Tab)
            Type(dgv, a(1), Keys.Tab)
            Type(dgv, a(2), Keys.Enter)
            frm.Close()
            Pump()
        Next

        Assert.StartsWith("Date range must not overlap: 12/15/2027", mMessages.First())
        Assert.Equal("Winter", Rows("SELECT Description FROM Season"))
    End Sub

    ''' <summary>
    ''' The Delete key on a season's highlighted row asks the screen's question first (its
    ''' BeforeDelete) and, answered yes, the season is gone when the screen is left.
    ''' </summary>
    <Fact>
    Public Sub SeasonDeletedWithTheDeleteKeyIsAskedAndGone()
        Dim frm As frmSetRatSea = OpenManagement(Of frmSetRatSea)("RateSeasons")
        Dim dgv As DataGridView = NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSeason"), 1)
        Type(dgv, "12/01/2026", Keys.Tab)
        Type(dgv, "12/31/2026", Keys.Tab)
        Type(dgv, "Winter", Keys.Enter)
        dgv.CurrentCell = dgv.Rows(0).Cells(1)
        Pump()
        Key(dgv, Keys.Delete, Nothing)
        frm.Close()
        Pump()

        Assert.Equal({"Delete Row?"}, mMessages)
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM Season")))
    End Sub

    ''' <summary>
    ''' A discount code's type picked in the new row asks nothing (the screen asks before changing
    ''' the type of a saved code, and knows a new row from its BeforeInsert, which comes as the row
    ''' begins); the type and the percentage typed stay in the row.
    ''' </summary>
    <Fact>
    Public Sub DiscountTypePickedInTheNewRowAsksNothing()
        Dim frm As frmSetRatDis = OpenManagement(Of frmSetRatDis)("RateDiscountSetup")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDiscountCode")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "AAA", Keys.Tab)
        Type(dgv, "Triple A", Keys.Tab)
        Assert.Equal("% Disc", Pick(dgv, Keys.D5, "%"c))
        Type(dgv, "10", Keys.Tab)

        Assert.Equal("AAA|Triple A|1|10", String.Join("|", grd.Columns(1).Text, grd.Columns(2).Text, grd.Columns(3).Value, CInt(grd.Columns(4).Value)))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' A code already used, typed into the new row of the housekeeping sections, is refused and
    ''' stays in its cell; leaving the grid asks once more and leaving the screen adds no section (no
    ''' blank one either).
    ''' </summary>
    <Fact>
    Public Sub DuplicateSectionIsRefusedAndNotSaved()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Dim frm As frmHSKP_SetHouSec = Screen(Of frmHSKP_SetHouSec)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSections")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "NW", Keys.Tab)
        Type(dgv, "North wing", Keys.Enter)
        dgv = NewRow(grd, 1)
        Type(dgv, "NW", Keys.Tab)

        Assert.Equal({"No duplicates allowed."}, mMessages)
        Assert.True(dgv.IsCurrentCellInEditMode)
        ' The grid left (for the rooms grid): it asks once more, the screen's Leave handler does not ask again.
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, New Object() {EventArgs.Empty})
        Click(frm, "grdSections_Leave")
        Assert.True(dgv.IsCurrentCellInEditMode)
        frm.Close()
        Pump()
        Assert.Equal({"No duplicates allowed.", "No duplicates allowed."}, mMessages)
        Assert.Equal("NW|North wing", Rows("SELECT Code, Description FROM HSKPSection"))
    End Sub

    ''' <summary>
    ''' A value that does not fit its column reaches the screen's own check as typed: "abc" as a
    ''' preventive maintenance cost and 02/30/2026 as a warranty purchase date are refused with
    ''' the screens' messages, and the cells stay in their edits.
    ''' </summary>
    <Fact>
    Public Sub ValueNotOfTheColumnsTypeGetsTheScreensMessage()
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetupMaintenance_Click")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmManSetMai)(home), "grdPreventative")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "Filters", Keys.Tab)
        Type(dgv, "abc", Keys.Tab)
        Assert.True(dgv.IsCurrentCellInEditMode)

        Click(home, "pbSetupWarrantyItems_Click")
        grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmManSetWar)(home), "grdWarrantyItems")
        dgv = NewRow(grd, 10)
        Type(dgv, "02/30/2026", Keys.Tab)
        Assert.True(dgv.IsCurrentCellInEditMode)
        Assert.Equal({"Only numbers allowed", "Only dates allowed"}, mMessages)
    End Sub

    ''' <summary>
    ''' Two warranty items typed into the new row, each ended with Enter on its last cell, are saved
    ''' when the screen is left.
    ''' </summary>
    <Fact>
    Public Sub WarrantyItemsTypedWithEnterOnTheLastCellAreSavedWhenLeft()
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetupWarrantyItems_Click")
        Dim frm As frmManSetWar = Screen(Of frmManSetWar)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdWarrantyItems")
        For Each a() As String In {New String() {"Ice machine", "Cold Co", "Ann", "5551234", "C1", "INV1", "01/05/2026", "01/05/2028"},
                                   New String() {"Boiler", "Heat Inc", "Bob", "5559876", "C2", "INV2", "03/01/2025", "03/01/2030"}}
            Dim dgv As DataGridView = NewRow(grd, 1)
            For i As Integer = 0 To a.Length - 1
                Type(dgv, a(i), If(i = a.Length - 1, Keys.Enter, Keys.Tab))
            Next
        Next
        frm.Close()
        Pump()

        Assert.Equal("Boiler|Heat Inc|2025-03-01;Ice machine|Cold Co|2026-01-05", Rows("SELECT Description, CompanyName, CONVERT(varchar(10), PurchaseDate, 120) FROM MaintWarrantyItem ORDER BY Description"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' The travel agent screen's country list, opened from the accounting window, draws its
    ''' entries: Mono draws a list entry only where its text's line fits the entry's height.
    ''' </summary>
    <Fact>
    Public Sub TravelAgentCountryListEntriesFitTheirText()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Dim cbo As ComboBox = Find(Of ComboBox)(Screen(Of frmAccTra_Home)(home), "cboCountry")

        Assert.Equal("United States", cbo.GetItemText(cbo.Items(1)))
        Dim iLine As Integer = TextRenderer.MeasureText(cbo.GetItemText(cbo.Items(1)), cbo.Font).Height
        Assert.True(cbo.ItemHeight >= iLine, cbo.ItemHeight & " < " & iLine)
    End Sub

    ''' <summary>
    ''' A minimum stay typed into the minimum night stay screen's grid (date, Tab, nights, Tab,
    ''' description, Tab): Tab ends each cell's edit and moves on, so each value is in its cell.
    ''' </summary>
    <Fact>
    Public Sub MinimumStayTypedWithTabsFillsItsCells()
        Dim frm As frmSetRatMin = OpenManagement(Of frmSetRatMin)("RateMinNightStay")
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMNS")
        grd.Select(1, 0)
        For Each s As String In {"12/24/2026", "3", "Xmas"}
            Key(grd, Keys.F2, Nothing)
            Dim ed As Control = grd.Editor
            For Each ch As Char In s
                Key(ed, CType(AscW(Char.ToUpperInvariant(ch)), Keys), ch)
            Next
            Key(ed, Keys.Tab, Nothing)
        Next

        Assert.Equal("12/24/2026|3|Xmas", CDate(grd(1, 0)).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "|" & CStr(grd(1, 1)) & "|" & CStr(grd(1, 2)))
        Assert.Equal(3, grd.Col)
    End Sub

    ''' <summary>
    ''' The set-up the rate screens need, made on its screens as a user does: a daily detail report
    ''' heading, then a guest ledger revenue code of it (a debit for packages, a credit for discounts).
    ''' </summary>
    Private Sub MakeAccountingCodes()
        Dim frmRep As frmSetAccRep = OpenManagement(Of frmSetAccRep)("AccountingReportHeadings")
        Dim dgv As DataGridView = NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmRep, "grdDailyDetail"), 1)
        Type(dgv, "MI", Keys.Tab)
        Type(dgv, "Miscellaneous", Keys.Enter)
        Dim frm As frmSetAccSet = OpenManagement(Of frmSetAccSet)("AccountingCodeSetup")
        For Each a() As String In {New String() {"PKG", "Golf package", "1"}, New String() {"DISC", "Discounts", "0"}}
            frm.GetType().GetMethod("btnAddNew_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
            Find(Of TextBox)(frm, "txtAccountingCode").Text = a(0)
            Find(Of TextBox)(frm, "txtDescription").Text = a(1)
            For Each t In {Tuple.Create("cboLedgerType", 1), Tuple.Create("cboDebit", CInt(a(2))), Tuple.Create("cboOverrideDesc", 0), Tuple.Create("cboAllowVoid", 1),
                           Tuple.Create("cboAllowVoidSup", 1), Tuple.Create("cboSupervisorCodeOnly", 0), Tuple.Create("cbocodeActive", 1), Tuple.Create("cboDetailReport", 1)}
                Find(Of ComboBox)(frm, t.Item1).SelectedIndex = t.Item2
            Next
            Find(Of ComboBox)(frm, "cboPostingCat").SelectedValue = 1
            Click(frm, "cboPostingCat_SelectionChangeCommitted")
            Find(Of ComboBox)(frm, "cboPostingSubCat").SelectedValue = 1
            Click(frm, "pbSave_Click")
        Next
        Assert.Equal("DISC|0|1;PKG|1|1", Rows("SELECT AcctCode, CAST(IsDebit AS int), AcctPostingTypeID FROM AccountingCode ORDER BY AcctCode"))
    End Sub

    ''' <summary>
    ''' A room type typed in full into the new row, INCLUDE IN OCC answered before ACTIVE is ticked
    ''' (the screen makes it NO while the room type is not active), its account code picked by its
    ''' letter and ACTIVE ticked with the space bar: no error, and the row is saved as typed.
    ''' </summary>
    <Fact>
    Public Sub RoomTypeTypedInFullIsSaved()
        MakeAccountingCodes()
        Dim frm As frmSetRooRooT = OpenManagement(Of frmSetRooRooT)("RoomTypeConfig")
        Dim dgv As DataGridView = NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRoomTypeConfig"), 1)
        Type(dgv, "KING", Keys.Tab)
        Type(dgv, "King room", Keys.Tab)
        Assert.Equal("YES", Pick(dgv, Keys.Y, "y"c))
        Type(dgv, "5", Keys.Tab)
        Assert.Equal("PKG - Golf package (*)", Pick(dgv, Keys.P, "p"c))
        Assert.Equal(CInt(Value("SELECT AcctCodeID FROM AccountingCode WHERE AcctCode = 'PKG'")), CInt(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBDropdown)(frm, "cboAcctCode").Columns("ID").Value))
        For Each s As String In {"0", "1", "1", "0", "1", "2", "1"}
            Type(dgv, s, Keys.Tab)
        Next
        Type(dgv, " ", Keys.Enter)
        frm.Close()
        Pump()

        Assert.Equal("KING|King room|0|5|PKG|0|1|1|0|1|2|1|1", Rows("SELECT t.RoomType, t.Description, CAST(t.IncludeInOcc AS int), t.OverbookCount, a.AcctCode, t.SofaBeds, t.SingleBeds, " &
            "t.DoubleBeds, t.QueenBeds, t.KingBeds, t.DefaultGuests, t.SortOrder, CAST(t.Active AS int) FROM RoomTypeConfig t JOIN AccountingCode a ON a.AcctCodeID = t.AcctCodeID"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' An active room type counted in the occupancy takes a room revenue code only: a code picked
    ''' by its letter is refused with the screen's message and the cell is cleared.
    ''' </summary>
    <Fact>
    Public Sub RoomTypeInOccupancyRefusesACodeNotOfRoomRevenue()
        MakeAccountingCodes()
        Dim frm As frmSetRooRooT = OpenManagement(Of frmSetRooRooT)("RoomTypeConfig")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRoomTypeConfig")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "KING", Keys.Tab)
        dgv.CurrentCell = dgv.CurrentRow.Cells(grd.Columns(14).DataField)
        Key(dgv, Keys.Space, " "c)
        dgv.CurrentCell = dgv.CurrentRow.Cells(grd.Columns(3).DataField)
        Assert.Equal("YES", Pick(dgv, Keys.Y, "y"c))
        Type(dgv, "5", Keys.Tab)
        Pick(dgv, Keys.D, "d"c)

        Assert.Equal("YES||True", String.Join("|", grd.Columns(3).Text, grd.Columns(5).Text, grd.Columns(14).Value))
        Assert.Equal({"Must select a room revenue code."}, mMessages)
    End Sub

    ''' <summary>
    ''' Discount codes typed into the discount code set-up: AAA, 10 % off, and CORP, a fixed rate
    ''' (its rates come from the discount rates screen), each saved as its row is ended and shown
    ''' again when the screen is opened again.
    ''' </summary>
    <Fact>
    Public Sub DiscountCodesTypedIntoTheirGridAreKept()
        MakeAccountingCodes()
        Dim frm As frmSetRatDis = OpenManagement(Of frmSetRatDis)("RateDiscountSetup")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDiscountCode")
        For Each a() As Object In {New Object() {"AAA", "Triple A", Keys.D5, "%"c, "10"}, New Object() {"CORP", "Corporate", Keys.E, "e"c, ""}}
            Dim dgv As DataGridView = NewRow(grd, 1)
            Type(dgv, CStr(a(0)), Keys.Tab)
            Type(dgv, CStr(a(1)), Keys.Tab)
            Pick(dgv, CType(a(2), Keys), CChar(a(3)))
            Type(dgv, CStr(a(4)), Keys.Tab)
            Type(dgv, "", Keys.Tab)
            For Each k As Keys In {Keys.Y, Keys.Y, Keys.D0, Keys.D, Keys.N}
                Pick(dgv, k, ChrW(k))
            Next
            Key(dgv, Keys.Enter, Nothing)
        Next
        frm.Close()
        Pump()
        frm = OpenManagement(Of frmSetRatDis)("RateDiscountSetup")
        grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDiscountCode")

        Assert.Equal("AAA|% Disc|10|DISC;CORP|Excp/Fixed||DISC", String.Join(";", Enumerable.Range(0, grd.RowCount).Select(Function(r) String.Join("|", grd.Columns(1).CellText(r), grd.Columns(3).CellText(r), grd.Columns(4).CellText(r), grd.Columns(9).CellText(r)))))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' A discount code deleted with the Delete key (Yes to the question) is gone, and the code
    ''' that came after it stays.
    ''' </summary>
    <Fact>
    Public Sub DiscountCodeDeletedWithTheDeleteKeyLeavesTheNextCode()
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description) VALUES (1, 'AAA', 'Triple A'), (2, 'BBB', 'Bee'), (3, 'CCC', 'Sea')")
        Dim frm As frmSetRatDis = OpenManagement(Of frmSetRatDis)("RateDiscountSetup")
        Dim dgv As DataGridView = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDiscountCode").Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(1).Cells(1)
        Pump()
        Key(dgv, Keys.Delete, Nothing)
        frm.Close()
        Pump()

        Assert.Equal("AAA;CCC", Rows("SELECT DiscountCode FROM DiscountCode ORDER BY DiscountCode"))
    End Sub

    ''' <summary>
    ''' A package typed into the packages of a season typed before it, its account code typed whole
    ''' (PKG): ended without its number of nights it is refused with the screen's message; with two
    ''' nights it is saved and kept.
    ''' </summary>
    <Fact>
    Public Sub PackageTypedIntoItsGridNeedsItsNightsAndIsKept()
        MakeAccountingCodes()
        Dim frmSea As frmSetRatSea = OpenManagement(Of frmSetRatSea)("RateSeasons")
        Dim dgv As DataGridView = NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmSea, "grdSeason"), 1)
        Type(dgv, "12/01/2026", Keys.Tab)
        Type(dgv, "12/31/2027", Keys.Tab)
        Type(dgv, "Winter", Keys.Enter)
        Dim frm As frmSetRatPac = OpenManagement(Of frmSetRatPac)("RatePackage")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdPackage")
        dgv = NewRow(grd, 2)
        Type(dgv, "GOLF", Keys.Tab)
        Type(dgv, "Golf weekend", Keys.Tab)
        Assert.Equal("PKG - Golf package", Pick(dgv, Keys.P, "p"c, "KG"))
        Key(dgv, Keys.Enter, Nothing)
        Assert.Equal({"# of nights is required."}, mMessages)
        Type(dgv, "2", Keys.Enter)
        frm.Close()
        Pump()

        Assert.Equal("1|GOLF|Golf weekend|PKG|2", Rows("SELECT p.SeasonID, p.PackageCode, p.Description, a.AcctCode, p.NumNights FROM Package p JOIN AccountingCode a ON a.AcctCodeID = p.AcctCodeID"))
        Assert.Single(mMessages)
    End Sub

    ''' <summary>
    ''' A package typed into the new row under the code of the last of thirty packages of its season,
    ''' further down the list than the grid shows, is refused with the screen's message and not kept twice.
    ''' </summary>
    <Fact>
    Public Sub PackageUnderACodeFurtherDownTheListIsRefused()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'ALL', 'All year', '2026-01-01', '2027-12-31')")
        SQLServer.ExecSQL("INSERT INTO Package (PackageID, SeasonID, PackageCode, Description, NumNights) VALUES " & String.Join(", ", Enumerable.Range(1, 30).Select(Function(i) "(" & i & ", 1, 'P" & i.ToString("00") & "', 'Package " & i & "', 1)")))
        Dim frm As frmSetRatPac = OpenManagement(Of frmSetRatPac)("RatePackage")
        Type(NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdPackage"), 2), "P30", Keys.Tab)
        frm.Close()
        Pump()

        Assert.Equal("Duplicate Entries are not allowed.", mMessages.FirstOrDefault())
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM Package WHERE PackageCode = 'P30'")))
    End Sub

    ''' <summary>
    ''' A minimum stay typed into the minimum night stay screen (12/24/2026, 3 nights, Xmas, MLOS)
    ''' and ticked for a discount code is stored as the cursor leaves its row, and is shown again,
    ''' ticked, when the screen is opened again.
    ''' </summary>
    <Fact>
    Public Sub MinimumStayTickedForADiscountCodeIsKept()
        MakeAccountingCodes()
        Dim frmDis As frmSetRatDis = OpenManagement(Of frmSetRatDis)("RateDiscountSetup")
        Dim dgv As DataGridView = NewRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmDis, "grdDiscountCode"), 1)
        Type(dgv, "AAA", Keys.Tab)
        Type(dgv, "Triple A", Keys.Tab)
        Pick(dgv, Keys.D5, "%"c)
        Type(dgv, "10", Keys.Tab)
        Type(dgv, "", Keys.Tab)
        For Each k As Keys In {Keys.Y, Keys.Y, Keys.D0, Keys.D, Keys.N}
            Pick(dgv, k, ChrW(k))
        Next
        Key(dgv, Keys.Enter, Nothing)
        Dim frm As frmSetRatMin = OpenManagement(Of frmSetRatMin)("RateMinNightStay")
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMNS")
        grd.Select(1, 0)
        For Each s As String In {"12/24/2026", "3", "Xmas", "M"}
            Key(grd, Keys.F2, Nothing)
            For Each ch As Char In s
                Key(grd.Editor, CType(AscW(Char.ToUpperInvariant(ch)), Keys), ch)
            Next
            If s <> "M" Then Key(grd.Editor, Keys.Tab, Nothing)
        Next
        grd.Select(1, 2)
        Dim grdDC = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDC")
        grdDC.Select(1, 0)
        Key(grdDC, Keys.Space, " "c)
        grd.Select(2, 0)
        Assert.Equal("2026-12-24|3|Xmas|4|AAA", Rows("SELECT CONVERT(varchar(10), m.MinNightStayDate, 120), m.MinNumberNights, m.MinNightStayDesc, m.StatusID, d.DiscountCode FROM MinNightStay m JOIN DiscountCode d ON d.DiscountCodeID = m.DiscountCodeID"))

        frm.Close()
        Pump()
        frm = OpenManagement(Of frmSetRatMin)("RateMinNightStay")
        grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMNS")
        Assert.Equal("12/24/2026|3|Xmas|MLOS", CDate(grd(1, 0)).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "|" & CStr(grd(1, 1)) & "|" & CStr(grd(1, 2)) & "|" & grd.GetDataDisplay(1, 3))
        Assert.Equal(C1.Win.C1FlexGrid.CheckEnum.TSChecked, Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDC").GetCellCheck(1, 0))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' With minimum stays kept by room type, two minimum stays typed (12/24/2026, 3 nights, Xmas, and
    ''' 12/25/2026, 2 nights, Boxing, both MLOS): the first, picked again and ticked for the KING room
    ''' type, is stored for KING as the cursor leaves its row.
    ''' </summary>
    <Fact>
    Public Sub MinimumStayTickedForARoomTypeIsKept()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, Active) VALUES (1, 'KING', 'King room', 1, 1)")
        Dim frm As frmSetRatMin = OpenManagement(Of frmSetRatMin)("RateMinNightStay")
        Find(Of CheckBox)(frm, "cbMinNightByRT").Checked = True
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMNS")
        For iRow As Integer = 1 To 2
            grd.Select(iRow, 0)
            For Each s As String In If(iRow = 1, {"12/24/2026", "3", "Xmas", "M"}, {"12/25/2026", "2", "Boxing", "M"})
                Key(grd, Keys.F2, Nothing)
                For Each ch As Char In s
                    Key(grd.Editor, CType(AscW(Char.ToUpperInvariant(ch)), Keys), ch)
                Next
                If s <> "M" Then Key(grd.Editor, Keys.Tab, Nothing)
            Next
            grd.Select(iRow, 2)
        Next
        grd.Select(1, 0)
        Dim grdRT = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRT")
        grdRT.Select(1, 0)
        Key(grdRT, Keys.Space, " "c)
        grd.Select(2, 0)

        Assert.Equal("2026-12-24|3|Xmas|4|KING", Rows("SELECT CONVERT(varchar(10), m.MinNightStayDate, 120), m.MinNumberNights, m.MinNightStayDesc, m.StatusID, t.RoomType FROM MinNightStay m JOIN RoomTypeConfig t ON t.RoomTypeID = m.RoomTypeID"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' With minimum stays kept by room type, two minimum stays on one night for the KING room type (3
    ''' nights MLOS, 1 night CTA): KING unticked on the second, as the cursor leaves its row only that
    ''' one is removed and the first is kept.
    ''' </summary>
    <Fact>
    Public Sub RoomTypeUntickedOnOneOfTwoMinimumStaysOfANightKeepsTheOther()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, Active) VALUES (1, 'KING', 'King room', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO MinNightStay (MinNightStayID, MinNightStayDate, RoomTypeID, MinNumberNights, StatusID, MinNightStayDesc) VALUES (1, '2026-12-24', 1, 3, 4, 'Xmas'), (2, '2026-12-24', 1, 1, 5, 'Eve')")
        Dim frm As frmSetRatMin = OpenManagement(Of frmSetRatMin)("RateMinNightStay")
        Find(Of CheckBox)(frm, "cbMinNightByRT").Checked = True
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdMNS")
        grd.Select(2, 0)
        Dim grdRT = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRT")
        Assert.Equal(C1.Win.C1FlexGrid.CheckEnum.TSChecked, grdRT.GetCellCheck(1, 0))
        grdRT.Select(1, 0)
        Key(grdRT, Keys.Space, " "c)
        grd.Select(1, 0)

        Assert.Equal("Xmas|3|4", Rows("SELECT MinNightStayDesc, MinNumberNights, StatusID FROM MinNightStay"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' House accounts typed into the guest ledger grid's new row, clicked with the mouse: reopened
    ''' with the accounts it keeps, the screen takes the next one below them.
    ''' </summary>
    <Fact>
    Public Sub HouseAccountClickedIntoTheNewRowBelowOthersIsSaved()
        For Each a() As String In {New String() {"BAR", "Pool Bar"}, New String() {"REST", "Restaurant"}, New String() {"SPA", "Spa"}}
            Dim frm As frmSetRooHou = OpenManagement(Of frmSetRooHou)("RoomHouseAccount")
            Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdGuest")
            Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
            Dim r As Drawing.Rectangle = dgv.GetCellDisplayRectangle(dgv.Columns(grd.Columns(1).DataField).Index, dgv.NewRowIndex, False)
            Dim lp As New IntPtr((r.Y + 5) << 16 Or (r.X + 5))
            WndProc.Invoke(dgv, New Object() {Message.Create(dgv.Handle, &H201, New IntPtr(1), lp)})
            WndProc.Invoke(dgv, New Object() {Message.Create(dgv.Handle, &H202, IntPtr.Zero, lp)})
            Pump()
            Type(dgv, a(0), Keys.Tab)
            Type(dgv, a(1), Keys.Enter)
            frm.Close()
            Pump()
        Next

        Assert.Equal("BAR|Pool Bar|1;REST|Restaurant|1;SPA|Spa|1", Rows("SELECT HouseAcctCode, Description, CAST(GuestLedger AS int) FROM HouseAccount ORDER BY HouseAcctCode"))
        Assert.Empty(mMessages)
    End Sub

End Class
