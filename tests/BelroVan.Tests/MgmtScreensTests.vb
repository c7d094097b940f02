Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The sales and marketing, management, revenue management and point of sale screens, opened from
''' their module windows on a new database after the program's own start-up steps (its container,
''' database and the sign-in of ADMIN), as a user works them: values typed into the screens'
''' controls, their buttons and handlers run, and what they save read back.
''' </summary>
<Collection("Database")>
Public Class MgmtScreensTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly mFolder As String
    Private ReadOnly mMain As frmMain

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvmgmt" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", Flags).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        mMain = New frmMain
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewMain", Flags).SetValue(Nothing, mMain)
        SignIn(1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

#Region "Helpers"
    ''' <summary>The main window's sign-in of an employee: VM_EmpLogIn from the record and the rights.</summary>
    Private Sub SignIn(ByVal iEmployeeID As Integer)
        Run(mMain, "SignIn", iEmployeeID)
    End Sub

    Private Shared Function Run(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf o Is Type, CType(o, Type), o.GetType())
        Return t.GetMethods(Flags).First(Function(m) m.Name = sMethod AndAlso m.GetParameters().Length = args.Length).Invoke(If(TypeOf o Is Type, Nothing, o), args)
    End Function

    Private Shared Function Field(ByVal o As Object, ByVal sName As String) As Object
        Dim t As Type = o.GetType()
        While t.GetField(sName, Flags) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(sName, Flags).GetValue(o)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal c As Control, ByVal sName As String) As T
        Return CType(c.Controls.Find(sName, True).First(), T)
    End Function

    ''' <summary>A module window, opened as the main window opens it (LastOption -1: its first screen).</summary>
    Private Function OpenModule(Of T As {Form, New})() As T
        Dim frm As New T
        Find(Of Label)(frm, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        Find(Of Label)(frm, "lblCS").Text = "Client"
        CObj(frm).LastOption = -1
        frm.Show()
        frm.Activate()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>The screen of a menu value of a module window (its ScreenSettings), as its menu picture opens it.</summary>
    Private Shared Function OpenScreen(Of T As Form)(ByVal frmModule As Form, ByVal sValue As String) As T
        Dim sParts() As String = sValue.Split("."c)
        Dim eValue As Object = [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+" & sParts(0)), sParts(1))
        Run(frmModule, If(TypeOf frmModule Is frmAccounting, "ScrSettings", "ScreenSettings"), eValue)
        Application.DoEvents()
        Return frmModule.MdiChildren.OfType(Of T)().Last()
    End Function

    ''' <summary>
    ''' Runs an action while a timer answers the dialogs it opens: the nth message box with the nth
    ''' button named in sButtons (the last one for the rest; else its first), another dialog with oOther. Returns the texts
    ''' of the message boxes and the names of the other dialogs, in order.
    ''' </summary>
    Private Shared ReadOnly mAnswering As New List(Of Object)

    Private Shared Function Answering(ByVal oAction As Action, Optional ByVal oOther As Action(Of Form) = Nothing, Optional ByVal sButtons As String = "OK") As List(Of String)
        Dim seen As New List(Of String)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim busy As New HashSet(Of Form)
        Dim shown As New HashSet(Of Form)
        Dim tries As New Dictionary(Of Form, Integer)
        Dim answers As New Queue(Of String)(sButtons.Split(","c))
        Dim token As New Object
        mAnswering.Add(token)
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 ' Only the innermost answering (one opened by a dialog's answer) answers.
                                 If mAnswering.Last() IsNot token Then Return
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not before.Contains(x) AndAlso Not busy.Contains(x)).ToList()
                                     ' A dialog is answered from the tick after the one that first sees it, once it has finished opening.
                                     If shown.Add(f) Then Continue For
                                     Dim oText As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
                                     If oText IsNot Nothing Then
                                         before.Add(f)
                                         seen.Add(CStr(oText.GetValue(f)))
                                         Dim buttons = AllButtons(f)
                                         Dim sButton As String = If(answers.Count > 1, answers.Dequeue(), answers.Peek())
                                         Dim b As Button = buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = sButton)
                                         If b Is Nothing Then b = buttons.First()
                                         b.PerformClick()
                                     Else
                                         seen.Add(f.GetType().Name)
                                         busy.Add(f)
                                         ' Answered after this tick, so that the message boxes the answer opens are answered too.
                                         f.BeginInvoke(Sub()
                                                           Try
                                                               If oOther IsNot Nothing Then oOther(f) Else f.Close()
                                                           Catch ex As Exception
                                                               ' The failure shows in what was seen, and the dialog is closed.
                                                               seen.Add(ex.ToString())
                                                               f.Close()
                                                           Finally
                                                               ' A dialog its answer left open is answered again (a retry), up to five times, then closed.
                                                               busy.Remove(f)
                                                               tries(f) = If(tries.ContainsKey(f), tries(f), 0) + 1
                                                               If f.Visible AndAlso tries(f) >= 5 Then
                                                                   seen.Add(f.GetType().Name & " left open")
                                                                   f.Close()
                                                               End If
                                                           End Try
                                                       End Sub)
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            oAction()
            Application.DoEvents()
        Finally
            tmr.Stop()
            tmr.Dispose()
            mAnswering.Remove(token)
            ' A closed dialog is hidden, not disposed; left to the finalizer, Mono disposes it off
            ' the window thread and fails there.
            For Each f As Form In shown.Where(Function(x) Not x.IsDisposed AndAlso Not x.Visible)
                f.Dispose()
            Next
        End Try
        Return seen
    End Function

    Private Shared Function AllButtons(ByVal c As Control) As List(Of Button)
        Dim l As New List(Of Button)
        For Each x As Control In c.Controls
            If TypeOf x Is Button Then l.Add(CType(x, Button))
            l.AddRange(AllButtons(x))
        Next
        Return l
    End Function

    Private Shared Function Scalar(ByVal sSQL As String) As Object
        Return SQLServer.ExecSQLReturnDT(sSQL).Rows(0)(0)
    End Function

    Private Shared ReadOnly WndProc As MethodInfo = GetType(Control).GetMethod("WndProc", Flags)

    Private Shared ReadOnly OnClick As MethodInfo = GetType(Control).GetMethod("OnClick", Flags)

    ''' <summary>A click of the mouse in the middle of a window's control: the control on top at that point gets it.</summary>
    Private Shared Sub ClickAsUser(ByVal frm As Form, ByVal sName As String)
        Dim c As Control = Find(Of Control)(frm, sName)
        Dim pt As Drawing.Point = frm.PointToClient(c.PointToScreen(New Drawing.Point(c.Width \ 2, c.Height \ 2)))
        Dim hit As Control = frm
        Dim child As Control = hit.GetChildAtPoint(pt, GetChildAtPointSkip.Invisible)
        While child IsNot Nothing
            hit = child
            pt.Offset(-child.Left, -child.Top)
            child = hit.GetChildAtPoint(pt, GetChildAtPointSkip.Invisible)
        End While
        OnClick.Invoke(hit, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Keys typed into a True DBGrid's current cell as the message loop hands them to it, then the key that ends it.</summary>
    Private Shared Sub TypeInto(ByVal dgv As DataGridView, ByVal sText As String, ByVal kEnd As Keys)
        For Each ch As Char In sText & ChrW(0)
            Dim k As Keys = If(ch = ChrW(0), kEnd, CType(AscW(Char.ToUpperInvariant(ch)), Keys))
            Dim m As Message = Message.Create(dgv.Handle, &H100, New IntPtr(k), IntPtr.Zero)
            If Not dgv.PreProcessMessage(m) Then
                WndProc.Invoke(dgv, New Object() {m})
                m = Message.Create(dgv.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
                If ch <> ChrW(0) AndAlso Not dgv.PreProcessMessage(m) Then WndProc.Invoke(dgv, New Object() {m})
            End If
            Application.DoEvents()
        Next
    End Sub
#End Region

#Region "Sales and marketing"
    ''' <summary>A new source (company code): refused without the company's name, saved with it.</summary>
    <Fact>
    Public Sub SourceIsRefusedWithoutItsCompanyNameAndSavedWithIt()
        Dim frm As frmSAMSource = OpenScreen(Of frmSAMSource)(OpenModule(Of frmSalesMarket)(), "SAM.Source")
        frm.GetType().GetField("m_bFormHasFocus", Flags).SetValue(frm, True)
        Run(frm, "pbNew_Delete_Click", frm, EventArgs.Empty)
        Find(Of TextBox)(frm, "txtSource").Text = "ACME"
        Find(Of RadioButton)(frm, "rdoOverrideNo").Checked = True
        Find(Of ComboBox)(frm, "cboRatPrivate").Text = "No"
        Find(Of ComboBox)(frm, "cboTax").SelectedValue = 0
        Assert.Equal({"Company name must not be blank"}, Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Find(Of TextBox)(frm, "txtCompany").Text = "Acme Travel Corp"
        Find(Of TextBox)(frm, "txtCity").Text = "Austin"
        Assert.Empty(Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Assert.Equal("Acme Travel Corp", Scalar("SELECT CompanyName FROM SalesSourceCode WHERE SourceCode = 'ACME'"))
        Assert.Equal("Austin", Scalar("SELECT City FROM SalesSourceCode WHERE SourceCode = 'ACME'"))
    End Sub

    ''' <summary>A new travel agent: refused without the agency's name, saved with it and its commission.</summary>
    <Fact>
    Public Sub TravelAgentIsRefusedWithoutItsAgencyAndSavedWithIt()
        Dim frm As frmSAMTraAgt = OpenScreen(Of frmSAMTraAgt)(OpenModule(Of frmSalesMarket)(), "SAM.TravelAgent")
        Run(frm, "pbNew_Delete_Click", frm, EventArgs.Empty)
        Find(Of TextBox)(frm, "txtIATA").Text = "12345678"
        Find(Of TextBox)(frm, "txtAddr1").Text = "1 Main St"
        Find(Of TextBox)(frm, "txtCommission").Text = "10"
        Find(Of TextBox)(frm, "txtAreaCode").Text = "512"
        Find(Of TextBox)(frm, "txtPhone").Text = "5550100"
        Assert.Equal({"Agency name must not be blank"}, Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Find(Of TextBox)(frm, "txtAgency").Text = "Sunny Trips"
        Assert.Empty(Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT AgencyName, Commission FROM TravelAgent WHERE IATA = '12345678'")
        Assert.Equal("Sunny Trips", dt.Rows(0)("AgencyName"))
        Assert.Equal(10D, CDec(dt.Rows(0)("Commission")))
    End Sub

    ''' <summary>A company (city ledger account): its phone may not be cleared; its address is changed.</summary>
    <Fact>
    Public Sub CompanyKeepsItsPhoneAndTakesANewAddress()
        SQLServer.ExecSQL("INSERT INTO CityLedger (CLID, CLAcct, Company, Addr1, AreaCode, Telephone, PaymentTerms, StatusActive) VALUES (7, 'C100', 'Globex', '5 Elm St', '512', '5550199', 1, 1)")
        Dim frm As frmSAMCitLed = OpenScreen(Of frmSAMCitLed)(OpenModule(Of frmSalesMarket)(), "SAM.CityLedger")
        Find(Of ComboBox)(frm, "cboAccount").SelectedValue = 7
        Assert.Equal("Globex", Find(Of TextBox)(frm, "txtCompany").Text)
        Find(Of TextBox)(frm, "txtPhone").Text = ""
        Assert.Contains("Phone # must not be blank", Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Find(Of TextBox)(frm, "txtPhone").Text = "5550199"
        Find(Of TextBox)(frm, "txtAddress1").Text = "9 Oak Ave"
        Assert.Empty(Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Assert.Equal("9 Oak Ave", Scalar("SELECT Addr1 FROM CityLedger WHERE CLID = 7"))
    End Sub

    ''' <summary>A company's change log: its rate override set to YES is logged; its private flag, left at NO, is not.</summary>
    <Fact>
    Public Sub CompanyChangeLogHoldsTheOverrideSetAndNotThePrivateFlagLeft()
        SQLServer.ExecSQL("INSERT INTO CityLedger (CLID, CLAcct, Company, Addr1, AreaCode, Telephone, PaymentTerms, StatusActive) VALUES (7, 'C100', 'Globex', '5 Elm St', '512', '5550199', 1, 1)")
        Dim frm As frmSAMCitLed = OpenScreen(Of frmSAMCitLed)(OpenModule(Of frmSalesMarket)(), "SAM.CityLedger")
        Find(Of ComboBox)(frm, "cboAccount").SelectedValue = 7
        Find(Of ComboBox)(frm, "cboOverride").SelectedValue = 1
        Assert.Empty(Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Assert.Equal("Rate Override", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT FieldName FROM CLModDetail WHERE CLID = 7 AND FieldName IN ('Private', 'Rate Override')").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub
    ''' <summary>
    ''' Guest profiles: a guest looked up by the first letters of his last name is shown; saved
    ''' without his first name he is refused, then kept with a new first name and incentive code.
    ''' </summary>
    <Fact>
    Public Sub GuestProfileIsLookedUpAndKeptWithItsFirstName()
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, Addr1, City) VALUES (1, 'Smith', 'John', '1 Elm', 'Austin'), (2, 'Jones', 'Mary', '2 Oak', 'Dallas')")
        Dim frm As frmSAMGuestP = OpenScreen(Of frmSAMGuestP)(OpenModule(Of frmSalesMarket)(), "SAM.GuestProfiler")
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbLookup_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Find(Of TextBox)(f, "txtLastName").Text = "Smi"
                                                   Run(f, "txtLastName_KeyUp", f, New KeyEventArgs(Keys.I))
                                                   Run(f, "pbOK_Click", f, EventArgs.Empty)
                                               End Sub)
        Assert.True(seen.SequenceEqual({"frmLU_Guest"}), String.Join(vbLf, seen))
        Assert.Equal("John Smith", Find(Of TextBox)(frm, "txtGuestFName").Text & " " & Find(Of TextBox)(frm, "txtGuestLName").Text)
        Find(Of TextBox)(frm, "txtGuestFName").Text = ""
        Assert.Equal({"Guest first name must not be blank"}, Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)).Select(Function(x) x.TrimEnd("."c, "!"c)))
        Find(Of TextBox)(frm, "txtGuestFName").Text = "Jonathan"
        Find(Of TextBox)(frm, "txtIncentive").Text = "VIP7"
        seen = Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("Jonathan|VIP7", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT FirstName, GuestIncentiveCode FROM GuestHistory WHERE GuestHistoryID = 1").Rows(0).ItemArray))
    End Sub

    ''' <summary>
    ''' Marketing and history reports: the history by source of this month lists the company with
    ''' the two nights its guest stayed and their revenue, and the other company with none.
    ''' </summary>
    <Fact>
    Public Sub HistoryBySourceListsTheNightsAndRevenueOfTheMonth()
        SQLServer.ExecSQL("INSERT INTO SalesSourceCode (SourceCodeID, SourceCode, CompanyName) VALUES (1, 'ACME', 'Acme Corp'), (2, 'GLOBEX', 'Globex')")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Smith', 'John')")
        Dim dArrival As Date = New Date(Date.Today.Year, Date.Today.Month, 1)
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, SourceCodeID, ResStatusID, ArrivalDate, DepartureDate) VALUES (10, 1, 1, 2, '" & dArrival.ToString("yyyy-MM-dd") & "', '" & dArrival.AddDays(2).ToString("yyyy-MM-dd") & "')")
        SQLServer.ExecSQL("INSERT INTO ResRateTier (ResID, TierDate, RoomRate) VALUES (10, '" & dArrival.ToString("yyyy-MM-dd") & "', 100), (10, '" & dArrival.AddDays(1).ToString("yyyy-MM-dd") & "', 120)")
        Dim frm As frmSAMRepHistOth = OpenScreen(Of frmSAMRepHistOth)(OpenModule(Of frmSalesMarket)(), "SAM.ReportsHistorySource")
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbRefresh_Click", frm, EventArgs.Empty))
        Dim dt As DataTable = CType(Field(frm, "m_dtStats"), DataTable)
        Assert.Empty(seen)
        Assert.Equal("ACME|2|220;GLOBEX|0|0", String.Join(";", dt.Select("", "AcctID").Select(Function(r) String.Join("|", r("AcctID"), r("MTDCurrentNights"), CDec(r("MTDCurrentRev")).ToString("0.##")))))
    End Sub

    ''' <summary>
    ''' The history merge, opened from its picture of the sales and marketing window: it lists the
    ''' guest entered twice with the same name and address, and merges the two into the first one,
    ''' which then holds the second one's reservation.
    ''' </summary>
    <Fact>
    Public Sub HistoryMergeJoinsAGuestEnteredTwice()
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, Addr1, City) VALUES (1, 'Smith', 'John', '1 Elm', 'Austin'), (2, 'Smith', 'John', '1 Elm', 'Austin'), (3, 'Smith', 'Anna', '1 Elm', 'Austin')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ResStatusID, ArrivalDate, DepartureDate) VALUES (10, 2, 3, '2026-12-20', '2026-12-22')")
        Dim frmModule As frmSalesMarket = OpenModule(Of frmSalesMarket)()
        Dim iListed As Integer
        Dim seen As List(Of String) = Answering(Sub() Run(frmModule, "pbHistoryMerge_Click", frmModule, EventArgs.Empty),
                                               Sub(f)
                                                   Find(Of TextBox)(f, "txtLastName").Text = "Smi"
                                                   Run(f, "btnGueDue_Click", f, EventArgs.Empty)
                                                   iListed = CType(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdGuest").DataSource, DataTable).Rows.Count
                                                   Run(f, "btnProcess_Click", f, EventArgs.Empty)
                                                   f.Close()
                                               End Sub)
        Assert.Equal("frmLU_HistoryMerge", seen(0))
        Assert.Equal(1, iListed)
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM GuestHistory WHERE LastName = 'Smith'")))
        Assert.Equal(1, CInt(Scalar("SELECT GuestHistoryID FROM Reservation WHERE ResID = 10")))
    End Sub

    ''' <summary>The history merge of a last name with an apostrophe merges the guest entered twice.</summary>
    <Fact>
    Public Sub HistoryMergeJoinsAGuestWhoseNameHasAnApostrophe()
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, Addr1, City) VALUES (1, 'O''Brien', 'Sean', '1 Elm', 'Austin'), (2, 'O''Brien', 'Sean', '1 Elm', 'Austin')")
        Dim frmModule As frmSalesMarket = OpenModule(Of frmSalesMarket)()
        Answering(Sub() Run(frmModule, "pbHistoryMerge_Click", frmModule, EventArgs.Empty),
                  Sub(f)
                      Find(Of TextBox)(f, "txtLastName").Text = "O'Br"
                      Run(f, "btnProcess_Click", f, EventArgs.Empty)
                      f.Close()
                  End Sub)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM GuestHistory WHERE LastName = 'O''Brien'")))
    End Sub

    ''' <summary>
    ''' The sales and marketing window's own buttons: the on-call list is refused while a group has
    ''' no one on call and saved once each has; info opens the information screen; the logo says
    ''' the remote connection utility is not installed; a quick link (F2, new reservation) closes the
    ''' module and hands its key to the main window.
    ''' </summary>
    <Fact>
    Public Sub SalesAndMarketingButtonsOpenOnCallInfoLogoAndQuickLinks()
        Dim frmModule As frmSalesMarket = OpenModule(Of frmSalesMarket)()
        Dim seen As List(Of String) = Answering(Sub() Run(frmModule, "pbOnCall_Click", frmModule, EventArgs.Empty),
                                               Sub(f)
                                                   Dim sRefused As List(Of String) = Answering(Sub() Run(f, "btnClose_Click", f, EventArgs.Empty))
                                                   Assert.Single(sRefused)
                                                   Assert.StartsWith(CStr(Field(f, "mstr_OnCallGrids_ValidationMessage")), sRefused(0))
                                                   For Each sGrid As String In {"grdSpecialRequests", "grdManagement", "grdHouseKeeping", "grdMaintenance"}
                                                       Find(Of DataGridView)(f, sGrid).Rows(0).Cells("OnCall").Value = True
                                                   Next
                                                   Run(f, "btnClose_Click", f, EventArgs.Empty)
                                               End Sub)
        Assert.Equal("frmOnCall", seen(0))
        Assert.True(CBool(Scalar("SELECT ONCALL_Management FROM SecEmployee WHERE EmployeeID = 1")))

        Run(frmModule, "pbInfo_Click", frmModule, EventArgs.Empty)
        Assert.True(frmModule.MdiChildren.OfType(Of frmInfo)().Single().Visible)

        Assert.Equal({"The remote connection utility was not found."}, Answering(Sub() Run(frmModule, "pbLogo_Click", frmModule, EventArgs.Empty)))

        seen = Answering(Sub() Run(frmModule, "btnQL_B_Click", frmModule, EventArgs.Empty),
                         Sub(f) Run(f, "pbF_Click", Find(Of Control)(f, "pbF2"), EventArgs.Empty))
        Assert.Equal({"frmKeyPreview"}, seen)
        Assert.Equal(2, CInt(GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("KeyShortCut", Flags).GetValue(Nothing)))
        Assert.False(frmModule.Visible)
    End Sub

#End Region

#Region "Revenue management"
    ''' <summary>
    ''' The revenue details, as the main window opens them: a day's weather in the weather column
    ''' (11) beside its data from ProjectedDate (12) and its alert (53); the set-up and report screens
    ''' shown from the menu in the window's area; and the tier recommended for the day applied.
    ''' </summary>
    <Fact>
    Public Sub RevenueDetailsShowTheWeatherOpenTheJoinedScreensAndApplyATier()
        Dim dDay As Date = Utility.AccountingTimeStamp().Date.AddDays(1)
        Dim sDay As String = dDay.ToString("yyyy-MM-dd")
        SQLServer.ExecSQL("INSERT INTO RevMng_Data (ReportDate, ProjectedDate, ProjectedOcc, NewTier, NewTierRate, AppliedType, AlertMessage1) VALUES ('" &
                          Utility.AccountingTimeStamp().Date.ToString("yyyy-MM-dd") & "', '" & sDay & "', 85, 3, 129.5, 'R', 'High demand')")
        SQLServer.ExecSQL("INSERT INTO RevMgmtWeather (WeatherDate, Forecast) VALUES ('" & sDay & "', 'Sunny" & vbLf & "10 / 20')")
        Dim frm As frmRevDetail = Nothing
        ' Without the property's ZIP code the window says it cannot get the weather.
        Assert.Equal({"Cannot obtain weather data at this time.Please check Internet connectivity!"},
                     Answering(Sub()
                                   frm = New frmRevDetail
                                   frm.Show()
                               End Sub))
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRevDetails")
        Dim iRow As Integer = Enumerable.Range(0, grd.RowCount).Single(Function(i) CDate(grd.Columns(12).CellValue(i)) = dDay)
        Assert.Equal("Sunny" & vbLf & "10 / 20", grd.Columns(11).CellText(iRow))
        Assert.Equal("High demand", grd.Columns(53).CellText(iRow))

        Dim mnu As MenuStrip = frm.MainMenuStrip
        Dim Item = Function(sMenu As String, sItem As String) CType(mnu.Items.Cast(Of ToolStripMenuItem)().Single(Function(m) m.Text = sMenu).DropDownItems.Cast(Of ToolStripItem)().Single(Function(m) m.Text = sItem), ToolStripMenuItem)
        Dim pnl As Panel = Find(Of Panel)(frm, "pnlScreen")
        For Each oScreen In {New With {.Menu = "Setup", .Item = "Budget", .Form = GetType(frmRevSetupBudget)}, New With {.Menu = "Reports", .Item = "Change Log", .Form = GetType(frmRevMngChangeLog)}}
            Item(oScreen.Menu, oScreen.Item).PerformClick()
            Assert.True(pnl.Visible)
            Assert.IsType(oScreen.Form, pnl.Controls(0))
        Next
        Item("Revenue", "Details").PerformClick()
        Assert.False(pnl.Visible)

        grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRevDetails")
        iRow = Enumerable.Range(0, grd.RowCount).Single(Function(i) CDate(grd.Columns(12).CellValue(i)) = dDay)
        grd.Row = iRow
        Assert.Equal("3", grd.Columns(1).Text)
        grd.Columns(2).Value = True
        Run(frm, "pbProcess_C_Click", frm, EventArgs.Empty)
        Assert.Equal(3, CInt(Scalar("SELECT TierLevel FROM RateTierByDate WHERE CONVERT(date, TierDate) = '" & sDay & "' AND RoomTypeID = 0")))
        Assert.Equal(3, CInt(Scalar("SELECT TierLevelRecommendation FROM RevMgmtRateTierHistory WHERE CONVERT(date, ProjectedDate) = '" & sDay & "'")))
    End Sub
#End Region

#Region "Point of sale"
    ''' <summary>The accounting codes a restaurant sells and is paid with, and its house account.</summary>
    Private Shared Sub SeedPosCodes()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit, GuestLedger, TaxableTypeID, Active) VALUES " &
                          "(102, 'FB', 'Food', 1, 6, NULL, 1, 1, 0, 1), (201, 'CA', 'Cash', 2, NULL, 12, 0, 1, 0, 1), (203, 'RC', 'Room Charge', 2, NULL, 18, 0, 1, 0, 1)")
        SQLServer.ExecSQL("INSERT INTO HouseAccount (HouseAcctID, HouseAcctCode, Description, GuestLedger) VALUES (1, 'REST', 'Restaurant', 1)")
    End Sub

    ''' <summary>A restaurant as its set-up keeps it: a table, a burger (12.50, sent to the monitor) and cash and room charges.</summary>
    Private Shared Sub SeedPos(Optional ByVal bLocationRequired As Boolean = False)
        SeedPosCodes()
        SQLServer.ExecSQL("INSERT INTO POS_RevenueCenter (RevenueCenterID, RevenueCenterDescription, HouseAcctID, LocationRequired, Active) VALUES (1, 'Restaurant', 1, " & If(bLocationRequired, 1, 0) & ", 1)")
        SQLServer.ExecSQL("INSERT INTO POS_Location (LocationID, RevenueCenterID, LocationDescription, Active) VALUES (1, 1, 'Table 1', 1)")
        SQLServer.ExecSQL("INSERT INTO POS_AcctCode (POS_AcctCodeID, RevenueCenterID, POS_AcctCode, POS_AcctCodeDescription, AcctCodeID, Price, MonitorStatus, Active) VALUES (1, 1, 'BURG', 'Burger', 102, 12.5, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO POS_PayCode (RevenueCenterID, AcctCodeID) VALUES (1, 201), (1, 203)")
    End Sub

    ''' <summary>The point of sale window, as the main window opens it; its only revenue center is picked at once.</summary>
    Private Shared Function OpenPos() As frmPOS_Home
        Dim frm As New frmPOS_Home
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>A new ticket with iQty burgers, entered as the window takes an item: picked, its quantity typed, saved.</summary>
    Private Shared Function NewTicketWithBurgers(ByVal frm As frmPOS_Home, ByVal iQty As Integer, Optional ByVal oLocation As Action(Of Form) = Nothing) As Integer
        Answering(Sub() Run(frm, "btnNewTicket_Click", frm, EventArgs.Empty), oLocation)
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboAcctCodes")
        cbo.SelectedValue = 1
        Run(frm, "cboAcctCodes_SelectionChangeCommitted", cbo, EventArgs.Empty)
        Find(Of TextBox)(frm, "txtQty").Text = iQty.ToString()
        Run(frm, "btnSave_Click", frm, EventArgs.Empty)
        Return CInt(Field(frm, "ticketID"))
    End Function

    ''' <summary>
    ''' Set-up: a revenue center is added, then its table, its item and its cash pay type; the
    ''' window then lists the center and takes a ticket with the item.
    ''' </summary>
    <Fact>
    Public Sub PosSetupAddsARevenueCenterWithItsTableItemAndPayType()
        SeedPosCodes()
        Dim frm As frmPOS_Home = OpenPos()
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnSetup_Click", frm, EventArgs.Empty),
                  Sub(f)
                      ' The row is added to the grid's list, as a row typed into its new row is (Mono's grid keeps no typed new row).
                      CType(Field(f, "revenueCenters"), List(Of [Shared].Contracts.Models.POS.POS_RevenueCenter)).Add(
                          New [Shared].Contracts.Models.POS.POS_RevenueCenter With {.RevenueCenterDescription = "Restaurant", .HouseAcctID = 1, .Active = True, .IsDirty = True})
                      Run(f, "btnExit_Click", f, EventArgs.Empty)
                  End Sub)
        Assert.True(seen.SequenceEqual({"frmPOS_Setup"}), String.Join(vbLf, seen))
        seen = Answering(Sub() Run(frm, "btnSetup_Click", frm, EventArgs.Empty),
                  Sub(f)
                      Dim grd As DataGridView = Find(Of DataGridView)(f, "grdRevenueCenters")
                      grd.Rows(0).Selected = True
                      Run(f, "grdRevenueCenters_SelectionChanged", grd, EventArgs.Empty)
                      Dim iCenter As Integer = CInt(Field(f, "revenueCenterID"))
                      CType(Field(f, "locations"), List(Of [Shared].Contracts.Models.POS.POS_Location)).Add(
                          New [Shared].Contracts.Models.POS.POS_Location With {.RevenueCenterID = iCenter, .LocationDescription = "Table 1", .Active = True})
                      CType(Field(f, "accountingCodes"), List(Of [Shared].Contracts.Models.POS.POS_AcctCode)).Add(
                          New [Shared].Contracts.Models.POS.POS_AcctCode With {.RevenueCenterID = iCenter, .POS_AcctCode = "BURG", .POS_AcctCodeDescription = "Burger", .AcctCodeID = 102, .Price = 12.5D, .Active = True})
                      ' The pay types list the payment codes; cash is ticked.
                      Dim grdPay As DataGridView = Find(Of DataGridView)(f, "grdPayCodes")
                      Dim iCash As Integer = grdPay.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("AcctCodeID").Value) = 201).Index
                      grdPay.Rows(iCash).Cells("Selected").Value = True
                      Run(f, "btnExit_Click", f, EventArgs.Empty)
                  End Sub)
        Assert.True(seen.SequenceEqual({"frmPOS_Setup"}), String.Join(vbLf, seen))
        Assert.Equal("Restaurant", Scalar("SELECT RevenueCenterDescription FROM POS_RevenueCenter"))
        Assert.Equal("Table 1", Scalar("SELECT LocationDescription FROM POS_Location"))
        Assert.Equal(12.5D, CDec(Scalar("SELECT Price FROM POS_AcctCode WHERE POS_AcctCode = 'BURG'")))
        Assert.Equal(201, CInt(Scalar("SELECT AcctCodeID FROM POS_PayCode")))
        Assert.Equal("Restaurant", Find(Of GroupBox)(frm, "grpRevenueCenters").Controls.OfType(Of Button)().Single().Text)
    End Sub

    ''' <summary>
    ''' A ticket of two burgers (25.00) paid in cash: a payment above the balance is refused; the
    ''' exact one closes it. The items and the payment post to the restaurant's house account.
    ''' </summary>
    <Fact>
    Public Sub TicketPaidInCashClosesAndPostsToTheHouseAccount()
        SeedPos()
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 2)
        Assert.True(iTicket > 0)
        Assert.Equal("25.00", Find(Of TextBox)(frm, "txtTicketBalance").Text)
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnCloseTicket_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Find(Of TextBox)(f, "txtPayment").Text = "30.00"
                                                   Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboPaymentMethod")
                                                   cbo.SelectedValue = 201
                                                   ' Cash opens the change calculator.
                                                   Assert.Equal({"frmFroChange"}, Answering(Sub() Run(f, "cboPaymentMethod_SelectionChangeCommitted", cbo, EventArgs.Empty),
                                                                                           Sub(c) Run(c, "pbOK_Click", c, EventArgs.Empty)))
                                                   Run(f, "btnOK_Click", f, EventArgs.Empty)
                                                   Find(Of TextBox)(f, "txtPayment").Text = "25.00"
                                                   Run(f, "btnOK_Click", f, EventArgs.Empty)
                                               End Sub, "OK,OK,Yes,No")
        ' An overpayment empties the payment box, which the same check then refuses.
        Assert.Equal({"frmPOS_CloseTicket", "Payment is greater than the Balance!", "Invalid payment amount!", "Ticket is paid in full. Do you wish to close it?", "Ticket is paid in full. Do you wish to print it?"}, seen)
        Assert.Equal(1, CInt(Scalar("SELECT TicketStatus FROM POS_Ticket WHERE TicketID = " & iTicket)))
        Assert.Equal(0D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE HouseAcctID = 1")))
        Assert.Equal(-25D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE AcctCodeID = 201")))
    End Sub

    ''' <summary>A ticket charged to a guest's room: the room's folio is picked and carries the amount.</summary>
    <Fact>
    Public Sub TicketChargedToARoomPostsToTheGuestsFolio()
        SeedPos()
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus) VALUES (1, '101', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Smith', 'John')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, ResStatusID, ArrivalDate, DepartureDate) VALUES (10, 1, 1, 1, '2026-12-14', '2026-12-20')")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID) VALUES (55, 10)")
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit, GuestLedger, TaxableTypeID, Active) VALUES (205, 'PC', 'Pre-Check', 2, NULL, 17, 0, 1, 0, 1)")
        SQLServer.ExecSQL("INSERT INTO POS_PayCode (RevenueCenterID, AcctCodeID) VALUES (1, 205)")
        Dim sPreCheck As String = ""
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 1)
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnCloseTicket_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboPaymentMethod")
                                                   ' Pre-Check, picked first, charges to an account.
                                                   cbo.SelectedValue = 205
                                                   Run(f, "cboPaymentMethod_SelectionChangeCommitted", cbo, EventArgs.Empty)
                                                   sPreCheck = Find(Of ComboBox)(f, "cboChargeTo").Text
                                                   cbo.SelectedValue = 203
                                                   Run(f, "cboPaymentMethod_SelectionChangeCommitted", cbo, EventArgs.Empty)
                                                   Find(Of TextBox)(f, "txtPayment").Text = "12.50"
                                                   Dim cboTo As ComboBox = Find(Of ComboBox)(f, "cboChargeTo")
                                                   cboTo.SelectedIndex = 0
                                                   Run(f, "cboChargeTo_SelectionChangeCommitted", cboTo, EventArgs.Empty)
                                                   Find(Of TextBox)(f, "txtAccountNumber").Text = "101"
                                                   ' Leaving the room number looks up its folios.
                                                   Answering(Sub()
                                                                 Find(Of TextBox)(f, "txtAccountNumber").Focus()
                                                                 Find(Of ComboBox)(f, "cboPaymentMethod").Focus()
                                                             End Sub,
                                                             Sub(p)
                                                                 Dim cboFolios As ComboBox = Find(Of ComboBox)(p, "cboFolios")
                                                                 cboFolios.SelectedIndex = 0
                                                                 Run(p, "cboFolios_SelectionChangeCommitted", cboFolios, EventArgs.Empty)
                                                                 Run(p, "pbOK_Click", p, EventArgs.Empty)
                                                             End Sub)
                                                   Run(f, "btnOK_Click", f, EventArgs.Empty)
                                               End Sub, "Yes,No")
        Assert.Equal({"frmPOS_CloseTicket", "Ticket is paid in full. Do you wish to close it?", "Ticket is paid in full. Do you wish to print it?"}, seen)
        Assert.Equal(1, CInt(Scalar("SELECT TicketStatus FROM POS_Ticket WHERE TicketID = " & iTicket)))
        Assert.Equal(12.5D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE ResSubFolioID = 55")))
        Assert.Equal("Account", sPreCheck)
    End Sub

    ''' <summary>Picking a location: a center that requires one refuses a ticket without it and takes the table picked.</summary>
    <Fact>
    Public Sub NewTicketTakesTheLocationPickedWhereOneIsRequired()
        SeedPos(True)
        Dim frm As frmPOS_Home = OpenPos()
        Assert.Equal({"frmPOS_PickLocation", "Location is required!"}, Answering(Sub() Run(frm, "btnNewTicket_Click", frm, EventArgs.Empty), Sub(f) Run(f, "pbCancel_Click", f, EventArgs.Empty)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM POS_Ticket")))
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 1, Sub(f)
                                                                  Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboLocations")
                                                                  cbo.SelectedValue = 1
                                                                  Run(f, "cboTickets_SelectionChangeCommitted", cbo, EventArgs.Empty)
                                                                  Run(f, "pbOK_Click", f, EventArgs.Empty)
                                                              End Sub)
        Assert.Equal(1, CInt(Scalar("SELECT LocationID FROM POS_Ticket WHERE TicketID = " & iTicket)))
    End Sub

    ''' <summary>
    ''' The kitchen monitor: sending with no item ticked is refused; the ticked burgers go to the
    ''' monitor, which shows the ticket with them pending, and its COMPLETE button completes them.
    ''' </summary>
    <Fact>
    Public Sub ItemsSentToTheMonitorAreCompletedThere()
        SeedPos()
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 2)
        Assert.Equal({"No Items have been selected!"}, Answering(Sub() Run(frm, "btnSendToMonitor_Click", frm, EventArgs.Empty)))
        Find(Of CheckBox)(frm, "chkSelectAll").Checked = True
        Assert.Equal({"Items sent to Monitor"}, Answering(Sub() Run(frm, "btnSendToMonitor_Click", frm, EventArgs.Empty)))
        Assert.Equal(1, CInt(Scalar("SELECT MonitorStatus FROM POS_Item WHERE TicketID = " & iTicket)))
        Dim sShown As String = ""
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnMonitor_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Dim grp As GroupBox = Find(Of Panel)(f, "pnlTickets").Controls.OfType(Of GroupBox)().Single()
                                                   Dim lv As ListView = grp.Controls.OfType(Of ListView)().Single()
                                                   sShown = grp.Text & "|" & String.Join(" ", lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text))
                                                   grp.Controls.OfType(Of Button)().Single(Function(b) b.Text = "COMPLETE").PerformClick()
                                                   Run(f, "btnExit_Click", f, EventArgs.Empty)
                                               End Sub)
        Assert.True(seen.SequenceEqual({"frmPOS_Monitor"}), String.Join(vbLf, seen))
        Assert.Equal("Administrator, System / " & iTicket & "|BURG Burger PENDING", sShown)
        Assert.Equal(2, CInt(Scalar("SELECT MonitorStatus FROM POS_Item WHERE TicketID = " & iTicket)))
    End Sub

    ''' <summary>
    ''' An item moved to another open ticket: the transfer dialog takes no OK before a ticket is
    ''' picked; then the burgers and their amount go to the ticket picked.
    ''' </summary>
    <Fact>
    Public Sub ItemTransferredToAnotherOpenTicket()
        SeedPos()
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTo As Integer = NewTicketWithBurgers(frm, 1)
        Dim iFrom As Integer = NewTicketWithBurgers(frm, 2)
        Find(Of CheckBox)(frm, "chkSelectAll").Checked = True
        Dim sOffered As String = ""
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnTransfer_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboTickets")
                                                   sOffered = String.Join(",", cbo.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("TransferToDescription"))))
                                                   Run(f, "pbOK_Click", f, EventArgs.Empty)
                                                   Assert.True(f.Visible)
                                                   cbo.SelectedValue = iTo
                                                   Run(f, "cboTickets_SelectionChangeCommitted", cbo, EventArgs.Empty)
                                                   Run(f, "pbOK_Click", f, EventArgs.Empty)
                                               End Sub)
        Assert.True(seen.SequenceEqual({"frmPOS_TransferItem", "Items transferred"}), String.Join(vbLf, seen))
        Assert.Equal("#" & iTo, sOffered)
        Dim oService As New [Shared].Services.POS.POS_Service(Nothing)
        Assert.Equal(0D, oService.GetTicketBalance(iFrom))
        Assert.Equal(37.5D, oService.GetTicketBalance(iTo))
    End Sub

    ''' <summary>
    ''' A ticket authorised on a card for its total and the restaurant's 15% tip, then paid with
    ''' that card: the authorisation asks for the total, tip and any added tip (25.00 + 3.75 +
    ''' 1.25); the card screen refuses it without the voice code it needs with the card interface
    ''' off, and takes it with one; closing the ticket by card picks that authorisation.
    ''' </summary>
    <Fact>
    Public Sub TicketAuthorisedOnACardForItsTotalAndTipIsPaidWithIt()
        SeedPos()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit, GuestLedger, TaxableTypeID, CreditCardTypeID, Active) VALUES " &
                          "(105, 'TIP', 'Tips', 1, 6, NULL, 1, 1, 0, NULL, 1), (204, 'VI', 'Visa', 2, NULL, 16, 0, 1, 0, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO POS_PayCode (RevenueCenterID, AcctCodeID) VALUES (1, 204)")
        SQLServer.ExecSQL("UPDATE POS_RevenueCenter SET TipAcctCodeID = 105, TipPercent = 15")
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 2)
        Dim sAsked As String = ""
        Dim card As New List(Of String)
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnAuthTicket_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Find(Of TextBox)(f, "txtAddlTip").Text = "1.25"
                                                   sAsked = Find(Of TextBox)(f, "txtTotal").Text & "+" & Find(Of TextBox)(f, "txtTip").Text & "=" & Find(Of TextBox)(f, "txtAuthAmount").Text
                                                   card = Answering(Sub() Run(f, "pbOK_Click", f, EventArgs.Empty),
                                                                    Sub(c)
                                                                        Find(Of Control)(c, "txtCCNum").Text = "4111111111111111"
                                                                        Find(Of Control)(c, "txtExpDate").Text = "1229"
                                                                        Run(c, "txtExpDate_Validated", c, EventArgs.Empty)
                                                                        Find(Of Control)(c, "txtNameOnCard").Text = "John Smith"
                                                                        Run(c, "btnAuthorize_Click", c, EventArgs.Empty)
                                                                        Find(Of Control)(c, "txtAuthCode").Text = "123456"
                                                                        Run(c, "btnAuthorize_Click", c, EventArgs.Empty)
                                                                        Run(c, "cmdOK_Click", c, EventArgs.Empty)
                                                                    End Sub)
                                               End Sub)
        Assert.True(seen.SequenceEqual({"frmPOS_AuthTicket"}), String.Join(vbLf, seen))
        Assert.Equal("25.00+3.75=30.00", sAsked)
        Assert.True(card.Select(Function(x) x.Trim()).SequenceEqual({"frmFroCC", "Valid Auth Code must be entered while Offline!"}), String.Join(vbLf, card))
        Assert.Equal(30D, CDec(Scalar("SELECT SUM(d.AuthAmount) FROM CCAuth a INNER JOIN CCAuthDtl d ON d.CCAuthID = a.CCAuthID WHERE a.TicketID = " & iTicket)))
        ' Closing: the tip written (5.00) and the payment of the ticket with it, by the card authorised.
        Dim sPicked As String = ""
        seen = Answering(Sub() Run(frm, "btnCloseTicket_Click", frm, EventArgs.Empty),
                         Sub(f)
                             Find(Of TextBox)(f, "txtAddlTip").Text = "5.00"
                             Find(Of TextBox)(f, "txtPayment").Text = "30.00"
                             Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboPaymentMethod")
                             cbo.SelectedValue = 204
                             Assert.Equal({"frmPOS_PickAuth"}, Answering(Sub() Run(f, "cboPaymentMethod_SelectionChangeCommitted", cbo, EventArgs.Empty),
                                                                         Sub(p)
                                                                             Dim cboAuth As ComboBox = Find(Of ComboBox)(p, "cboAuthorizations")
                                                                             sPicked = cboAuth.Text
                                                                             Run(p, "pbOK_Click", p, EventArgs.Empty)
                                                                         End Sub))
                             Run(f, "btnOK_Click", f, EventArgs.Empty)
                         End Sub, "Yes,No")
        Assert.Equal({"frmPOS_CloseTicket", "Ticket is paid in full. Do you wish to close it?", "Ticket is paid in full. Do you wish to print it?"}, seen)
        Assert.Equal("1111 - 30.00 - John Smith", sPicked)
        Assert.Equal(1, CInt(Scalar("SELECT TicketStatus FROM POS_Ticket WHERE TicketID = " & iTicket)))
        Assert.Equal(5D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE AcctCodeID = 105")))
        Assert.Equal("1111 - 123456:#" & iTicket, Scalar("SELECT Reference FROM CashieringTransLog WHERE AcctCodeID = 204 AND PostingAmount = -30"))
        Assert.Equal(Scalar("SELECT CashTransLogID FROM CashieringTransLog WHERE AcctCodeID = 204"), Scalar("SELECT CashTransLogID FROM CCAuth WHERE TicketID = " & iTicket))
    End Sub
    ''' <summary>
    ''' The reports: after a ticket of two burgers paid in cash, the sales and items reports of the
    ''' day list it; the tip report, with no tips taken, says no records match.
    ''' </summary>
    <Fact>
    Public Sub PosReportsListTheDaysTicket()
        SeedPos()
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 2)
        Answering(Sub() Run(frm, "btnCloseTicket_Click", frm, EventArgs.Empty),
                  Sub(f)
                      Find(Of TextBox)(f, "txtPayment").Text = "25.00"
                      Find(Of ComboBox)(f, "cboPaymentMethod").SelectedValue = 201
                      Run(f, "btnOK_Click", f, EventArgs.Empty)
                  End Sub, "Yes,No")
        Dim rows As New List(Of String)
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnReports_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   For i As Integer = 0 To 2
                                                       Find(Of ComboBox)(f, "cboReportName").SelectedIndex = i
                                                       Find(Of Label)(f, "lblWarning").Visible = False
                                                       Run(f, "pbRefresh_Click", f, EventArgs.Empty)
                                                       Dim dt As DataTable = CType(Field(f, "m_dt"), DataTable)
                                                       rows.Add(If(Find(Of Label)(f, "lblWarning").Visible, Find(Of Label)(f, "lblWarning").Text, String.Join(";", dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Skip(1))))))
                                                   Next
                                                   f.Close()
                                               End Sub)
        Assert.True(seen.SequenceEqual({"frmPOS_Reports"}), String.Join(vbLf, seen))
        ' Sales: the restaurant's day with its one ticket; items: the two burgers for 25.00; tips: none.
        Assert.StartsWith("Restaurant|1|", rows(0))
        Assert.Contains("BURG|Burger|2|25", rows(1).Split(";"c))
        Assert.Equal("No Records match selected criteria.", rows(2))
    End Sub
