Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' Availability of the room types and rooms, the stay rules, discount (plan) codes and the nights
''' of a reservation's rate (ResRateTier). A room is sold on a night when a reservation that is
''' checked in, guaranteed or on hold stays that night (arrival up to the night before departure).
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>The statuses that hold a room: checked in, guaranteed, hold.</summary>
    Private Const ACTIVE_STATUS As String = "(1, 3, 4)"

    ''' <summary>The nights from dFrom up to the night before dTo (at least dFrom).</summary>
    Private Shared Function Nights(ByVal dFrom As Date, ByVal dTo As Date) As List(Of Date)
        Dim lst As New List(Of Date)
        Dim d As Date = dFrom.Date
        Do
            lst.Add(d)
            d = d.AddDays(1)
        Loop While d < dTo.Date
        Return lst
    End Function

    ''' <summary>The rooms of the type that can be sold (not out of service).</summary>
    Private Shared Function RoomsOfType(ByVal iRoomTypeID As Integer) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM Room WHERE RoomTypeID = @RT AND OutOfService = 0", P("@RT", iRoomTypeID))
    End Function

    ''' <summary>The rooms of the type sold on the night d, leaving out the reservation iExceptResID.</summary>
    Private Shared Function RoomsSold(ByVal iRoomTypeID As Integer, ByVal d As Date, Optional ByVal iExceptResID As Integer = 0) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM Reservation WHERE RoomTypeID = @RT AND ResStatusID IN " & ACTIVE_STATUS &
                         " AND CONVERT(date, ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, DepartureDate) > CONVERT(date, @D) AND ResID <> @Except",
                         P("@RT", iRoomTypeID), P("@D", SqlDate(d)), P("@Except", iExceptResID))
    End Function

    ''' <summary>
    ''' The rooms of the type held on the night d though not sold: those blocked for maintenance
    ''' (MaintRoomBlock) and those of a group's block that its reservations have not taken, until
    ''' its allocation drops (as IsPastDropDate), the block of the group iGroupID left to its own;
    ''' without bBlocks the maintenance blocks alone.
    ''' </summary>
    Private Shared Function RoomsHeld(ByVal iRoomTypeID As Integer, ByVal d As Date, ByVal iGroupID As Integer, ByVal bBlocks As Boolean) As Integer
        Return ScalarInt("SELECT (SELECT COUNT(*) FROM MaintRoomBlock B JOIN Room Rm ON Rm.RoomID = B.RoomID WHERE Rm.RoomTypeID = @RT AND Rm.OutOfService = 0 " &
                         "AND CONVERT(date, B.BlockDate) = CONVERT(date, @D)) + (SELECT ISNULL(SUM(CASE WHEN A.Allocated > A.PickedUp THEN A.Allocated - A.PickedUp ELSE 0 END), 0) FROM (SELECT " &
                         "(SELECT ISNULL(SUM(D.NumberRoomsAllocated), 0) FROM GroupAllocationDetail D WHERE D.GroupID = G.GroupAllocationID AND D.RoomTypeID = @RT AND CONVERT(date, D.DateReserved) = CONVERT(date, @D)) AS Allocated, " &
                         "(SELECT COUNT(*) FROM Reservation R WHERE R.GroupID = G.GroupAllocationID AND R.RoomTypeID = @RT AND R.ResStatusID IN " & ACTIVE_STATUS &
                         " AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, R.DepartureDate) > CONVERT(date, @D)) AS PickedUp FROM GroupAllocation G " &
                         "WHERE @Blocks = 1 AND G.GroupAllocationID <> @Group AND ISNULL(G.ResStatusID, 0) <> 5 AND (G.AllocationDropDate IS NULL OR CONVERT(date, G.AllocationDropDate) > CONVERT(date, @Today))) AS A)",
                         P("@RT", iRoomTypeID), P("@D", SqlDate(d)), P("@Group", iGroupID), P("@Blocks", If(bBlocks, 1, 0)), P("@Today", SqlDate(Utility.AccountingTimeStamp().Date)))
    End Function

    Private Shared Function MaxSold(ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date, Optional ByVal iGroupID As Integer = 0, Optional ByVal bBlocks As Boolean = True) As Integer
        Dim iMax As Integer = 0
        For Each d As Date In Nights(dFrom, dTo)
            iMax = Math.Max(iMax, RoomsSold(iRoomTypeID, d) + RoomsHeld(iRoomTypeID, d, iGroupID, bBlocks))
        Next
        Return iMax
    End Function

    Private Shared Function OverbookCount(ByVal iRoomTypeID As Integer) As Integer
        Return ScalarInt("SELECT OverbookCount FROM RoomTypeConfig WHERE RoomTypeID = @RT", P("@RT", iRoomTypeID))
    End Function

#Region "Availability"

    ''' <summary>
    ''' The room type's availability from dFrom to the night before dTo, one row: TotalRooms (its
    ''' rooms), MaxSold (most rooms sold on one night), MaxCount (rooms plus those it may be
    ''' overbooked by) and Available (iNumRooms more fit within its rooms).
    ''' </summary>
    Public Shared Function CheckAvailability(ByVal iNumRooms As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Dim dt As New DataTable("Availability")
        dt.Columns.Add("RoomTypeID", GetType(Integer))
        dt.Columns.Add("TotalRooms", GetType(Integer))
        dt.Columns.Add("MaxSold", GetType(Integer))
        dt.Columns.Add("MaxCount", GetType(Integer))
        dt.Columns.Add("Available", GetType(Boolean))
        Dim iTotal As Integer = RoomsOfType(iRoomTypeID)
        Dim iSold As Integer = MaxSold(iRoomTypeID, dFrom, dTo)
        dt.Rows.Add(iRoomTypeID, iTotal, iSold, iTotal + OverbookCount(iRoomTypeID), iSold + iNumRooms <= iTotal)
        Return dt
    End Function

    ''' <summary>The rooms of the type free on every night of the stay (the fewest free on one night, at least 0), those of iGroupID's block free to it.</summary>
    Public Shared Function GetNumRoomsAvail(ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iRoomTypeID As Integer, ByVal iGroupID As Integer) As Integer
        Return Math.Max(0, RoomsOfType(iRoomTypeID) - MaxSold(iRoomTypeID, dArrival, dDeparture, iGroupID))
    End Function

    ''' <summary>
    ''' Whether iNumRooms more rooms of the type can be sold from dFrom to the night before dTo,
    ''' and the room iRoomID with them: 0 yes, 1 oversold (beyond the rooms it may be overbooked
    ''' by), 2 the room is already blocked for another reservation, 3 invalid dates, 4 overbooked
    ''' (the override password allows it). The rooms sold and those blocked for maintenance count,
    ''' not the groups' blocks: the reservation screen books a group's guests as reservations that
    ''' join it once saved, where its block is checked (CheckAvailabilityGroup).
    ''' </summary>
    Public Shared Function GetRoomAvailabilityStatus(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal iRoomID As Integer, ByVal iNumRooms As Integer) As Integer
        If dTo.Date <= dFrom.Date Then Return 3
        If iRoomID > 0 Then
            If ScalarInt("SELECT COUNT(*) FROM Reservation WHERE RoomID = @Room AND ResStatusID IN " & ACTIVE_STATUS &
                         " AND CONVERT(date, ArrivalDate) < CONVERT(date, @To) AND CONVERT(date, DepartureDate) > CONVERT(date, @From) AND RoomTypeID = @RT AND @Num > 0",
                         P("@Room", iRoomID), P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo)), P("@RT", iRoomTypeID), P("@Num", iNumRooms)) > 0 Then Return 2
        End If
        Dim iTotal As Integer = RoomsOfType(iRoomTypeID)
        Dim iSold As Integer = MaxSold(iRoomTypeID, dFrom, dTo, 0, False) + iNumRooms
        If iSold > iTotal + OverbookCount(iRoomTypeID) Then Return 1
        If iSold > iTotal Then Return 4
        Return 0
    End Function

    ''' <summary>Whether a night of the stay has its room type's rate closed (RoomRate.Closed), for the plan codes given or none.</summary>
    Public Shared Function CheckIfClosed(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountWD As Integer, ByVal iDiscountWE As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM RoomRate WHERE RoomTypeID = @RT AND Closed = 1 AND CONVERT(date, RateDate) >= CONVERT(date, @From) AND CONVERT(date, RateDate) < CONVERT(date, @To)",
                         P("@RT", iRoomTypeID), P("@From", SqlDate(dFrom)), P("@To", SqlDate(If(dTo.Date > dFrom.Date, dTo, dFrom.AddDays(1))))) > 0
    End Function

    ''' <summary>
    ''' 0 when the room type has a rate on every night of the stay (RoomRate, else the rates of the
    ''' season holding the night, SeasonRate), -1 when a night has none.
    ''' </summary>
    Public Shared Function GetRateAvailabilityStatus(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer) As Integer
        For Each d As Date In Nights(dFrom, dTo)
            If ScalarInt("SELECT (SELECT COUNT(*) FROM RoomRate WHERE RoomTypeID = @RT AND CONVERT(date, RateDate) = CONVERT(date, @D)) + " &
                         "(SELECT COUNT(*) FROM SeasonRate R JOIN Season S ON S.SeasonID = R.SeasonID WHERE R.RoomTypeID = @RT " &
                         "AND CONVERT(date, S.StartDate) <= CONVERT(date, @D) AND CONVERT(date, S.EndDate) >= CONVERT(date, @D))", P("@RT", iRoomTypeID), P("@D", SqlDate(d))) = 0 Then Return -1
        Next
        Return 0
    End Function

    ''' <summary>Whether a reservation that is in the house or coming is in the room on the date d.</summary>
    Public Shared Function IsRoomBlocked(ByVal iRoomID As Integer, ByVal d As Date) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM Reservation WHERE RoomID = @Room AND ResStatusID IN " & ACTIVE_STATUS &
                         " AND CONVERT(date, ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, DepartureDate) > CONVERT(date, @D)", P("@Room", iRoomID), P("@D", SqlDate(d))) > 0
    End Function

    ''' <summary>
    ''' The rooms of the type that no other reservation holds and no maintenance blocks on a night
    ''' of the stay ("Rooms": RoomID, RoomNumber, RoomStatus the housekeeping status), for the room combo.
    ''' </summary>
    Public Shared Function GetNonBlockedRooms(ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iRoomTypeID As Integer, ByVal iResID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT(
            "SELECT R.RoomID, R.RoomNumber, CASE R.HskpStatus WHEN 1 THEN 'C' WHEN 2 THEN 'D' WHEN 3 THEN 'I' WHEN 4 THEN 'OOO' ELSE '' END AS RoomStatus " &
            "FROM Room R WHERE R.RoomTypeID = @RT AND R.OutOfService = 0 AND NOT EXISTS (SELECT 1 FROM Reservation X WHERE X.RoomID = R.RoomID AND X.ResID <> @ResID " &
            "AND X.ResStatusID IN " & ACTIVE_STATUS & " AND CONVERT(date, X.ArrivalDate) < CONVERT(date, @To) AND CONVERT(date, X.DepartureDate) > CONVERT(date, @From)) " &
            "AND NOT EXISTS (SELECT 1 FROM MaintRoomBlock B WHERE B.RoomID = R.RoomID AND CONVERT(date, B.BlockDate) >= CONVERT(date, @From) AND CONVERT(date, B.BlockDate) < CONVERT(date, @To)) ORDER BY R.RoomNumber",
            "Rooms", P("@RT", iRoomTypeID), P("@ResID", iResID), P("@From", SqlDate(dArrival)),
            P("@To", SqlDate(If(dDeparture.Date > dArrival.Date, dDeparture, dArrival.AddDays(1))))))
        Return ds
    End Function

#End Region

#Region "Stay rules"

    ''' <summary>The stay rules of the room type on the nights dFrom to dTo (MinNightStayDate, DiscountCodeID, RateLevel, MinNumberNights, RestrictionType, StatusID).</summary>
    Public Shared Function GetMinNightStays(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal iGroupID As Integer) As DataTable
        Return QueryDT("SELECT * FROM MinNightStay WHERE (RoomTypeID = @RT OR RoomTypeID IS NULL) AND CONVERT(date, MinNightStayDate) >= CONVERT(date, @From) AND CONVERT(date, MinNightStayDate) <= CONVERT(date, @To) " &
                       "ORDER BY MinNightStayDate", "MinNightStay", P("@RT", iRoomTypeID), P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo)))
    End Function

    ''' <summary>
    ''' Whether the stay from dFrom to the last night dTo keeps the room type's stay rules for the
    ''' plan code (0 the rules with no code). When it does not, iRestriction tells which (1 stay
    ''' through, 4 minimum stay, 5 closed to arrival) and iMinNights the nights asked for. A
    ''' group's reservation (iGroupID above 0) is not held to them.
    ''' </summary>
    Public Shared Function CheckMinNightStay(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Object,
                                             ByRef iRestriction As Integer, ByRef iMinNights As Integer, ByVal iGroupID As Integer) As Boolean
        iRestriction = 0
        iMinNights = 0
        If iGroupID > 0 Then Return True
        Dim iStay As Integer = CInt((dTo.Date - dFrom.Date).TotalDays) + 1
        Dim iCode As Integer = If(iDiscountCodeID Is Nothing OrElse IsDBNull(iDiscountCodeID), 0, CInt(iDiscountCodeID))
        For Each r As DataRow In GetMinNightStays(dFrom, dTo, iRoomTypeID, 0).Rows
            Dim iRowCode As Integer = If(IsDBNull(r("DiscountCodeID")), 0, CInt(r("DiscountCodeID")))
            If iRowCode <> iCode Then Continue For
            Dim bArrival As Boolean = CDate(r("MinNightStayDate")).Date = dFrom.Date
            Dim iNights As Integer = If(IsDBNull(r("MinNumberNights")), 0, CInt(r("MinNumberNights")))
            Select Case CInt(r("RestrictionType"))
                Case 5
                    If bArrival Then
                        iRestriction = 5
                        Return False
                    End If
                Case 4
                    If bArrival AndAlso iStay < iNights Then
                        iRestriction = 4
                        iMinNights = iNights
                        Return False
                    End If
                Case 1
                    If iStay < iNights Then
                        iRestriction = 1
                        iMinNights = iNights
                        Return False
                    End If
            End Select
        Next
        Return True
    End Function

    ''' <summary>The stay rule of the night for the room type and plan code, as a tooltip ("" when none).</summary>
    Public Shared Function GetMinNightStayDesc(ByVal d As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Object) As String
        Dim iCode As Integer = If(iDiscountCodeID Is Nothing OrElse IsDBNull(iDiscountCodeID), 0, CInt(iDiscountCodeID))
        Dim dt As DataTable = QueryDT("SELECT RestrictionType, MinNumberNights FROM MinNightStay WHERE (RoomTypeID = @RT OR RoomTypeID IS NULL) AND CONVERT(date, MinNightStayDate) = CONVERT(date, @D) " &
                                      "AND ISNULL(DiscountCodeID, 0) = @Code", "MinNightStay", P("@RT", iRoomTypeID), P("@D", SqlDate(d)), P("@Code", iCode))
        Dim lst As New List(Of String)
        For Each r As DataRow In dt.Rows
            Select Case CInt(r("RestrictionType"))
                Case 1 : lst.Add(Translate.Translate_sStr("Stay through") & " " & r("MinNumberNights") & " " & Translate.Translate_sStr("nights"))
                Case 4 : lst.Add(Translate.Translate_sStr("Minimum stay") & " " & r("MinNumberNights") & " " & Translate.Translate_sStr("nights"))
                Case 5 : lst.Add(Translate.Translate_sStr("Closed to arrival"))
            End Select
        Next
        Return String.Join(vbNewLine, lst)
    End Function

#End Region

#Region "Discount (plan) codes"

    Public Shared Function GetDiscountTypeByID(ByVal iDiscountCodeID As Object) As Integer
        Return ScalarInt("SELECT DiscountType FROM DiscountCode WHERE DiscountCodeID = @ID", P("@ID", iDiscountCodeID))
    End Function

    ''' <summary>The type of the plan code sCode (0 when there is no such code).</summary>
    Public Shared Function GetDiscountTypeByCode(ByVal sCode As String) As Integer
        Return ScalarInt("SELECT DiscountType FROM DiscountCode WHERE DiscountCode = @Code", P("@Code", Trim(sCode)))
    End Function

    ''' <summary>The plan code as the discount combos show it.</summary>
    Public Shared Function GetDiscountByID(ByVal iDiscountCodeID As Object) As String
        Return Trim(ScalarStr("SELECT DiscountCode FROM DiscountCode WHERE DiscountCodeID = @ID", P("@ID", iDiscountCodeID)))
    End Function

    ''' <summary>Whether the plan code is active for week days.</summary>
    Public Shared Function IsActiveDiscountCode(ByVal iDiscountCodeID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM DiscountCode WHERE DiscountCodeID = @ID AND Active = 1", P("@ID", iDiscountCodeID)) > 0
    End Function

    ''' <summary>Whether the plan code is active and offered for weekend nights.</summary>
    Public Shared Function IsActiveDiscountCodeWeekend(ByVal iDiscountCodeID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM DiscountCode WHERE DiscountCodeID = @ID AND Active = 1 AND AllowWeekEnd = 1", P("@ID", iDiscountCodeID)) > 0
    End Function

#End Region

#Region "Special rates of accounts"

    ''' <summary>
    ''' Whether the account has special rates (RateOverRide) that are still to come: a city ledger
    ''' account (iType 1, EnumOverRideType.Company) or a company's sales source code (2).
    ''' </summary>
    Public Shared Function CheckOverRide(ByVal iAccountID As Integer, ByVal iType As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM RateOverRide WHERE AccountID = @ID AND OverRideTypeID = @Type AND CONVERT(date, EndDate) >= CONVERT(date, @Audit)",
                         P("@ID", iAccountID), P("@Type", iType), P("@Audit", SqlDate(Utility.AccountingTimeStamp().Date))) > 0
    End Function

    ''' <summary>
    ''' Gives each night of the reservation the account's special rate for its room type (or for
    ''' all types) on that night as its override; nights without one keep theirs.
    ''' </summary>
    Public Shared Sub UpdateResRateOverRide(ByVal iResID As Integer, ByVal iAccountID As Integer, ByVal iType As Integer)
        Const sMatch As String = "FROM RateOverRide O WHERE O.AccountID = @ID AND O.OverRideTypeID = @Type " &
            "AND (O.RoomTypeID IS NULL OR O.RoomTypeID = (SELECT RoomTypeID FROM Reservation WHERE ResID = @ResID)) " &
            "AND CONVERT(date, ResRateTier.TierDate) BETWEEN CONVERT(date, O.BeginDate) AND CONVERT(date, O.EndDate)"
        Exec("UPDATE ResRateTier SET OverrideRate = (SELECT TOP 1 O.OverRideRate " & sMatch & " ORDER BY O.RoomTypeID DESC) " &
             "WHERE ResID = @ResID AND EXISTS (SELECT 1 " & sMatch & ")",
             P("@ID", iAccountID), P("@Type", iType), P("@ResID", iResID))
    End Sub

#End Region

#Region "Rate nights"

    ''' <summary>The nights of the reservation's rate (ResRateTier), by date.</summary>
    Public Shared Function GetResRateTierLevels(ByVal iResID As Integer) As DataTable
        Return QueryDT("SELECT * FROM ResRateTier WHERE ResID = @ResID ORDER BY TierDate", "ResRateTier", P("@ResID", iResID))
    End Function

    ''' <summary>The night's rate after its override or plan-code discount.</summary>
    Friend Shared Function ActualRate(ByVal r As DataRow) As Decimal
        If Not IsDBNull(r("OverrideRate")) AndAlso CDec(r("OverrideRate")) <> 0 Then Return CDec(r("OverrideRate"))
        Dim nRate As Decimal = If(IsDBNull(r("RoomRate")), 0D, CDec(r("RoomRate")))
        If Not IsDBNull(r("DiscountPercentage")) AndAlso CDec(r("DiscountPercentage")) <> 0 Then Return Math.Round(nRate - nRate * CDec(r("DiscountPercentage")) / 100D, 2)
        If Not IsDBNull(r("DiscountAmount")) AndAlso CDec(r("DiscountAmount")) <> 0 Then Return nRate - CDec(r("DiscountAmount"))
        Return nRate
    End Function

    ''' <summary>
    ''' The night's rate (ActualRate); a night of a fixed rate plan code without override is at the
    ''' rate the code's season keeps for the stay's persons (rRes: RoomTypeID, Persons).
    ''' </summary>
    Private Shared Function NightActual(ByVal r As DataRow, ByVal rRes As DataRow) As Decimal
        If (IsDBNull(r("OverrideRate")) OrElse CDec(r("OverrideRate")) = 0) AndAlso Not IsDBNull(r("DiscountCodeID")) AndAlso
           GetDiscountTypeByID(r("DiscountCodeID")) = enDiscountType.enOverrideRates Then
            Return CRSSetup.NightRate(CDate(r("TierDate")), CInt(rRes("RoomTypeID")), CInt(rRes("Persons")), CInt(r("DiscountCodeID")))
        End If
        Return ActualRate(r)
    End Function

    ''' <summary>
    ''' The reservation's rate nights ("ResRateTier", to edit and save with UpdateResRateTier) and
    ''' each night's rate ("RateDetails": ResDate, RoomRate, OverRideRate, Actual). iMode is the
    ''' recalculation state of the caller and changes nothing here.
    ''' </summary>
    Public Shared Function GetRateDetails(ByVal iResID As Integer, ByVal iMode As Integer) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = GetResRateTierLevels(iResID)
        ds.Tables.Add(dt)
        Dim dtRes As DataTable = QueryDT("SELECT RoomTypeID, ISNULL(Adults, 1) + ISNULL(Kids, 0) AS Persons FROM Reservation WHERE ResID = @ResID", "Reservation", P("@ResID", iResID))
        Dim dtDet As New DataTable("RateDetails")
        dtDet.Columns.Add("ResDate", GetType(Date))
        dtDet.Columns.Add("RoomRate", GetType(Decimal))
        dtDet.Columns.Add("OverRideRate", GetType(Decimal))
        dtDet.Columns.Add("Actual", GetType(Decimal))
        For Each r As DataRow In dt.Rows
            Dim nActual As Decimal = If(dtRes.Rows.Count > 0, NightActual(r, dtRes.Rows(0)), ActualRate(r))
            dtDet.Rows.Add(CDate(r("TierDate")), If(IsDBNull(r("RoomRate")), 0D, CDec(r("RoomRate"))), If(IsDBNull(r("OverrideRate")), 0D, CDec(r("OverrideRate"))), nActual)
        Next
        ds.Tables.Add(dtDet)
        Return ds
    End Function

    ''' <summary>Writes the changed rate nights of the data set ("ResRateTier").</summary>
    Public Shared Sub UpdateResRateTier(ByVal ds As DataSet)
        SaveTable(ds.Tables("ResRateTier"), "ResRateTier", "ResRateTierID")
    End Sub

    ''' <summary>
    ''' The rate of the tier of iOldRoomRateID for the room type of iNewRoomRateID on the night d,
    ''' so a moved or changed stay keeps its tier; iNewRoomRateID when there is none.
    ''' </summary>
    Public Shared Function GetRoomRateID(ByVal iOldRoomRateID As Object, ByVal iNewRoomRateID As Object, ByVal d As Date) As Integer
        Dim i As Integer = ScalarInt("SELECT N.RoomRateID FROM RoomRate N WHERE N.RoomTypeID = (SELECT RoomTypeID FROM RoomRate WHERE RoomRateID = @New) " &
                                     "AND CONVERT(date, N.RateDate) = CONVERT(date, @D) AND N.TierLevel = (SELECT TierLevel FROM RoomRate WHERE RoomRateID = @Old)",
                                     P("@New", iNewRoomRateID), P("@D", SqlDate(d)), P("@Old", iOldRoomRateID))
        If i > 0 Then Return i
        Return If(iNewRoomRateID Is Nothing OrElse IsDBNull(iNewRoomRateID), 0, CInt(iNewRoomRateID))
    End Function

    ''' <summary>
    ''' Gives the reservation a rate night for each night of its stay that has none: the room
    ''' type's rate of the lowest tier that night (RoomRate), else its season's rate of the
    ''' lowest tier for the stay's persons (SeasonRate), with the plan code of a week day or weekend night; the nights
    ''' outside the stay, and those that found no rate, are taken off. Nights already there keep
    ''' their rate and override, and take the plan code (and its discount) the reservation was
    ''' given for them since. A night of a season has no RoomRate row (RoomRateID 0), a night
    ''' without override 0, as the reservation screen reads them.
    ''' </summary>
    Friend Shared Sub BuildRateNights(ByVal iResID As Integer)
        Dim dtRes As DataTable = QueryDT("SELECT * FROM Reservation WHERE ResID = @ResID", "Reservation", P("@ResID", iResID))
        If dtRes.Rows.Count = 0 Then Return
        Dim r As DataRow = dtRes.Rows(0)
        Dim dArr As Date = CDate(r("ArrivalDate")).Date
        Dim dDep As Date = CDate(r("DepartureDate")).Date
        Exec("DELETE FROM ResRateTier WHERE ResID = @ResID AND (CONVERT(date, TierDate) < CONVERT(date, @Arr) OR CONVERT(date, TierDate) >= CONVERT(date, @Dep) OR (RoomRate IS NULL AND ISNULL(OverrideRate, 0) = 0))",
             P("@ResID", iResID), P("@Arr", SqlDate(dArr)), P("@Dep", SqlDate(If(dDep > dArr, dDep, dArr.AddDays(1)))))
        For Each d As Date In Nights(dArr, dDep)
            Dim oCode As Object = If(Utility.IsWeekEnd(d), r("DiscountCodeWkndID"), r("DiscountCodeDayID"))
            Dim dtCode As DataTable = QueryDT("SELECT DiscountPercentage, DiscountAmount FROM DiscountCode WHERE DiscountCodeID = @ID", "DiscountCode", P("@ID", oCode))
            If ScalarInt("SELECT COUNT(*) FROM ResRateTier WHERE ResID = @ResID AND CONVERT(date, TierDate) = CONVERT(date, @D)", P("@ResID", iResID), P("@D", SqlDate(d))) > 0 Then
                Exec("UPDATE ResRateTier SET DiscountCodeID = @Code, DiscountPercentage = @Pct, DiscountAmount = @Amt WHERE ResID = @ResID AND CONVERT(date, TierDate) = CONVERT(date, @D) AND ISNULL(DiscountCodeID, 0) <> ISNULL(@Code, 0)",
                     P("@ResID", iResID), P("@D", SqlDate(d)), P("@Code", If(dtCode.Rows.Count > 0, oCode, DBNull.Value)),
                     P("@Pct", If(dtCode.Rows.Count > 0, dtCode.Rows(0)("DiscountPercentage"), DBNull.Value)), P("@Amt", If(dtCode.Rows.Count > 0, dtCode.Rows(0)("DiscountAmount"), DBNull.Value)))
                Continue For
            End If
            Dim dtRate As DataTable = QueryDT("SELECT TOP 1 RoomRateID, TierLevel, Rate FROM RoomRate WHERE RoomTypeID = @RT AND CONVERT(date, RateDate) = CONVERT(date, @D) ORDER BY TierLevel",
                                              "RoomRate", P("@RT", r("RoomTypeID")), P("@D", SqlDate(d)))
            If dtRate.Rows.Count = 0 Then
                ' No rate of the night: the season's rate of the room type for the stay's persons.
                Dim iPersons As Integer = Math.Min(6, Math.Max(1, CInt(If(IsDBNull(r("Adults")), 1, r("Adults"))) + CInt(If(IsDBNull(r("Kids")), 0, r("Kids")))))
                Dim sRateCol As String = New String() {"RatePerOne", "RatePerTwo", "RatePerThree", "RatePerFour", "RatePerFive", "RatePerSix"}(iPersons - 1)
                dtRate = QueryDT("SELECT TOP 1 0 AS RoomRateID, R.TierLevel, R." & sRateCol & " AS Rate FROM SeasonRate R JOIN Season S ON S.SeasonID = R.SeasonID " &
                                 "WHERE R.RoomTypeID = @RT AND CONVERT(date, S.StartDate) <= CONVERT(date, @D) AND CONVERT(date, S.EndDate) >= CONVERT(date, @D) AND R." & sRateCol & " IS NOT NULL ORDER BY R.TierLevel",
                                 "RoomRate", P("@RT", r("RoomTypeID")), P("@D", SqlDate(d)))
            End If
            Dim oOverride As Object = If(Utility.IsWeekEnd(d) AndAlso Not IsDBNull(r("OverrideWkendRate")), r("OverrideWkendRate"), r("OverrideWkdayRate"))
            Exec("INSERT INTO ResRateTier (ResID, TierDate, TierLevel, RoomRateID, RoomRate, OverrideRate, DiscountCodeID, DiscountPercentage, DiscountAmount) " &
                 "VALUES (@ResID, @D, @Tier, @RateID, @Rate, @Over, @Code, @Pct, @Amt)",
                 P("@ResID", iResID), P("@D", SqlDate(d)),
                 P("@Tier", If(dtRate.Rows.Count > 0, dtRate.Rows(0)("TierLevel"), DBNull.Value)),
                 P("@RateID", If(dtRate.Rows.Count > 0, dtRate.Rows(0)("RoomRateID"), 0)),
                 P("@Rate", If(dtRate.Rows.Count > 0, dtRate.Rows(0)("Rate"), DBNull.Value)),
                 P("@Over", If(IsDBNull(oOverride), 0, oOverride)), P("@Code", If(dtCode.Rows.Count > 0, oCode, DBNull.Value)),
                 P("@Pct", If(dtCode.Rows.Count > 0, dtCode.Rows(0)("DiscountPercentage"), DBNull.Value)),
                 P("@Amt", If(dtCode.Rows.Count > 0, dtCode.Rows(0)("DiscountAmount"), DBNull.Value)))
        Next
    End Sub

    ''' <summary>Moves the reservation's stay and its rate nights by iOffset days.</summary>
    Public Shared Sub OffSetResDates(ByVal iResID As Integer, ByVal iOffset As Integer)
        Dim sDays As String = If(iOffset >= 0, "+", "") & iOffset.ToString() & " days"
        Exec("UPDATE Reservation SET ArrivalDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), ArrivalDate), DepartureDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), DepartureDate) WHERE ResID = @ResID",
             P("@Days", sDays), P("@ResID", iResID))
        Exec("UPDATE ResRateTier SET TierDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), TierDate) WHERE ResID = @ResID", P("@Days", sDays), P("@ResID", iResID))
    End Sub

    ''' <summary>
    ''' The reservation's rate as the reservation screen shows it, one row: the first week-day and
    ''' weekend night's rate (DayRate, WeekendRate) and after discounts or at a fixed rate code's
    ''' rate (ActualRate, ActualWkndRate; NightActual), a week and a month at the day rate, the discount, the override, the stay's
    ''' Total, the activities booked, the payments on its folios as the credits they are posted as
    ''' (Deposit, negative once paid: the screen keeps a deposit-guaranteed reservation so), what its folios were
    ''' charged (CashierTotal) and the Balance still to pay.
    ''' </summary>
    Public Shared Function GetResRates(ByVal iResID As Integer) As DataTable
        Dim dtRes As DataTable = QueryDT("SELECT *, ISNULL(Adults, 1) + ISNULL(Kids, 0) AS Persons FROM Reservation WHERE ResID = @ResID", "Reservation", P("@ResID", iResID))
        If dtRes.Rows.Count = 0 Then Return Nothing
        Dim dtTier As DataTable = GetResRateTierLevels(iResID)
        Dim dt As New DataTable("ResRates")
        For Each s As String In New String() {"DayRate", "ActualRate", "WeekendRate", "ActualWkndRate", "WeekRate", "MonthRate", "DiscountAmt", "DiscountPercentage",
                                              "OverRideRate", "Total", "Deposit", "TotalActvCharge", "Balance", "CashierTotal"}
            dt.Columns.Add(s, GetType(Decimal))
        Next
        dt.Columns.Add("PackageID", GetType(Integer))
        Dim row As DataRow = dt.NewRow
        For Each c As DataColumn In dt.Columns
            row(c) = 0
        Next
        Dim bDay As Boolean = False, bWknd As Boolean = False
        Dim nTotal As Decimal = 0
        For Each r As DataRow In dtTier.Rows
            Dim nActual As Decimal = NightActual(r, dtRes.Rows(0))
            nTotal += nActual
            If Utility.IsWeekEnd(CDate(r("TierDate"))) Then
                If Not bWknd Then
                    row("WeekendRate") = If(IsDBNull(r("RoomRate")), 0D, r("RoomRate"))
                    row("ActualWkndRate") = nActual
                    bWknd = True
                End If
            ElseIf Not bDay Then
                row("DayRate") = If(IsDBNull(r("RoomRate")), 0D, r("RoomRate"))
                row("ActualRate") = nActual
                If Not IsDBNull(r("DiscountAmount")) Then row("DiscountAmt") = r("DiscountAmount")
                If Not IsDBNull(r("DiscountPercentage")) Then row("DiscountPercentage") = r("DiscountPercentage")
                bDay = True
            End If
        Next
        If Not bDay AndAlso bWknd Then
            row("DayRate") = row("WeekendRate")
            row("ActualRate") = row("ActualWkndRate")
        End If
        row("WeekRate") = CDec(row("DayRate")) * 7
        row("MonthRate") = CDec(row("DayRate")) * 30
        If Not IsDBNull(dtRes.Rows(0)("OverrideWkdayRate")) Then row("OverRideRate") = dtRes.Rows(0)("OverrideWkdayRate")
        row("Total") = nTotal
        If Not IsDBNull(dtRes.Rows(0)("PackageID")) Then row("PackageID") = dtRes.Rows(0)("PackageID")
        row("TotalActvCharge") = CDec(If(Scalar("SELECT SUM(TotalAmount) FROM ResActivityDetail WHERE ResID = @ResID", P("@ResID", iResID)), 0D))
        Dim sFolios As String = "SELECT ResSubFolioID FROM ReservationSubFolio WHERE ResID = @ResID"
        row("Deposit") = CDec(If(Scalar("SELECT SUM(T.PostingAmount) FROM CashieringTransLog T JOIN AccountingCode A ON A.AcctCodeID = T.AcctCodeID " &
                                         "WHERE T.Void = 0 AND A.AcctTypeID = 2 AND T.ResSubFolioID IN (" & sFolios & ")", P("@ResID", iResID)), 0D))
        row("CashierTotal") = CDec(If(Scalar("SELECT SUM(T.PostingAmount) FROM CashieringTransLog T WHERE T.Void = 0 AND T.ResSubFolioID IN (" & sFolios & ")",
                                             P("@ResID", iResID)), 0D))
        row("Balance") = nTotal + CDec(row("TotalActvCharge")) + CDec(row("Deposit"))
        dt.Rows.Add(row)
        Return dt
    End Function

#End Region

End Class
