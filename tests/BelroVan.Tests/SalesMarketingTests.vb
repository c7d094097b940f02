Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The sales and marketing window's screens, opened from its menu pictures on a new database after
''' the program's own start-up steps (its container, database and the sign-in of ADMIN), as a user
''' works them: values typed into the screens' controls, their buttons and handlers run, and what
''' they save or list read back.
''' </summary>
<Collection("Database")>
Public Class SalesMarketingTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly mFolder As String
    Private ReadOnly mMain As frmMain

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvsales" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", Flags).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        mMain = New frmMain
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewMain", Flags).SetValue(Nothing, mMain)
        Run(mMain, "SignIn", 1)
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
    Private Shared Function Run(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethods(Flags).First(Function(m) m.Name = sMethod AndAlso m.GetParameters().Length = args.Length).Invoke(o, args)
    End Function

    ''' <summary>A click on a control of a form: its handler, with the control as sender.</summary>
    Private Shared Sub Click(ByVal frm As Form, ByVal sHandler As String)
        Run(frm, sHandler, frm, EventArgs.Empty)
    End Sub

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

    ''' <summary>The sales and marketing window, opened as the main window opens it (LastOption -1: its first screen).</summary>
    Private Shared Function OpenModule() As frmSalesMarket
        Dim frm As New frmSalesMarket
        Find(Of Label)(frm, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        Find(Of Label)(frm, "lblCS").Text = "Client"
        CObj(frm).LastOption = -1
        frm.Show()
        frm.Activate()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>The screen a menu picture of the window opens (its click handler).</summary>
    Private Shared Function OpenScreen(Of T As Form)(ByVal frmModule As Form, ByVal sHandler As String) As T
        Click(frmModule, sHandler)
        Application.DoEvents()
        Return frmModule.MdiChildren.OfType(Of T)().Last()
    End Function

    Private Shared ReadOnly mAnswering As New List(Of Object)

    ''' <summary>
    ''' Runs an action while a timer answers the dialogs it opens: the nth message box with the nth
    ''' button named in sButtons (the last one for the rest; else its first), another dialog with oOther
    ''' (else it is closed). Returns the texts of the message boxes and the names of the other dialogs, in order.
    ''' </summary>
    Private Shared Function Answering(ByVal oAction As Action, Optional ByVal oOther As Action(Of Form) = Nothing, Optional ByVal sButtons As String = "OK") As List(Of String)
        Dim seen As New List(Of String)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim busy As New HashSet(Of Form)
        Dim shown As New HashSet(Of Form)
        Dim answers As New Queue(Of String)(sButtons.Split(","c))
        Dim token As New Object
        mAnswering.Add(token)
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 If mAnswering.Last() IsNot token Then Return
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not before.Contains(x) AndAlso Not busy.Contains(x)).ToList()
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
                                         f.BeginInvoke(Sub()
                                                           Try
                                                               If oOther IsNot Nothing Then oOther(f) Else f.Close()
                                                           Catch ex As Exception
                                                               seen.Add(ex.ToString())
                                                           Finally
                                                               busy.Remove(f)
                                                               before.Add(f)
                                                               If f.Visible Then f.Close()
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

    ''' <summary>Clicks a control of a form later, from the window's message loop (the click may open a dialog that waits).</summary>
    Private Shared Sub ClickLater(ByVal frm As Form, ByVal sHandler As String)
        frm.BeginInvoke(New Action(Sub() Click(frm, sHandler)))
    End Sub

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

    ''' <summary>Each menu value of the window: its picture's click handler and the screen it shows (none for help and close).</summary>
    Private Shared ReadOnly Entries As String() = {
        "ReportsMarketing:pbStatusMarketing_Click:frmSAMRepMarArr", "Source:pbSource_Click:frmSAMSource",
        "SourceListing:pbSourceLising_Click:frmSAMSouLis", "TravelAgent:pbTravel_Click:frmSAMTraAgt",
        "TravelAgentListing:pbTravelListing_Click:frmSAMTraLis", "CityLedger:pbCity_Click:frmSAMCitLed",
        "CityLedgerListing:pbCityLedgerListing_Click:frmSAMCitLis", "GuestProfiler:pbGuest_Click:frmSAMGuestP",
        "MarketingGuest:pbMarketGuest_Click:frmSAMMarGue", "MarketingSource:pbMarketSource_Click:frmSAMMarSou",
        "MarketingTravel:pbMarketTravel_Click:frmSAMMarTra", "MarketingCity:pbMarketCity_Click:frmSAMMarCit", "Import:pbImports_Click:frmSAMImport",
        "Export:pbExport_Click:frmSAMExport", "ReportsHotelStatus:pbStatusHotel_Click:frmSAMRepSta",
        "ReportsForecastGroups:pbForecastGroups_Click:frmSAMRepFor", "ReportsForecastSource:pbForecastSource_Click:frmSAMRepForOthers",
        "ReportsForecastTravel:pbForecastTravel_Click:frmSAMRepForOthers", "ReportsForecastCity:pbForecastCity_Click:frmSAMRepForOthers",
        "ReportsForecastMarket:pbForecastMarket_Click:frmSAMRepForOthers", "ReportsForecastReferal:pbForecastReferal_Click:frmSAMRepForOthers",
        "ReportsForecastReason:pbForecastReason_Click:frmSAMRepForOthers", "ReportsForecastGuest:pbForecastGuest_Click:frmSAMRepForOthers",
        "ReportsForecastFCO:btnSupRepFCO_Click:frmAdmForOcc", "ReportsForecastMarketMix:pbMarketMixForecast_Click:frmAdmForMix",
        "ReportsForecastReservationOrigination:pbResOrigFor_Click:frmSAMRepForOrigResType",
        "ReportsForecastYieldMgt:pbYieldMgmtForecast_Click:frmAdmForYie",
        "ReportsForecastDiscountCode:pbForcastDiscountCodes_Click:frmSAMRepForOthers", "ReportsHistoryGroups:pbHistoryGroups_Click:frmSAMRepHist",
        "ReportsHistorySource:pbHistorySource_Click:frmSAMRepHistOth", "ReportsHistoryTravel:pbHistoryTravel_Click:frmSAMRepHistOth",
        "ReportsHistoryCity:pbHistoryCity_Click:frmSAMRepHistOth", "ReportsHistoryMarket:pbHistoryMarket_Click:frmSAMRepHistOth",
        "ReportsHistoryReferal:pbHistoryReferal_Click:frmSAMRepHistOth", "ReportsHistoryReason:pbHistoryReason_Click:frmSAMRepHistOth",
        "ReportsHistoryRoomType:pbRoomTypePop_Click:frmAdmRepRmPop", "ReportsHistoryYieldMgt:pbYieldMGT_Click:frmAdmRepYie",
        "ReportsHistoryDiscount:pbDiscountCode_Click:frmSAMRepHistOth",
        "ReportsHistoryReservationOrigination:pbResOrigHis_Click:frmSAMRepForOrigResType", "Setup:pbSetup_Click:frmSAMSetup",
        "Info:pbInfo_Click:frmInfo", "ReportsDemographicForecast:pbDemographicFor_Click:frmSAMRepForOthers",
        "ReportsDemographicHistory:PictureBox1_Click:frmSAMRepHisDemographic", "SourceOfBusiness:pbSOB_Click:frmRepSourceOfBusiness",
        "Help:pbHelp_Click:", "Close:pbClose_Click:"}

    ''' <summary>Two of each: sources, travel agents, companies, guests; a stay of last month and a reservation to come.</summary>
    Private Shared Sub Seed()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        Dim D = Function(x As Date) "'" & x.ToString("yyyy-MM-dd") & "'"
        SQLServer.ExecSQL("INSERT INTO SalesSourceCode (SourceCodeID, SourceCode, CompanyName, City) VALUES (1, 'ACME', 'Acme Corp', 'Austin'), (2, 'GLOBEX', 'Globex', 'Dallas')")
        SQLServer.ExecSQL("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Addr1, City, AreaCode, Telephone, Commission) VALUES (1, '11111111', 'Sunny Trips', '3 Pine St', 'Austin', '512', '5550111', 10), (2, '22222222', 'Blue Sky Travel', '4 Lake Rd', 'Dallas', '214', '5550122', 8)")
        SQLServer.ExecSQL("INSERT INTO CityLedger (CLID, CLAcct, Company, Addr1, City, AreaCode, Telephone, PaymentTerms, StatusActive) VALUES (1, 'C100', 'Initech', '5 Elm St', 'Austin', '512', '5550199', 30, 1), (2, 'C200', 'Umbrella', '7 Oak St', 'Dallas', '214', '5550100', 30, 1)")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, Addr1, City, State, Zip, Email, SourceCodeID) VALUES (1, 'Smith', 'John', '1 Elm', 'Austin', 'TX', '78701', 'john@example.com', 1), (2, 'Jones', 'Mary', '2 Oak', 'Dallas', 'TX', '75201', 'mary@example.com', 2)")
        SQLServer.ExecSQL("INSERT INTO SalesMarketSegment (MarketSegID, MarketSegment, Description) VALUES (1, 'CORP', 'Corporate'), (2, 'LEIS', 'Leisure')")
        SQLServer.ExecSQL("INSERT INTO SalesReferralCode (ReferralCodeID, ReferralCode, Description) VALUES (1, 'WEB', 'Web'), (2, 'TV', 'Television')")
        SQLServer.ExecSQL("INSERT INTO SalesReasonForStay (ReasonCodeID, ReasonCode, Description) VALUES (1, 'BUS', 'Business'), (2, 'VAC', 'Vacation')")
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, Description, DiscountPercentage) VALUES (1, 'AAA', 'Auto club', 10), (2, 'GOV', 'Government', 15)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description) VALUES (1, 'KING', 'King'), (2, 'QQ', 'Two queens')")
        Dim dPast As Date = New Date(dToday.Year, dToday.Month, 1).AddMonths(-1).AddDays(4)
        Dim dFuture As Date = dToday.AddDays(2)
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomTypeID, SourceCodeID, TravelAgentID, MarketSegmentID, ReferralMethodID, ReasonForStayID, DiscountCodeDayID, ResStatusID, ArrivalDate, DepartureDate, DateMade) VALUES " &
                          "(10, 1, 1, 1, 1, 1, 1, 1, 1, 2, " & D(dPast) & ", " & D(dPast.AddDays(2)) & ", " & D(dPast.AddDays(-10)) & "), " &
                          "(11, 2, 2, 2, 2, 2, 2, 2, 2, 3, " & D(dFuture) & ", " & D(dFuture.AddDays(2)) & ", " & D(dToday) & ")")
        SQLServer.ExecSQL("INSERT INTO ResRateTier (ResID, TierDate, RoomRate) VALUES (10, " & D(dPast) & ", 100), (10, " & D(dPast.AddDays(1)) & ", 120), (11, " & D(dFuture) & ", 90), (11, " & D(dFuture.AddDays(1)) & ", 95)")
    End Sub
