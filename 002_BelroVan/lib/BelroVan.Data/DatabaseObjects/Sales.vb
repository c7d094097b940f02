Imports System.Globalization

''' <summary>
''' Sales and marketing: the accounting periods to pick, the demographic and company reports of a
''' date range, the groups of a forecast, the lists of city ledger accounts, source codes and travel
''' agents, the counts that keep a code in use from being deleted and the year-to-date totals of a
''' source code or travel agent (periods numbered from the start of the year, AcctPeriodID).
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    Private Shared Sub RegisterSales(ByVal lst As List(Of DbObject))
        lst.Add(New DbObject("usp_GetPeriodSelect", {}, AddressOf GetPeriodSelect))
        lst.Add(New DbObject("usp_VM_Demographic", {"@StartDate", "@EndDate", "@DemographicType", "@iTaxInclusive"}, AddressOf Demographic))
        lst.Add(New DbObject("udf_VM_CompanyDetail", {"@StartDate", "@EndDate", "@iTaxInclusive"}, AddressOf CompanyDetail))
        lst.Add(New DbObject("udf_VM_GroupForecast", {"@StartDate", "@EndDate"}, AddressOf GroupForecast))
        lst.Add(New DbObject("usp_VM_GetAcctListRange", {"@AcctStart", "@AcctEnd", "@MemberID"}, AddressOf GetAcctListRange))
        lst.Add(New DbObject("usp_VM_GetSourceList", {}, AddressOf GetSourceList))
        lst.Add(New DbObject("usp_VM_GetSourceListRangeSource", {"@SourceCodeStart", "@SourceCodeEnd", "@CategoryID"}, AddressOf GetSourceList))
        lst.Add(New DbObject("usp_VM_GetSourceListRangeCategory", {"@CategoryID"}, AddressOf GetSourceList))
        lst.Add(New DbObject("usp_VM_GetTAList", {}, AddressOf GetTAList))
        lst.Add(New DbObject("usp_VM_GetTARange", {"@SourceCodeID", "@TypeID"}, AddressOf GetTAList))
        lst.Add(New DbObject("usp_VM_GetGuestRecordCount", {"@GuestHistoryID", "@Total"}, AddressOf GetGuestRecordCount))
        lst.Add(New DbObject("usp_VM_GetGuestIncentiveCodeCount", {"@IncentiveCode", "@Total"}, AddressOf GetGuestIncentiveCodeCount))
        lst.Add(New DbObject("usp_VM_GetSourceCodeCount", {"@SourceCodeID", "@Total"}, AddressOf GetSourceCodeCount))
        lst.Add(New DbObject("usp_VM_GetTravelAgentCount", {"@AgentID", "@Total"}, AddressOf GetTravelAgentCount))
        lst.Add(New DbObject("usp_VM_GetRoomTotalsYTD", {"@SourceCodeID", "@AcctPeriod"}, AddressOf GetRoomTotalsYTD))
        lst.Add(New DbObject("usp_VM_GetTravelAgentTotalsYTD", {"@AgentID", "@AcctPeriod"}, AddressOf GetTravelAgentTotalsYTD))
        lst.Add(New DbObject("stp_MainDoubleEntry", {"@Param", "@LastNameLike"}, AddressOf MainDoubleEntry))
    End Sub

    ''' <summary>
    ''' The accounting periods of this year (AccountingPeriod) then the same periods a year
    ''' earlier: ID 1.. in that order, Description "start - end" with each date in 10 characters of
    ''' the culture's short date order ("04/01/2026 - 04/30/2026"), as the screen cuts it.
    ''' </summary>
    Private Shared Function GetPeriodSelect(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dtPeriods As DataTable = Query(db, "SELECT AcctPeriodID, StartDate, EndDate FROM AccountingPeriod ORDER BY AcctPeriodID", "AccountingPeriod")
        Dim dt As DataTable = NewTable("Table", "ID", GetType(Integer), "Description", GetType(String), "StartDate", GetType(Date), "EndDate", GetType(Date))
        Dim sFormat As String = TenCharDateFormat()
        For iYear As Integer = 0 To 1
            For Each dr As DataRow In dtPeriods.Rows
                Dim dStart As Date = CDate(dr("StartDate")).AddYears(-iYear), dEnd As Date = CDate(dr("EndDate")).AddYears(-iYear)
                dt.Rows.Add(dt.Rows.Count + 1, dStart.ToString(sFormat, CultureInfo.CurrentCulture) & " - " & dEnd.ToString(sFormat, CultureInfo.CurrentCulture), dStart, dEnd)
            Next
        Next
        Return dt
    End Function

    ''' <summary>The culture's short date pattern with two-digit days and months and four-digit years.</summary>
    Private Shared Function TenCharDateFormat() As String
        Dim dtf As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
        Dim sOrder As New List(Of String)
        For Each ch As Char In dtf.ShortDatePattern.ToLowerInvariant()
            Dim sPart As String = If(ch = "d"c, "dd", If(ch = "m"c, "MM", If(ch = "y"c, "yyyy", "")))
            If sPart <> "" AndAlso Not sOrder.Contains(sPart) Then sOrder.Add(sPart)
        Next
        If sOrder.Count <> 3 Then Return "MM/dd/yyyy"
        Return String.Join("'" & dtf.DateSeparator & "'", sOrder)
    End Function

    ''' <summary>The room charge's tax rate in percent (RevTax of the room revenue code of the first room type that has one).</summary>
    Private Shared Function RoomTaxPercent(ByVal db As SQLServerDatabase) As Decimal
        Return Dec(Scalar(db, "SELECT SUM(R.TaxPercent) FROM RevTax R WHERE R.RevAcctCodeID = (SELECT TOP 1 AcctCodeID FROM RoomTypeConfig WHERE AcctCodeID IS NOT NULL ORDER BY RoomTypeID)"))
    End Function

    ''' <summary>
    ''' The reservations (not canceled) staying in the range, with their nights in it and the
    ''' room revenue of those nights (their rates, with the room tax when bTax).
    ''' </summary>
    Private Shared Function StaysInRange(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs, ByVal bTax As Boolean) As DataTable
        Dim dFrom As Date = a.Day("@StartDate").Date, dTo As Date = a.Day("@EndDate").Date.AddDays(1)
        Dim dt As DataTable = Query(db, "SELECT R.ResID, R.ArrivalDate, R.DepartureDate, R.Adults AS NumAdults, R.Kids AS NumKids, R.MarketSegmentID, R.ReasonForStayID, R.SourceCodeID, " &
                                    "RS.ResStatus, H.LastName, H.FirstName, H.Company, H.City, H.State, CN.CountryName, S.CompanyName AS SourceCompany, L.Company AS CLCompany, " &
                                    "(SELECT SUM(CASE WHEN ISNULL(T.OverrideRate, 0) <> 0 THEN T.OverrideRate WHEN ISNULL(T.DiscountPercentage, 0) <> 0 THEN ROUND(ISNULL(T.RoomRate, 0) * (100 - T.DiscountPercentage) / 100.0, 2) " &
                                    "WHEN ISNULL(T.DiscountAmount, 0) <> 0 THEN ISNULL(T.RoomRate, 0) - T.DiscountAmount ELSE ISNULL(T.RoomRate, 0) END) FROM ResRateTier T WHERE T.ResID = R.ResID AND T.TierDate >= @From AND T.TierDate < @To) AS Revenue " &
                                    "FROM Reservation R LEFT JOIN ResStatus RS ON RS.ResStatusID = R.ResStatusID LEFT JOIN GuestHistory H ON H.GuestHistoryID = R.GuestHistoryID " &
                                    "LEFT JOIN Country CN ON CN.CountryID = H.CountryID LEFT JOIN SalesSourceCode S ON S.SourceCodeID = R.SourceCodeID " &
                                    "LEFT JOIN ReservationSubFolio F ON F.ResID = R.ResID AND F.FolioNumber = 'A' LEFT JOIN CityLedger L ON L.CLID = F.CLID " &
                                    "WHERE R.ResStatusID <> 5 AND R.ArrivalDate < @To AND R.DepartureDate > @From ORDER BY R.ArrivalDate, R.ResID", "Stays",
                                    P("@From", DayKey(dFrom)), P("@To", DayKey(dTo)))
        Dim dFactor As Decimal = If(bTax, 1D + RoomTaxPercent(db) / 100D, 1D)
        dt.Columns.Add("Nights", GetType(Integer))
        dt.Columns.Add("RoomRevenue", GetType(Decimal))
        For Each dr As DataRow In dt.Rows
            Dim dArr As Date = CDate(dr("ArrivalDate")).Date, dDep As Date = CDate(dr("DepartureDate")).Date
            dr("Nights") = Math.Max(0, CInt(((If(dDep < dTo, dDep, dTo)) - (If(dArr > dFrom, dArr, dFrom))).TotalDays))
            dr("RoomRevenue") = Math.Round(Dec(dr("Revenue")) * dFactor, 2)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The demographic analysis of the stays in the range: one row for each reservation under its
    ''' market segment ([Mkt Seg ID], [Desc]; @DemographicType 1 groups by reason for stay), with
    ''' the guest's city, state and country, nights, guests and room revenue (tax included when
    ''' @iTaxInclusive is 1). The report sums them for the summary.
    ''' </summary>
    Private Shared Function Demographic(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dtStays As DataTable = StaysInRange(db, a, a.Flag("@iTaxInclusive"))
        Dim bReason As Boolean = a.Int("@DemographicType") = 1
        Dim dtCodes As DataTable = If(bReason, Query(db, "SELECT ReasonCodeID AS ID, ReasonCode AS Code, Description FROM SalesReasonForStay", "Codes"),
                                      Query(db, "SELECT MarketSegID AS ID, MarketSegment AS Code, Description FROM SalesMarketSegment", "Codes"))
        Dim dt As DataTable = NewTable("NewTable", "Mkt Seg ID", GetType(Integer), "Desc", GetType(String), "Code", GetType(String), "ResID", GetType(Integer),
                                       "GuestName", GetType(String), "City", GetType(String), "State", GetType(String), "Country", GetType(String),
                                       "ArrivalDate", GetType(Date), "DepartureDate", GetType(Date), "Nights", GetType(Integer), "Adults", GetType(Integer),
                                       "Kids", GetType(Integer), "Revenue", GetType(Decimal))
        For Each dr As DataRow In dtStays.Rows
            Dim iCode As Integer = Int(dr(If(bReason, "ReasonForStayID", "MarketSegmentID")))
            Dim drCode() As DataRow = dtCodes.Select("ID = " & iCode)
            dt.Rows.Add(iCode, If(drCode.Length > 0, Str(drCode(0)("Description")), ""), If(drCode.Length > 0, Str(drCode(0)("Code")), ""), dr("ResID"),
                        FullName(dr("LastName"), dr("FirstName")), Str(dr("City")), Str(dr("State")), Str(dr("CountryName")), dr("ArrivalDate"), dr("DepartureDate"),
                        dr("Nights"), Int(dr("NumAdults")), Int(dr("NumKids")), dr("RoomRevenue"))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The stays in the range that are billed to a company (the city ledger account of folio A,
    ''' else the source code's company, else the guest's), by company: nights and room revenue
    ''' (tax included when @iTaxInclusive is 1).
    ''' </summary>
    Private Shared Function CompanyDetail(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = NewTable("NewTable", "Company", GetType(String), "ResID", GetType(Integer), "GuestName", GetType(String), "ArrivalDate", GetType(Date),
                                       "DepartureDate", GetType(Date), "ResStatus", GetType(String), "Nights", GetType(Integer), "Revenue", GetType(Decimal))
        For Each dr As DataRow In StaysInRange(db, a, a.Flag("@iTaxInclusive")).Rows
            Dim sCompany As String = Str(dr("CLCompany"))
            If sCompany = "" Then sCompany = Str(dr("SourceCompany"))
            If sCompany = "" Then sCompany = Str(dr("Company"))
            If sCompany = "" Then Continue For
            dt.Rows.Add(sCompany, dr("ResID"), FullName(dr("LastName"), dr("FirstName")), dr("ArrivalDate"), dr("DepartureDate"), Str(dr("ResStatus")), dr("Nights"), dr("RoomRevenue"))
        Next
        dt.DefaultView.Sort = "Company, ArrivalDate, ResID"
        Return dt.DefaultView.ToTable()
    End Function

    ''' <summary>The groups (not canceled) staying in the range.</summary>
    Private Shared Function GroupForecast(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return GroupList(db, "G.ArrivalDate < @To AND G.DepartureDate > @From",
                         P("@From", DayKey(a.Day("@StartDate"))), P("@To", DayKey(a.Day("@EndDate").Date.AddDays(1))))
    End Function

    ''' <summary>Moves the columns AreaCode and Telephone into one Phone column at their place.</summary>
    Private Shared Function WithPhone(ByVal dt As DataTable) As DataTable
        Dim iAt As Integer = dt.Columns("AreaCode").Ordinal
        Dim col As DataColumn = dt.Columns.Add("Phone", GetType(String))
        For Each dr As DataRow In dt.Rows
            dr(col) = Phone(dr("AreaCode"), dr("Telephone"))
        Next
        dt.Columns.Remove("AreaCode")
        dt.Columns.Remove("Telephone")
        col.SetOrdinal(iAt)
        Return dt
    End Function

    ''' <summary>
    ''' The city ledger accounts from @AcctStart to @AcctEnd (either "" for no bound) of member code
    ''' @MemberID (0 any): ID, account, member code, company, last and first name, state, phone, e-mail.
    ''' </summary>
    Private Shared Function GetAcctListRange(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return WithPhone(Query(db, "SELECT L.CLID, L.CLAcct, M.MemberCode, L.Company, L.ContactLName AS LastName, L.ContactFName AS FirstName, L.State, " &
                               "L.AreaCode, L.Telephone, L.Email FROM CityLedger L LEFT JOIN CLMemberCode M ON M.MemberCodeID = L.MemberCodeID " &
                               "WHERE (@Start = '' OR L.CLAcct >= @Start) AND (@End = '' OR L.CLAcct <= @End) AND (@Member = 0 OR L.MemberCodeID = @Member) " &
                               "ORDER BY L.CLAcct", "SalesSourceTotal",
                               P("@Start", a.Text("@AcctStart").Trim()), P("@End", a.Text("@AcctEnd").Trim()), P("@Member", a.Int("@MemberID"))))
    End Function

    ''' <summary>
    ''' The source codes, all or from @SourceCodeStart to @SourceCodeEnd and/or of @CategoryID, in
    ''' the eight columns of the list: ID, code, category, company, contact, state, phone, e-mail.
    ''' </summary>
    Private Shared Function GetSourceList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = WithPhone(Query(db, "SELECT S.SourceCodeID, S.SourceCode, K.Code AS Category, S.CompanyName, S.ContactFName, S.ContactLName, S.State, " &
                                              "S.AreaCode, S.Telephone, S.Email FROM SalesSourceCode S LEFT JOIN SalesSourceCategoryCode K ON K.ID = S.CategoryCodeID " &
                                              "WHERE (@Start = '' OR S.SourceCode >= @Start) AND (@End = '' OR S.SourceCode <= @End) AND (@Cat = 0 OR S.CategoryCodeID = @Cat) " &
                                              "ORDER BY S.SourceCode", "SalesSourceTotal",
                                              P("@Start", a.Text("@SourceCodeStart").Trim()), P("@End", a.Text("@SourceCodeEnd").Trim()), P("@Cat", a.Int("@CategoryID"))))
        Dim col As DataColumn = dt.Columns.Add("Contact", GetType(String))
        For Each dr As DataRow In dt.Rows
            dr(col) = Trim(Str(dr("ContactFName")) & " " & Str(dr("ContactLName")))
        Next
        col.SetOrdinal(dt.Columns("ContactFName").Ordinal)
        dt.Columns.Remove("ContactFName")
        dt.Columns.Remove("ContactLName")
        Return dt
    End Function

    ''' <summary>
    ''' The travel agents, all or of the source code @SourceCodeID ("" any) and type @TypeID (0
    ''' any): ID, IATA, agency, company, type, last and first name, phone, e-mail.
    ''' </summary>
    Private Shared Function GetTAList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim iSource As Integer = If(a.Text("@SourceCodeID").Trim() = "", 0, a.Int("@SourceCodeID"))
        Return WithPhone(Query(db, "SELECT T.TravelAgentID, T.IATA, T.AgencyName, T.Company, Y.Description AS Type, T.ContactLName AS LastName, T.ContactFName AS FirstName, " &
                               "T.AreaCode, T.Telephone, T.Email FROM TravelAgent T LEFT JOIN TravelAgentType Y ON Y.TravelAgentTypeID = T.TravelAgentTypeID " &
                               "WHERE (@Source = 0 OR T.TASourceCodeID = @Source) AND (@Type = 0 OR T.TravelAgentTypeID = @Type) ORDER BY T.IATA", "TravelAgent",
                               P("@Source", iSource), P("@Type", a.Int("@TypeID"))))
    End Function

    ''' <summary>Sets @Total to the count of the query and returns no rows.</summary>
    Private Shared Function CountInto(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs, ByVal sSQL As String, ParamArray oParams() As SqlClient.SqlParameter) As Object
        a.SetOutput("@Total", Int(Scalar(db, sSQL, oParams)))
        Return Nothing
    End Function

    ''' <summary>@Total: the reservations of the guest (as the reservation's guest or a folio's).</summary>
    Private Shared Function GetGuestRecordCount(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return CountInto(db, a, "SELECT COUNT(*) FROM Reservation R WHERE R.GuestHistoryID = @ID OR R.ResID IN (SELECT F.ResID FROM ReservationSubFolio F WHERE F.GuestHistoryID = @ID)",
                         P("@ID", a.Int("@GuestHistoryID")))
    End Function

    ''' <summary>@Total: the guests holding the incentive (loyalty) code, in any case.</summary>
    Private Shared Function GetGuestIncentiveCodeCount(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return CountInto(db, a, "SELECT COUNT(*) FROM GuestHistory WHERE UPPER(GuestIncentiveCode) = UPPER(@Code)", P("@Code", a.Text("@IncentiveCode").Trim()))
    End Function

    ''' <summary>@Total: the reservations and groups booked with the source code.</summary>
    Private Shared Function GetSourceCodeCount(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return CountInto(db, a, "SELECT (SELECT COUNT(*) FROM Reservation WHERE SourceCodeID = @ID) + (SELECT COUNT(*) FROM GroupAllocation WHERE SourceCodeID = @ID)",
                         P("@ID", a.Int("@SourceCodeID")))
    End Function

    ''' <summary>@Total: the reservations and groups booked through the travel agent.</summary>
    Private Shared Function GetTravelAgentCount(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return CountInto(db, a, "SELECT (SELECT COUNT(*) FROM Reservation WHERE TravelAgentID = @ID) + (SELECT COUNT(*) FROM GroupAllocation WHERE TravelAgentID = @ID)",
                         P("@ID", a.Int("@AgentID")))
    End Function

    Private Shared Function TotalsYTD(ByVal db As SQLServerDatabase, ByVal sTable As String, ByVal sKey As String, ByVal iID As Integer, ByVal iPeriod As Integer, ByVal sName As String) As DataTable
        Return Query(db, "SELECT COALESCE(SUM(CurrentYearNights), 0) AS CurrYTDNights, COALESCE(SUM(CurrentYearRoomRev), 0) AS CurrYTDRoomRev, " &
                     "COALESCE(SUM(CurrentYearRackRev), 0) AS CurrYTDRackRev, COALESCE(SUM(LastYearNights), 0) AS LastYTDNights, " &
                     "COALESCE(SUM(LastYearRoomRev), 0) AS LastYTDRoomRev, COALESCE(SUM(LastYearRackRev), 0) AS LastYTDRackRev " &
                     "FROM " & sTable & " WHERE " & sKey & " = @ID AND AcctPeriodID <= @Period", sName, P("@ID", iID), P("@Period", iPeriod))
    End Function

    ''' <summary>A source code's nights and room and rack revenue of this and last year, through the period @AcctPeriod.</summary>
    Private Shared Function GetRoomTotalsYTD(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return TotalsYTD(db, "SalesSourceTotal", "SourceCodeID", a.Int("@SourceCodeID"), a.Int("@AcctPeriod"), "SalesSourceTotal")
    End Function

    ''' <summary>A travel agent's nights and room and rack revenue of this and last year, through the period @AcctPeriod.</summary>
    Private Shared Function GetTravelAgentTotalsYTD(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return TotalsYTD(db, "TravelAgentStatistic", "TravelAgentID", a.Int("@AgentID"), a.Int("@AcctPeriod"), "TravelAgentStatistic")
    End Function

End Class
