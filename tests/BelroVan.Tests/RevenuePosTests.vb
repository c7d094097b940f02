Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' Revenue management and the point of sale, opened from the main window's buttons after the
''' program's own start-up steps and the sign-in of ADMIN on a new database, and worked as a user
''' works them: values typed into the screens' controls, their handlers run, what they keep read back.
''' </summary>
<Collection("Database")>
Public Class RevenuePosTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly mFolder As String
    Private ReadOnly mMain As frmMain

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvrevpos" & Guid.NewGuid().ToString("N"))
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

    Private Shared Sub Click(ByVal o As Object, ByVal sHandler As String)
        Run(o, sHandler, o, EventArgs.Empty)
    End Sub

    Private Shared Function Field(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetField(sName, Flags).GetValue(o)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal c As Control, ByVal sName As String) As T
        Return CType(c.Controls.Find(sName, True).First(), T)
    End Function

    Private Shared Function Scalar(ByVal sSQL As String) As Object
        Return SQLServer.ExecSQLReturnDT(sSQL).Rows(0)(0)
    End Function

    Private Shared Function Rows(ByVal dt As DataTable, ByVal ParamArray sColumns() As String) As String
        Return String.Join(";", dt.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).Select(
                           Function(r) String.Join("|", sColumns.Select(Function(c) If(TypeOf r(c) Is Date, CDate(r(c)).ToString("yyyy-MM-dd"), Convert.ToString(r(c)))))))
    End Function

    ''' <summary>Types a cell of a grid as a user does: the cell edited in the grid's own view, then left.</summary>
    Private Shared Function TypeCell(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iRow As Integer, ByVal iCol As Integer, ByVal sText As String) As List(Of String)
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().First()
        Dim oCol As DataGridViewColumn = CType(Field(grd.Columns(iCol), "_dgvCol"), DataGridViewColumn)
        Return Answering(Sub()
                             dgv.CurrentCell = dgv.Rows(iRow).Cells(oCol.Index)
                             dgv.BeginEdit(True)
                             ' A column with a list is edited in the list box the grid puts over the cell.
                             Application.DoEvents()
                             Dim oEditor As Control = If(dgv.EditingControl, dgv.Controls.OfType(Of ComboBox)().LastOrDefault())
                             oEditor.Text = sText
                             grd.UpdateData()
                         End Sub)
    End Function

    Private Shared ReadOnly mAnswering As New List(Of Object)

    ''' <summary>
    ''' Runs an action while a timer answers what it opens: a message box with the next button of
    ''' sButtons (the last one for the rest), another modal window with oOther (else it is closed).
    ''' Returns the message texts and the other windows' names, in order.
    ''' </summary>
    Private Shared Function Answering(ByVal oAction As Action, Optional ByVal oOther As Action(Of Form) = Nothing, Optional ByVal sButtons As String = "OK") As List(Of String)
        Dim seen As New List(Of String)
        Dim done As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim shown As New HashSet(Of Form)
        Dim answers As New Queue(Of String)(sButtons.Split(","c))
        Dim token As New Object
        mAnswering.Add(token)
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 If mAnswering.Last() IsNot token Then Return
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not done.Contains(x)).ToList()
                                     If shown.Add(f) Then Continue For
                                     done.Add(f)
                                     Dim oText As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
                                     If oText IsNot Nothing Then
                                         seen.Add(CStr(oText.GetValue(f)).Trim())
                                         Dim sButton As String = If(answers.Count > 1, answers.Dequeue(), answers.Peek())
                                         Dim buttons = f.Controls.OfType(Of Button)().ToList()
                                         Dim b As Button = If(buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = sButton), buttons.First())
                                         b.PerformClick()
                                     Else
                                         seen.Add(f.GetType().Name)
                                         f.BeginInvoke(Sub()
                                                           Try
                                                               If oOther IsNot Nothing Then oOther(f)
                                                           Catch ex As Exception
                                                               seen.Add(ex.ToString())
                                                           Finally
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
#End Region

#Region "Revenue management"
    ''' <summary>The main window's revenue management button, the window worked by oWork; returns what showed.</summary>
    Private Function OpenRevenue(ByVal oWork As Action(Of frmRevDetail)) As List(Of String)
        Return Answering(Sub() Click(mMain, "pbBtn7_Click"), Sub(f) oWork(CType(f, frmRevDetail)))
    End Function

    ''' <summary>Picks an item of the revenue window's menu and returns the screen it shows (Nothing for a tab).</summary>
    Private Shared Function Pick(ByVal frm As frmRevDetail, ByVal sMenu As String, ByVal sItem As String) As Form
        CType(frm.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().Single(Function(m) m.Text = sMenu).DropDownItems.Cast(Of ToolStripItem)().Single(Function(m) m.Text = sItem), ToolStripMenuItem).PerformClick()
        Application.DoEvents()
        Dim pnl As Panel = Find(Of Panel)(frm, "pnlScreen")
        Return If(pnl.Visible, CType(pnl.Controls(0), Form), Nothing)
    End Function

    ''' <summary>
    ''' On a new database (no revenue data, no ZIP code) the revenue window opens from the main
    ''' window on its details, says it has no weather, and each item of its menu shows its tab or
    ''' screen; the reports find no rows, and applying with no day listed changes nothing.
    ''' </summary>
    <Fact>
    Public Sub RevenueWindowOpensOnAnEmptyDatabaseWithEachScreenOfItsMenu()
        Dim shown As New List(Of String)
        Dim seen As List(Of String) = OpenRevenue(
            Sub(frm)
                shown.Add(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRevDetails").RowCount.ToString())
                shown.AddRange(Answering(Sub() Click(frm, "pbProcess_C_Click")))
                For Each sItem As String In {"Current Occupancy", "Projected Occupancy", "Competitors", "Details"}
                    shown.Add(If(Pick(frm, "Revenue", sItem) Is Nothing, sItem, "screen"))
                Next
                For Each sItem As String In {"Definition", "Budget", "High Occupancy"}
                    shown.Add(Pick(frm, "Setup", sItem).Name)
                Next
                For Each sItem As String In {"Analysis", "Analysis by Occupancy", "Projected Occupancy", "Rate History", "Change Log"}
                    Dim f As Form = Pick(frm, "Reports", sItem)
                    shown.AddRange(Answering(Sub() Click(f, "pbRefresh_Click")))
                    shown.Add(f.Name)
                Next
                frm.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().Single(Function(m) m.Text = "Close").PerformClick()
            End Sub)
        Assert.Equal({"frmRevDetail"}, seen.Where(Function(s) Not s.StartsWith("Cannot obtain weather")))
        Assert.Equal("0|Current Occupancy|Projected Occupancy|Competitors|Details|frmRevSetupDefinition|frmRevSetupBudget|frmRevSetupHighOccupancy|" &
                     "frmRevMngAnalysis|frmRevMngAnalysis2|frmRevMngProjOcc|frmRevMngRateHistory|frmRevMngChangeLog", String.Join("|", shown))
    End Sub

    ''' <summary>
    ''' The set-up definition: a medium occupancy level above the high one is refused and put back;
    ''' its Optimize button opens the optimization list; the days to forecast, the comp set ID and the
    ''' levels typed are kept when another screen is picked and shown again when the definition is.
    ''' </summary>
    <Fact>
    Public Sub DefinitionKeepsItsSettingsAndRefusesAMediumLevelAboveTheHigh()
        Dim shown As New List(Of String)
        OpenRevenue(Sub(frm)
                        Dim f As Form = Pick(frm, "Setup", "Definition")
                        Find(Of TextBox)(f, "txtForecast").Text = "21"
                        Find(Of TextBox)(f, "txtCompSet").Text = "4711"
                        Find(Of TextBox)(f, "txtOccLevelHi").Text = "85"
                        Find(Of TextBox)(f, "txtOccLevelMed").Text = "90"
                        shown.AddRange(Answering(Sub() Click(f, "txtOccLevelMed_Leave")))
                        shown.Add(Find(Of TextBox)(f, "txtOccLevelMed").Text)
                        Find(Of TextBox)(f, "txtOccLevelMed").Text = "70"
                        shown.AddRange(Answering(Sub() Click(f, "txtOccLevelMed_Leave")))
                        shown.AddRange(Answering(Sub() Click(f, "btnOptimize_Click"), Sub(o) Click(o, "pbRefresh_Click")))
                        Pick(frm, "Setup", "Budget")
                        f = Pick(frm, "Setup", "Definition")
                        shown.AddRange({"txtForecast", "txtCompSet", "txtOccLevelMed", "txtOccLevelHi"}.Select(Function(s) Find(Of TextBox)(f, s).Text))
                    End Sub)
        Assert.Equal("High Occupancy Level should be greater than Medium|66|frmRevMngOptimize|21|4711|70|85", String.Join("|", shown))
        Assert.Equal("21", RevMan.GetRevMgmtParam("Forecastdays"))
        Assert.Equal("85", RevMan.GetRevMgmtParam("OccLevelHi"))
    End Sub

    ''' <summary>
    ''' The definition's room type KING, picked on the small hotel set up on the screens, is shown
    ''' and kept each time the definition is reopened, and the revenue window opens again after it.
    ''' </summary>
    <Fact>
    Public Sub DefinitionKeepsItsRoomTypeAndTheRevenueWindowOpensAfterIt()
        SQLServer.Dispose()
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        Run(mMain, "SignIn", 1)
        Dim shown As New List(Of String)
        Dim seen As List(Of String) = OpenRevenue(Sub(frm)
                                                      HotelSetup.Pick(Find(Of ComboBox)(Pick(frm, "Setup", "Definition"), "cboRoomType"), "KING")
                                                      For i As Integer = 1 To 3
                                                          Pick(frm, "Setup", "Budget")
                                                          shown.Add(Find(Of ComboBox)(Pick(frm, "Setup", "Definition"), "cboRoomType").Text)
                                                      Next
                                                  End Sub)
        seen.AddRange(OpenRevenue(Sub(frm) shown.Add(frm.Name)))
        Assert.Equal({"frmRevDetail", "frmRevDetail"}, seen.Where(Function(s) Not s.StartsWith("Cannot obtain weather")))
        Assert.Equal("KING|KING|KING|frmRevDetail", String.Join("|", shown))
        Assert.Equal("1", RevMan.GetRevMgmtParam("RoomType"))
    End Sub

    ''' <summary>
    ''' Specific competitors, listed by Update from the OTA Insight stand-in (its rates.csv: set 77,
    ''' hotels 12 and 15): 12 with no rate alert and priority 1; 15 with a rate alert, whose priority 1
    ''' is refused and 2 taken; both kept and shown again when the definition is reopened. With a
    ''' report of the revenue management stand-in, the window opens with no message and the
    ''' Competitors tab's report names both, with the currency symbol; All Competitor picked and the
    ''' menu's Close is kept.
    ''' </summary>
    <Fact>
    Public Sub DefinitionKeepsSpecificCompetitorsWithTheirAlertsAndPriorities()
        SQLServer.Dispose()
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        Run(mMain, "SignIn", 1)
        Dim sExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/OTAInsight/bin/Debug/net48/OTAInsight.exe"))
        Dim shown As New List(Of String)
        Using ota As Process = Process.Start(New ProcessStartInfo("mono", """" & sExe & """ --port 47814") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ota.StandardOutput.ReadLine()
            OpenRevenue(Sub(frm)
                            Dim f As Form = Pick(frm, "Setup", "Definition")
                            Find(Of TextBox)(f, "txtCompSet").Text = "77"
                            HotelSetup.Pick(Find(Of ComboBox)(f, "cboChannel"), "bookingdotcom")
                            HotelSetup.Pick(Find(Of ComboBox)(f, "CboRateType"), "YES")
                            shown.AddRange(Answering(Sub() Click(f, "btnUpdate_Click")))
                            HotelSetup.Pick(Find(Of ComboBox)(f, "cboReport"), "Specific")
                            Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdCompetitors")
                            shown.AddRange(Answering(Sub() HotelSetup.TypeRow(grd, 1, "12", "NO", "", "", "1", "NO")))
                            HotelSetup.ClickNewRow(grd, 1)
                            For Each sCell As String In {"15", "YES", "90", "100", "1"}
                                shown.AddRange(Answering(Sub() HotelSetup.TypeCell(grd, sCell, Keys.Tab)))
                            Next
                            HotelSetup.Key(HotelSetup.GridView(grd), Keys.Escape)
                            shown.AddRange(Answering(Sub()
                                                         HotelSetup.TypeCell(grd, "2", Keys.Tab)
                                                         HotelSetup.TypeCell(grd, "YES", Keys.Enter)
                                                     End Sub))
                            Pick(frm, "Setup", "Budget")
                            f = Pick(frm, "Setup", "Definition")
                            grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdCompetitors")
                            shown.Add(Find(Of ComboBox)(f, "cboReport").Text)
                            shown.AddRange(Enumerable.Range(0, 2).Select(Function(r) String.Join(",", {1, 2, 5, 6}.Select(Function(c) grd.Columns(c).CellText(r)))))
                        End Sub)
            ota.Kill()
        End Using
        Dim sService As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/RevMngService/bin/Debug/net48/RevMngService.exe"))
        Using svc As Process = Process.Start(New ProcessStartInfo("mono", """" & sService & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            svc.StandardOutput.ReadToEnd()
            svc.WaitForExit()
        End Using
        Dim bCurrSymb As Boolean = False
        Dim seen As List(Of String) = OpenRevenue(Sub(frm)
                                                      Pick(frm, "Revenue", "Competitors")
                                                      Dim oFields = Find(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(frm, "crvCompetitor").ParameterFieldInfo.Cast(Of CrystalDecisions.Shared.ParameterField)()
                                                      shown.Add(String.Join(",", oFields.Where(Function(p) p.ParameterFieldName Like "HotelName#").Select(Function(p) p.CurrentValues.ToString())))
                                                      bCurrSymb = oFields.Any(Function(p) p.ParameterFieldName = "CurrSymb")
                                                      HotelSetup.Pick(Find(Of ComboBox)(Pick(frm, "Setup", "Definition"), "cboReport"), "All")
                                                      frm.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().Single(Function(m) m.Text = "Close").PerformClick()
                                                  End Sub)
        seen.AddRange(OpenRevenue(Sub(frm) shown.Add(Find(Of ComboBox)(Pick(frm, "Setup", "Definition"), "cboReport").Text)))
        Assert.Equal({"frmRevDetail", "frmRevDetail"}, seen.Where(Function(s) Not s.StartsWith("Cannot obtain weather")))
        Assert.Equal({"Comparative Priority Allowed only once. Change Priority", "Specific Competitor", "12 Harbour Inn,NO,1,NO", "15 Parkside Suites,YES,2,YES",
                      "Harbour Inn,Parkside Suites,,,,,,,", "All Competitor"}, shown)
        Assert.True(bCurrSymb)
        Assert.Equal("12|False|1|False;15|True|2|True", Rows(RevMan.GetRevMgmtSetupCompetitors(), "HotelID", "RateAlert", "Priority", "RateNAAlert"))
    End Sub

    ''' <summary>
    ''' The daily budget: an occupancy target above 100 is refused; the targets typed for two days
    ''' are kept and shown again.
    ''' </summary>
    <Fact>
    Public Sub BudgetRefusesAnOccupancyAbove100AndKeepsTheTargetsTyped()
        Dim shown As New List(Of String)
        OpenRevenue(Sub(frm)
                        Dim f As Form = Pick(frm, "Setup", "Budget")
                        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdBudget")
                        shown.AddRange(TypeCell(grd, 0, 3, "150"))
                        shown.AddRange(TypeCell(grd, 0, 3, "75"))
                        shown.AddRange(TypeCell(grd, 0, 5, "120.5"))
                        shown.AddRange(TypeCell(grd, 1, 4, "80"))
                        Pick(frm, "Setup", "High Occupancy")
                        f = Pick(frm, "Setup", "Budget")
                        grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdBudget")
                        shown.Add(grd.Columns(1).CellText(0) & "|" & grd.Columns(3).CellText(0) & "|" & grd.Columns(5).CellText(0) & "|" & grd.Columns(4).CellText(1))
                    End Sub)
        Dim dFirst As Date = Utility.AccountingTimeStamp().Date.AddDays(1 - Utility.AccountingTimeStamp().Day)
        Assert.Equal({"The value should be between 0 and 100.", dFirst.ToString("MM/dd/yyyy") & "|75|120.5|80"}, shown)
        Assert.Equal(75D, CDec(Scalar("SELECT WeekdayOcc FROM RevMgmtBudget WHERE CONVERT(date, BudgetDate) = '" & dFirst.ToString("yyyy-MM-dd") & "'")))
    End Sub

    ''' <summary>
    ''' High occupancy: the audited days of the range at or above the high level (80%: 17 of 20
    ''' rooms, 9 of 10; not 5 of 10) are listed; a reason of 51 characters is refused; the reasons
    ''' typed and the one-time flag are kept and listed again.
    ''' </summary>
    <Fact>
    Public Sub HighOccupancyListsTheFullDaysAndKeepsTheirReasons()
        Dim dDay As Date = Utility.AccountingTimeStamp().Date.AddDays(-1)
        For Each t In {Tuple.Create(3, 20, 17), Tuple.Create(2, 10, 5), Tuple.Create(1, 10, 9)}
            SQLServer.ExecSQL("INSERT INTO NightAuditStatistics (AuditDate, TotalRooms, OccupiedRooms) VALUES ('" & dDay.AddDays(1 - t.Item1).ToString("yyyy-MM-dd") & "', " & t.Item2 & ", " & t.Item3 & ")")
        Next
        Dim shown As New List(Of String)
        OpenRevenue(Sub(frm)
                        Dim f As Form = Pick(frm, "Setup", "High Occupancy")
                        Find(Of TextBox)(f, "txtStartDate").Text = Format(dDay.AddDays(-3), VM_Date.VM_DateInfo.dtShortFormat)
                        Find(Of TextBox)(f, "txtEndDate").Text = Format(dDay, VM_Date.VM_DateInfo.dtShortFormat)
                        Click(f, "pbRefresh_C_Click")
                        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdHighOcc")
                        shown.Add(Rows(CType(Field(f, "dtHighOcc"), DataTable), "HighOccDate", "Reason"))
                        shown.AddRange(TypeCell(grd, 0, 2, "Fair week"))
                        shown.AddRange(TypeCell(grd, 1, 2, New String("x"c, 51)))
                        shown.AddRange(TypeCell(grd, 1, 2, "Concert"))
                        grd.Row = 1
                        grd.Columns(3).Value = True
                        Click(f, "pbRefresh_C_Click")
                        shown.Add(Rows(CType(Field(f, "dtHighOcc"), DataTable), "HighOccDate", "Reason", "OneTime"))
                    End Sub)
        Dim s3 As String = dDay.AddDays(-2).ToString("yyyy-MM-dd"), s1 As String = dDay.ToString("yyyy-MM-dd")
        Assert.Equal({s3 & "|;" & s1 & "|", "The Reason should be maximum 50 Characters.", s3 & "|Fair week|False;" & s1 & "|Concert|True"}, shown)
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM RevMgmtHighOcc")))
    End Sub

    ''' <summary>
    ''' The reports after two days of the revenue service's data and a tier picked in the details (4,
    ''' not the 3 recommended) and applied:
    ''' the analysis lists both days (and warns of a start before the audit date), the analysis by
    ''' occupancy only the day at 50% or more, the projected occupancy the booked night (one room of
    ''' two), the rate history and the change log the tier applied. The projected occupancy and the
    ''' rate history reports get the currency symbol, the audit date and the prior-year setting.
    ''' </summary>
    <Fact>
    Public Sub ReportsListTheDaysOfTheRevenueDataAndTheTierApplied()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        Dim d1 As String = dToday.AddDays(1).ToString("yyyy-MM-dd"), d2 As String = dToday.AddDays(2).ToString("yyyy-MM-dd")
        SQLServer.ExecSQL("INSERT INTO RevMng_Data (ReportDate, ProjectedDate, ProjectedOcc, NewTier, NewTierRate, AppliedType) VALUES ('" & dToday.ToString("yyyy-MM-dd") & "', '" & d1 & "', 85, 3, 129.5, 'R'), ('" &
                          dToday.ToString("yyyy-MM-dd") & "', '" & d2 & "', 40, 1, 99, 'R')")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus) VALUES (1, '101', 1, 1), (2, '102', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, RoomID, ResStatusID, ArrivalDate, DepartureDate, Adults, NoShow) VALUES (10, 1, 1, '" & d1 & "', '" & d2 & "', 2, 0)")
        Dim shown As New List(Of String), reported As New List(Of String)
        OpenRevenue(Sub(frm)
                        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRevDetails")
                        Dim iRow As Integer = Enumerable.Range(0, grd.RowCount).Single(Function(i) CDate(grd.Columns(12).CellValue(i)) = dToday.AddDays(1))
                        ' The new tier picked from its list (which offers only the tiers) in place of the 3 recommended.
                        shown.AddRange(TypeCell(grd, iRow, 1, "4"))
                        grd.Row = iRow
                        grd.Columns(2).Value = True
                        Click(frm, "pbProcess_C_Click")
                        For Each t In {Tuple.Create("Analysis", "m_dtAnalysis", "ProjectedDate|ProjectedOcc"), Tuple.Create("Analysis by Occupancy", "m_dtAnalysis", "ProjectedDate|ProjectedOcc"),
                                       Tuple.Create("Projected Occupancy", "m_dtStats", "ForecastDate|OccPercent"), Tuple.Create("Rate History", "m_dtStats", "ProjectedDate|TierLevelRecommendation"),
                                       Tuple.Create("Change Log", "m_dtActionLog", "StayDate|TierLevel")}
                            Dim f As Form = Pick(frm, "Reports", t.Item1)
                            Click(f, "pbRefresh_Click")
                            Dim dt As DataTable = CType(Field(f, t.Item2), DataTable)
                            If t.Item1 = "Projected Occupancy" Then dt = New DataView(dt, "OccPercent > 0", "", DataViewRowState.CurrentRows).ToTable()
                            shown.Add(Rows(dt, t.Item3.Split("|"c)))
                            If t.Item1 = "Analysis" Then
                                Find(Of TextBox)(f, "txtResArrival1").Text = Format(dToday.AddDays(-1), VM_Date.VM_DateInfo.dtShortFormat)
                                Click(f, "txtResArrival1_Validated")
                                shown.Add(Find(Of Label)(f, "lblWarnPriorDays").Visible.ToString())
                            End If
                            If t.Item1 = "Projected Occupancy" OrElse t.Item1 = "Rate History" Then
                                Dim oFields = Find(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(f, "m_CrystalViewer").ParameterFieldInfo.Cast(Of CrystalDecisions.Shared.ParameterField)()
                                reported.Add(String.Join(",", {"CurrSymb", "AuditDate", "PriorYear"}.Where(Function(s) oFields.Any(Function(p) p.ParameterFieldName = s))))
                            End If
                        Next
                    End Sub)
        Assert.Equal({d1 & "|85;" & d2 & "|40", "True", d1 & "|85", d1 & "|50", d1 & "|4", d1 & "|4"}, shown)
        Assert.Equal({"CurrSymb,AuditDate,PriorYear", "CurrSymb,AuditDate,PriorYear"}, reported)
    End Sub
#End Region

#Region "Point of sale"
    ''' <summary>A restaurant (house account 1, a table) selling a burger (12.50) and a soda (3.00), paid in cash or charged to a room.</summary>
    Private Shared Sub SeedRestaurant()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit, GuestLedger, TaxableTypeID, Active) VALUES " &
                          "(102, 'FB', 'Food', 1, 6, NULL, 1, 1, 0, 1), (103, 'BV', 'Beverage', 1, 6, NULL, 1, 1, 0, 1), (201, 'CA', 'Cash', 2, NULL, 12, 0, 1, 0, 1), (203, 'RC', 'Room Charge', 2, NULL, 18, 0, 1, 0, 1)")
        SQLServer.ExecSQL("INSERT INTO HouseAccount (HouseAcctID, HouseAcctCode, Description, GuestLedger) VALUES (1, 'REST', 'Restaurant', 1)")
        SQLServer.ExecSQL("INSERT INTO POS_RevenueCenter (RevenueCenterID, RevenueCenterDescription, HouseAcctID, Active) VALUES (1, 'Restaurant', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO POS_Location (LocationID, RevenueCenterID, LocationDescription, Active) VALUES (1, 1, 'Table 1', 1)")
        SQLServer.ExecSQL("INSERT INTO POS_AcctCode (POS_AcctCodeID, RevenueCenterID, POS_AcctCode, POS_AcctCodeDescription, AcctCodeID, Price, MonitorStatus, Active) VALUES " &
                          "(1, 1, 'BURG', 'Burger', 102, 12.5, 1, 1), (2, 1, 'SODA', 'Soda', 103, 3, 0, 1)")
        SQLServer.ExecSQL("INSERT INTO POS_PayCode (RevenueCenterID, AcctCodeID) VALUES (1, 201), (1, 203)")
    End Sub

    ''' <summary>The main window's point of sale button, the window worked by oWork; returns what showed.</summary>
    Private Function OpenPos(ByVal oWork As Action(Of frmPOS_Home)) As List(Of String)
        Return Answering(Sub() Click(mMain, "pbBtn8_Click"), Sub(f) oWork(CType(f, frmPOS_Home)))
    End Function

    ''' <summary>An item added to the open ticket as the window takes it: its code typed, its quantity, Save.</summary>
    Private Shared Function AddItem(ByVal frm As frmPOS_Home, ByVal sCode As String, ByVal iQty As Integer) As List(Of String)
        Return Answering(Sub()
                             Find(Of TextBox)(frm, "txtBarCode").Text = sCode
                             Click(frm, "txtBarCode_LostFocus")
                             Find(Of TextBox)(frm, "txtQty").Text = iQty.ToString()
                             Click(frm, "btnSave_Click")
                         End Sub)
    End Function

    ''' <summary>
    ''' Types a cell of a set-up grid's row as a user does (a tick or a pick from a list is the cell's
    ''' value at once), then leaves the row; iRow -1 is the grid's new row.
    ''' </summary>
    Private Shared Function TypeRow(ByVal f As Form, ByVal dgv As DataGridView, ByVal iRow As Integer, ByVal sColumn As String, ByVal oValue As Object) As List(Of String)
        Return Answering(Sub()
                             ' Mono's grid adds the row as soon as its new row is entered; a second click edits it.
                             If iRow < 0 Then
                                 iRow = dgv.NewRowIndex
                                 dgv.CurrentCell = dgv.Rows(iRow).Cells(sColumn)
                             End If
                             dgv.CurrentCell = dgv.Rows(iRow).Cells(sColumn)
                             If TypeOf dgv.Columns(sColumn) Is DataGridViewTextBoxColumn Then
                                 dgv.BeginEdit(True)
                                 dgv.EditingControl.Text = CStr(oValue)
                                 dgv.EndEdit()
                             Else
                                 dgv.CurrentCell.Value = oValue
                             End If
                             ' Leaving the row (Mono raises no row check when the current cell is moved from code).
                             If dgv.Name = "grdRevenueCenters" Then Run(f, "grdRevenueCenters_RowValidating", dgv, New DataGridViewCellCancelEventArgs(1, iRow))
                         End Sub)
    End Function

    ''' <summary>
    ''' The set-up from the main window's point of sale: the bar typed in before, made active with no
    ''' house account, is refused and kept with one; its two items are typed and cash ticked; reopened,
    ''' the soda's code changed to the burger's is refused; the window lists the bar and sells both.
    ''' </summary>
    <Fact>
    Public Sub SetupKeepsABarWithItsHouseAccountAndTwoItems()
        SeedRestaurant()
        SQLServer.ExecSQL("DELETE FROM POS_PayCode; DELETE FROM POS_AcctCode; DELETE FROM POS_Location; DELETE FROM POS_RevenueCenter")
        SQLServer.ExecSQL("INSERT INTO POS_RevenueCenter (RevenueCenterID, RevenueCenterDescription, Active) VALUES (1, 'Bar', 0)")
        Dim shown As New List(Of String)
        OpenPos(Sub(frm)
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdRevenueCenters")
                            shown.AddRange(TypeRow(f, dgv, 0, "Active", True))
                            shown.AddRange(TypeRow(f, dgv, 0, "HouseAcctID", 1))
                            dgv = Find(Of DataGridView)(f, "grdAccountingCodes")
                            Dim iRow As Integer
                            For Each t In {Tuple.Create("BURG", "Burger", 102, 12.5D), Tuple.Create("SODA", "Soda", 103, 3D)}
                                iRow = dgv.NewRowIndex
                                shown.AddRange(TypeRow(f, dgv, -1, "POS_AcctCodeDescription", t.Item2))
                                shown.AddRange(TypeRow(f, dgv, iRow, "POS_AcctCode", t.Item1))
                                shown.AddRange(TypeRow(f, dgv, iRow, "AcctCodeID", t.Item3))
                                shown.AddRange(TypeRow(f, dgv, iRow, "Price", t.Item4.ToString()))
                                shown.AddRange(TypeRow(f, dgv, iRow, "Active", True))
                            Next
                            Dim grdPay As DataGridView = Find(Of DataGridView)(f, "grdPayCodes")
                            grdPay.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("AcctCodeID").Value) = 201).Cells("Selected").Value = True
                            Click(f, "btnExit_Click")
                        End Sub))
                    frm.Close()
                End Sub)
        OpenPos(Sub(frm)
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdAccountingCodes")
                            Dim iSoda As Integer = dgv.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("POS_AcctCode").Value) = "SODA").Index
                            shown.AddRange(TypeRow(f, dgv, iSoda, "POS_AcctCode", "BURG"))
                            Click(f, "btnExit_Click")
                        End Sub))
                    shown.Add(Find(Of GroupBox)(frm, "grpRevenueCenters").Controls.OfType(Of Button)().Single().Text)
                    Click(frm, "btnNewTicket_Click")
                    AddItem(frm, "BURG", 1)
                    AddItem(frm, "SODA", 1)
                    shown.Add(Find(Of TextBox)(frm, "txtTicketBalance").Text)
                    Click(frm, "btnExit_Click")
                End Sub)
        Assert.Equal({"Must select House Account!", "frmPOS_Setup", "Item Code already exists for this Revenue Center!", "frmPOS_Setup", "Bar", "15.50"}, shown)
        Assert.Equal("Bar:1:True", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT RevenueCenterDescription, HouseAcctID, Active FROM POS_RevenueCenter").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1) & ":" & CBool(r(2)))))
        Assert.Equal(201, CInt(Scalar("SELECT AcctCodeID FROM POS_PayCode")))
    End Sub

    ''' <summary>
    ''' What a user keys into a set-up grid's current cell, as Mono's grid takes it: text typed into
    ''' the cell, an entry of a list cell picked with the mouse, or a tick (Space); then Tab.
    ''' </summary>
    Private Shared Function KeyIn(ByVal dgv As DataGridView, ByVal oValue As Object) As List(Of String)
        Return Answering(Sub()
                             If TypeOf oValue Is Boolean Then
                                 Run(dgv, "ProcessSpaceKey", Keys.Space)
                             Else
                                 dgv.BeginEdit(True)
                                 If TypeOf dgv.EditingControl Is ComboBox Then
                                     CType(dgv.EditingControl, ComboBox).SelectedValue = oValue
                                     Run(dgv.EditingControl, "OnSelectionChangeCommitted", EventArgs.Empty)
                                 Else
                                     dgv.EditingControl.Text = CStr(oValue)
                                 End If
                             End If
                             Run(dgv, "ProcessTabKey", Keys.Tab)
                         End Sub)
    End Function

    ''' <summary>
    ''' The set-up typed into its grids as a user does: a bar in the centers' new row, its house account
    ''' picked from the list and ticked active; reopened, a burger and a soda in the items' new row;
    ''' reopened, both shown with their lists' texts, and the soda's code changed to the burger's is
    ''' refused. What was typed is kept, the grids' empty rows are not.
    ''' </summary>
    <Fact>
    Public Sub SetupTypedIntoItsGridsKeepsACenterWithItsHouseAccountAndTwoItems()
        SeedRestaurant()
        SQLServer.ExecSQL("DELETE FROM POS_PayCode; DELETE FROM POS_AcctCode; DELETE FROM POS_Location; DELETE FROM POS_RevenueCenter")
        Dim shown As New List(Of String)
        OpenPos(Sub(frm)
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdRevenueCenters")
                            dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells("RevenueCenterDescription")
                            shown.AddRange(KeyIn(dgv, "Pool Bar"))
                            shown.AddRange(KeyIn(dgv, 1))
                            dgv.CurrentCell = dgv.CurrentRow.Cells("Active")
                            shown.AddRange(KeyIn(dgv, True))
                            Click(f, "btnExit_Click")
                        End Sub))
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdAccountingCodes")
                            For Each t In {Tuple.Create("BURG", "Burger", 102, "12.50"), Tuple.Create("SODA", "Soda", 103, "3.00")}
                                dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells("POS_AcctCode")
                                shown.AddRange(KeyIn(dgv, t.Item1))
                                shown.AddRange(KeyIn(dgv, t.Item2))
                                shown.AddRange(KeyIn(dgv, t.Item3))
                                dgv.CurrentCell = dgv.CurrentRow.Cells("Price")
                                shown.AddRange(KeyIn(dgv, t.Item4))
                                dgv.CurrentCell = dgv.CurrentRow.Cells("Active")
                                shown.AddRange(KeyIn(dgv, True))
                            Next
                            Click(f, "btnExit_Click")
                        End Sub))
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim grd As DataGridView = Find(Of DataGridView)(f, "grdRevenueCenters")
                            shown.Add(String.Join("|", grd.Rows(0).Cells("RevenueCenterDescription").FormattedValue, grd.Rows(0).Cells("HouseAcctID").FormattedValue))
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdAccountingCodes")
                            shown.Add(String.Join(";", dgv.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("POS_AcctCode").FormattedValue & "|" & r.Cells("AcctCodeID").FormattedValue)))
                            dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("POS_AcctCode").Value) = "SODA").Cells("POS_AcctCode")
                            shown.AddRange(KeyIn(dgv, "BURG"))
                            Click(f, "btnExit_Click")
                        End Sub))
                    frm.Close()
                End Sub)
        Assert.Equal({"frmPOS_Setup", "frmPOS_Setup", "Pool Bar|REST - Restaurant", "BURG|FB - Food;SODA|BV - Beverage", "Item Code already exists for this Revenue Center!", "frmPOS_Setup"}, shown)
        Assert.Equal("Pool Bar:1:True", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT RevenueCenterDescription, HouseAcctID, Active FROM POS_RevenueCenter").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1) & ":" & CBool(r(2)))))
        Assert.Equal("BURG:Burger:102:12.5:True,SODA:Soda:103:3:True", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT POS_AcctCode, POS_AcctCodeDescription, AcctCodeID, Price, Active FROM POS_AcctCode ORDER BY POS_AcctCode").Rows.Cast(Of DataRow)().Select(
                     Function(r) r(0) & ":" & r(1) & ":" & r(2) & ":" & CDec(r(3)).ToString("0.##") & ":" & CBool(r(4)))))
    End Sub

    ''' <summary>
    ''' A ticket from the main window's point of sale: a code that is no item is refused, a burger
    ''' and two sodas make 18.50; charged to a room, one with no guest in house is refused, room 101
    ''' is picked and its folio takes the 18.50; the ticket closes with nothing owed and the house
    ''' account's charges and payment even out. The grids show the ticket's operator and status and
    ''' each item's status and operator by name; the point of sale's sales and items reports count the
    ''' three items sold, not the payment's two postings.
    ''' </summary>
    <Fact>
    Public Sub TicketOfTwoItemsIsChargedToTheRoomOfAnInHouseGuest()
        SeedRestaurant()
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus) VALUES (1, '101', 1, 1), (2, '102', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Smith', 'John')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, ResStatusID, ArrivalDate, DepartureDate) VALUES (10, 1, 1, 1, '" &
                          Utility.AccountingTimeStamp().Date.AddDays(-1).ToString("yyyy-MM-dd") & "', '" & Utility.AccountingTimeStamp().Date.AddDays(3).ToString("yyyy-MM-dd") & "')")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID) VALUES (55, 10)")
        Dim shown As New List(Of String)
        Dim grids As New List(Of String)
        Dim reports As New List(Of String)
        Dim refused As New List(Of String)
        Dim iTicket As Integer
        Dim seen As List(Of String) = OpenPos(
            Sub(frm)
                Click(frm, "btnNewTicket_Click")
                iTicket = CInt(Field(frm, "ticketID"))
                Find(Of TextBox)(frm, "txtBarCode").Text = "FRIES"
                shown.AddRange(Answering(Sub() Click(frm, "txtBarCode_LostFocus")))
                ' A burger whose amount box was emptied is refused.
                Find(Of TextBox)(frm, "txtBarCode").Text = "BURG"
                Click(frm, "txtBarCode_LostFocus")
                Find(Of TextBox)(frm, "txtAmount").Text = ""
                refused.AddRange(Answering(Sub() Click(frm, "btnSave_Click")))
                shown.AddRange(AddItem(frm, "BURG", 1))
                shown.AddRange(AddItem(frm, "SODA", 2))
                shown.Add(Find(Of TextBox)(frm, "txtTicketBalance").Text)
                For Each t In {Tuple.Create("grdTickets", "TicketBy", "TicketStatus"), Tuple.Create("grdItems", "MonitorStatus", "PostedByID")}
                    grids.Add(String.Join(";", Find(Of DataGridView)(frm, t.Item1).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(t.Item2).FormattedValue & "|" & r.Cells(t.Item3).FormattedValue)))
                Next
                Dim inner As New List(Of String)
                shown.AddRange(Answering(Sub() Click(frm, "btnCloseTicket_Click"),
                    Sub(f)
                        Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboPaymentMethod")
                        cbo.SelectedValue = 203
                        Click(f, "cboPaymentMethod_SelectionChangeCommitted")
                        Find(Of TextBox)(f, "txtPayment").Text = "18.50"
                        Find(Of ComboBox)(f, "cboChargeTo").SelectedIndex = 0
                        Click(f, "cboChargeTo_SelectionChangeCommitted")
                        For Each sRoom As String In {"102", "101"}
                            Find(Of TextBox)(f, "txtAccountNumber").Text = sRoom
                            inner.AddRange(Answering(Sub() Click(f, "txtAccountNumber_Leave"),
                                                     Sub(p)
                                                         ' OK takes no room's folio before one is picked.
                                                         Click(p, "pbOK_Click")
                                                         inner.Add(p.Visible.ToString())
                                                         Find(Of ComboBox)(p, "cboFolios").SelectedIndex = 0
                                                         Click(p, "cboFolios_SelectionChangeCommitted")
                                                         Click(p, "pbOK_Click")
                                                     End Sub))
                        Next
                        inner.Add(Find(Of TextBox)(f, "txtFolio").Text)
                        inner.AddRange(Answering(Sub() Click(f, "btnOK_Click"), sButtons:="Yes,No"))
                    End Sub))
                shown.AddRange(inner)
                Answering(Sub() Click(frm, "btnReports_Click"),
                          Sub(f)
                              For Each i As Integer In {0, 1}
                                  Find(Of ComboBox)(f, "cboReportName").SelectedIndex = i
                                  Click(f, "pbRefresh_Click")
                                  reports.Add(Rows(CType(Field(f, "m_dt"), DataTable), If(i = 0, {"RevenueCenter", "Tickets", "Items", "Amount"}, {"POS_AcctCode", "Quantity", "Amount"})))
                              Next
                          End Sub)
                Click(frm, "btnExit_Click")
            End Sub)
        Assert.Equal({"frmPOS_Home"}, seen)
        Assert.Equal({"Enter Bar/Item Code or Select Item from Drop Down"}, refused)
        Assert.Equal({"ADMIN|OPEN", "ENTERED|ADMIN;ENTERED|ADMIN;ENTERED|ADMIN"}, grids)
        Assert.Equal({"Restaurant|1|3|18.5", "BURG|1|12.5;SODA|2|6"}, reports)
        Assert.Equal({"Item not found!", "18.50", "frmPOS_CloseTicket", "Room not available for billing!", "True", "frmPOS_PickFolio"}, shown.Take(6))
        Assert.Contains("Smith", shown(6))
        Assert.Equal({"Ticket is paid in full. Do you wish to close it?", "Ticket is paid in full. Do you wish to print it?"}, shown.Skip(7))
        Assert.Equal(1, CInt(Scalar("SELECT TicketStatus FROM POS_Ticket WHERE TicketID = " & iTicket)))
        Assert.Equal(18.5D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE ResSubFolioID = 55")))
        Assert.Equal(0D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE HouseAcctID = 1")))
        Assert.Equal("BURG-Burger:12.5,SODA-Soda:3,SODA-Soda:3,RC-Room Charge:-18.5", String.Join(",", SQLServer.ExecSQLReturnDT(
                     "SELECT Description, PostingAmount FROM CashieringTransLog WHERE HouseAcctID = 1 ORDER BY CashTransLogID").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDec(r(1)).ToString("0.##"))))
    End Sub

    ''' <summary>
    ''' On the small hotel set up on the screens: a Visa payment code (sub-category Visa), a food code
    ''' and a house account made in Management; on the POS set-up a center with a burger and a soda and
    ''' the Visa code ticked. Pay / Close with the Visa code opens the card screen offline, which refuses
    ''' a MasterCard and takes a Visa with its voice code; the ticket closes, the payment is posted, and
    ''' Yes to the receipt prints its items and balance to the printer.
    ''' </summary>
    <Fact>
    Public Sub VisaCodeMadeOnTheCodeScreenPaysATicketOfflineAndItsReceiptIsPrinted()
        SQLServer.Dispose()
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        Dim mgmt As frmManagement = HotelSetup.OpenModule(Of frmManagement)()
        Dim shown As List(Of String) = HotelSetup.AddAccountingCode(mgmt, "VI", "Visa", False, "Payment", "Visa", "NO", "Revenue")
        shown.AddRange(HotelSetup.AddAccountingCode(mgmt, "FB", "Food", True, "Revenue", "", "NO", "Revenue"))
        Dim frmHouse As frmSetRooHou = HotelSetup.OpenScreen(Of frmSetRooHou)(mgmt, "Management.RoomHouseAccount")
        HotelSetup.TypeRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frmHouse, "grdGuest"), 1, "REST", "Restaurant")
        frmHouse.Close()
        mgmt.Close()
        Dim iVisa As Integer = CInt(Scalar("SELECT AcctCodeID FROM AccountingCode WHERE AcctCode = 'VI'"))
        Dim Key As Action(Of DataGridView, Object) = Sub(dgv, oValue) shown.AddRange(KeyIn(dgv, oValue))
        OpenPos(Sub(frm)
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdRevenueCenters")
                            dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells("RevenueCenterDescription")
                            Key(dgv, "Restaurant") : Key(dgv, 1)
                            dgv.CurrentCell = dgv.CurrentRow.Cells("Active") : Key(dgv, True)
                            Click(f, "btnExit_Click")
                        End Sub))
                    shown.AddRange(Answering(Sub() Click(frm, "btnSetup_Click"),
                        Sub(f)
                            Dim dgv As DataGridView = Find(Of DataGridView)(f, "grdAccountingCodes")
                            For Each t In {Tuple.Create("BURG", "Burger", "12.50"), Tuple.Create("SODA", "Soda", "3.00")}
                                dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells("POS_AcctCode")
                                Key(dgv, t.Item1) : Key(dgv, t.Item2) : Key(dgv, Scalar("SELECT AcctCodeID FROM AccountingCode WHERE AcctCode = 'FB'"))
                                dgv.CurrentCell = dgv.CurrentRow.Cells("Price") : Key(dgv, t.Item3)
                                dgv.CurrentCell = dgv.CurrentRow.Cells("Active") : Key(dgv, True)
                            Next
                            Dim grdPay As DataGridView = Find(Of DataGridView)(f, "grdPayCodes")
                            grdPay.CurrentCell = grdPay.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("AcctCodeID").Value) = iVisa).Cells("Selected")
                            Key(grdPay, True)
                            Click(f, "btnExit_Click")
                        End Sub))
                    frm.Close()
                End Sub)
        Dim card As New List(Of String)
        OpenPos(Sub(frm)
                    Click(frm, "btnNewTicket_Click")
                    AddItem(frm, "BURG", 1)
                    AddItem(frm, "SODA", 1)
                    shown.AddRange(Answering(Sub() Click(frm, "btnCloseTicket_Click"),
                        Sub(f)
                            Find(Of TextBox)(f, "txtPayment").Text = "15.50"
                            Find(Of ComboBox)(f, "cboPaymentMethod").SelectedValue = iVisa
                            card = Answering(Sub() Click(f, "cboPaymentMethod_SelectionChangeCommitted"),
                                Sub(c)
                                    Find(Of Control)(c, "txtExpDate").Text = "1229"
                                    Click(c, "txtExpDate_Validated")
                                    Find(Of Control)(c, "txtNameOnCard").Text = "John Smith"
                                    Find(Of Control)(c, "txtAuthCode").Text = "AB1234"
                                    For Each sNumber As String In {"5500000000000004", "4111111111111111"}
                                        Find(Of Control)(c, "txtCCNum").Text = sNumber
                                        Click(c, "btnAuthorize_Click")
                                    Next
                                    Click(c, "cmdOK_Click")
                                End Sub)
                            Click(f, "btnOK_Click")
                        End Sub, "Yes"))
                    Click(frm, "btnExit_Click")
                End Sub)
        Assert.Equal({"frmFroCC", "Invalid Credit Card Type!"}, card)
        Assert.Equal({"frmPOS_Setup", "frmPOS_Setup", "frmPOS_CloseTicket", "Ticket is paid in full. Do you wish to close it?", "Ticket is paid in full. Do you wish to print it?"}, shown)
        Assert.Equal(1, CInt(Scalar("SELECT TicketStatus FROM POS_Ticket")))
        Assert.Equal("1111 - AB1234:#1:-15.5", String.Join(",", SQLServer.ExecSQLReturnDT("SELECT Reference, PostingAmount FROM CashieringTransLog WHERE AcctCodeID = " & iVisa).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDec(r(1)).ToString("0.##"))))
        ' The card payment's detail, posted last, keeps the voice code it was authorised with.
        Assert.Equal("AB1234", Scalar("SELECT TOP 1 AuthCode FROM CCAuthDtl ORDER BY CCAuthDtlID DESC"))
        Dim sReceipt As String = File.ReadAllText(Directory.GetFiles(Path.Combine(Path.GetTempPath(), "printer", "default"), "*-POS_TicketReceipt.txt").Max()).Replace(vbCr, "")
        Assert.Contains("TicketID = 1" & vbLf & "  Balance = 0" & vbLf, sReceipt)
        Assert.EndsWith("BURG-Burger" & vbTab & "12.5" & vbLf & "  SODA-Soda" & vbTab & "3" & vbLf & "  VI-Visa" & vbTab & "-15.5" & vbLf, sReceipt)
    End Sub

    ''' <summary>
    ''' The ticket search refuses a number that is no number and one of no ticket; an item with a
    ''' posting hanging on it (its tax) opens its detail (frmGenSearch); the info button opens the
    ''' information window.
    ''' </summary>
    <Fact>
    Public Sub TicketSearchRefusesWrongNumbersAndAnItemShowsItsDetail()
        SeedRestaurant()
        Dim shown As New List(Of String)
        OpenPos(Sub(frm)
                    Click(frm, "btnNewTicket_Click")
                    AddItem(frm, "BURG", 1)
                    AddItem(frm, "SODA", 1)
                    Dim iBurger As Integer = CInt(Scalar("SELECT MIN(CashTransLogID) FROM CashieringTransLog"))
                    SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, ParentTransLogID, HouseAcctID, Void) VALUES (102, 'Tax', 1.25, " & iBurger & ", 1, 0)")
                    For Each sNumber As String In {"abc", "999"}
                        Find(Of TextBox)(frm, "txtTicketNumber").Text = sNumber
                        shown.AddRange(Answering(Sub() Click(frm, "btnTicketSearch_Click")))
                    Next
                    Dim grd As DataGridView = Find(Of DataGridView)(frm, "grdItems")
                    grd.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("CashTransLogID").Value) = iBurger).Selected = True
                    shown.Add(Find(Of Button)(frm, "btnDetail").Enabled.ToString())
                    shown.AddRange(Answering(Sub() Click(frm, "btnDetail_Click")))
                    shown.AddRange(Answering(Sub() Click(frm, "btnInfo_Click")))
                    Click(frm, "btnExit_Click")
                End Sub)
        Assert.Equal({"Enter valid Ticket #!", "Ticket number not found in this Revenue Center", "True", "frmGenSearch", "frmInfo"}, shown)
    End Sub
#End Region

End Class