#End Region

#Region "Marketing"
    ''' <summary>A combo box of a screen set to the entry that shows sText, as a user picks it.</summary>
    Private Shared Sub Pick(ByVal frm As Form, ByVal sCombo As String, ByVal sText As String)
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, sCombo)
        cbo.SelectedIndex = Enumerable.Range(0, cbo.Items.Count).First(Function(i) cbo.GetItemText(cbo.Items(i)) = sText)
    End Sub

    ''' <summary>Text typed into a box of a screen: the text, then its key's KeyUp (the screens flag a filter on it).</summary>
    Private Shared Sub Type(ByVal frm As Form, ByVal sBox As String, ByVal sText As String)
        Dim txt As Control = Find(Of Control)(frm, sBox)
        txt.Text = sText
        Run(frm, sBox & "_KeyUp", txt, New KeyEventArgs(Keys.A))
    End Sub

    ''' <summary>The rows the list screen open in the window was handed, in the column given.</summary>
    Private Shared Function Listed(ByVal frmModule As Form, ByVal sColumn As String) As String
        Dim frm As Form = frmModule.ActiveMdiChild
        Return frm.GetType().Name & ":" & String.Join(",", CType(Field(frm, "m_dt"), DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r(sColumn)))
    End Function

    ''' <summary>
    ''' Marketing by guest: with no filter the screen warns that all guests are read; the guests of
    ''' one source are listed.
    ''' </summary>
    <Fact>
    Public Sub MarketingGuestListsTheGuestsOfASource()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMMarGue = OpenScreen(Of frmSAMMarGue)(frmModule, "pbMarketing_Click")
        Assert.Equal({"No filters have been selected, and there are  2 guests.This query may take awhile. Do you wish to continue?"}, Answering(Sub() Click(frm, "pbProcess_Click"), sButtons:="No"))
        Pick(frm, "cboSource1", "GLOBEX")
        Assert.Empty(Answering(Sub() Click(frm, "pbProcess_Click")))
        Assert.Equal("frmSAMMarGueLis:Jones", Listed(frmModule, "LastName"))
    End Sub

    ''' <summary>Marketing by source: the source picked is listed; a state no source is in is answered that none matches.</summary>
    <Fact>
    Public Sub MarketingSourceListsOneSourceAndSaysWhenNoneMatches()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMMarSou = OpenScreen(Of frmSAMMarSou)(frmModule, "pbMarketSource_Click")
        Pick(frm, "cboSource1", "ACME")
        Assert.Empty(Answering(Sub() Click(frm, "pbProcess_Click")))
        Assert.Equal("frmSAMMarSouLis:ACME", Listed(frmModule, "SourceCode"))
        frm = OpenScreen(Of frmSAMMarSou)(frmModule, "pbMarketSource_Click")
        Type(frm, "txtState", "ZZ")
        Assert.Equal({"No sources match your search criteria."}, Answering(Sub() Click(frm, "pbProcess_Click")))
    End Sub

    ''' <summary>Marketing by travel agent: the agent of the IATA number picked, of the two, is listed.</summary>
    <Fact>
    Public Sub MarketingTravelListsOneAgent()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMMarTra = OpenScreen(Of frmSAMMarTra)(frmModule, "pbMarketTravel_Click")
        Pick(frm, "cboIATA1", "22222222")
        Dim seen = Answering(Sub() Click(frm, "pbProcess_Click"))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("frmSAMMarTraLis:22222222", Listed(frmModule, "IATA"))
    End Sub

    ''' <summary>Marketing by city ledger account: the account picked, of the two, is listed.</summary>
    <Fact>
    Public Sub MarketingCityListsOneAccount()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMMarCit = OpenScreen(Of frmSAMMarCit)(frmModule, "pbMarketCity_Click")
        Pick(frm, "cboAccount1", "C200")
        Run(frm, "cboAccount1_SelectionChangeCommitted", frm, EventArgs.Empty)
        Dim seen = Answering(Sub() Click(frm, "pbProcess_Click"))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("frmSAMMarCitLis:C200", Listed(frmModule, "CLAcct"))
    End Sub

    ''' <summary>Marketing by city ledger account: a zip typed and then deleted filters nothing, so both accounts are listed.</summary>
    <Fact>
    Public Sub MarketingCityIgnoresAZipTypedThenDeleted()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMMarCit = OpenScreen(Of frmSAMMarCit)(frmModule, "pbMarketCity_Click")
        Type(frm, "txtZipCode1", "78701")
        Type(frm, "txtZipCode1", "")
        Dim seen = Answering(Sub() Click(frm, "pbProcess_Click"))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("frmSAMMarCitLis:C100,C200", Listed(frmModule, "CLAcct"))
    End Sub

    ''' <summary>
    ''' A marketing list exported: the share folder left as the file name is refused; a file named
    ''' in it (its name in lower case, on a file system that tells case apart) gets both sources.
    ''' </summary>
    <Fact>
    Public Sub MarketingListIsExportedToTheFileNamed()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMMarSou = OpenScreen(Of frmSAMMarSou)(frmModule, "pbMarketSource_Click")
        Answering(Sub() Click(frm, "pbProcess_Click"))
        Dim frmList As frmSAMMarSouLis = CType(frmModule.ActiveMdiChild, frmSAMMarSouLis)
        Dim sFile As String = Path.Combine(mFolder, "sources.csv")
        Dim seen As List(Of String) = Answering(Sub() Click(frmList, "pbExport_Click"),
                                               Sub(f)
                                                   Dim refused As List(Of String) = Answering(Sub() Click(f, "pbOK_Click"))
                                                   Assert.Equal({"Please enter a valid filename."}, refused)
                                                   Find(Of TextBox)(f, "txtExportPath").Text = sFile
                                                   Click(f, "pbOK_Click")
                                               End Sub, "No")
        Assert.Equal(2, seen.Count)
        Assert.Equal("frmExportOps", seen(0))
        Assert.EndsWith("Would you like to merge the company names and remove duplicates?", seen(1))
        Dim lines() As String = File.ReadAllLines(sFile)
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("""ACME"",", lines(1))
        Assert.StartsWith("""GLOBEX"",", lines(2))
    End Sub
#End Region

#Region "Listings, reports and set-up"
    ''' <summary>
    ''' Guest profiles: the members' list offers only the guest with an incentive number, of the
    ''' two; picked there, she is shown in the open guest profile.
    ''' </summary>
    <Fact>
    Public Sub MembersListShowsAMemberInTheGuestProfile()
        Seed()
        SQLServer.ExecSQL("UPDATE GuestHistory SET GuestIncentiveCode = 'M100' WHERE GuestHistoryID = 2")
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMGuestP = OpenScreen(Of frmSAMGuestP)(frmModule, "pbGuest_Click")
        Dim iOffered As Integer
        Dim seen = Answering(Sub() Click(frmModule, "pbIncentiveList_Click"),
                             Sub(f)
                                 iOffered = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdGuest").RowCount
                                 Click(f, "pbOK_Click")
                             End Sub)
        Assert.True(seen.SequenceEqual({"frmLU_Guest"}), String.Join(vbLf, seen))
        Assert.Equal(1, iOffered)
        Assert.Equal("Mary Jones", Find(Of TextBox)(frm, "txtGuestFName").Text & " " & Find(Of TextBox)(frm, "txtGuestLName").Text)
        Assert.Equal("M100", Find(Of TextBox)(frm, "txtIncentive").Text)
    End Sub

    ''' <summary>
    ''' Travel agents: an agent with a reservation is not deleted; the other one, once its
    ''' reservation is gone, is deleted after the question is answered yes.
    ''' </summary>
    <Fact>
    Public Sub TravelAgentWithAReservationIsNotDeleted()
        Seed()
        SQLServer.ExecSQL("DELETE FROM Reservation WHERE TravelAgentID = 1")
        Dim frm As frmSAMTraAgt = OpenScreen(Of frmSAMTraAgt)(OpenModule(), "pbTravel_Click")
        Find(Of ComboBox)(frm, "cboIATA").SelectedValue = 2
        Assert.Equal("Blue Sky Travel", Find(Of TextBox)(frm, "txtAgency").Text)
        Dim seen = Answering(Sub() Click(frm, "pbNew_Delete_Click"), sButtons:="Yes")
        Assert.Equal(2, seen.Count)
        Assert.StartsWith("Can not delete souce code. This Agent has reservations", seen(1))
        Find(Of ComboBox)(frm, "cboIATA").SelectedValue = 1
        seen = Answering(Sub() Click(frm, "pbNew_Delete_Click"), sButtons:="Yes")
        Assert.Equal({"Delete Travel Agent 11111111?"}, seen)
        Assert.Equal("22222222", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT IATA FROM TravelAgent").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ''' <summary>City ledger accounts: a company name changed and saved is the one change logged (not the phone left as it was), under the employee signed in.</summary>
    <Fact>
    Public Sub CityLedgerChangeIsLoggedUnderTheSignedInEmployee()
        Seed()
        Dim frm As frmSAMCitLed = OpenScreen(Of frmSAMCitLed)(OpenModule(), "pbCity_Click")
        Find(Of ComboBox)(frm, "cboAccount").SelectedValue = 2
        Find(Of TextBox)(frm, "txtCompany").Text = "Umbrella Corp"
        Dim seen = Answering(Sub() Click(frm, "pbSave_Click"))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("Company|Umbrella|Umbrella Corp|" & VM_EmpLogIn.EmployeeID, String.Join(";", SQLServer.ExecSQLReturnDT("SELECT FieldName, OldValue, NewValue, ModifiedByID FROM CLModDetail").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray))))
    End Sub

    ''' <summary>Sources: a code already in use is refused as the code box is left; a new source under its own code is kept beside the two.</summary>
    <Fact>
    Public Sub SourceUnderACodeInUseIsRefused()
        Seed()
        Dim frm As frmSAMSource = OpenScreen(Of frmSAMSource)(OpenModule(), "pbSource_Click")
        frm.GetType().GetField("m_bFormHasFocus", Flags).SetValue(frm, True)
        Click(frm, "pbNew_Delete_Click")
        Dim txtSource As TextBox = Find(Of TextBox)(frm, "txtSource")
        txtSource.Text = "acme"
        Dim seen = Answering(Sub() Run(frm, "txtSource_Leave", txtSource, EventArgs.Empty))
        Assert.True(seen.SequenceEqual({"ACME is already in use."}), String.Join(vbLf, seen))
        Assert.Equal("", txtSource.Text)
        txtSource.Text = "initech"
        Assert.Empty(Answering(Sub() Run(frm, "txtSource_Leave", txtSource, EventArgs.Empty)))
        Find(Of TextBox)(frm, "txtCompany").Text = "Initech"
        Find(Of RadioButton)(frm, "rdoOverrideNo").Checked = True
        Find(Of ComboBox)(frm, "cboRatPrivate").Text = "No"
        Find(Of ComboBox)(frm, "cboTax").SelectedValue = 0
        seen = Answering(Sub() Click(frm, "pbSave_Click"))
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("ACME,GLOBEX,INITECH", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT SourceCode FROM SalesSourceCode ORDER BY SourceCode").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ''' <summary>The source listing opens from its picture in the sources' menu, clicked as the user clicks it.</summary>
    <Fact>
    Public Sub SourceListingOpensFromItsPicture()
        Dim frmModule As frmSalesMarket = OpenModule()
        ClickAsUser(frmModule, "pbSourceListing")
        Assert.True(frmModule.ActiveMdiChild IsNot Nothing AndAlso TypeOf frmModule.ActiveMdiChild Is frmSAMSouLis AndAlso frmModule.ActiveMdiChild.Visible)
    End Sub

    ''' <summary>
    ''' The source listing lists both sources; a double click on the second shows it in the source
    ''' screen behind the listing.
    ''' </summary>
    <Fact>
    Public Sub SourceListingShowsTheChosenSourceInTheSourceScreen()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frmSource As frmSAMSource = OpenScreen(Of frmSAMSource)(frmModule, "pbSource_Click")
        Dim frm As frmSAMSouLis = OpenScreen(Of frmSAMSouLis)(frmModule, "pbSourceLising_Click")
        Click(frm, "pbRefresh_Click")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSources")
        Assert.Equal(2, grd.RowCount)
        grd.Row = Enumerable.Range(0, grd.RowCount).Single(Function(i) CStr(grd.Columns("SourceCode").CellValue(i)) = "GLOBEX")
        Run(frm, "grdSources_DoubleClick", grd, EventArgs.Empty)
        Assert.Equal(2, CInt(Find(Of ComboBox)(frmSource, "cboSource").SelectedValue))
        Assert.Equal("Globex", Find(Of TextBox)(frmSource, "txtCompany").Text)
    End Sub

    ''' <summary>A double click on the source listing of a hotel with no sources yet leaves it as it is.</summary>
    <Fact>
    Public Sub SourceListingWithNoSourcesIgnoresADoubleClick()
        Dim frm As frmSAMSouLis = OpenScreen(Of frmSAMSouLis)(OpenModule(), "pbSourceLising_Click")
        Click(frm, "pbRefresh_Click")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSources")
        Assert.Equal(0, grd.RowCount)
        Assert.Empty(Answering(Sub() Run(frm, "grdSources_DoubleClick", grd, EventArgs.Empty)))
        Assert.True(frm.Visible)
    End Sub

    ''' <summary>
    ''' The forecast by travel agent of the next two weeks: the agent of the reservation to come
    ''' with its two nights and their rates; the other agent, whose guest stayed last month, not.
    ''' </summary>
    <Fact>
    Public Sub ForecastByTravelAgentListsTheNightsToCome()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Click(frmModule, "pbReports_Click")
        Dim frm As frmSAMRepForOthers = OpenScreen(Of frmSAMRepForOthers)(frmModule, "pbForecastTravel_Click")
        Assert.Empty(Answering(Sub() Click(frm, "pbRefresh_Click")))
        Dim dt As DataTable = CType(Field(frm, "m_dtStats"), DataTable)
        Assert.Equal("22222222|2|185", String.Join(";", dt.Rows.Cast(Of DataRow)().GroupBy(Function(r) CStr(r("AcctID"))).Select(Function(g) g.Key & "|" & g.Sum(Function(r) CInt(r("Rooms"))) & "|" & g.Sum(Function(r) CDec(r("Revenue"))).ToString("0.##"))))
    End Sub

    ''' <summary>
    ''' The group forecast: a range of one day is refused; over the month each of the two groups is
    ''' listed with its rooms allocated, picked up by its reservation and still to pick up.
    ''' </summary>
    <Fact>
    Public Sub GroupForecastRefusesOneDayAndListsBothGroups()
        Seed()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        Dim D = Function(x As Date) "'" & x.ToString("yyyy-MM-dd") & "'"
        SQLServer.ExecSQL("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, ArrivalDate, DepartureDate, ResStatusID) VALUES (1, 'Smith Wedding', " & D(dToday.AddDays(2)) & ", " & D(dToday.AddDays(4)) & ", 3), (2, 'Acme Meeting', " & D(dToday.AddDays(6)) & ", " & D(dToday.AddDays(7)) & ", 3)")
        SQLServer.ExecSQL("INSERT INTO GroupAllocationDetail (GroupID, RoomTypeID, DateReserved, NumberRoomsAllocated, RoomRate) VALUES (1, 2, " & D(dToday.AddDays(2)) & ", 5, 99), (1, 2, " & D(dToday.AddDays(3)) & ", 5, 99), (2, 1, " & D(dToday.AddDays(6)) & ", 3, 80)")
        SQLServer.ExecSQL("UPDATE Reservation SET GroupID = 1 WHERE ResID = 11")
        Dim frm As frmSAMRepFor = OpenScreen(Of frmSAMRepFor)(OpenModule(), "pbForecastGroups_Click")
        Find(Of TextBox)(frm, "txtResArrival1").Text = dToday.ToShortDateString()
        Find(Of TextBox)(frm, "txtResArrival2").Text = dToday.ToShortDateString()
        Assert.Equal({"Invalid Date Range."}, Answering(Sub() Click(frm, "pbRefresh_Click")))
        Find(Of TextBox)(frm, "txtResArrival2").Text = dToday.AddDays(20).ToShortDateString()
        Assert.Empty(Answering(Sub() Click(frm, "pbRefresh_Click")))
        Dim dt As DataTable = CType(Field(frm, "m_dtStats"), DataTable)
        Assert.Equal("Acme Meeting|KING|1|3|0|3|0;Smith Wedding|QQ|2|10|2|8|185", String.Join(";", dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r("GroupName"), r("RoomType"), r("Nights"), r("Allocated"), r("PickedUp"), r("Remaining"), CDec(r("Revenue")).ToString("0.##")))))
    End Sub

    ''' <summary>The group forecast: a start typed that is not a date, left and then refreshed, is answered with the date format message.</summary>
    <Fact>
    Public Sub GroupForecastRefusesAStartThatIsNotADate()
        Dim frm As frmSAMRepFor = OpenScreen(Of frmSAMRepFor)(OpenModule(), "pbForecastGroups_Click")
        Dim txt As TextBox = Find(Of TextBox)(frm, "txtResArrival1")
        txt.Text = "13/45"
        Assert.Equal({"Invalid Date format."}, Answering(Sub()
                                                               Run(frm, "txtResArrival1_Validated", txt, EventArgs.Empty)
                                                               Click(frm, "pbRefresh_Click")
                                                           End Sub))
    End Sub

    ''' <summary>
    ''' The set-up: a new market segment typed into its list; closing is refused while a default is
    ''' blank, then the screen closes with its defaults picked and keeps the segment and the defaults.
    ''' </summary>
    <Fact>
    Public Sub SetupRefusesABlankDefaultAndKeepsTheSegmentsAndDefaults()
        Seed()
        Dim frmModule As frmSalesMarket = OpenModule()
        Dim frm As frmSAMSetup = OpenScreen(Of frmSAMSetup)(frmModule, "pbSetup_Click")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdMarketSegments")
        Dim dt As DataTable = CType(grd.DataSource, DataTable)
        Dim dr As DataRow = dt.NewRow()
        dr("MarketSegment") = "GOV"
        dr("Description") = "Government"
        dt.Rows.Add(dr)
        Assert.Equal({"Deafult must not be blank"}, Answering(Sub() frm.Close()))
        Assert.True(frm.Visible)
        Pick(frm, "cboMarket", "CORP")
        Pick(frm, "cboReason", "VAC")
        Pick(frm, "cboReferral", "WEB")
        Dim seen = Answering(Sub() frm.Close())
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.Equal("Government", Scalar("SELECT Description FROM SalesMarketSegment WHERE MarketSegment = 'GOV'"))
        Assert.Equal("1|2|1", String.Join("|", SQLServer.ExecSQLReturnDT("SELECT MarketDefault, ReasonDefault, ReferralDefault FROM SystemParam").Rows(0).ItemArray))
    End Sub
