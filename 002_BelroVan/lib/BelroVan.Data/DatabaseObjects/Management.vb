Imports System.Globalization

''' <summary>
''' Management, revenue and interfaces: the rates and tiers of the manual yield screen and its
''' report, the room counts by room type of the channel allocation screens, the groups to send to
''' the TwoWay CRS and its plan codes and guest name record sync, the web and CRS booking counts
''' of the corporate report, and maintenance's work order report and warranty list.
''' A day's tier is its RateTierByDate row (of the room type, else of all, RoomTypeID 0); a peak
''' day is a high occupancy day (RevMgmtHighOcc: that date, or that day every year unless OneTime).
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    Private Shared Sub RegisterRevenue(ByVal lst As List(Of DbObject))
        lst.Add(New DbObject("udf_RoomRate", {"@RateDate", "@RoomTypeID", "@NumAdults", "@NumKids", "@TierLevel"}, AddressOf RoomRate, True))
        lst.Add(New DbObject("udf_RoomRateByTier", {"@RateDate", "@RoomTypeID", "@NumAdults", "@TierLevel", "@IsPeak"}, AddressOf RoomRateByTier, True))
        lst.Add(New DbObject("udf_VM_TierYield", {"@StartDate"}, AddressOf TierYield))
        lst.Add(New DbObject("udf_VM_TierYield_Additional", {"@StartDate"}, AddressOf TierYieldAdditional))
        lst.Add(New DbObject("usp_VM_TierYield_Report", {"@StartDate"}, AddressOf TierYieldReport))
        lst.Add(New DbObject("udf_VM_RoomCountByRT", {"@RoomTypeID"}, AddressOf RoomCountByRT))
        lst.Add(New DbObject("udf_VM_VM_RTRoomCountByRT", {"@RoomTypeID"}, AddressOf VM_RTRoomCountByRT))
        lst.Add(New DbObject("udf_VM_LoadGroupsCombo", {"@StartDate", "@EndDate", "@DateStyle"}, AddressOf LoadGroupsCombo))
        lst.Add(New DbObject("usp_VM_TW_GetPlanCodes", {}, AddressOf TW_GetPlanCodes))
        lst.Add(New DbObject("usp_VM_TW_GNRSync", {"@CentralConfNumber", "@LocalConf", "@LocalLeg"}, AddressOf TW_GNRSync))
        lst.Add(New DbObject("usp_VM_TW_GNRSyncCenConfNumb", {}, AddressOf TW_GNRSyncCenConfNumb))
        lst.Add(New DbObject("usp_VM_WEB_CRS_COUNT", {"@StartDate", "@EndDate"}, AddressOf WebCrsCount))
        lst.Add(New DbObject("usp_VM_WEB_CRS_CC_COUNT", {"@StartDate", "@EndDate"}, AddressOf WebCrsCCCount))
        lst.Add(New DbObject("udf_VM_MaintWorkOrder", {"@MaintWorkOrderID"}, AddressOf MaintWorkOrder))
        lst.Add(New DbObject("usp_VM_WarrantyList", {"@WarrantyItemID"}, AddressOf WarrantyList))
    End Sub

#Region "Tiers and rates"
    Private Const DaysShown As Integer = 14

    ''' <summary>Whether the day is a peak (high occupancy) day.</summary>
    Private Shared Function IsPeak(ByVal dtHighOcc As DataTable, ByVal d As Date) As Boolean
        For Each dr As DataRow In dtHighOcc.Rows
            Dim dHigh As Date = CDate(dr("HighOccDate")).Date
            If dHigh = d.Date OrElse (Not CBool(dr("OneTime")) AndAlso dHigh.Month = d.Month AndAlso dHigh.Day = d.Day) Then Return True
        Next
        Return False
    End Function

    Private Shared Function HighOccDays(ByVal db As SQLServerDatabase) As DataTable
        Return Query(db, "SELECT HighOccDate, OneTime FROM RevMgmtHighOcc", "RevMgmtHighOcc")
    End Function

    ''' <summary>The tiers set for the days from dFrom (RateTierByDate), of every room type.</summary>
    Private Shared Function TiersFrom(ByVal db As SQLServerDatabase, ByVal dFrom As Date, ByVal iDays As Integer) As DataTable
        Return Query(db, "SELECT TierDate, RoomTypeID, TierLevel FROM RateTierByDate WHERE TierDate >= @From AND TierDate < @To",
                     "RateTierByDate", P("@From", DayKey(dFrom)), P("@To", DayKey(dFrom.AddDays(iDays))))
    End Function

    ''' <summary>The tier of a room type on a day: its own, else the one of all room types; 0 when none is set.</summary>
    Private Shared Function TierOf(ByVal dtTiers As DataTable, ByVal iRoomTypeID As Integer, ByVal d As Date) As Integer
        Dim iAll As Integer = 0
        For Each dr As DataRow In dtTiers.Rows
            If CDate(dr("TierDate")).Date <> d.Date Then Continue For
            If Int(dr("RoomTypeID")) = iRoomTypeID Then Return Int(dr("TierLevel"))
            If Int(dr("RoomTypeID")) = 0 Then iAll = Int(dr("TierLevel"))
        Next
        Return iAll
    End Function

    ''' <summary>
    ''' The rack rate of a room type on a night at a tier (RoomRate) for the persons: the rate,
    ''' plus the extra person charge for each person above two; iTier -1 takes the highest tier
    ''' that has a rate that night. Without a RoomRate night, the rate for the persons of the
    ''' season holding the night (SeasonRate, the room rates screen's) at the highest of its tiers
    ''' up to iTier (its base rate is tier 0). 0 when the night has none.
    ''' </summary>
    Private Shared Function RateAt(ByVal db As SQLServerDatabase, ByVal d As Date, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iTier As Integer) As Decimal
        Dim dt As DataTable = Query(db, "SELECT TierLevel, Rate, ExtraPerson FROM RoomRate WHERE RoomTypeID = @RT AND RateDate >= @Day AND RateDate < @Next " &
                                    "AND (@Tier < 0 OR TierLevel = @Tier) ORDER BY TierLevel DESC", "RoomRate",
                                    P("@RT", iRoomTypeID), P("@Day", DayKey(d)), P("@Next", DayKey(d.Date.AddDays(1))), P("@Tier", iTier))
        If dt.Rows.Count > 0 Then Return Dec(dt.Rows(0)("Rate")) + Math.Max(0, iPersons - 2) * Dec(dt.Rows(0)("ExtraPerson"))
        Dim sCol As String = "R.RatePer" & {"One", "Two", "Three", "Four", "Five", "Six"}(Math.Min(6, Math.Max(1, iPersons)) - 1)
        dt = Query(db, "SELECT " & sCol & " FROM SeasonRate R JOIN Season S ON S.SeasonID = R.SeasonID WHERE R.RoomTypeID = @RT AND S.StartDate < @Next AND S.EndDate >= @Day " &
                   "AND (@Tier < 0 OR R.TierLevel <= @Tier) AND " & sCol & " IS NOT NULL ORDER BY R.TierLevel DESC", "SeasonRate",
                   P("@RT", iRoomTypeID), P("@Day", DayKey(d)), P("@Next", DayKey(d.Date.AddDays(1))), P("@Tier", iTier))
        Return If(dt.Rows.Count = 0, 0D, Dec(dt.Rows(0)(0)))
    End Function

    ''' <summary>
    ''' The rate of a room type on a night at the day's own tier (tier 1 when none is set; the
    ''' highest tier on a peak day), for the adults and children (udf_RoomRate).
    ''' </summary>
    Private Shared Function RoomRate(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@RateDate").Date
        Dim iRoomTypeID As Integer = a.Int("@RoomTypeID")
        Dim iTier As Integer = a.Int("@TierLevel")
        If iTier <= 0 Then
            If IsPeak(HighOccDays(db), d) Then
                iTier = -1
            Else
                iTier = TierOf(TiersFrom(db, d, 1), iRoomTypeID, d)
                If iTier <= 0 Then iTier = 1
            End If
        End If
        Return RateAt(db, d, iRoomTypeID, a.Int("@NumAdults") + a.Int("@NumKids"), iTier)
    End Function

    ''' <summary>The rate of a room type on a night at the given tier (the highest one for a peak rate), for the adults.</summary>
    Private Shared Function RoomRateByTier(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim iTier As Integer = If(a.Flag("@IsPeak"), -1, a.Int("@TierLevel"))
        Return RateAt(db, a.Day("@RateDate").Date, a.Int("@RoomTypeID"), a.Int("@NumAdults"), iTier)
    End Function

    Private Shared Function RoomTypesInOcc(ByVal db As SQLServerDatabase) As DataTable
        Return Query(db, "SELECT RoomTypeID, RoomType FROM RoomTypeConfig WHERE IncludeInOcc = 1 ORDER BY RoomType", "RoomTypeConfig")
    End Function

    ''' <summary>
    ''' The manual yield grid: one row for each room type counted in occupancy (VM_RoomTypeID,
    ''' RoomType) with Day1..Day14 from the start: PEAK on a peak day, else the day's tier ("" when
    ''' none is set).
    ''' </summary>
    Private Shared Function TierYield(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dStart As Date = a.Day("@StartDate").Date
        Dim dtTiers As DataTable = TiersFrom(db, dStart, DaysShown), dtHigh As DataTable = HighOccDays(db)
        Dim dt As DataTable = NewTable("VM_RoomType", "VM_RoomTypeID", GetType(Integer), "RoomType", GetType(String))
        For i As Integer = 1 To DaysShown
            dt.Columns.Add("Day" & i.ToString(CultureInfo.InvariantCulture), GetType(String))
        Next
        For Each drType As DataRow In RoomTypesInOcc(db).Rows
            Dim dr As DataRow = dt.NewRow()
            dr("VM_RoomTypeID") = drType("RoomTypeID")
            dr("RoomType") = drType("RoomType")
            For i As Integer = 0 To DaysShown - 1
                Dim d As Date = dStart.AddDays(i)
                Dim iTier As Integer = TierOf(dtTiers, Int(drType("RoomTypeID")), d)
                dr(2 + i) = If(IsPeak(dtHigh, d), "PEAK", If(iTier > 0, iTier.ToString(CultureInfo.InvariantCulture), ""))
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

    ''' <summary>The rooms counted in occupancy, and for each day from dStart the rooms sold (reservations staying, not canceled) and out of order (MaintRoomBlock).</summary>
    Private Shared Sub HouseCounts(ByVal db As SQLServerDatabase, ByVal dStart As Date, ByVal iRoomTypeID As Integer, ByRef iRooms As Integer, ByRef iSold() As Integer, ByRef iBlocked() As Integer)
        iRooms = Int(Scalar(db, "SELECT COUNT(*) FROM Room R LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID WHERE COALESCE(T.IncludeInOcc, 1) = 1 " &
                            "AND (@RT = 0 OR R.RoomTypeID = @RT)", P("@RT", iRoomTypeID)))
        ReDim iSold(DaysShown - 1)
        ReDim iBlocked(DaysShown - 1)
        Dim dtRes As DataTable = Query(db, "SELECT R.ArrivalDate, R.DepartureDate FROM Reservation R LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID " &
                                       "WHERE R.ResStatusID <> 5 AND R.NoShow = 0 AND COALESCE(T.IncludeInOcc, 1) = 1 AND (@RT = 0 OR R.RoomTypeID = @RT) " &
                                       "AND R.ArrivalDate < @To AND R.DepartureDate > @From", "Reservation",
                                       P("@RT", iRoomTypeID), P("@From", DayKey(dStart)), P("@To", DayKey(dStart.AddDays(DaysShown))))
        Dim dtBlock As DataTable = Query(db, "SELECT B.BlockDate FROM MaintRoomBlock B INNER JOIN Room R ON R.RoomID = B.RoomID " &
                                         "WHERE (@RT = 0 OR R.RoomTypeID = @RT) AND B.BlockDate >= @From AND B.BlockDate < @To", "MaintRoomBlock",
                                         P("@RT", iRoomTypeID), P("@From", DayKey(dStart)), P("@To", DayKey(dStart.AddDays(DaysShown))))
        For i As Integer = 0 To DaysShown - 1
            Dim d As Date = dStart.AddDays(i)
            For Each dr As DataRow In dtRes.Rows
                If CDate(dr("ArrivalDate")).Date <= d AndAlso CDate(dr("DepartureDate")).Date > d Then iSold(i) += 1
            Next
            For Each dr As DataRow In dtBlock.Rows
                If CDate(dr("BlockDate")).Date = d Then iBlocked(i) += 1
            Next
        Next
    End Sub

    ''' <summary>The figures under the yield grid (Descr, Day1..Day14): rooms sold, rooms left to sell and occupancy percent.</summary>
    Private Shared Function TierYieldAdditional(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dStart As Date = a.Day("@StartDate").Date
        Dim iRooms As Integer, iSold() As Integer = Nothing, iBlocked() As Integer = Nothing
        HouseCounts(db, dStart, 0, iRooms, iSold, iBlocked)
        Dim dt As DataTable = NewTable("VM_RoomType_Additional", "Descr", GetType(String))
        For i As Integer = 1 To DaysShown
            dt.Columns.Add("Day" & i.ToString(CultureInfo.InvariantCulture), GetType(String))
        Next
        Dim drSold As DataRow = dt.Rows.Add("SOLD"), drAvail As DataRow = dt.Rows.Add("AVAIL"), drOcc As DataRow = dt.Rows.Add("OCC %")
        For i As Integer = 0 To DaysShown - 1
            Dim iSellable As Integer = iRooms - iBlocked(i)
            drSold(1 + i) = iSold(i).ToString(CultureInfo.InvariantCulture)
            drAvail(1 + i) = (iSellable - iSold(i)).ToString(CultureInfo.InvariantCulture)
            drOcc(1 + i) = If(iSellable > 0, Math.Round(100D * iSold(i) / iSellable, 1), 0D).ToString("0.0", CultureInfo.InvariantCulture)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The manual yield report: for each room type and each of the 14 days from the start, the
    ''' tier (PEAK on a peak day), the rate of that tier for two adults, the rooms sold and left.
    ''' </summary>
    Private Shared Function TierYieldReport(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dStart As Date = a.Day("@StartDate").Date
        Dim dtTiers As DataTable = TiersFrom(db, dStart, DaysShown), dtHigh As DataTable = HighOccDays(db)
        Dim dt As DataTable = NewTable("NewTable", "RoomTypeID", GetType(Integer), "RoomType", GetType(String), "StayDate", GetType(Date), "Tier", GetType(String),
                                       "Rate", GetType(Decimal), "RoomsSold", GetType(Integer), "RoomsAvail", GetType(Integer))
        For Each drType As DataRow In RoomTypesInOcc(db).Rows
            Dim iType As Integer = Int(drType("RoomTypeID"))
            Dim iRooms As Integer, iSold() As Integer = Nothing, iBlocked() As Integer = Nothing
            HouseCounts(db, dStart, iType, iRooms, iSold, iBlocked)
            For i As Integer = 0 To DaysShown - 1
                Dim d As Date = dStart.AddDays(i)
                Dim bPeak As Boolean = IsPeak(dtHigh, d)
                Dim iTier As Integer = If(bPeak, -1, Math.Max(1, TierOf(dtTiers, iType, d)))
                dt.Rows.Add(iType, drType("RoomType"), d, If(bPeak, "PEAK", iTier.ToString(CultureInfo.InvariantCulture)), RateAt(db, d, iType, 2, iTier),
                            iSold(i), iRooms - iBlocked(i) - iSold(i))
            Next
        Next
        Return dt
    End Function

    ''' <summary>The rooms of each room type that has rooms (of one type, when @RoomTypeID is given): RoomTypeID, Total.</summary>
    Private Shared Function RoomCountByRT(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT T.RoomTypeID, COUNT(R.RoomID) AS Total FROM RoomTypeConfig T INNER JOIN Room R ON R.RoomTypeID = T.RoomTypeID " &
                     "WHERE (@RT IS NULL OR T.RoomTypeID = @RT) GROUP BY T.RoomTypeID", "RoomCountByRT", P("@RT", a.Value("@RoomTypeID")))
    End Function

    ''' <summary>As RoomCountByRT, for the room types the RateTiger channel maps (VM_RT_RoomType).</summary>
    Private Shared Function VM_RTRoomCountByRT(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT T.RoomTypeID, COUNT(R.RoomID) AS Total FROM RoomTypeConfig T INNER JOIN Room R ON R.RoomTypeID = T.RoomTypeID " &
                     "WHERE (@RT IS NULL OR T.RoomTypeID = @RT) AND T.RoomTypeID IN (SELECT VM_RoomTypeID FROM VM_RT_RoomType) GROUP BY T.RoomTypeID",
                     "RoomCountByRT", P("@RT", a.Value("@RoomTypeID")))
    End Function
#End Region

#Region "Interfaces"
    ''' <summary>
    ''' The groups arriving in the range (any status, so that cancellations can be sent too):
    ''' GroupName "name - arrival", the arrival written in the style @DateStyle (SQL Server's
    ''' CONVERT styles: 101 MM/dd/yyyy, 103 dd/MM/yyyy, 111 yyyy/MM/dd).
    ''' </summary>
    Private Shared Function LoadGroupsCombo(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = Query(db, "SELECT G.GroupAllocationID AS GroupID, G.GroupName AS Name, G.ArrivalDate, G.DepartureDate, G.ResStatusID FROM GroupAllocation G " &
                                    "WHERE G.ArrivalDate >= @From AND G.ArrivalDate < @To ORDER BY G.GroupName", "GroupAllocation",
                                    P("@From", DayKey(a.Day("@StartDate"))), P("@To", DayKey(a.Day("@EndDate").Date.AddDays(1))))
        Dim sFormat As String
        Select Case a.Int("@DateStyle", 101)
            Case 103 : sFormat = "dd'/'MM'/'yyyy"
            Case 111 : sFormat = "yyyy'/'MM'/'dd"
            Case Else : sFormat = "MM'/'dd'/'yyyy"
        End Select
        Dim col As DataColumn = dt.Columns.Add("GroupName", GetType(String))
        For Each dr As DataRow In dt.Rows
            dr(col) = Str(dr("Name")) & " - " & CDate(dr("ArrivalDate")).ToString(sFormat, CultureInfo.InvariantCulture)
        Next
        Return dt
    End Function

    ''' <summary>The active plan codes of the TwoWay CRS.</summary>
    Private Shared Function TW_GetPlanCodes(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT TW_PlanCodeID, PlanCode, PlanCodeDesc FROM TW_PlanCode WHERE Active = 1 ORDER BY PlanCode", "PLANCODE")
    End Function

    ''' <summary>
    ''' Keeps a line of the CRS's reservation worksheet (TW_GNRSync): its booking number and the
    ''' hotel's confirmation number (ResID) and leg it names.
    ''' </summary>
    Private Shared Function TW_GNRSync(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim iLocal As Integer = a.Int("@LocalConf", -1)
        Return Exec(db, "INSERT INTO TW_GNRSync (CentralConfNumber, LocalConf, LocalLeg) VALUES (@Central, @Local, @Leg)",
                    P("@Central", a.Text("@CentralConfNumber").Trim()), P("@Local", If(iLocal > 0, CObj(iLocal), Nothing)), P("@Leg", a.Text("@LocalLeg").Trim()))
    End Function

    ''' <summary>
    ''' The worksheet's booking numbers whose reservation here holds another central confirmation
    ''' number (or none); each such reservation takes the worksheet's number. The program then asks
    ''' the CRS to update those guest name records.
    ''' </summary>
    Private Shared Function TW_GNRSyncCenConfNumb(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = Query(db, "SELECT S.CentralConfNumber, S.LocalConf, S.LocalLeg, R.CentralConfNumber AS OldCentralConfNumber FROM TW_GNRSync S " &
                                    "INNER JOIN Reservation R ON R.ResID = S.LocalConf WHERE S.CentralConfNumber <> '' AND COALESCE(R.CentralConfNumber, '') <> S.CentralConfNumber " &
                                    "ORDER BY S.LocalConf", "GNRConfNumb")
        For Each dr As DataRow In dt.Rows
            Exec(db, "UPDATE Reservation SET CentralConfNumber = @Central WHERE ResID = @ResID", P("@Central", dr("CentralConfNumber")), P("@ResID", dr("LocalConf")))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The reservations made each day of the range through the web (CentralResTypeID 1) and the
    ''' central reservation systems (above 1): ResDate, WebCount, CRSCount, TotalCount; with
    ''' bCardOnly, only those holding a card authorization.
    ''' </summary>
    Private Shared Function WebCrsCounts(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs, ByVal bCardOnly As Boolean) As DataTable
        Dim dFrom As Date = a.Day("@StartDate").Date, dTo As Date = a.Day("@EndDate").Date
        Dim dtRes As DataTable = Query(db, "SELECT R.DateMade, R.CentralResTypeID FROM Reservation R WHERE R.DateMade >= @From AND R.DateMade < @To AND R.CentralResTypeID > 0" &
                                       If(bCardOnly, " AND EXISTS (SELECT 1 FROM CCAuth A INNER JOIN ReservationSubFolio F ON F.ResSubFolioID = A.ResSubFolioID WHERE F.ResID = R.ResID)", ""),
                                       "Reservation", P("@From", DayKey(dFrom)), P("@To", DayKey(dTo.AddDays(1))))
        Dim dt As DataTable = NewTable("Table", "ResDate", GetType(Date), "WebCount", GetType(Integer), "CRSCount", GetType(Integer), "TotalCount", GetType(Integer))
        Dim d As Date = dFrom
        While d <= dTo
            Dim iWeb As Integer = 0, iCRS As Integer = 0
            For Each dr As DataRow In dtRes.Rows
                If CDate(dr("DateMade")).Date <> d Then Continue For
                If Int(dr("CentralResTypeID")) = 1 Then iWeb += 1 Else iCRS += 1
            Next
            dt.Rows.Add(d, iWeb, iCRS, iWeb + iCRS)
            d = d.AddDays(1)
        End While
        Return dt
    End Function

    Private Shared Function WebCrsCount(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return WebCrsCounts(db, a, False)
    End Function

    Private Shared Function WebCrsCCCount(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return WebCrsCounts(db, a, True)
    End Function
#End Region

#Region "Maintenance"
    ''' <summary>A work order for its printed report: the room or common area, item, who reported, was assigned and completed it, the dates and costs.</summary>
    Private Shared Function MaintWorkOrder(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = Query(db, "SELECT W.MaintWorkOrderID, W.RoomID, RM.RoomNumber, W.CommonAreaCodeID, CA.CommonAreaCode, CA.Description AS CommonArea, " &
                                    "W.MaintItemID, I.Description AS Item, W.WorkOrderDetail, W.ReportedDate, RB.EmpLogIn AS ReportedBy, AT.EmpLogIn AS AssignedTo, " &
                                    "W.OutOfServiceDate, W.BackInServiceDate, W.ReferredTo, W.ReferralComment, W.MaterialCost, W.LaborCost, W.MiscCost, " &
                                    "W.CompletedDate, CB.EmpLogIn AS CompletedBy FROM MaintWorkOrder W LEFT JOIN Room RM ON RM.RoomID = W.RoomID " &
                                    "LEFT JOIN MaintCommonArea CA ON CA.CommonAreaCodeID = W.CommonAreaCodeID LEFT JOIN MaintItem I ON I.MaintItemID = W.MaintItemID " &
                                    "LEFT JOIN SecEmployee RB ON RB.EmployeeID = W.ReportedByID LEFT JOIN SecEmployee AT ON AT.EmployeeID = W.AssignedToID " &
                                    "LEFT JOIN SecEmployee CB ON CB.EmployeeID = W.CompletedByID WHERE W.MaintWorkOrderID = @ID", "udf_VM_MaintWorkOrder",
                                    P("@ID", a.Int("@MaintWorkOrderID")))
        dt.Columns.Add("TotalCost", GetType(Decimal))
        For Each dr As DataRow In dt.Rows
            dr("TotalCost") = Dec(dr("MaterialCost")) + Dec(dr("LaborCost")) + Dec(dr("MiscCost"))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Every room, then every common area, with its warranty record of the item (0 and "" where
    ''' it has none): MaintWarrantyListID, WarrantyItemID, RoomID (0 for an area), RoomNumber,
    ''' CommonAreaCodeID (0 for a room), CommonAreaCode, Description, SerialNumber.
    ''' </summary>
    Private Shared Function WarrantyList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT COALESCE(W.MaintWarrantyListID, 0) AS MaintWarrantyListID, COALESCE(W.WarrantyItemID, 0) AS WarrantyItemID, R.RoomID, R.RoomNumber, " &
                     "0 AS CommonAreaCodeID, '' AS CommonAreaCode, '' AS Description, COALESCE(W.SerialNumber, '') AS SerialNumber, 1 AS Kind " &
                     "FROM Room R LEFT JOIN MaintWarrantyList W ON W.RoomID = R.RoomID AND W.WarrantyItemID = @Item UNION ALL " &
                     "SELECT COALESCE(W.MaintWarrantyListID, 0), COALESCE(W.WarrantyItemID, 0), 0, '', C.CommonAreaCodeID, C.CommonAreaCode, COALESCE(C.Description, ''), " &
                     "COALESCE(W.SerialNumber, ''), 2 FROM MaintCommonArea C LEFT JOIN MaintWarrantyList W ON W.CommonAreaCodeID = C.CommonAreaCodeID AND W.WarrantyItemID = @Item " &
                     "ORDER BY 9, 4, 6", "MaintWarrantyList", P("@Item", a.Int("@WarrantyItemID")))
    End Function
#End Region

End Class
