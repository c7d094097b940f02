Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' A new hotel set up on the program's own screens from its start on a new database, then a stay
''' run on it from the reservation to the night audit, as the user does.
''' </summary>
<Collection("Database")>
Public Class HotelSetupStayTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly mFolder As String
    Private ReadOnly mMain As frmMain

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvhotel" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", Flags).Invoke(Nothing, Nothing)
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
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

    Private Shared Function Rows(ByVal sSQL As String) As String
        Return String.Join(";", SQLServer.ExecSQLReturnDT(sSQL, "Rows").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0.##"), CStr(o & ""))))))
    End Function


    ''' <summary>Opens an entry of a tab of the front office window, as its menu does.</summary>
    Private Shared Function OpenEntry(ByVal fo As frmFrontOffice, ByVal sTab As String, ByVal sEntry As String) As Form
        Press(fo, sTab)
        Run(fo, "ScreenSettings", [Enum].Parse(GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain+FrontOffice"), sEntry))
        Return fo.ActiveMdiChild
    End Function

    ''' <summary>A new reservation's guest, stay, room type, market segment, referral method, reason for stay and method of payment typed into the reservation screen.</summary>
    Private Shared Sub TypeReservation(ByVal res As frmFroRes, ByVal sLast As String, ByVal sFirst As String, ByVal dArrival As Date, ByVal iNights As Integer)
        Find(Of TextBox)(res, "txtLName").Text = sLast
        Find(Of TextBox)(res, "txtFName").Text = sFirst
        Find(Of TextBox)(res, "txtArrival").Text = dArrival.ToShortDateString()
        Find(Of TextBox)(res, "txtDeparture").Text = dArrival.AddDays(iNights).ToShortDateString()
        Pick(Find(Of ComboBox)(res, "cboRoomType"), "KING")
        Pick(Find(Of ComboBox)(res, "cboMarket"), "LEIS")
        Pick(Find(Of ComboBox)(res, "cboReferral"), "WEB")
        Pick(Find(Of ComboBox)(res, "cboReason"), "VAC")
        Pick(Find(Of ComboBox)(res, "cboPmtMethod"), "Cash")
    End Sub

    ''' <summary>The reservation shown is given room sRoom and checked in (the check-in dialog's OK).</summary>
    Private Shared Function CheckIn(ByVal fo As frmFrontOffice, ByVal res As frmFroRes, ByVal sRoom As String) As List(Of String)
        Return Answering(Sub()
                             Pick(Find(Of ComboBox)(res, "cboRoomCheckedIn"), sRoom)
                             Press(fo, "btnResCheckIn_Click")
                         End Sub, Sub(f) CType(Field(f, "cmdOK"), Button).PerformClick())
    End Function

    ''' <summary>The cashiering screen with the folios of the guest in room sRoom (typed, Enter), its folio A's postings opened.</summary>
    Private Shared Function FolioOf(ByVal fo As frmFrontOffice, ByVal sRoom As String) As Form
        Dim cas As Form = OpenEntry(fo, "ResCas_Click", "Cashiering")
        Dim sub1 As Control = cas.Controls.Find("SubFolio1", True).First()
        CType(Field(sub1, "txtKey"), TextBox).Text = sRoom
        Run(sub1, "Key_KeyDown", sub1, New KeyEventArgs(Keys.Enter))
        Run(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
        Return fo.ActiveMdiChild
    End Function

    ''' <summary>Posts an amount with an account code on the folio screen, as its new-posting inputs take it (the change dialog's OK).</summary>
    Private Shared Function Post(ByVal det As Form, ByVal sAcctCode As String, ByVal decAmount As Decimal) As List(Of String)
        Return Answering(Sub()
                             Press(det, "btnCancel_Click")
                             Pick(Find(Of ComboBox)(det, "cboAcctCode"), sAcctCode)
                             Find(Of Control)(det, "txtAmount").Focus()
                             Pump()
                             Find(Of Control)(det, "txtAmount").Text = decAmount.ToString("0.00")
                             Press(det, "btnSave_Click")
                         End Sub, Sub(f) CType(Field(f, "btnOK"), Button).PerformClick())
    End Function

    Private Shared Function Printed(ByVal sReport As String) As Integer
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "printer", "default")
        Return If(Directory.Exists(sDir), Directory.GetFiles(sDir, "*-" & sReport & ".txt").Length, 0)
    End Function

    <Fact>
    Public Sub NewHotelIsSetUpOnItsScreensAndAStayRunsToTheNightAudit()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        ' Management: the guest ledger's Daily Detail report categories, the accounting codes (room revenue taxed as revenue, its
        ' tax, cash) and the tax's rate.
        Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
        Assert.Empty(AddDailyDetailCategory(mgmt, "REV", "Revenue"))
        Assert.Empty(AddDailyDetailCategory(mgmt, "PAY", "Payments"))
        Assert.Equal("REV|G|Revenue;PAY|G|Payments", Rows("SELECT CategoryCode, CategoryType, CategoryHeading FROM ReportCategory ORDER BY ReportCatID"))

        Assert.Empty(AddAccountingCode(mgmt, "RM", "Room", True, "Revenue", "Room", "REVENUE", "Revenue"))
        Assert.Empty(AddAccountingCode(mgmt, "TX", "Room tax", True, "Revenue", "Tax", "NO", "Revenue"))
        Assert.Empty(AddAccountingCode(mgmt, "CA", "Cash", False, "Payment", "Cash", "NO", "Payments"))
        Assert.Empty(SetRevenueTax(mgmt, "TX", "10"))
        Assert.Equal("RM|1|1|1|1;TX|1|2|0|1;CA|2|12|0|2", Rows("SELECT AcctCode, AcctTypeID, AcctPostingTypeID, TaxableTypeID, DetailDailyCategory FROM AccountingCode ORDER BY AcctCodeID"))
        Assert.Equal("1|2|10", Rows("SELECT RevAcctCodeID, AcctCodeID, TaxPercent FROM RevTax"))

        ' Room types: a type code of seven letters is refused, KING and QQ kept with their room revenue code.
        Assert.Equal({"RM TYPE is restricted to 6 characters."}, AddRoomType(mgmt, "KINGBED", "King bed", "RM"))
        Assert.Empty(AddRoomType(mgmt, "KING", "King bed", "RM"))
        Assert.Empty(AddRoomType(mgmt, "QQ", "Two queens", "RM"))
        Assert.Equal("KING|King bed|True|0|RM|True;QQ|Two queens|True|0|RM|True", Rows("SELECT T.RoomType, T.Description, T.IncludeInOcc, T.OverbookCount, C.AcctCode, T.Active FROM RoomTypeConfig T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID ORDER BY T.RoomTypeID"))
        ' Rooms 101 and 102 of KING, 201 of QQ.
        Assert.Empty(AddRooms(mgmt, "KING", "101", "102"))
        Assert.Empty(AddRooms(mgmt, "QQ", "201"))
        Assert.Equal("101|KING;102|KING;201|QQ", Rows("SELECT R.RoomNumber, T.RoomType FROM Room R JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID ORDER BY R.RoomNumber"))
        ' A season around today and its nightly rates (for one and two persons) of each room type.
        Assert.Empty(AddSeason(mgmt, dToday.AddDays(-10), dToday.AddDays(60), "All year"))
        Assert.Equal(dToday.AddDays(-10) & "|" & dToday.AddDays(60) & "|All year", Rows("SELECT StartDate, EndDate, Description FROM Season"))
        Assert.Equal({"Rates saved."}, SetRoomRates(mgmt, "All year", "KING", "100", "120"))
        Assert.Equal({"Rates saved."}, SetRoomRates(mgmt, "All year", "QQ", "90", "110"))
        Assert.Equal("KING|0|100|120;QQ|0|90|110", Rows("SELECT T.RoomType, R.TierLevel, R.RatePerOne, R.RatePerTwo FROM SeasonRate R JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID ORDER BY T.RoomType"))

        ' Sales and marketing: two market segments, a referral method and a reason for stay, each list required on a reservation.
        Dim sam As frmSalesMarket = OpenModule(Of frmSalesMarket)()
        Assert.Empty(AddSalesCodes(sam, {"LEIS", "Leisure", "CORP", "Corporate"}, {"WEB", "Web site"}, {"VAC", "Vacation"}))
        Assert.Equal("LEIS|Leisure|True;CORP|Corporate|True", Rows("SELECT MarketSegment, Description, SegmentActive FROM SalesMarketSegment ORDER BY MarketSegID"))
        Assert.Equal("WEB|Web site", Rows("SELECT ReferralCode, Description FROM SalesReferralCode"))
        Assert.Equal("VAC|Vacation", Rows("SELECT ReasonCode, Description FROM SalesReasonForStay"))
        sam.Close()
        mgmt = OpenModule(Of frmManagement)()

        ' An employee of the front office with his password and the front office's and accounting's rights, who then signs in.
        Assert.Equal({"frmIsSupervisor"}, AddEmployee(mgmt, "JDOE", "abc1234", "Jane", "Doe", "Front Office", "cbFrontOffice", "cbFO_Cashiering", "cbAccounting", "cbAcct_NA"))
        Assert.Equal("JDOE|Jane|Doe|1", Rows("SELECT EmpLogIn, FirstName, LastName, DeptID FROM SecEmployee WHERE EmployeeID > 1"))
        mgmt.Close()
        Dim iEmployee As Integer
        Using frmLogIn As New AutoLogOff
            frmLogIn.Show()
            Find(Of TextBox)(frmLogIn, "txtUserName").Text = "JDOE"
            Find(Of TextBox)(frmLogIn, "txtPassword").Text = "abc1234"
            Run(frmLogIn, "cmdOK_Click", Nothing, EventArgs.Empty)
            iEmployee = frmLogIn.EmpID
        End Using
        Assert.Equal(CInt(SQLServer.ExecSQLReturnDT("SELECT EmployeeID FROM SecEmployee WHERE EmpLogIn = 'JDOE'").Rows(0)(0)), iEmployee)
        Run(mMain, "SignIn", iEmployee)
        Assert.True(VM_EmpLogIn.AccessFRONTOFFICE_RES)

        ' The front office: a reservation for each of two guests (a departure before the arrival refused when the field is left).
        Dim fo As frmFrontOffice = OpenModule(Of frmFrontOffice)()
        Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        Assert.Empty(Answering(Sub() TypeReservation(res, "Lee", "Ann", dToday, 1)))
        Dim seen As List(Of String) = Answering(Sub()
                                                    Dim txtDeparture As TextBox = Find(Of TextBox)(res, "txtDeparture")
                                                    txtDeparture.Focus()
                                                    txtDeparture.Text = dToday.AddDays(-1).ToShortDateString()
                                                    Find(Of TextBox)(res, "txtGuestID").Focus()
                                                    Pump()
                                                End Sub)
        Assert.Equal({"Departure Date must be greater than the Arrival Date."}, seen)
        Find(Of TextBox)(res, "txtDeparture").Text = dToday.AddDays(1).ToShortDateString()
        Assert.Empty(Answering(Sub() res.pbSave_Click(res, EventArgs.Empty)))

        ' Lee is checked in to 101 (her registration card prints); her folio takes a charge and a cash payment and is printed.
        Dim iCards As Integer = Printed("FroRegCard")
        Assert.Equal({"frmFroResCheckIn"}, CheckIn(fo, res, "101"))
        Assert.Equal(iCards + 1, Printed("FroRegCard"))
        Dim det As Form = FolioOf(fo, "101")
        Assert.Empty(Post(det, "RM", 45.5D))
        Assert.Equal({"frmFroChange"}, Post(det, "CA", 20D))
        Assert.Equal("RM|45.5;TX|4.55;CA|-20", Rows("SELECT C.AcctCode, T.PostingAmount FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID ORDER BY T.CashTransLogID"))
        Dim iFolios As Integer = Printed("FroCashieringFolio")
        Assert.Equal({"frmFroEmailFolio"}, Answering(Sub() Press(fo, "btnCasDetPreview_Click"), Sub(f) Press(f, "pbOK_Click")))
        Assert.Equal(iFolios + 1, Printed("FroCashieringFolio"))

        ' Check-out is refused while the folio owes 30.05, and done once it is paid: a day early, so
        ' the early check-out's reason screen opens and the reservation is marked as one.
        seen = Answering(Sub() Press(fo, "btnCasDetCheckOut_Click"), sButtons:="Yes")
        Assert.True(seen.Count = 2 AndAlso seen(0).StartsWith("Reservation is not due out until ") AndAlso seen(1).Trim() = "Folio Balance must be 0 before Checking Out", String.Join(vbLf, seen))
        Assert.Equal(1, CInt(SQLServer.ExecSQLReturnDT("SELECT ResStatusID FROM Reservation").Rows(0)(0)))
        det = FolioOf(fo, "101")
        Assert.Equal({"frmFroChange"}, Post(det, "CA", 30.05D))
        seen = Answering(Sub() Press(fo, "btnCasDetCheckOut_Click"), sButtons:="Yes")
        Assert.True(seen.Count = 2 AndAlso seen(0).StartsWith("Reservation is not due out until ") AndAlso seen(1) = "frmFroCasDetECO", String.Join(vbLf, seen))
        Assert.True(CBool(SQLServer.ExecSQLReturnDT("SELECT EarlyCheckOut FROM Reservation WHERE ResStatusID = 2").Rows(0)(0)))

        ' Kim's reservation, checked in to 102: in the house for the night audit.
        Press(fo, "btnRes_Click")
        Dim res2 As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        Assert.Empty(Answering(Sub() TypeReservation(res2, "Kim", "Bo", dToday, 2)))
        Assert.Empty(Answering(Sub() res2.pbSave_Click(res2, EventArgs.Empty)))
        Assert.Equal({"frmFroResCheckIn"}, CheckIn(fo, res2, "102"))
        Assert.Equal("Lee|2|101|120;Kim|1|102|120", Rows("SELECT G.LastName, R.ResStatusID, M.RoomNumber, (SELECT SUM(T.RoomRate) / COUNT(*) FROM ResRateTier T WHERE T.ResID = R.ResID) FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID JOIN Room M ON M.RoomID = R.RoomID ORDER BY R.ResID"))
        fo.Close()

        ' The night audit: the screens its check asks for, then One Button posts Kim's night (120 and its 10% tax) and the accounting date moves on.
        Dim acc As frmAccounting = OpenModule(Of frmAccounting)()
        For Each sScreen As String In {"btnPreAud_Click", "btnOpeCsh_Click", "btnOpeTra_Click", "btnOneBut_Click"}
            Press(acc, "btnNigAud_B_Click")
            Assert.Empty(Answering(Sub() Press(acc.MdiChildren.OfType(Of frmAccNig_Home)().Last(Function(f) Not f.IsDisposed), sScreen)))
        Next
        Dim oneBut As frmAccNig_OneBut = acc.MdiChildren.OfType(Of frmAccNig_OneBut)().Last(Function(f) Not f.IsDisposed)
        Dim sDone As String = ""
        seen = Answering(Sub() Press(oneBut, "btnProcess_Click"),
                         Sub(f)
                             sDone = String.Join(" ", AllControls(f).Where(Function(c) c.Text <> "").Select(Function(c) c.Text))
                             Press(f, "pbOK_Click")
                         End Sub)
        Assert.Equal({"frmVM_Msg"}, seen)
        Assert.Contains("Successfully Completed the One Button Audit!", sDone)
        Assert.Equal("Kim|RM|120;Kim|TX|12", Rows("SELECT G.LastName, C.AcctCode, T.PostingAmount FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID " &
                                                  "JOIN ReservationSubFolio F ON F.ResSubFolioID = T.ResSubFolioID JOIN Reservation R ON R.ResID = F.ResID JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                                                  "WHERE G.LastName = 'Kim' ORDER BY T.CashTransLogID"))
        Assert.Equal(dToday.AddDays(1), Utility.AccountingTimeStamp().Date)
    End Sub

    ''' <summary>
    ''' Plan codes made on the discount set-up (AAA 10 % off, CORP Excp/Fixed with its rate of 80 on the
    ''' rate discounts screen) are offered by the reservation screen, which prices a night at the
    ''' room's 100 with each as the code is picked and the reservation saved: 90, then 80; the market
    ''' segment, referral method and reason for stay picked are kept.
    ''' </summary>
    <Fact>
    Public Sub PlanCodesMadeOnTheirScreensArePricedByTheReservation()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
        Dim seen As New List(Of String)
        seen.AddRange(AddDailyDetailCategory(mgmt, "REV", "Revenue"))
        seen.AddRange(AddAccountingCode(mgmt, "RM", "Room", True, "Revenue", "Room", "NO", "Revenue"))
        seen.AddRange(AddAccountingCode(mgmt, "RD", "Room discount", False, "Revenue", "Room", "NO", "Revenue"))
        seen.AddRange(AddRoomType(mgmt, "KING", "King", "RM"))
        seen.AddRange(AddRooms(mgmt, "KING", "101"))
        seen.AddRange(AddSeason(mgmt, dToday.AddDays(-10), dToday.AddDays(60), "All year"))
        seen.AddRange(SetRoomRates(mgmt, "All year", "KING", "100", "100"))
        seen.AddRange(AddDiscountCode(mgmt, "AAA", "Triple A", "%", "10", "", "YES", "YES", "0", "RD", "NO"))
        seen.AddRange(AddDiscountCode(mgmt, "CORP", "Corporate", "E", "", "", "YES", "YES", "0", "RD", "NO"))
        Assert.Equal("AAA|1|10|True|True;CORP|0||True|True", Rows("SELECT DiscountCode, DiscountType, DiscountPercentage, AllowWeekDay, AllowWeekEnd FROM DiscountCode ORDER BY DiscountCodeID"))
        ' Rate discounts: CORP's row (its id in column 2) ticked for the season and KING, 80 in each of its rates.
        Dim pc As frmSetPCRate = OpenScreen(Of frmSetPCRate)(mgmt, "Management.RateDiscounts")
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pc, "grdDiscounts")
        Dim iRow As Integer = Enumerable.Range(1, grd.Rows.Count - 1).First(Function(x) CInt(grd(x, 2)) = 2)
        seen.AddRange(Answering(Sub()
                                    For Each c As Integer In {1}.Concat(Enumerable.Range(7, 12))
                                        grd(iRow, c) = If(c = 1, CObj(True), "80")
                                        Run(pc, "grdDiscounts_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(iRow, c))
                                    Next
                                    pc.Close()
                                End Sub))
        Dim sam As frmSalesMarket = OpenModule(Of frmSalesMarket)()
        seen.AddRange(AddSalesCodes(sam, {"LEIS", "Leisure"}, {"WEB", "Web site"}, {"VAC", "Vacation"}))
        sam.Close()
        mgmt.Close()
        Assert.Equal({"Rates saved."}, seen)

        Dim dArrival As Date = dToday.AddDays(2)
        While Cashiering.IsWeekEnd(dArrival)
            dArrival = dArrival.AddDays(1)
        End While
        Dim fo As frmFrontOffice = OpenModule(Of frmFrontOffice)()
        Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        For Each sList As String In {"cboDCodeWk", "cboDCodeWknd"}
            Dim cbo As ComboBox = Find(Of ComboBox)(res, sList)
            Assert.Equal({"", "AAA", "CORP"}, cbo.Items.Cast(Of Object)().Select(Function(o) cbo.GetItemText(o)))
        Next
        Assert.Empty(Answering(Sub() TypeReservation(res, "Lee", "Ann", dArrival, 1)))
        For Each t In {Tuple.Create("AAA", "90.00"), Tuple.Create("CORP", "80.00")}
            Assert.Empty(Answering(Sub()
                                       Pick(Find(Of ComboBox)(res, "cboDCodeWk"), t.Item1)
                                       Run(res, "cboDCodeWk_Validated", Find(Of ComboBox)(res, "cboDCodeWk"), EventArgs.Empty)
                                   End Sub))
            Assert.EndsWith(t.Item2, Find(Of TextBox)(res, "txtActual").Text)
            Assert.Empty(Answering(Sub() res.pbSave_Click(res, EventArgs.Empty)))
            Assert.EndsWith(t.Item2, Find(Of TextBox)(res, "txtActual").Text)
        Next
        Assert.Equal("100|80|2", Rows("SELECT RoomRate, OverrideRate, DiscountCodeID FROM ResRateTier"))
        Assert.Equal("1|1|1", Rows("SELECT MarketSegmentID, ReferralMethodID, ReasonForStayID FROM Reservation"))
    End Sub

    ''' <summary>
    ''' Both discount codes ticked on the rate discounts screen for the season and room type are
    ''' saved when it closes, not only the last.
    ''' </summary>
    <Fact>
    Public Sub RateDiscountsTickedForTwoCodesAreBothSaved()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
        Dim seen As New List(Of String)
        seen.AddRange(AddDailyDetailCategory(mgmt, "REV", "Revenue"))
        seen.AddRange(AddAccountingCode(mgmt, "RM", "Room", True, "Revenue", "Room", "NO", "Revenue"))
        seen.AddRange(AddAccountingCode(mgmt, "RD", "Room discount", False, "Revenue", "Room", "NO", "Revenue"))
        seen.AddRange(AddRoomType(mgmt, "KING", "King", "RM"))
        seen.AddRange(AddSeason(mgmt, dToday.AddDays(-10), dToday.AddDays(60), "All year"))
        seen.AddRange(SetRoomRates(mgmt, "All year", "KING", "100", "100"))
        seen.AddRange(AddDiscountCode(mgmt, "AAA", "Triple A", "%", "10", "", "YES", "YES", "0", "RD", "NO"))
        seen.AddRange(AddDiscountCode(mgmt, "BBB", "Bee", "%", "5", "", "YES", "YES", "0", "RD", "NO"))
        Dim pc As frmSetPCRate = OpenScreen(Of frmSetPCRate)(mgmt, "Management.RateDiscounts")
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pc, "grdDiscounts")
        seen.AddRange(Answering(Sub()
                                    For iRow As Integer = 1 To grd.Rows.Count - 1
                                        grd(iRow, 1) = True
                                        Run(pc, "grdDiscounts_AfterEdit", grd, New C1.Win.C1FlexGrid.RowColEventArgs(iRow, 1))
                                    Next
                                    pc.Close()
                                End Sub))
        mgmt.Close()

        Assert.Equal({"Rates saved."}, seen)
        Assert.Equal("1|10;2|5", Rows("SELECT DiscountCodeID, DiscountPercentage FROM VM_YieldSeasonDisc ORDER BY DiscountCodeID"))
    End Sub

End Class