#End Region

    ''' <summary>
    ''' Every entry of the window, run from the program's start: the main window, ADMIN signed in
    ''' with his empty password, the sales and marketing button, then each menu picture in turn;
    ''' the screen each one shows and the messages it gives are kept, and the window is closed back
    ''' to the main window.
    ''' </summary>
    <Fact>
    Public Sub EveryEntryOpensItsScreenFromTheStart()
        Seed()
        SQLServer.Dispose()
        Dim modMain As Type = GetType(frmMain).Assembly.GetType("BelroVan.modMain")
        Dim seen As New List(Of String)
        Dim iStep As Integer = 0, iEntry As Integer = 0, iQuiet As Integer = 0
        Dim dStepStart As Date = Date.Now
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                Dim frmMainWindow As frmMain = Application.OpenForms.OfType(Of frmMain)().FirstOrDefault(Function(f) f.Visible)
                Dim dlg As AutoLogOff = Application.OpenForms.OfType(Of AutoLogOff)().FirstOrDefault(Function(f) f.Visible)
                Dim msg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().GetField("msgbox_text", Flags) IsNot Nothing)
                Dim frmModule As frmSalesMarket = TryCast(modMain.GetField("NewParent", Flags).GetValue(Nothing), frmSalesMarket)
                Dim iWas As Integer = iStep
                Select Case iStep
                    Case 0
                        If frmMainWindow IsNot Nothing Then ClickLater(frmMainWindow, "pbLogin_Click") : iStep = 1
                    Case 1
                        If dlg IsNot Nothing Then
                            Find(Of TextBox)(dlg, "txtUserName").Text = "ADMIN"
                            Find(Of TextBox)(dlg, "txtPassword").Text = ""
                            ClickLater(dlg, "cmdOK_Click") : iStep = 2
                        End If
                    Case 2
                        If dlg Is Nothing AndAlso VM_EmpLogIn.EmployeeID > 0 Then ClickLater(frmMainWindow, "pbBtn5_Click") : iStep = 3
                    Case 3
                        ' The window shows its first screen, the sources, when it is first painted.
                        If frmModule IsNot Nothing AndAlso frmModule.Visible AndAlso TypeOf frmModule.ActiveMdiChild Is frmSAMSource Then
                            seen.Add("module " & frmModule.ActiveMdiChild.GetType().Name)
                            iStep = 4
                        End If
                    Case 4 ' the next entry's picture
                        Dim sHandler As String = Entries(iEntry).Split(":"c)(1)
                        ' The set-up, left open with blank defaults, is given them before the window is closed.
                        Dim frmSetup As frmSAMSetup = frmModule.MdiChildren.OfType(Of frmSAMSetup)().FirstOrDefault()
                        If sHandler = "pbClose_Click" AndAlso frmSetup IsNot Nothing Then
                            Pick(frmSetup, "cboMarket", "CORP")
                            Pick(frmSetup, "cboReason", "VAC")
                            Pick(frmSetup, "cboReferral", "WEB")
                        End If
                        seen.Add(Entries(iEntry).Split(":"c)(0) & ":")
                        ClickLater(frmModule, sHandler)
                        iQuiet = 0 : iStep = 5
                    Case 5 ' its messages answered; once quiet, the screen it shows
                        If msg IsNot Nothing Then
                            seen(seen.Count - 1) &= " [" & CStr(msg.GetType().GetField("msgbox_text", Flags).GetValue(msg)) & "]"
                            AllButtons(msg).First().PerformClick()
                            iQuiet = 0
                        ElseIf Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible AndAlso f.Modal AndAlso f IsNot frmModule AndAlso Not TypeOf f Is frmMain) Then
                            Dim f As Form = Application.OpenForms.Cast(Of Form)().Last(Function(x) x.Visible AndAlso x.Modal AndAlso x IsNot frmModule AndAlso Not TypeOf x Is frmMain)
                            seen(seen.Count - 1) &= " (" & f.GetType().Name & If(TypeOf f Is frmErrorLog, ": " & frmErrorLog.mException.ToString(), "") & ")"
                            f.Close()
                        Else
                            iQuiet += 1
                            If iQuiet >= 3 Then
                                If frmModule Is Nothing OrElse Not frmModule.Visible Then
                                    seen(seen.Count - 1) &= " back at the main window"
                                    iStep = 6
                                Else
                                    seen(seen.Count - 1) &= " " & If(frmModule.ActiveMdiChild Is Nothing, "-", frmModule.ActiveMdiChild.GetType().Name)
                                    iEntry += 1
                                    iStep = 4
                                End If
                            End If
                        End If
                    Case 6
                        tmr.Stop()
                        ClickLater(frmMainWindow, "pbExit_Click")
                End Select
                If iStep <> iWas Then dStepStart = Date.Now
                If Date.Now > dStepStart.AddSeconds(60) Then
                    seen.Add("stuck at step " & iStep)
                    tmr.Stop()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                        f.Close()
                    Next
                End If
            End Sub
        tmr.Start()
        VM_EmpLogIn.EmployeeID = 0
        modMain.GetMethod("Main", Flags).Invoke(Nothing, Nothing)
        Dim lExpected As New List(Of String) From {"module frmSAMSource"}
        For Each sEntry As String In Entries
            Dim a() As String = sEntry.Split(":"c)
            Select Case a(0)
                ' The set-up, open before it, is not closed while its defaults are blank.
                Case "SourceOfBusiness" : lExpected.Add(a(0) & ": [Deafult must not be blank] " & a(2))
                ' No help file is installed; the screen stays.
                Case "Help" : lExpected.Add(a(0) & ": [Help file not found: " & Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Help", "VMSM.chm") & "] frmRepSourceOfBusiness")
                Case "Close" : lExpected.Add(a(0) & ": back at the main window")
                Case Else : lExpected.Add(a(0) & ": " & a(2))
            End Select
        Next
        Assert.Equal(lExpected, seen)
    End Sub
End Class