#End Region

#Region "Management"
    ''' <summary>
    ''' Security: a new employee is added, given the sales and marketing area, Spanish as his language
    ''' and a password (the screen first refuses one without a digit), and signs in with it through
    ''' the sign-in dialog, which switches to his language and translates itself from the Translation
    ''' table; he gets that area and not management.
    ''' </summary>
    <Fact>
    Public Sub SecurityAddsAnEmployeeWithRightsAndAPasswordHeSignsInWith()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmAdmSec = OpenScreen(Of frmAdmSec)(frmModule, "Management.Security")
        Dim dtEmployees As DataTable = Field(frm, "m_dtEmployees")
        Dim dr As DataRow = dtEmployees.NewRow()
        dr("EmpLogIn") = "JDOE" : dr("FirstName") = "Jane" : dr("LastName") = "Doe"
        dtEmployees.Rows.Add(dr)
        Run(frm, "grdEmployee_AfterInsert", frm, EventArgs.Empty)
        Dim iEmployeeID As Integer = CInt(Scalar("SELECT EmployeeID FROM SecEmployee WHERE EmpLogIn = 'JDOE'"))
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdEmployee")
        Assert.Equal(iEmployeeID, CInt(grd.Columns(0).Value))

        Find(Of CheckBox)(frm, "cbSAM").Checked = True
        Find(Of CheckBox)(frm, "cbSAM_GP").Checked = True
        Dim cboLanguage As ComboBox = Find(Of ComboBox)(frm, "cboLanguagePreference")
        cboLanguage.SelectedValue = 2
        Run(frm, "cboLanguagePreference_SelectionChangeCommitted", cboLanguage, EventArgs.Empty)
        ' The password: double-click on its column opens the password dialog.
        Dim sPasswords As New Queue(Of String)({"abcdefg", "abc1234"})
        grd.Col = 2
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "grdEmployee_DoubleClick", grd, EventArgs.Empty),
                                               Sub(f)
                                                   Dim sPw As String = sPasswords.Dequeue()
                                                   Find(Of TextBox)(f, "txtUsr").Text = sPw
                                                   Find(Of TextBox)(f, "txtPwd").Text = sPw
                                                   Run(f, "pbOK_Click", Nothing, Nothing)
                                               End Sub)
        Assert.Equal({"frmIsSupervisor", "Invalid password! Password must be at least 7 alphanumeric characters and can not be one of 4 passwords used in the past.", "frmIsSupervisor"}, seen)
        frmModule.Close()
        frmModule.Dispose()

        Assert.Equal(Crypto2011.EncryptPassword("abc1234"), Scalar("SELECT Password FROM SecEmployee WHERE EmpLogIn = 'JDOE'"))
        ' The translations are the product's own rows (no screen writes them).
        SQLServer.ExecSQL("INSERT INTO Translation (LanguageID, Phrase, TranslatedText) VALUES (2, 'USER NAME', 'USUARIO'), (2, 'Password invalid, Please Re-Enter!', 'Contraseña inválida')")
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Using frmLogIn As New AutoLogOff
                frmLogIn.Show()
                Dim lblUserName As Label = Find(Of Label)(frmLogIn, "LblUserName")
                Assert.Equal("USER NAME", lblUserName.Text)
                Find(Of TextBox)(frmLogIn, "txtUserName").Text = "JDOE"
                Find(Of TextBox)(frmLogIn, "txtPassword").Text = "abc1234"
                Run(frmLogIn, "cmdOK_Click", Nothing, EventArgs.Empty)
                Assert.Equal(iEmployeeID, frmLogIn.EmpID)
                Assert.Equal(2, Translate.LanguageID)
                Assert.Equal("USUARIO", lblUserName.Text)
                Assert.Equal("Contraseña inválida", frmLogIn.m_sMsg_Invalid_Password)
            End Using
        Finally
            ' The process's other tests run in language 1, as the program started.
            Culture.Init(1)
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
            Translate.LanguageID = 1
            Translate.SetSystemLangCode(0)
            VM_EmpLogIn.LangID = 1
            TranslationModel.reset()
        End Try
        SignIn(iEmployeeID)
        Assert.True(VM_EmpLogIn.AccessSAM)
        Assert.True(VM_EmpLogIn.AccessSAM_GUESTPROFILER)
        Assert.False(VM_EmpLogIn.AccessMGT)
    End Sub

    ''' <summary>A new employee's security saved (as on leaving his row): what is cleared afterwards is taken away.</summary>
    Private Function SecurityOfANewEmployee(ByRef frm As frmAdmSec) As Integer
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        frm = OpenScreen(Of frmAdmSec)(frmModule, "Management.Security")
        Dim dtEmployees As DataTable = Field(frm, "m_dtEmployees")
        Dim dr As DataRow = dtEmployees.NewRow()
        dr("EmpLogIn") = "JDOE" : dr("FirstName") = "Jane" : dr("LastName") = "Doe"
        dtEmployees.Rows.Add(dr)
        Run(frm, "grdEmployee_AfterInsert", frm, EventArgs.Empty)
        Return CInt(Scalar("SELECT EmployeeID FROM SecEmployee WHERE EmpLogIn = 'JDOE'"))
    End Function

    ''' <summary>Security: Front Office given with reservations and cashiering, saved; reservations cleared and saved again.</summary>
    <Fact>
    Public Sub SecurityTakesAwayAClearedReservationsBox()
        Dim frm As frmAdmSec = Nothing
        Dim iEmployeeID As Integer = SecurityOfANewEmployee(frm)
        Find(Of CheckBox)(frm, "cbFrontOffice").Checked = True
        Find(Of CheckBox)(frm, "cbFO_Cashiering").Checked = True
        Run(frm, "UpdateSecurityRecord")
        Find(Of CheckBox)(frm, "cbFO_Res").Checked = False
        Run(frm, "UpdateSecurityRecord")
        Assert.Equal("3", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT FunctionID FROM SecEmployeePermission WHERE EmployeeID = " & iEmployeeID).Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ''' <summary>Security: accounting given, saved; the accounting area cleared and saved again.</summary>
    <Fact>
    Public Sub SecurityTakesAwayAClearedArea()
        Dim frm As frmAdmSec = Nothing
        Dim iEmployeeID As Integer = SecurityOfANewEmployee(frm)
        Find(Of CheckBox)(frm, "cbAccounting").Checked = True
        Run(frm, "UpdateSecurityRecord")
        Find(Of CheckBox)(frm, "cbAccounting").Checked = False
        Run(frm, "UpdateSecurityRecord")
        SignIn(iEmployeeID)
        Assert.False(VM_EmpLogIn.AccessACCOUNTING)
    End Sub

    ''' <summary>
    ''' An employee other than ADMIN opening the plan codes of the Best Western set-up with the password the code held: refused,
    ''' as the tests' settings give no support password.
    ''' </summary>
    <Fact>
    Public Sub PlanCodesNeedTheSupportPasswordOfTheSettings()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive, Supervisor, LanguagePrefID) VALUES (2, 'DESK', 'Dana', 'Desk', 1, 1, 1)")
        SignIn(2)
        Using frm As New frmSetIntAccBWTW
            Dim seen As List(Of String) = Answering(Sub() Run(frm, "btnPlanCodes_Click", frm, EventArgs.Empty),
                                                   Sub(f)
                                                       If TypeOf f Is frmMsgBox Then Find(Of TextBox)(f, "txtPassword").Text = "SUPPORT_PASSWORD"
                                                       f.Close()
                                                   End Sub)
            Assert.Equal({"frmMsgBox", "Option not available for your Login ID!" & vbCrLf & "Please call support."}, seen)
        End Using
    End Sub

    ''' <summary>
    ''' The Best Western set-up's check against the central system answered with a fault (the
    ''' device server of the settings sends it back): the fault's text is shown and no comparison opens.
    ''' </summary>
    <Fact>
    Public Sub BestWesternCheckAnsweredWithAFaultShowsTheFault()
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 47365)
        listener.Start()
        Dim server As New System.Threading.Thread(
            Sub()
                Try
                    Using client As System.Net.Sockets.TcpClient = listener.AcceptTcpClient()
                        Dim s As System.Net.Sockets.NetworkStream = client.GetStream()
                        Dim b As Integer = s.ReadByte()
                        While b >= 0
                            If b = 1 Then
                                Dim buf() As Byte = System.Text.Encoding.UTF8.GetBytes("0|CR2|<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><soap:Fault>" &
                                    "<faultcode>soap:Server</faultcode><faultstring>Unknown hotel</faultstring></soap:Fault></soap:Body></soap:Envelope>" & ChrW(1))
                                s.Write(buf, 0, buf.Length)
                            End If
                            b = s.ReadByte()
                        End While
                    End Using
                Catch
                End Try
            End Sub) With {.IsBackground = True}
        server.Start()
        Try
            SQLServer.ExecSQL("UPDATE DeviceSRV SET ServerIP = '127.0.0.1'")
            Using frm As New frmSetIntAccBWTW
                Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbCheckCompare_Click", frm, EventArgs.Empty), sButtons:="No,OK")
                Assert.Equal("Error retrieving CRS RL Check Conversion XML: Unknown hotel", String.Join(vbLf, seen.Skip(1)))
            End Using
        Finally
            DeviceServer.StopSCK(True)
            listener.Stop()
        End Try
    End Sub

    ''' <summary>A new mail read again by its recipient and closed with OK keeps the time it was first read.</summary>
    <Fact>
    Public Sub MailReadAgainKeepsItsFirstReadTime()
        SQLServer.ExecSQL("INSERT INTO SupervisorInternalMail (SupervisorInternalMailID, DateSent, ToID, FromID, Message, DateRead) VALUES (1, '2026-01-02 07:00:00', 1, 1, 'Hello', '2026-01-02 08:00:00')")
        Using frm As New frmFroSupReadMail With {.SupervisorInternalMailID = 1, .MailMode = frmFroSupReadMail.eMailMode.NEWMAIL}
            frm.Show()
            Application.DoEvents()
            Run(frm, "pbOk_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal(#1/2/2026 8:00:00 AM#, CDate(Scalar("SELECT DateRead FROM SupervisorInternalMail")))
    End Sub

    ''' <summary>
    ''' The e-mail set-up's test mail: the mail component stays locked (no unlock code is valid),
    ''' so its send fails before the SMTP server named is reached, the screen says the test
    ''' failed and the server is not kept.
    ''' </summary>
    <Fact>
    Public Sub EmailSetupsTestMailFailsWhileTheMailComponentIsLocked()
        ' An SMTP server on this machine, which counts who reaches it.
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim iPort As Integer = CType(listener.LocalEndpoint, System.Net.IPEndPoint).Port
        Dim iReached As Integer = 0
        listener.BeginAcceptTcpClient(Sub(ar) Threading.Interlocked.Increment(iReached), Nothing)
        Try
            Dim frm As frmSetProEma = OpenScreen(Of frmSetProEma)(OpenModule(Of frmManagement)(), "Management.PropertyEmail")
            Dim seen As List(Of String) = Answering(Sub() Run(frm, "cmdEmailSetup_Click", frm, EventArgs.Empty),
                                                   Sub(f)
                                                       Find(Of TextBox)(f, "txtSMTPServer").Text = "127.0.0.1"
                                                       Find(Of TextBox)(f, "txtSMTPPort").Text = CStr(iPort)
                                                       Run(f, "pbSave_G_Click", f, EventArgs.Empty)
                                                       Run(f, "pbCancel_G_Click", f, EventArgs.Empty)
                                                   End Sub)
            Assert.Equal({"frmSetProEma_SMTPEmailSetUp", "Email test failed. Please verify your settings."}, seen)
            Assert.Equal(0, iReached)
            Assert.Equal("", Scalar("SELECT ISNULL(SMTP_Server, '') FROM SystemParam"))
        Finally
            listener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Property: a new hotel name is refused on closing without its product key (the licence stays
    ''' off) and not kept; the parameters refuse a deposit purge of 15 days and keep one of 45.
    ''' </summary>
    <Fact>
    Public Sub PropertyNameNeedsItsKeyAndParametersKeepTheirPurgeDays()
        Dim sName As String = CStr(Scalar("SELECT PropertyName FROM PropertyInfo"))
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProGen = OpenScreen(Of frmSetProGen)(frmModule, "Management.PropertyGeneral")
        Find(Of TextBox)(frm, "TxtPropertyName").Text = "Grand Hotel"
        Assert.Equal({"Product Key, Name and S/N are invalid for this property " & vbNewLine & "'Grand Hotel'"}, Answering(Sub() frm.Close()))
        Assert.True(frm.Visible)
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal(sName, Scalar("SELECT PropertyName FROM PropertyInfo"))

        Dim frmPar As frmSetProPar = OpenScreen(Of frmSetProPar)(frmModule, "Management.PropertyParameters")
        Find(Of TextBox)(frmPar, "txtDaysToPurgeDL").Text = "15"
        Assert.Equal({"DL Purge must be between 30 and 365"}, Answering(Sub() frmPar.Close()))
        Assert.Equal(0, CInt(Scalar("SELECT DaysToPurgeDL FROM SystemParam")))
        frmPar = OpenScreen(Of frmSetProPar)(frmModule, "Management.PropertyParameters")
        ' Typing in the box (its key down) marks it changed.
        Run(frmPar, "AddedKeyDownHandler", Find(Of TextBox)(frmPar, "txtDaysToPurgeDL"), New KeyEventArgs(Keys.D4))
        Find(Of TextBox)(frmPar, "txtDaysToPurgeDL").Text = "45"
        Dim sClosed As List(Of String) = Answering(Sub() frmPar.Close())
        Assert.True(sClosed.Count = 0, String.Join(vbLf, sClosed))
        Assert.Equal(45, CInt(Scalar("SELECT DaysToPurgeDL FROM SystemParam")))
    End Sub

    ''' <summary>The Property menu's currency button opens the currency screen.</summary>
    <Fact>
    Public Sub PropertyMenusCurrencyButtonOpensItsScreen()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        ClickAsUser(frmModule, "pbSetup")
        ClickAsUser(frmModule, "pbPropCurrency")
        Assert.True(frmModule.MdiChildren.OfType(Of frmSetProCur)().Single().Visible)
    End Sub

    ''' <summary>The rates menu's yield management button opens the yield management screen.</summary>
    <Fact>
    Public Sub RatesMenusYieldButtonOpensYieldManagement()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        ClickAsUser(frmModule, "pbSetup")
        ClickAsUser(frmModule, "pbRates")
        ClickAsUser(frmModule, "pbRateYield")
        Assert.True(frmModule.MdiChildren.OfType(Of frmSetRatYie)().Single().Visible)
    End Sub

    ''' <summary>
    ''' Fixed fees: a guest ledger posting code made in the accounting set-up (its daily detail
    ''' heading typed first) shows in the fixed fee list as its code and description.
    ''' </summary>
    <Fact>
    Public Sub FixedFeeListShowsThePostingCodesCodeAndDescription()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frmRep As frmSetAccRep = OpenScreen(Of frmSetAccRep)(frmModule, "Management.AccountingReportHeadings")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmRep, "grdDailyDetail")
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells(grd.Columns(1).DataField)
        TypeInto(dgv, "F", Keys.Tab)
        TypeInto(dgv, "Food", Keys.Enter)
        Dim frm As frmSetAccSet = OpenScreen(Of frmSetAccSet)(frmModule, "Management.AccountingCodeSetup")
        Run(frm, "btnAddNew_Click", frm, EventArgs.Empty)
        Find(Of TextBox)(frm, "txtAccountingCode").Text = "FB"
        Find(Of TextBox)(frm, "txtDescription").Text = "Food"
        For Each t In {Tuple.Create("cboLedgerType", 1), Tuple.Create("cboDebit", 1), Tuple.Create("cboOverrideDesc", 0), Tuple.Create("cboAllowVoid", 1),
                       Tuple.Create("cboAllowVoidSup", 1), Tuple.Create("cboSupervisorCodeOnly", 0), Tuple.Create("cbocodeActive", 1)}
            Find(Of ComboBox)(frm, t.Item1).SelectedIndex = t.Item2
        Next
        Find(Of ComboBox)(frm, "cboPostingCat").SelectedValue = 1
        Find(Of ComboBox)(frm, "cboDetailReport").Text = "Food"
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))

        Dim frmFix As frmSetProFix = OpenScreen(Of frmSetProFix)(frmModule, "Management.PropertyFixedFees")
        Dim grdFix = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmFix, "grdFixedFees")
        dgv = grdFix.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells(grdFix.Columns(1).DataField)
        grdFix.Columns(1).Value = CInt(Scalar("SELECT AcctCodeID FROM AccountingCode WHERE AcctCode = 'FB'"))
        Assert.Equal("FB - Food", grdFix.Columns(1).Text)
    End Sub

    ''' <summary>
    ''' Room types and rooms: a room type renamed to seven letters is refused, one of six kept; two
    ''' rooms added with one number are refused, then kept once the second is renumbered, of the
    ''' room type picked.
    ''' </summary>
    <Fact>
    Public Sub RoomTypeAndRoomsAreKeptOnceTheirCodesAreRight()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, Active) VALUES (101, 'RM', 'Room', 1, 2, 1, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount, AcctCodeID) VALUES (1, 'DBL', 'Double', 1, 0, 101)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frmType As frmSetRooRooT = OpenScreen(Of frmSetRooRooT)(frmModule, "Management.RoomTypeConfig")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmType, "grdRoomTypeConfig")
        grd.Row = 0
        grd.Columns(1).Text = "DOUBLEX"
        Assert.Equal({"RM TYPE is restricted to 6 characters."}, Answering(Sub() grd.UpdateData()))
        grd.Columns(1).Text = "double"
        Assert.Empty(Answering(Sub() grd.UpdateData()))
        frmType.Close()
        Assert.Equal("DOUBLE", Scalar("SELECT RoomType FROM RoomTypeConfig WHERE RoomTypeID = 1"))

        Dim frmRooms As frmSetRooRoo = OpenScreen(Of frmSetRooRoo)(frmModule, "Management.RoomSetup")
        Dim grdRooms = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frmRooms, "grdRooms")
        For Each sNumber As String In {"101", "101"}
            Run(frmRooms, "btnAdd_Click", frmRooms, EventArgs.Empty)
            grdRooms(grdRooms.Row, "RoomNumber") = sNumber
            grdRooms(grdRooms.Row, "RoomTypeID") = 1
        Next
        Assert.Equal({"Room number used twice: 101"}, Answering(Sub() Run(frmRooms, "btnSave_Click", frmRooms, EventArgs.Empty)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Room")))
        grdRooms(grdRooms.Row, "RoomNumber") = "102"
        Assert.Empty(Answering(Sub() frmRooms.Close()))
        Assert.Equal("101:1,102:1", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT RoomNumber, RoomTypeID FROM Room ORDER BY RoomNumber").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1))))
    End Sub

    ''' <summary>A room type code typed again in lower case is kept, not refused as a duplicate of itself.</summary>
    <Fact>
    Public Sub RoomTypeCodeRetypedInLowerCaseIsKept()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, Active) VALUES (101, 'RM', 'Room', 1, 2, 1, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount, AcctCodeID) VALUES (1, 'DBL', 'Double', 1, 0, 101)")
        Dim frmType As frmSetRooRooT = OpenScreen(Of frmSetRooRooT)(OpenModule(Of frmManagement)(), "Management.RoomTypeConfig")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmType, "grdRoomTypeConfig")
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(0).Cells(grd.Columns(1).DataField)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = "dbl"
        Assert.Empty(Answering(Sub() grd.UpdateData()))
        Assert.False(dgv.IsCurrentCellInEditMode)
    End Sub

    ''' <summary>
    ''' Rates and discounts: a season moved to overlap the one before it is refused and kept once it
    ''' does not; the room rates typed for a season and room type (base and tier 1) are saved; a
    ''' discount code emptied of its description is refused and kept with a new one.
    ''' </summary>
    <Fact>
    Public Sub SeasonsRatesAndDiscountsAreCheckedAndKept()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'LOW', 'Low 2027', '2027-01-01', '2027-06-30'), (2, 'HIGH', 'High 2027', '2027-07-01', '2027-12-31')")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description, DiscountType, DiscountPercentage, AllowWeekDay, AllowWeekEnd, RateTierID, AcctCodeID, PostSeparately, Active) VALUES (1, 'AAA', 'Auto club', 1, 10, 1, 1, 0, 101, 0, 1)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()

        Dim frmSeason As frmSetRatSea = OpenScreen(Of frmSetRatSea)(frmModule, "Management.RateSeasons")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmSeason, "grdSeason")
        grd.Row = 1
        grd.Columns(1).Text = "2027-06-15"
        Dim seen As List(Of String) = Answering(Sub() grd.UpdateData())
        Assert.Single(seen)
        Assert.StartsWith("Date range must not overlap", seen(0))
        grd.Columns(1).Text = "2027-07-01"
        grd.Columns(2).Text = "2028-01-31"
        Assert.Empty(Answering(Sub() grd.UpdateData()))
        Assert.Empty(Answering(Sub() frmSeason.Close()))
        Assert.Equal(New Date(2028, 1, 31), CDate(Scalar("SELECT EndDate FROM Season WHERE SeasonID = 2")))

        Dim frmRates As frmSetRatRoo = OpenScreen(Of frmSetRatRoo)(frmModule, "Management.RateRoomRates")
        Find(Of ComboBox)(frmRates, "cboSeason").SelectedValue = 2
        Find(Of ComboBox)(frmRates, "cboRoomType").SelectedValue = 1
        For Each t In {Tuple.Create("txtBox1", "150"), Tuple.Create("txtBox2", "165.5"), Tuple.Create("txtBox11", "120")}
            Find(Of TextBox)(frmRates, t.Item1).Text = t.Item2
        Next
        Assert.Equal({"Rates saved."}, Answering(Sub() Run(frmRates, "btnSave_Click", frmRates, EventArgs.Empty)))
        Assert.Equal("0:150.0000:165.5000,1:120.0000:", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT TierLevel, RatePerOne, RatePerTwo FROM SeasonRate WHERE SeasonID = 2 AND RoomTypeID = 1 ORDER BY TierLevel").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & Format(r(1), "0.0000") & ":" & If(IsDBNull(r(2)), "", Format(r(2), "0.0000")))))
        frmRates.Close()

        Dim frmDis As frmSetRatDis = OpenScreen(Of frmSetRatDis)(frmModule, "Management.RateDiscountSetup")
        Dim grdDis = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmDis, "grdDiscountCode")
        grdDis.Row = 0
        grdDis.Columns(2).Text = ""
        Assert.Equal({"Description is required!"}, Answering(Sub() grdDis.UpdateData()))
        grdDis.Columns(2).Text = "Automobile club"
        Assert.Empty(Answering(Sub() grdDis.UpdateData()))
        Assert.Equal("Automobile club", Scalar("SELECT Description FROM DiscountCode WHERE DiscountCodeID = 1"))
    End Sub

    ''' <summary>
    ''' Copy Season, opened from the Seasons screen's Copy button: the room type's offsets typed into
    ''' its grid (weekday 15, weekend 5) are kept in ForCopyRmSeason and added to the rates the new
    ''' season copies: the weekday one to the room rates (100 and 110 become 115 and 125; a rate not
    ''' set stays unset) and to a discount code's weekday rate, the weekend one to its weekend rate.
    ''' </summary>
    <Fact>
    Public Sub CopySeasonAddsTheOffsetsTypedToTheCopiedRates()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'LOW', 'Low 2027', '2027-01-01', '2027-06-30')")
        SQLServer.ExecSQL("INSERT INTO SeasonRate (SeasonID, RoomTypeID, RatePerOne, RatePerTwo, TierLevel) VALUES (1, 1, 100, 110, 0)")
        SQLServer.ExecSQL("INSERT INTO VM_YieldSeasonDisc (SeasonID, RoomTypeID, DiscountCodeID, RatePerOne_WD, RatePerOne_WE) VALUES (1, 1, 1, 90, 95)")
        Dim frmSeason As frmSetRatSea = OpenScreen(Of frmSetRatSea)(OpenModule(Of frmManagement)(), "Management.RateSeasons")
        Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmSeason, "grdSeason").Row = 0
        Dim seen As List(Of String) = Answering(Sub() Run(frmSeason, "pbCopy_Click", frmSeason, EventArgs.Empty),
                                                Sub(f)
                                                    Find(Of TextBox)(f, "txtStartDate").Text = New Date(2028, 1, 1).ToShortDateString()
                                                    Find(Of TextBox)(f, "txtEndDate").Text = New Date(2028, 6, 30).ToShortDateString()
                                                    Find(Of TextBox)(f, "txtDesc").Text = "Low 2028"
                                                    Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdCopy_RoomType")
                                                    grd(1, 4) = "15"
                                                    grd(1, 5) = "5"
                                                    Run(f, "pbOK_Click", f, EventArgs.Empty)
                                                End Sub)
        Assert.Equal({"frmSetRatCopySeason"}, seen)
        Assert.Equal("1|DBL|Double|15|5", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT * FROM ForCopyRmSeason").Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is String, CStr(o), CDec(o).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
        Dim r As DataRow = SQLServer.ExecSQLReturnDT("SELECT R.RatePerOne, R.RatePerTwo, R.RatePerThree FROM SeasonRate R JOIN Season S ON S.SeasonID = R.SeasonID WHERE S.Description = 'Low 2028'").Rows(0)
        Assert.Equal("115.00|125.00|True", Format(r(0), "0.00") & "|" & Format(r(1), "0.00") & "|" & IsDBNull(r(2)))
        r = SQLServer.ExecSQLReturnDT("SELECT D.RatePerOne_WD, D.RatePerOne_WE FROM VM_YieldSeasonDisc D JOIN Season S ON S.SeasonID = D.SeasonID WHERE S.Description = 'Low 2028'").Rows(0)
        Assert.Equal("105.00|100.00", Format(r(0), "0.00") & "|" & Format(r(1), "0.00"))
    End Sub

    ''' <summary>
    ''' Accounting codes and taxes: a new code with the code of another or with no posting category
    ''' is refused, one with its own code kept with its ledger, side, category and description; a
    ''' ledger change cancelled is not saved with the next code; the tax screen refuses a new tax
    ''' rate that is no number and keeps the tax's name and the rate typed.
    ''' </summary>
    <Fact>
    Public Sub AccountingCodeAndTaxesAreCheckedAndKept()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, Active) VALUES (102, 'FB', 'Food', 1, 6, 1, 1, 1)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetAccSet = OpenScreen(Of frmSetAccSet)(frmModule, "Management.AccountingCodeSetup")
        Run(frm, "btnAddNew_Click", frm, EventArgs.Empty)
        Find(Of TextBox)(frm, "txtAccountingCode").Text = "fb"
        Assert.Equal({"Accounting code in use."}, Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Find(Of TextBox)(frm, "txtAccountingCode").Text = "BAR"
        Find(Of TextBox)(frm, "txtDescription").Text = "Bar"
        For Each t In {Tuple.Create("cboLedgerType", 0), Tuple.Create("cboDebit", 1), Tuple.Create("cboOverrideDesc", 0), Tuple.Create("cboAllowVoid", 1),
                       Tuple.Create("cboAllowVoidSup", 1), Tuple.Create("cboSupervisorCodeOnly", 0), Tuple.Create("cbocodeActive", 1)}
            Find(Of ComboBox)(frm, t.Item1).SelectedIndex = t.Item2
        Next
        ' The posting category left at its blank entry is refused.
        Assert.Equal({"Posting category must not be blank"}, Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Find(Of ComboBox)(frm, "cboPostingCat").SelectedValue = 1
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("Bar|False|True|1", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT Description, GuestLedger, IsDebit, AcctTypeID FROM AccountingCode WHERE AcctCode = 'BAR'").Rows(0).ItemArray))
        ' A ledger changed on one code and cancelled is not saved with the next code.
        Dim cboCode As ComboBox = Find(Of ComboBox)(frm, "cboAccountingCode")
        cboCode.SelectedValue = 102
        Run(frm, "cboAccountingCode_SelectedValue", cboCode, EventArgs.Empty)
        Find(Of ComboBox)(frm, "cboLedgerType").SelectedIndex = 0
        Run(frm, "cboLedgerType_SelectionChangeCommitted", frm, EventArgs.Empty)
        Run(frm, "pbCancel_Click", frm, EventArgs.Empty)
        cboCode.SelectedValue = CInt(Scalar("SELECT AcctCodeID FROM AccountingCode WHERE AcctCode = 'BAR'"))
        Run(frm, "cboAccountingCode_SelectedValue", cboCode, EventArgs.Empty)
        Assert.Empty(Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Assert.True(CBool(Scalar("SELECT GuestLedger FROM AccountingCode WHERE AcctCode = 'FB'")))

        Dim frmTax As frmSetProTax = OpenScreen(Of frmSetProTax)(frmModule, "Management.PropertyTaxes")
        Find(Of TextBox)(frmTax, "txtNewTaxPercent").Text = "8,5%"
        Assert.Equal({"NEW REV. TAX % is not valid."}, Answering(Sub() Run(frmTax, "txtNewTaxPercent_Leave", frmTax, EventArgs.Empty)))
        Find(Of TextBox)(frmTax, "txtNewTaxPercent").Text = "8.5"
        Run(frmTax, "txtNewTaxPercent_Leave", frmTax, EventArgs.Empty)
        Find(Of TextBox)(frmTax, "txtTaxName").Text = "VAT"
        Run(frmTax, "txtTaxName_Leave", frmTax, EventArgs.Empty)
        seen = Answering(Sub() frmTax.Close())
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("VAT|8.5", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT TaxName, EffectiveRevTaxInclusiveNewPercent FROM SystemParam").Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Decimal OrElse TypeOf o Is Double, CDec(o).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(o)))))
    End Sub

    ''' <summary>The tax screen rounds a revenue tax rate typed with five decimals to four, as 8.12345 to 8.1235.</summary>
    <Fact>
    Public Sub RevenueTaxRateWithFiveDecimalsIsRoundedToFour()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frmTax As frmSetProTax = OpenScreen(Of frmSetProTax)(frmModule, "Management.PropertyTaxes")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmTax, "grdRevenue")
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(0).Cells(grd.Columns(1).DataField)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = (8.12345D).ToString()
        Answering(Sub() grd.UpdateData())
        Assert.Equal(8.1235D, CDec(grd.Columns(1).CellText(0)))
    End Sub
    ''' <summary>
    ''' The interfaces list: the licensed interfaces (PBX, call accounting, cards, locks) stay off
    ''' the list with the licence off; a reservation channel picked opens its set-up with no channel
    ''' to set (they are licensed too); the text messages set-up keeps what is typed there.
    ''' </summary>
    <Fact>
    Public Sub InterfacesListLeavesTheLicensedOnesOffAndOpensThePickedOne()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetInt = OpenScreen(Of frmSetInt)(frmModule, "Management.Interfaces")
        Dim lv As ListView = Find(Of ListView)(frm, "lvDevices")
        Dim sListed As String() = lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
        Assert.Equal("BW WebLink", sListed(0))
        For Each sLicensed As String In {VM_App.sCA, VM_App.sICA, VM_App.sCC, VM_App.sPBX, VM_App.sVM, VM_App.sIRM, VM_App.sIC, VM_App.sR, VM_App.sEL, VM_App.sEM, VM_App.sMB}
            Assert.DoesNotContain(sLicensed, sListed)
        Next
        ' A channel picked opens its set-up, which offers no channel to set while they are unlicensed.
        lv.Items(0).Selected = True
        Application.DoEvents()
        Dim frmCR As frmSetIntAccCR = frmModule.MdiChildren.OfType(Of frmSetIntAccCR)().Single()
        Assert.Equal(0, Find(Of ListBox)(frmCR, "lstAccType").Items.Count)
        frmCR.Close()
        ' The text messages set-up keeps the number and welcome text typed there.
        For Each sText As String In {"+15550100", ""}
            frm = OpenScreen(Of frmSetInt)(frmModule, "Management.Interfaces")
            lv = Find(Of ListView)(frm, "lvDevices")
            lv.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "SMS").Selected = True
            Application.DoEvents()
            Dim frmSMS As frmSetIntSMS = frmModule.MdiChildren.OfType(Of frmSetIntSMS)().Single()
            If sText <> "" Then
                Find(Of TextBox)(frmSMS, "txtPhoneNumber").Text = sText
                Find(Of TextBox)(frmSMS, "txtWelcomeText").Text = "Welcome, @@FName@@!"
            Else
                Assert.Equal("+15550100|Welcome, @@FName@@!", Find(Of TextBox)(frmSMS, "txtPhoneNumber").Text & "|" & Find(Of TextBox)(frmSMS, "txtWelcomeText").Text)
            End If
            frmSMS.Close()
        Next
    End Sub

    ''' <summary>
    ''' The in-room movie set-up, opened as the interfaces list opens it (behind the licence check
    ''' that leaves it off the list): a format deleted leaves the database and the list together, so
    ''' the format ticked next is the one kept in use.
    ''' </summary>
    <Fact>
    Public Sub InRoomMovieFormatDeletedLeavesTheNextOneToBeTicked()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_IRM (INTID, DEVID, acnt_type, Is_Used) VALUES (1, 6, 'Hotel', 1), (2, 6, 'Old', 0), (3, 6, 'New', 0)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As New frmSetIntAccIRM With {.MdiParent = frmModule}
        frm.Show()
        Application.DoEvents()
        Dim lst As CheckedListBox = Find(Of CheckedListBox)(frm, "lstAccType")
        lst.SelectedIndex = 1
        Assert.Single(Answering(Sub() Run(frm, "pbDel_Click", frm, EventArgs.Empty), Nothing, "Yes"))
        lst.SetItemChecked(1, True)
        Assert.Equal("Hotel:False,New:True", String.Join(",", CType(Field(frm, "mdsDevice_IRM"), DataSet).Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) r("acnt_type") & ":" & CBool(r("Is_Used")))))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM DeviceInterface_IRM WHERE acnt_type = 'Old'")))
    End Sub
    ''' <summary>The Expedia room types: a saved mapping moved to another property room type keeps the new one.</summary>
    <Fact>
    Public Sub ExpediaRoomTypeMappingKeepsThePropertyRoomTypeChangedOnIt()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0), (2, 'KNG', 'King', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO EX_RoomType (EX_RoomTypeID, EX_RoomType, RoomQualifier, MealCode, MaxAdults, VM_RoomTypeID) VALUES (1, 'STD', 'Q', 'RO', 2, 1)")
        Using frm As New frm_EXSetRmType
            frm.Show()
            Application.DoEvents()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdEXRT")
            grd(1, 1) = 2
            Run(frm, "grdEXRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1))
            Run(frm, "pbOK_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal(2, CInt(Scalar("SELECT VM_RoomTypeID FROM EX_RoomType WHERE EX_RoomTypeID = 1")))
    End Sub
    ''' <summary>The Expedia sync error log sorted by arrival lists the reservations by date, across a new year.</summary>
    <Fact>
    Public Sub ExpediaSyncLogSortsByArrivalDate()
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, RoomTypeID, ResStatusID, ArrivalDate, DepartureDate, Adults) VALUES (10, 1, 1, '2026-12-20', '2026-12-22', 2), (11, 1, 1, '2027-01-03', '2027-01-05', 2)")
        SQLServer.ExecSQL("INSERT INTO CRS_ResSyncError ([TYPE], ResID, ErrorDesc) VALUES ('CR2', 10, 'Rate'), ('CR2', 11, 'Rate')")
        Using frm As New frm_EXSyncLog With {.Mode = 1, .StartDate = #12/1/2026#, .EndDate = #1/31/2027#}
            frm.Show()
            Application.DoEvents()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTWLog")
            grd.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 3)
            Assert.Equal("10|11", CStr(grd(1, 0)) & "|" & CStr(grd(2, 0)))
        End Using
    End Sub
    ''' <summary>
    ''' The InnLink season copy: a destination season typed that is not on its list is refused, and
    ''' the screen does not close as copied.
    ''' </summary>
    <Fact>
    Public Sub InnLinkSeasonCopyRefusesADestinationNotOnItsList()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'LOW', 'Low 2027', '2027-01-01', '2027-06-30'), (2, 'HIGH', 'High 2027', '2027-07-01', '2027-12-31')")
        SQLServer.ExecSQL("INSERT INTO IL_ConfirmationCode (IL_ConfirmationCodeID, ConfCode, ConfCodeDesc) VALUES (1, 'GT', 'Guaranteed')")
        SQLServer.ExecSQL("INSERT INTO IL_CXLCode (IL_CXLCodeID, CodeDesc, ListOrderID) VALUES (1, '24 HOURS', 1)")
        Using frm As New frm_ILSetRatCopy With {.SourceSeasonID = 1}
            frm.Show()
            Application.DoEvents()
            Find(Of ComboBox)(frm, "cboTo").Text = "High 2028"
            For Each sCode As String In {"cboWDConfirm", "cboWEConfirm", "cboWDCXL", "cboWECXL"}
                Find(Of ComboBox)(frm, sCode).SelectedIndex = 1
            Next
            Assert.Equal({"Please selected a valid Season."}, Answering(Sub() Run(frm, "pbOK_Click", frm, EventArgs.Empty)))
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub
    ''' <summary>
    ''' The InnLink room type links: a link given another room type keeps it, and a room type picked
    ''' twice is refused and left out of the save.
    ''' </summary>
    <Fact>
    Public Sub InnLinkRoomTypeLinkTakesItsNewRoomTypeAndLeavesOutARefusedOne()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc) VALUES (1, 'KING', 'King', 1), (2, 'QUEEN', 'Queen', 1)")
        SQLServer.ExecSQL("INSERT INTO IL_RoomType (IL_RoomTypeID, IL_RoomType, RoomQualifier, MealCode, MaxAdults, VM_RoomTypeID) VALUES (1, 'KNG', 'RO', 'NO', 2, 1)")
        Using frm As New frm_ILSetRmType
            frm.Show()
            Application.DoEvents()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdILRT")
            For Each iRow As Integer In {1, 2}
                grd(iRow, 1) = 2
                Assert.Equal(If(iRow = 1, 0, 1), Answering(Sub() Run(frm, "grdILRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(iRow, 1))).Count)
            Next
            Run(frm, "pbOK_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal("1|2", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT IL_RoomTypeID, VM_RoomTypeID FROM IL_RoomType").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(1))))
    End Sub
    ''' <summary>
    ''' The Pegasus set-up: with one stored address left empty (NULL), opening the screen says so,
    ''' and closing it keeps the other stored address and the sign-in instead of blanking them.
    ''' </summary>
    <Fact>
    Public Sub PegasusSetupKeepsItsStoredSettingsWhenOneIsEmpty()
        SQLServer.ExecSQL("UPDATE DeviceInterface_CR SET hotel_id = 'PG01', URL_Request = 'https://pg.example/req', URL_Update = NULL, Username = 'pguser', Password = 'pgpass' WHERE [TYPE] = 'CRP'")
        Using frm As New frm_PG_SetIntAcc
            Assert.Single(Answering(Sub()
                                        frm.Show()
                                        Application.DoEvents()
                                    End Sub))
            Answering(Sub() frm.Close())
        End Using
        Assert.Equal("PG01|https://pg.example/req|pguser|pgpass", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT hotel_id, URL_Request, Username, Password FROM DeviceInterface_CR WHERE [TYPE] = 'CRP'").Rows(0).ItemArray))
    End Sub
    ''' <summary>
    ''' The Pegasus set-up: a season changed queues its dates for Pegasus with slashes, as 07/01/27,
    ''' also under regional settings whose date separator is a dot.
    ''' </summary>
    <Fact>
    Public Sub PegasusSetupQueuesASeasonsDatesWithSlashesUnderAnyRegionalSettings()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'HIGH', 'High 2027', '2027-07-01', '2027-12-31')")
        SQLServer.ExecSQL("INSERT INTO PG_Season (PG_SeasonID, SeasonID) VALUES (1, 1)")
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using frm As New frm_PG_SetIntAcc
            Answering(Sub()
                          frm.Show()
                          Application.DoEvents()
                      End Sub)
            Dim aCmds As ArrayList = CType(Field(frm, "m_aCmdList"), ArrayList)
            Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdSeasons")(1, 10) = True
            Try
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Run(frm, "ApplySeasons")
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = oCulture
            End Try
            Assert.Equal("07/01/27~12/31/27~0~RACK", CType(aCmds(0), ComboArray).Description)
            aCmds.Clear()
            Answering(Sub() frm.Close())
        End Using
    End Sub
    ''' <summary>
    ''' The Pegasus set-up loads the season's room types with their rooms; a plan code unticked and
    ''' ticked again on a room type of three rooms keeps its three rooms allocated when a room type
    ''' of one room is selected next.
    ''' </summary>
    <Fact>
    Public Sub PegasusAllocationKeepsItsRoomTypesCountWhenAnotherRoomTypeIsSelected()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'HIGH', 'High 2027', '2027-07-01', '2027-12-31')")
        SQLServer.ExecSQL("INSERT INTO PG_Season (PG_SeasonID, SeasonID) VALUES (1, 1)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description) VALUES (1, 'DBL', 'Double'), (2, 'SGL', 'Single')")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1), (3, '103', 1), (4, '201', 2)")
        SQLServer.ExecSQL("INSERT INTO PG_RoomType (PG_RoomTypeID, PG_RoomType, VM_RoomTypeID) VALUES (1, 'DBL', 1), (2, 'SGL', 2)")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description) VALUES (1, 'AAA', 'Auto club')")
        SQLServer.ExecSQL("INSERT INTO PG_PlanCode (PG_PlanCodeID, PlanCode, DiscountCodeID) VALUES (1, 'RACK', 1)")
        SQLServer.ExecSQL("INSERT INTO PG_Discount (PG_DiscountID, PG_SeasonID, RoomTypeID, PlanCodeID, WD_ConfirmCodeID, WE_ConfirmCodeID, WD_CXLCodeID, WE_CXLCodeID, Allocated) VALUES (1, 1, 1, 1, 0, 0, 0, 0, 3)")
        Using frm As New frm_PG_SetIntAcc
            Dim seen As List(Of String) = Answering(Sub()
                                                        frm.Show()
                                                        Application.DoEvents()
                                                    End Sub)
            Assert.Empty(seen)
            ' The load lists the season's room types with their rooms.
            Dim grdRT As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRRT")
            Assert.Equal("DBL|3;SGL|1", String.Join(";", Enumerable.Range(1, grdRT.Rows.Count - 1).Select(Function(r) grdRT(r, 1) & "|" & grdRT(r, 2))))
            Dim grdAlloc As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRAlloc")
            For Each bTicked As Boolean In {False, True}
                grdAlloc(1, 1) = bTicked
                Run(frm, "grdGRAlloc_AfterEdit", grdAlloc, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1))
            Next
            grdRT.Select(2, 1)
            Answering(Sub() frm.Close())
        End Using
        Assert.Equal(3, CInt(Scalar("SELECT Allocated FROM PG_Discount WHERE PG_DiscountID = 1")))
    End Sub
    ''' <summary>
    ''' The Pegasus set-up: a cutoff typed for a room type is saved for its season and queued for
    ''' Pegasus with the season's dates and the room type when another season is selected.
    ''' </summary>
    <Fact>
    Public Sub PegasusRoomTypeCutoffIsQueuedWhenAnotherSeasonIsSelected()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'HIGH', 'High 2027', '2027-07-01', '2027-12-31'), (2, 'LOW', 'Low 2028', '2028-01-01', '2028-06-30')")
        SQLServer.ExecSQL("INSERT INTO PG_Season (PG_SeasonID, SeasonID) VALUES (1, 1), (2, 2)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description) VALUES (1, 'DBL', 'Double')")
        SQLServer.ExecSQL("INSERT INTO PG_RoomType (PG_RoomTypeID, PG_RoomType, VM_RoomTypeID) VALUES (1, 'DBL', 1)")
        Using frm As New frm_PG_SetIntAcc
            Answering(Sub()
                          frm.Show()
                          Application.DoEvents()
                      End Sub)
            Dim aCmds As ArrayList = CType(Field(frm, "m_aCmdList"), ArrayList)
            Dim grdRT As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRRT")
            grdRT(1, 3) = 5
            Run(frm, "grdGRRT_AfterEdit", grdRT, New C1.Win.C1FlexGrid.RowColEventArgs(1, 3))
            Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdSeasons").Select(2, 1)
            Assert.Contains("07/01/27~12/31/27~DBL~", aCmds.Cast(Of ComboArray)().Select(Function(c) c.Description))
            aCmds.Clear()
            Answering(Sub() frm.Close())
        End Using
        Assert.Equal(5, CInt(Scalar("SELECT RTCutoff FROM PG_Cutoff WHERE PG_SeasonID = 1 AND VM_RoomTypeID = 1")))
    End Sub
    ''' <summary>
    ''' Forecasts and management reports: the occupancy forecast of three days lists each day with
    ''' the one room a reservation holds; the statistics recap of those days lists them too.
    ''' </summary>
    <Fact>
    Public Sub OccupancyForecastAndStatisticsListTheDaysBooked()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus) VALUES (1, '101', 1, 1), (2, '102', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Smith', 'John')")
        Dim dFrom As Date = Date.Today.AddDays(10)
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomTypeID, RoomID, ResStatusID, ArrivalDate, DepartureDate, Adults) VALUES (10, 1, 1, 1, 3, '" & dFrom.ToString("yyyy-MM-dd") & "', '" & dFrom.AddDays(2).ToString("yyyy-MM-dd") & "', 2)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmAdmForOcc = OpenScreen(Of frmAdmForOcc)(frmModule, "Management.ForecastOccupancy")
        Find(Of TextBox)(frm, "txtResArrival1").Text = dFrom.ToShortDateString()
        Find(Of TextBox)(frm, "txtResArrival2").Text = dFrom.AddDays(2).ToShortDateString()
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbRefresh_Click", frm, EventArgs.Empty))
        Dim dt As DataTable = CType(Field(frm, "m_dtStats"), DataTable)
        Assert.Empty(seen)
        ' The whole house by day: rooms occupied, arrivals, departures and occupancy.
        Assert.Equal("1|1|0|50;1|0|0|50;0|0|1|0", String.Join(";", dt.Select("RoomType = 'ALL'", "ForecastDate").Select(Function(r) String.Join("|", r("RoomsOccupied"), r("Arrivals"), r("Departures"), r("OccPercent")))))

        Dim frmSta As frmAdmRepSta = OpenScreen(Of frmAdmRepSta)(frmModule, "Management.ReportsStatistic")
        Find(Of TextBox)(frmSta, "txtResArrival1").Text = dFrom.ToShortDateString()
        Find(Of TextBox)(frmSta, "txtResArrival2").Text = dFrom.AddDays(2).ToShortDateString()
        seen = Answering(Sub() Run(frmSta, "pbRefresh_Click", frmSta, EventArgs.Empty))
        dt = CType(Field(frmSta, "m_dtStats"), DataTable)
        Assert.Empty(seen)
        Assert.Equal("1|50|2;1|50|2;0|0|0", String.Join(";", dt.Select("", "ForecastDate").Select(Function(r) String.Join("|", r("RoomsOccupied"), r("OccPercent"), r("Adults")))))
    End Sub
    ''' <summary>
    ''' The Cubilis interface set-up: a screen whose load stopped at a setting stored without a
    ''' user name says so, and closing it keeps the stored settings.
    ''' </summary>
    <Fact>
    Public Sub CubilisSetUpThatStoppedLoadingKeepsTheStoredSettingsOnClose()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_CR (DEVID, [TYPE], hotel_id, Username, Password) VALUES (1, 'CRM', '1234', NULL, 'secret')")
        Dim seen As List(Of String)
        Using frm As New frm_MRSetIntAcc
            seen = Answering(Sub() frm.Show())
            seen.AddRange(Answering(Sub() frm.Close()))
        End Using
        Assert.Single(seen)
        Assert.Equal("1234|secret", CStr(Scalar("SELECT hotel_id FROM DeviceInterface_CR WHERE DEVID = 1")) & "|" & CStr(Scalar("SELECT Password FROM DeviceInterface_CR WHERE DEVID = 1")))
    End Sub
    ''' <summary>
    ''' The Expedia set-up closed with a specific plan command queued sends it to the device server
    ''' (here a listener of this test, on a port of its own) before the queue is cleared.
    ''' </summary>
    <Fact>
    Public Sub ExpediaSetUpSendsAQueuedSpecificCommandOnClose()
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        listener.Start()
        Try
            GetType(DeviceServer).GetField("mClient", Flags).SetValue(Nothing, New System.Net.Sockets.TcpClient("127.0.0.1", CType(listener.LocalEndpoint, System.Net.IPEndPoint).Port))
            Using server As System.Net.Sockets.TcpClient = listener.AcceptTcpClient(), frm As New frm_EXSetIntAcc
                Answering(Sub() frm.Show())
                CType(Field(frm, "m_aCmdList"), ArrayList).Add(New ComboArray("SPEC1~2027", 3))
                Answering(Sub() frm.Close())
                DeviceServer.StopSCK(True)
                Assert.Contains(CInt(enFNCodesToEX.eRPSPECOFFER) & "|CRE|SPEC1~2027" & ChrW(1), New StreamReader(server.GetStream()).ReadToEnd())
            End Using
        Finally
            DeviceServer.StopSCK(True)
            listener.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' Letters: a new promotional letter without its body is refused, one with its body and title
    ''' kept and offered in the promotional letters' list.
    ''' </summary>
    <Fact>
    Public Sub PromotionalLetterNeedsItsBodyAndIsKept()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProLet = OpenScreen(Of frmSetProLet)(frmModule, "Management.PropertyLetters")
        Run(frm, "rdoPromo_Click", frm, EventArgs.Empty)
        Run(frm, "pbAddNew_Click", frm, EventArgs.Empty)
        Find(Of TextBox)(frm, "txtLetterDesc").Text = "Spring offer"
        Assert.Equal({"Please enter body of content for this letter"}, Answering(Sub() Run(frm, "pbAddNew_Click", frm, EventArgs.Empty)))
        Find(Of Control)(frm, "txtBody").Text = "Stay three nights, pay two."
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbAddNew_Click", frm, EventArgs.Empty))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("PROMO|Stay three nights, pay two.", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT Form, Text FROM FormText WHERE Description = 'Spring offer'").Rows(0).ItemArray))
        Assert.Contains("Spring offer", Find(Of ComboBox)(frm, "cboPromo").Items.Cast(Of Object)().Select(Function(o) Find(Of ComboBox)(frm, "cboPromo").GetItemText(o)))
    End Sub

    ''' <summary>
    ''' The SiteMinder room type links: after a room type picked twice is refused, a change to a
    ''' SiteMinder room type still brings the reminder to change it on the SiteMinder web too.
    ''' </summary>
    <Fact>
    Public Sub SiteMinderRoomTypeChangeRemindsOfTheMemberWebAfterADuplicateIsRefused()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc) VALUES (1, 'KING', 'King', 1), (2, 'QUEEN', 'Queen', 1)")
        SQLServer.ExecSQL("INSERT INTO SM_RoomType (SM_RoomTypeID, SM_RoomType, RoomQualifier, MealCode, MaxAdults, VM_RoomTypeID) VALUES (1, 'KNG', 'RO', 'NO', 2, 1)")
        Using frm As New frm_SM_SetRmType
            frm.Show()
            Application.DoEvents()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRRT")
            grd(2, 1) = 1
            Assert.Equal({"Please selected diferent Room Type."}, Answering(Sub() Run(frm, "grdGRRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(2, 1))))
            grd(1, 3) = "KNS"
            Dim seen As List(Of String) = Answering(Sub() Run(frm, "grdGRRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 3)))
            Assert.Single(seen)
            Assert.Contains("SiteMInder Member Web", seen(0))
        End Using
    End Sub
    ''' <summary>
    ''' Letters: the non-guaranteed and advance deposit texts typed are shown again when the screen
    ''' is reopened (one row each), and are the texts the confirmation letter takes for a
    ''' reservation on hold and for one with a deposit.
    ''' </summary>
    <Fact>
    Public Sub ConfirmationLetterTextsAreKeptAndTakenByTheLetter()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProLet = OpenScreen(Of frmSetProLet)(frmModule, "Management.PropertyLetters")
        Find(Of Control)(frm, "txtBody").Text = "We hold your room."
        Run(frm, "pbAdvancedDeposit_Click", frm, EventArgs.Empty)
        Find(Of Control)(frm, "txtBody").Text = "Thank you for your deposit."
        frm.Close()
        frm = OpenScreen(Of frmSetProLet)(frmModule, "Management.PropertyLetters")
        Dim shown As String = Find(Of Control)(frm, "txtBody").Text
        Run(frm, "pbAdvancedDeposit_Click", frm, EventArgs.Empty)
        shown &= "|" & Find(Of Control)(frm, "txtBody").Text
        frm.Close()
        Assert.Equal("We hold your room.|Thank you for your deposit.", shown)
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM FormText WHERE Form IN ('Non-GTD', 'ADV')")))
        Dim letter = Function(iStatus As Integer, decDeposit As Decimal) Scalar("SELECT Text FROM FormText WHERE FormTextID = " & Reports.GetConfLetterID(iStatus, 1, decDeposit))
        Assert.Equal("We hold your room.", letter(4, 0D))
        Assert.Equal("Thank you for your deposit.", letter(3, 50D))
    End Sub

    ''' <summary>
    ''' The SynXis set-up: a season saved where the date separator is not a slash keeps the dates
    ''' of its command with slashes.
    ''' </summary>
    <Fact>
    Public Sub SynXisSeasonCommandKeepsItsSlashesWhereTheDateSeparatorIsADot()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'LOW', 'Low 2027', '2027-01-05', '2027-06-30')")
        SQLServer.ExecSQL("INSERT INTO SY_Season (SY_SeasonID, SeasonID, Reopen) VALUES (1, 1, 0)")
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using frm As New frm_SYSetIntAcc
            Dim seen As List(Of String) = Answering(Sub() frm.Show())
            Assert.True(seen.Count = 0, String.Join(vbLf, seen))
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdSeasons")
            grd(1, 10) = True
            Try
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Run(frm, "ApplySeasons")
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = oCulture
            End Try
        End Using
        Assert.Equal("01/05/27~06/30/27~0~RACK", CStr(Scalar("SELECT SyCommandSeq FROM SY_Season WHERE SY_SeasonID = 1")))
    End Sub

    ''' <summary>
    ''' The Best Western set-up: a season lists its room types one row each, with no blank row after
    ''' them to type a cutoff into.
    ''' </summary>
    <Fact>
    Public Sub BestWesternSeasonListsItsRoomTypesWithNoBlankRowAfterThem()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'LOW', 'Low 2027', '2027-01-05', '2027-06-30')")
        SQLServer.ExecSQL("INSERT INTO TW_Season (TW_SeasonID, SeasonID, Reopen) VALUES (1, 1, 0)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc) VALUES (1, 'DBL', 'Double', 1)")
        SQLServer.ExecSQL("INSERT INTO TW_RoomType (TW_RoomTypeID, TW_RoomType, VM_RoomTypeID) VALUES (1, 'DBX', 1)")
        Using frm As New frmSetIntAccBWTW
            Assert.Empty(Answering(Sub() frm.Show()))
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTWRT")
            Assert.Equal({"DBL"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(i) CStr(grd(i, 1))))
        End Using
    End Sub

    ''' <summary>
    ''' The Spesometro set-up, left for another screen of the management window (as the main window
    ''' opens it), keeps the thresholds typed; one left empty is stored as none.
    ''' </summary>
    <Fact>
    Public Sub SpesometroThresholdsAreKeptWhenTheScreenIsLeft()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        GetType(frmMain).Assembly.GetType("BelroVan.modMdiFocus").GetMethod("RaiseScreenFocus").Invoke(Nothing, New Object() {frmModule})
        Dim frm As frmAccSpesometroSetup = OpenScreen(Of frmAccSpesometroSetup)(frmModule, "Management.Spesometro")
        Find(Of TextBox)(frm, "txtInvoiceMinAmount").Text = "500"
        Find(Of TextBox)(frm, "txtReceiptMinValue").Text = "999"
        Assert.Empty(Answering(Sub() OpenScreen(Of frmSetProCur)(frmModule, "Management.PropertyCurrency")))
        Assert.Equal(500D, CDec(Scalar("SELECT InvoiceMax FROM Spesometro")))
        Assert.Equal(999D, CDec(Scalar("SELECT ReceiptMax FROM Spesometro")))
        Assert.True(IsDBNull(Scalar("SELECT CashMax FROM Spesometro")))
    End Sub

    ''' <summary>
    ''' Forms: the registration card's text, typed in its dialog from the forms set-up, is kept for the
    ''' card (the shipped row had no text, and the dialog failed to open on it).
    ''' </summary>
    <Fact>
    Public Sub RegistrationCardTextIsTypedAndKept()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProFor = OpenScreen(Of frmSetProFor)(frmModule, "Management.PropertyForms")
        Dim seen As List(Of String) = Answering(Sub() Run(frm, "pbRegCards_Click", frm, EventArgs.Empty),
                                               Sub(f)
                                                   Find(Of TextBox)(f, "txtMessage").Text = "Check-out is at 11 am. "
                                                   Run(f, "pbOK_Click", f, EventArgs.Empty)
                                               End Sub)
        Assert.Equal({"frmAdmRegCardText"}, seen)
        Assert.Equal("Check-out is at 11 am.", Scalar("SELECT Text FROM FormText WHERE Form = 'Registration Card' AND LanguageID = 1"))
    End Sub

    ''' <summary>The city ledger invoice's text, typed in its dialog from the forms set-up, is the text the invoice prints.</summary>
    <Fact>
    Public Sub CityLedgerInvoiceTextIsTypedAndPrinted()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProFor = OpenScreen(Of frmSetProFor)(frmModule, "Management.PropertyForms")
        Answering(Sub() Run(frm, "pbDBInvoice_Click", frm, EventArgs.Empty),
                  Sub(f)
                      Find(Of TextBox)(f, "txtMessage").Text = "Payable in 30 days."
                      Run(f, "pbOK_Click", f, EventArgs.Empty)
                  End Sub)
        Assert.Equal("Payable in 30 days.", Reports.CLInvoiceText(1))
    End Sub

    ''' <summary>
    ''' The RateTiger room types: a new link given its room type and a Max Guests cleared again is
    ''' kept, with 0 guests as when the cell is left untouched.
    ''' </summary>
    <Fact>
    Public Sub RateTigerRoomTypeLinkIsKeptWithItsMaxGuestsCleared()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc) VALUES (1, 'KING', 'King', 1), (2, 'QUEEN', 'Queen', 1)")
        SQLServer.ExecSQL("INSERT INTO VM_RT_RoomType (VM_RT_RoomTypeID, VM_RT_RoomType, RoomQualifier, MealCode, MaxAdults, VM_RoomTypeID) VALUES (1, 'KNG', 'RO', 'NO', 2, 1)")
        Using frm As New frm_VM_SetRmType
            frm.Show()
            Application.DoEvents()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdILRT")
            grd(2, 1) = 2
            Run(frm, "grdILRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(2, 1))
            grd(2, 3) = "QN"
            grd(2, 6) = ""
            Run(frm, "grdILRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(2, 6))
            Run(frm, "pbOK_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal("QN|0|2", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT VM_RT_RoomType, MaxAdults, VM_RoomTypeID FROM VM_RT_RoomType WHERE VM_RT_RoomTypeID <> 1").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(1) & "|" & r(2))))
    End Sub
    ''' <summary>The signature pad's text, typed in the same dialog, is kept without a line break after it.</summary>
    <Fact>
    Public Sub SignatureCaptureTextIsKeptWithoutATrailingLineBreak()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProFor = OpenScreen(Of frmSetProFor)(frmModule, "Management.PropertyForms")
        Answering(Sub() Run(frm, "pbRegCardsSigCap_Click", frm, EventArgs.Empty),
                  Sub(f)
                      Find(Of TextBox)(f, "txtMessageSigCap").Text = "Sign below."
                      Run(f, "pbOK_Click", f, EventArgs.Empty)
                  End Sub)
        Assert.Equal("Sign below.", Scalar("SELECT Text FROM FormText WHERE Form = 'Signature Capture' AND LanguageID = 1"))
    End Sub

    ''' <summary>
    ''' The WindSurfer set-up: settings with no user name stored open with the failure shown, and
    ''' leaving the screen keeps the stored password and addresses.
    ''' </summary>
    <Fact>
    Public Sub WindSurferSetupLeftAfterAFailedLoadKeepsTheStoredSettings()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_CR (DEVID, [TYPE], hotel_id, Username, Password, URL_Request, URL_Update) VALUES (1, 'CRF', 'H1', NULL, 'secret', 'http://req', 'http://upd')")
        Dim frm As New frm_WISetIntAcc
        Answering(Sub() frm.Show())
        Answering(Sub() frm.Close())
        Assert.Equal("secret|http://req|http://upd", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT Password, URL_Request, URL_Update FROM DeviceInterface_CR WHERE DEVID = 1").Rows(0).ItemArray))
    End Sub

    ''' <summary>
    ''' The Pegasus set-up: a plan's weekday confirmation code changed on one room type is kept, for
    ''' that room type and the plan's other room type of the season, when the other is selected.
    ''' </summary>
    <Fact>
    Public Sub PegasusConfirmationCodeChangedOnARoomTypeIsKeptWhenAnotherIsSelected()
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'HIGH', 'High 2027', '2027-07-01', '2027-12-31')")
        SQLServer.ExecSQL("INSERT INTO PG_Season (PG_SeasonID, SeasonID) VALUES (1, 1)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description) VALUES (1, 'DBL', 'Double'), (2, 'SGL', 'Single')")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '201', 2)")
        SQLServer.ExecSQL("INSERT INTO PG_RoomType (PG_RoomTypeID, PG_RoomType, VM_RoomTypeID) VALUES (1, 'DBL', 1), (2, 'SGL', 2)")
        SQLServer.ExecSQL("INSERT INTO PG_ConfirmationCode (PG_ConfirmationCodeID, ConfCode) VALUES (1, 'CF1'), (2, 'CF2')")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description) VALUES (1, 'AAA', 'Auto club')")
        SQLServer.ExecSQL("INSERT INTO PG_PlanCode (PG_PlanCodeID, PlanCode, DiscountCodeID) VALUES (1, 'RACK', 1)")
        SQLServer.ExecSQL("INSERT INTO PG_Discount (PG_DiscountID, PG_SeasonID, RoomTypeID, PlanCodeID, WD_ConfirmCodeID, WE_ConfirmCodeID, WD_CXLCodeID, WE_CXLCodeID, Allocated) VALUES (1, 1, 1, 1, 1, 1, 0, 0, 1), (2, 1, 2, 1, 1, 1, 0, 0, 1)")
        Using frm As New frm_PG_SetIntAcc
            Answering(Sub() frm.Show())
            Dim grdAlloc As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRAlloc")
            grdAlloc(1, 4) = 2
            Run(grdAlloc, "OnAfterEdit", New C1.Win.C1FlexGrid.RowColEventArgs(1, 4))
            Assert.Empty(Answering(Sub() Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRRT").Select(2, 1)))
            Answering(Sub() frm.Close())
        End Using
        Assert.Equal("2|2", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT WD_ConfirmCodeID FROM PG_Discount ORDER BY PG_DiscountID").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))))
    End Sub

    ''' <summary>The daily recap of a day with a posting hands the report its currency symbol and revenue total.</summary>
    <Fact>
    Public Sub DailyRecapPassesTheCurrencySymbolAndRevenue()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, Active) VALUES (3, '300', 'Restaurant', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID) VALUES (3, 'Lunch', 25, '" & VM_Date.ToSql(Utility.AccountingTimeStamp()) & "', 1)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmAdmRepDailyRecap = OpenScreen(Of frmAdmRepDailyRecap)(frmModule, "Management.ReportsDailyRecap")
        Assert.Empty(Answering(Sub() Run(frm, "pbRefresh_Click", frm, EventArgs.Empty)))
        Dim names = Find(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(frm, "m_CrystalViewer").ParameterFieldInfo.Cast(Of CrystalDecisions.Shared.ParameterField)().Select(Function(f) f.ParameterFieldName)
        Assert.Contains("CurrSymb", names)
        Assert.Contains("Rev", names)
    End Sub

    ''' <summary>
    ''' The override rates screen, left for the minimum night stay before any room type exists (no
    ''' discount list loaded), closes and the next screen opens.
    ''' </summary>
    <Fact>
    Public Sub OverrideRatesCloseBeforeAnyRoomTypeExists()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetTWOverrideRate = OpenScreen(Of frmSetTWOverrideRate)(frmModule, "Management.TWOverrideRates")
        Dim errors As New List(Of Exception)
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(o, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, handler
        Try
            Assert.Empty(Answering(Sub() OpenScreen(Of frmSetRatMin)(frmModule, "Management.RateMinNightStay")))
        Finally
            RemoveHandler Application.ThreadException, handler
        End Try
        Assert.Empty(errors)
        Assert.True(frm.IsDisposed)
    End Sub

    ''' <summary>
    ''' Override rates of a day before the accounting date: the room type rate is refused with the warning,
    ''' then refused again without it, and so is a discount of that day.
    ''' </summary>
    <Fact>
    Public Sub OverrideRatesOfAPastDayStayRefusedAfterTheWarning()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0)")
        Dim frm As frmSetTWOverrideRate = OpenScreen(Of frmSetTWOverrideRate)(OpenModule(Of frmManagement)(), "Management.TWOverrideRates")
        Dim grdDay = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDay")
        grdDay(1, 0) = Utility.AccountingTimeStamp().Date.AddDays(-3)
        Run(frm, "grdDay_AfterEdit", grdDay, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))
        For Each t In {Tuple.Create("grdRoomTypeConfig", 8, "Please enter a future date."), Tuple.Create("grdRoomTypeConfig", 8, ""), Tuple.Create("grdDiscounts", 0, "")}
            Dim e As New C1.Win.C1FlexGrid.RowColEventArgs(1, t.Item2)
            Assert.Equal(t.Item3, String.Concat(Answering(Sub() Run(frm, t.Item1 & "_BeforeEdit", Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, t.Item1), e))))
            Assert.True(e.Cancel, t.Item1)
        Next
    End Sub

    ''' <summary>
    ''' The two-way rate level allocation dialog, with rate levels off (no OVERALL row): each room type
    ''' mapped to the channel is listed from the first grid row, and one ticked, then all, all are passed on.
    ''' </summary>
    <Fact>
    Public Sub RateLevelAllocationListsEveryRoomTypeAndSelectAllPassesThemOn()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, Active) VALUES (1, 'KING', 'King', 1, 1), (2, 'QQ', 'Two Queens', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '201', 2)")
        SQLServer.ExecSQL("INSERT INTO TW_RoomType (TW_RoomTypeID, TW_RoomType, RoomQualifier, VM_RoomTypeID) VALUES (11, 'K1', 'N', 1), (12, 'Q2', 'N', 2)")
        Using frm As New frmTWRateLevelAlloc
            frm.Show()
            Application.DoEvents()
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTWRT")
            Assert.Equal("1|2", String.Join("|", Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) Convert.ToString(grd(r, 2)))))
            grd(1, 1) = True
            Run(frm, "grdTWRT_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1))
            Find(Of CheckBox)(frm, "ChkAssignRoomRype").Checked = True
            Dim grdLevel = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRateLevel")
            grdLevel(1, 1) = True
            Run(frm, "grdRateLevel_AfterEdit", grdLevel, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1))
            Assert.Empty(Answering(Sub() Run(frm, "pbOK_Click", frm, EventArgs.Empty)))
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal(2, frm.dvRoomType.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Yield management: tiering switched on (confirmed), the occupancy tiers and a row of 7 days in advance
    ''' typed are kept on leaving; opened again, the tier shows and the rate levels of the first occupancy
    ''' column, picked in their dialog, are refused while one is unset and kept once each is open or closed,
    ''' and the column shows Complete when the screen is opened again.
    ''' </summary>
    <Fact>
    Public Sub YieldTiersAndTheirRateLevelsAreKept()
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetRatYie = OpenScreen(Of frmSetRatYie)(frmModule, "Management.RateYieldMgmt")
        Assert.Single(Answering(Sub() Find(Of CheckBox)(frm, "cbYieldMgt").Checked = True, Nothing, "Yes"))
        Dim grdOcc = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTierOcc")
        For iCol As Integer = 2 To 10
            grdOcc(1, iCol) = 10 * (iCol - 1)
        Next
        Run(frm, "grdTierOcc_AfterEdit", grdOcc, New C1.Win.C1FlexGrid.RowColEventArgs(1, 2))
        Dim grdDays = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTierDays")
        grdDays(1, 2) = 7
        grdDays(1, 3) = 1
        Run(frm, "grdTierDays_AfterEdit", grdDays, New C1.Win.C1FlexGrid.RowColEventArgs(1, 2))
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal("10|90", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT TierOccPercent1, TierOccPercent9 FROM YieldMgtTier").Rows(0).ItemArray.Select(Function(o) CDec(o).ToString("0"))))

        For Each bPick As Boolean In {True, False}
            frm = OpenScreen(Of frmSetRatYie)(frmModule, "Management.RateYieldMgmt")
            Dim grdLevels = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRateLevelOpenClose")
            Assert.Equal(7, CInt(grdLevels(1, 2)))
            If Not bPick Then
                Assert.Equal("Complete", CStr(grdLevels(1, 3)))
                Exit For
            End If
            ' A click on the first occupancy column of the 7 days row opens the rate levels dialog.
            Dim oCell As Drawing.Point = Enumerable.Range(0, grdLevels.Height).SelectMany(Function(y) Enumerable.Range(0, grdLevels.Width).Select(Function(x) New Drawing.Point(x, y))).
                First(Function(p) grdLevels.HitTest(p.X, p.Y).Row = 1 AndAlso grdLevels.HitTest(p.X, p.Y).Column = 3)
            Dim inDialog As New List(Of String)
            Dim seen As List(Of String) = Answering(Sub() Run(frm, "grdRateLevelOpenClose_MouseClick", grdLevels, New MouseEventArgs(MouseButtons.Left, 1, oCell.X, oCell.Y, 0)),
                                                   Sub(f)
                                                       Find(Of RadioButton)(f, "rbOpen1").Checked = True
                                                       inDialog.AddRange(Answering(Sub() Run(f, "pbSave_Click", f, EventArgs.Empty)))
                                                       For iLevel As Integer = 2 To 8
                                                           Find(Of RadioButton)(f, "rbClose" & iLevel).Checked = True
                                                       Next
                                                       inDialog.AddRange(Answering(Sub() Run(f, "pbSave_Click", f, EventArgs.Empty)))
                                                   End Sub)
            Assert.Equal({"frmRevSelectRateLevels"}, seen)
            Assert.Equal({"Every Rate Level must be configured before saving!"}, inDialog)
            Assert.Equal("1:True:False,2:False:True", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT RateLevelID, IsOpen, IsClose FROM YieldRateLevelOpenClose WHERE ColumnIndex = 1 AND RateLevelID <= 2 ORDER BY RateLevelID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(":", r.ItemArray))))
            Assert.Empty(Answering(Sub() frm.Close()))
        Next
    End Sub

    ''' <summary>
    ''' Override rates: a day typed with its description, then the double room's rate: 0 is refused (the rate
    ''' typed before comes back), 180 kept as the user's override of that day, and the discount code AAA ticked
    ''' takes its 10 % for that day, on leaving; opened again, the day is listed, the room type shows USER and
    ''' 180 and AAA is ticked with its 10 %.
    ''' </summary>
    <Fact>
    Public Sub OverrideRateOfADayIsCheckedAndKept()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description, DiscountType, DiscountPercentage, Active) VALUES (1, 'AAA', 'Auto club', 1, 10, 1)")
        Dim dDay As Date = Date.Today.AddDays(3)
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetTWOverrideRate = OpenScreen(Of frmSetTWOverrideRate)(frmModule, "Management.TWOverrideRates")
        Dim grdDay = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDay")
        grdDay(1, 0) = dDay
        grdDay(1, 1) = "Festival"
        Run(frm, "grdDay_AfterEdit", grdDay, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))
        Dim grdRT = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomTypeConfig")
        grdRT.Select(1, 8)
        For Each decRate As Decimal In {0D, 180D}
            grdRT(1, 8) = decRate
            Dim seen As List(Of String) = Answering(Sub() Run(frm, "grdRoomTypeConfig_AfterEdit", grdRT, New C1.Win.C1FlexGrid.RowColEventArgs(1, 8)), Nothing, "Cancel")
            Assert.Equal(If(decRate = 0D, {"Invalid Peak Override Rate!"}, New String() {}), seen)
        Next
        Dim grdDis = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDiscounts")
        grdDis(1, 0) = True
        Assert.Empty(Answering(Sub() Run(frm, "grdDiscounts_AfterEdit", grdDis, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))))
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal(10D, CDec(Scalar("SELECT DiscountPercentage FROM TWRateChange WHERE RoomTypeID = 1 AND DiscountCodeID = 1")))
        Assert.Equal("Festival|180|180|True", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT Description, RatePerOne_WD, RatePerOne_WE, UserOverride FROM TWRateChange WHERE RoomTypeID = 1 AND DiscountCodeID IS NULL").Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0"), CStr(o)))))

        frm = OpenScreen(Of frmSetTWOverrideRate)(frmModule, "Management.TWOverrideRates")
        grdDay = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDay")
        Assert.Equal(dDay & "|Festival", CStr(grdDay(1, 0)) & "|" & CStr(grdDay(1, 1)))
        Run(frm, "grdDay_AfterRowColChange", grdDay, New C1.Win.C1FlexGrid.RangeEventArgs(New C1.Win.C1FlexGrid.CellRange(), grdDay.GetCellRange(1, 0)))
        grdRT = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomTypeConfig")
        Assert.Equal("DBL|USER|180", CStr(grdRT(1, 2)) & "|" & CStr(grdRT(1, 4)) & "|" & CDec(grdRT(1, 8)).ToString("0"))
        grdDis = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDiscounts")
        Assert.Equal("True|10.00", CStr(grdDis(1, 0)) & "|" & CStr(grdDis(1, 5)))
    End Sub

    ''' <summary>
    ''' Packages: a package of the season picked, its code and account as on a new row and its description
    ''' typed, is refused without its number of nights; with two nights and its price it is kept on leaving.
    ''' </summary>
    <Fact>
    Public Sub PackageNeedsItsNightsAndIsKept()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, Active) VALUES (101, 'RM', 'Room', 1, 2, 1, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'ALL', 'All year', '" & Date.Today.AddYears(-1).ToString("yyyy-MM-dd") & "', '" & Date.Today.AddYears(1).ToString("yyyy-MM-dd") & "')")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetRatPac = OpenScreen(Of frmSetRatPac)(frmModule, "Management.RatePackage")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdPackage")
        ' Mono's grid fails on its own new row: the row is added to the season's packages and typed into.
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.AllowUserToAddRows = False
        Dim dt As DataTable = CType(Field(frm, "mdsPackage"), DataSet).Tables(0)
        Dim dr As DataRow = dt.NewRow()
        dr("SeasonID") = 1 : dr("PackageCode") = "GOLF" : dr("AcctCodeID") = 101
        dt.Rows.Add(dr)
        Application.DoEvents()
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(0).Cells(dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "Description").Index)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = "Golf weekend"
        dgv.NotifyCurrentCellDirty(True)
        dgv.EndEdit()
        grd.Row = 0
        Assert.Equal({"# of nights is required."}, Answering(Sub() grd.UpdateData()))
        dr("NumNights") = 2 : dr("Price") = 299
        Assert.Empty(Answering(Sub() grd.UpdateData()))
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal("1|GOLF|Golf weekend|101|2|299", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT SeasonID, PackageCode, Description, AcctCodeID, NumNights, Price FROM Package").Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0"), CStr(o)))))
    End Sub

    ''' <summary>
    ''' Activities: a new activity given an end time of 10:00 AM and no start time is saved with the
    ''' end time picked.
    ''' </summary>
    <Fact>
    Public Sub ActivityWithoutAStartTimeKeepsItsEndTime()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, Active) VALUES (101, 'ACT', 'Activities', 1, 2, 1, 1, 1)")
        Dim frm As frmSetActv = OpenScreen(Of frmSetActv)(OpenModule(Of frmManagement)(), "Management.Activities")
        Run(frm, "btnAddNew_Click", frm, EventArgs.Empty)
        Dim dStart As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(1)
        For Each t In {Tuple.Create("txtActvCode", "KAYAK"), Tuple.Create("txtDescription", "Kayak tour"), Tuple.Create("txtItemCharge", "20"), Tuple.Create("txtTotalItems", "10"),
                       Tuple.Create("txtStartDate", dStart.ToShortDateString()), Tuple.Create("txtEndDate", dStart.AddDays(30).ToShortDateString())}
            Find(Of TextBox)(frm, t.Item1).Text = t.Item2
        Next
        For Each t In {Tuple.Create("cboAccountingCode", 101), Tuple.Create("cboFrequency", 1), Tuple.Create("cboChargeType", 1)}
            Find(Of ComboBox)(frm, t.Item1).SelectedValue = t.Item2
        Next
        Find(Of CheckBox)(frm, "chkMonday").Checked = True
        Find(Of ComboBox)(frm, "cboEndTime").Text = "10:00 AM"
        Assert.Empty(Answering(Sub() Run(frm, "pbSave_Click", frm, EventArgs.Empty)))
        Assert.Equal("10:00 AM", Scalar("SELECT ISNULL(EndTime, '') FROM Activity WHERE ActivityCode = 'KAYAK'"))
    End Sub

    ''' <summary>
    ''' Tourist taxes: switched on with a default of 2.5, the room account and a rate range R1 (0 to 100, 5 %),
    ''' all kept on leaving; opened again, a default tax "abc" is refused on leaving (the screen shows its
    ''' message and stays open) and the 2.5 stays.
    ''' </summary>
    <Fact>
    Public Sub TouristTaxIsKeptAndANonNumericDefaultRefused()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, Active) VALUES (101, 'TT', 'Tourist tax', 1, 2, 1, 1, 1)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetProTax_Tourist = OpenScreen(Of frmSetProTax_Tourist)(frmModule, "Management.PropertyTouristTaxes")
        Find(Of CheckBox)(frm, "chkActive_General").Checked = True
        Find(Of TextBox)(frm, "txtDefaultTaxAmt").Text = "2.5"
        Find(Of ComboBox)(frm, "cboAcctCodes").SelectedValue = 101
        ' Mono's grid fails on its own new row: the range is added to the grid's list as a typed row is.
        Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRateRanges").Controls.OfType(Of DataGridView)().Single().AllowUserToAddRows = False
        CType(Field(frm, "_listRateRanges"), System.ComponentModel.BindingList(Of [Shared].Contracts.RateRange)).Add(New [Shared].Contracts.RateRange With {.Code = "R1", .From = 0, .Thru = 100, .Percent = 5})
        Find(Of CheckBox)(frm, "chkActive_Rate").Checked = True
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal("True|2.5|101|True", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT Active, DefaultTax, AcctCodeID, RateActive FROM TouristTaxGeneralInfo").Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0.0#"), CStr(o)))))
        Assert.Equal("R1|0|100|5", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT Code, [From], Thru, [Percent] FROM TouristTaxRateRange").Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0.##"), CStr(o)))))

        frm = OpenScreen(Of frmSetProTax_Tourist)(frmModule, "Management.PropertyTouristTaxes")
        Find(Of TextBox)(frm, "txtDefaultTaxAmt").Text = "abc"
        Assert.Equal({"Invalid Default Tax Amount!"}, Answering(Sub() frm.Close()))
        Assert.True(frm.Visible)
        Assert.Equal(2.5D, CDec(Scalar("SELECT DefaultTax FROM TouristTaxGeneralInfo")))
    End Sub

    ''' <summary>
    ''' Minimum night stay with rate levels on: the menu opens the rate level availability in its place, which
    ''' lists the night statuses after its own blank (open) entry without a message (the shipped statuses held an
    ''' open row 0 too, and the screen's status map refused the key twice).
    ''' </summary>
    <Fact>
    Public Sub MinimumNightStayWithRateLevelsOpensTheirAvailability()
        SQLServer.ExecSQL("UPDATE SystemParam SET RateLevelEnabled = 1")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim seen As List(Of String) = Answering(Sub() OpenScreen(Of frmFroRLAva)(frmModule, "Management.RateMinNightStay"))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Dim frm As frmFroRLAva = frmModule.MdiChildren.OfType(Of frmFroRLAva)().Single()
        Assert.False(Find(Of Control)(frm, "pbOK").Visible)
        Assert.Equal(",SOFT CLOSE,CLOSE,HARD CLOSE,MLOS,CTA", String.Join(",", CType(Field(frm, "marrStatus"), ArrayList).Cast(Of Object)().Select(Function(o) CStr(o.Description))))
    End Sub

    ''' <summary>
    ''' A fixed rate discount code ticked on an override day takes the rates its season keeps for the room type
    ''' (the discount rates screen's, weekday or weekend as the night is), and keeps them for that day.
    ''' </summary>
    <Fact>
    Public Sub FixedRateDiscountTakesItsSeasonsRatesOnAnOverrideDay()
        Dim dDay As Date = Date.Today.AddDays(3)
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'ALL', 'All year', '" & dDay.AddDays(-30).ToString("yyyy-MM-dd") & "', '" & dDay.AddDays(30).ToString("yyyy-MM-dd") & "')")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description, DiscountType, Active) VALUES (2, 'CORP', 'Corporate', 0, 1)")
        SQLServer.ExecSQL("INSERT INTO VM_YieldSeasonDisc (SeasonID, RoomTypeID, DiscountCodeID, RatePerOne_WD, RatePerTwo_WD, RatePerOne_WE, RatePerTwo_WE) VALUES (1, 1, 2, 95, 105, 125, 135)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetTWOverrideRate = OpenScreen(Of frmSetTWOverrideRate)(frmModule, "Management.TWOverrideRates")
        Dim grdDay = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDay")
        grdDay(1, 0) = dDay
        grdDay(1, 1) = "Congress"
        Run(frm, "grdDay_AfterEdit", grdDay, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))
        Dim grdRT = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomTypeConfig")
        grdRT.Select(1, 8)
        grdRT(1, 8) = 180D
        Run(frm, "grdRoomTypeConfig_AfterEdit", grdRT, New C1.Win.C1FlexGrid.RowColEventArgs(1, 8))
        Dim grdDis = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDiscounts")
        grdDis(1, 0) = True
        Assert.Empty(Answering(Sub() Run(frm, "grdDiscounts_AfterEdit", grdDis, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))))
        Dim sRates As String = If(Business.Cashiering.IsWeekEnd(dDay), "125|135", "95|105")
        Assert.Equal(sRates, CDec(grdDis(1, 7)).ToString("0") & "|" & CDec(grdDis(1, 8)).ToString("0"))
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal(sRates, String.Join("|", SQLServer.ExecSQLReturnDT("SELECT RatePerOne_WD, RatePerTwo_WD FROM TWRateChange WHERE DiscountCodeID = 2").Rows(0).ItemArray.Select(Function(o) CDec(o).ToString("0"))))
    End Sub

    ''' <summary>
    ''' Discount rates of a season by room type: for the double, AAA ticked takes its 10 % and a minimum stay of
    ''' 2, and a rate typed for it is refused (it is no fixed rate code); for the king, picked next, CORP ticked
    ''' takes a rate of 150 on leaving. Both are kept.
    ''' </summary>
    <Fact>
    Public Sub DiscountRatesOfASeasonAreCheckedAndKept()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, OverbookCount) VALUES (1, 'DBL', 'Double', 1, 0), (2, 'KNG', 'King', 1, 0)")
        SQLServer.ExecSQL("INSERT INTO Season (SeasonID, Season, Description, StartDate, EndDate) VALUES (1, 'ALL', 'All year', '" & Date.Today.AddYears(-1).ToString("yyyy-MM-dd") & "', '" & Date.Today.AddYears(1).ToString("yyyy-MM-dd") & "')")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description, DiscountType, DiscountPercentage, Active) VALUES (1, 'AAA', 'Auto club', 1, 10, 1), (2, 'CORP', 'Corporate', 0, NULL, 1)")
        Dim frmModule As frmManagement = OpenModule(Of frmManagement)()
        Dim frm As frmSetPCRate = OpenScreen(Of frmSetPCRate)(frmModule, "Management.RateDiscounts")
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdDiscounts")
        Dim Edit As Func(Of Integer, Integer, Object, List(Of String)) = Function(iRow, iCol, oValue)
                                                                            grd(iRow, iCol) = oValue
                                                                            Return Answering(Sub() Run(frm, "grdDiscounts_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(iRow, iCol)))
                                                                        End Function
        Assert.Empty(Edit(1, 1, True))
        Assert.Equal("10.00", CStr(grd(1, 5)))
        Assert.Equal({"Can only enter Override Rates for Discount of Exception/Fixed type!"}, Edit(1, 7, "150"))
        Assert.Empty(Edit(1, 19, "2"))
        Dim grdTypes = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomTypeConfig")
        Run(frm, "grdRoomTypeConfig_AfterRowColChange", grdTypes, New C1.Win.C1FlexGrid.RangeEventArgs(grdTypes.GetCellRange(1, 1), grdTypes.GetCellRange(Enumerable.Range(1, grdTypes.Rows.Count - 1).First(Function(r) CInt(grdTypes(r, 0)) = 2), 1)))
        Assert.Empty(Edit(2, 1, True))
        Assert.Empty(Edit(2, 7, "150"))
        Assert.Empty(Answering(Sub() frm.Close()))
        Assert.Equal("1:1:10::2,2:2::150:0", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT RoomTypeID, DiscountCodeID, DiscountPercentage, RatePerOne_WD, MinNightStay FROM VM_YieldSeasonDisc WHERE SeasonID = 1 ORDER BY RoomTypeID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(":", r.ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0"), CStr(o & "")))))))
    End Sub
#End Region

#Region "Rules"
    ''' <summary>
    ''' Rights: an employee given the sales and marketing area with its source function only is
    ''' refused management at the main window and the travel agents inside sales and marketing, and
    ''' gets sales and marketing and its sources.
    ''' </summary>
    <Fact>
    Public Sub RightsOpenOnlyTheAreasAndFunctionsGiven()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, Password, FirstName, LastName, StatusActive, Supervisor, LanguagePrefID) VALUES (7, 'CLERK', '', 'Sam', 'Clerk', 1, 0, 1)")
        SQLServer.ExecSQL("INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES (7, 5, 42)")
        SignIn(7)
        Assert.Equal({"Access Denied"}, Answering(Sub() Run(mMain, "pbBtn6_Click", mMain, EventArgs.Empty)))
        Assert.Empty(Application.OpenForms.OfType(Of frmManagement)())
        Dim inModule As New List(Of String)
        Dim seen As List(Of String) = Answering(Sub() Run(mMain, "pbBtn5_Click", mMain, EventArgs.Empty),
                                               Sub(f)
                                                   inModule.AddRange(Answering(Sub() Run(f, "pbTravel_Click", f, EventArgs.Empty)))
                                                   inModule.AddRange(Answering(Sub() Run(f, "pbSource_Click", f, EventArgs.Empty)))
                                                   inModule.AddRange(CType(f, Form).MdiChildren.Select(Function(c) c.GetType().Name))
                                                   f.Close()
                                               End Sub)
        Assert.True(seen.SequenceEqual({"frmSalesMarket"}), String.Join(vbLf, seen))
        Assert.Equal({"Access Denied", "frmBackground", "frmSAMSource"}, inModule)
    End Sub

    ''' <summary>
    ''' The rate limits of the property (SystemParam) that the rate screens check a typed rate
    ''' against: above the highest, below the lowest, changed from the rate before by more than the
    ''' step allowed, and a limit of 0 not checked.
    ''' </summary>
    <Theory>
    <InlineData(150, 0, 200, 50, 30, Management.enRateValidResult.enValid)>
    <InlineData(250, 0, 200, 50, 30, Management.enRateValidResult.enGreaterThanLimit)>
    <InlineData(40, 0, 200, 50, 30, Management.enRateValidResult.enLessThanLimit)>
    <InlineData(150, 100, 200, 50, 30, Management.enRateValidResult.enChangeGreaterLimit)>
    <InlineData(125, 100, 200, 50, 30, Management.enRateValidResult.enValid)>
    <InlineData(900, 100, 0, 0, 0, Management.enRateValidResult.enValid)>
    Public Sub RateLimitsRefuseRatesOutsideThemOrChangedTooMuch(ByVal decRate As Decimal, ByVal decPrev As Decimal, ByVal decMax As Decimal, ByVal decMin As Decimal, ByVal decDelta As Decimal, ByVal eResult As Management.enRateValidResult)
        SQLServer.ExecSQL("UPDATE SystemParam SET FixedDiscountMax = " & decMax & ", FixedDiscountMin = " & decMin & ", FixedDiscountDelta = " & decDelta)
        Management.ResetRateLimitParms()
        Assert.Equal(eResult, Management.ValidateRateLimits(decRate, decPrev))
    End Sub

    ''' <summary>
    ''' A ticket's balance: a voided burger leaves it, and a payment charged to a room leaves the
    ''' room's folio the charge; voiding that payment voids the folio's charge with it and the
    ''' balance is owed again.
    ''' </summary>
    <Fact>
    Public Sub TicketBalanceLeavesOutVoidsAndTheFolioSideOfARoomCharge()
        SeedPos()
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID) VALUES (55, 10)")
        Dim frm As frmPOS_Home = OpenPos()
        Dim iTicket As Integer = NewTicketWithBurgers(frm, 2)
        Dim items = CType(Field(frm, "items"), List(Of [Shared].Contracts.Models.POS.POS_Item))
        items(0).Selected = True
        Run(frm, "btnVoid_Click", frm, EventArgs.Empty)
        Assert.Equal("12.50", Find(Of TextBox)(frm, "txtTicketBalance").Text)
        ' The room charge as the close ticket screen posts it: the payment on the ticket, the charge on the folio.
        Dim oService As New [Shared].Services.POS.POS_Service(Nothing)
        Dim payment As New [Shared].Contracts.Models.POS.POS_Item With {.TicketID = iTicket, .AcctCodeID = 203, .Description = "RC-Room Charge", .Reference = "#" & iTicket, .PostingAmount = -12.5D, .HouseAcctID = 1, .IsDirty = True}
        oService.SaveItems(New List(Of [Shared].Contracts.Models.POS.POS_Item) From {payment})
        oService.SaveItems(New List(Of [Shared].Contracts.Models.POS.POS_Item) From {New [Shared].Contracts.Models.POS.POS_Item With {.TicketID = iTicket, .AcctCodeID = 203, .Description = "RC-Room Charge", .Reference = "#" & iTicket, .PostingAmount = 12.5D, .ResSubFolioID = 55, .BillFromTransLogID = payment.CashTransLogID, .IsDirty = True}})
        Assert.Equal(0D, oService.GetTicketBalance(iTicket))
        Assert.Equal(12.5D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE ResSubFolioID = 55 AND ISNULL(Void, 0) = 0")))
        Run(frm, "LoadTicketItems")
        items = CType(Field(frm, "items"), List(Of [Shared].Contracts.Models.POS.POS_Item))
        items.Single(Function(i) i.CashTransLogID = payment.CashTransLogID).Selected = True
        Run(frm, "btnVoid_Click", frm, EventArgs.Empty)
        Assert.Equal(12.5D, oService.GetTicketBalance(iTicket))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM CashieringTransLog WHERE ResSubFolioID = 55 AND ISNULL(Void, 0) = 0")))
    End Sub
#End Region

End Class
