Imports BelroVan.Business.Globals

''' <summary>
''' Italy: whether the guests of a reservation have been entered as room members (ResRoomMember),
''' one for each adult and child (Adults + Kids), as the audit's registration check counts them.
''' </summary>
Public Class RoomMemberValidation

    ''' <summary>One message for each guest of the reservation that has no room member yet; empty when all are set up.</summary>
    Public Function HaveRoomMembersBeenSetupForThisReservation(ByVal iResID As Integer) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim dt As DataTable = QueryDT("SELECT ISNULL(R.Adults, 0) + ISNULL(R.Kids, 0) AS Guests, " &
                                      "(SELECT COUNT(*) FROM ResRoomMember M WHERE M.ResID = R.ResID) AS Members FROM Reservation R WHERE R.ResID = @ResID",
                                      "Reservation", P("@ResID", iResID))
        If dt.Rows.Count = 0 Then Return lstMessages
        Dim iGuests As Integer = CInt(dt.Rows(0)("Guests"))
        For i As Integer = CInt(dt.Rows(0)("Members")) + 1 To iGuests
            lstMessages.Add("Room member " & i.ToString & " of " & iGuests.ToString & " has not been set up for this reservation.")
        Next
        Return lstMessages
    End Function

End Class

Partial Public Module Reports

    ''' <summary>How the figures of a report treat the taxes, as the screens' tax check box passes it (include 0, exclude 1).</summary>
    Public Enum CommisionCalculation
        Inclusive = 0
        Exclusive = 1
    End Enum

    ''' <summary>
    ''' The room types' popularity from dFrom to dTo: for each room type its rooms, the nights
    ''' sold (reservations that stayed or will stay, canceled ones and no-shows aside), their share
    ''' of all nights sold (PercentOfNights), its occupancy, room revenue (taxes taken out with
    ''' eTax Exclusive) and ADR; Header is the screen's heading.
    ''' </summary>
    Public Function GetRoomTypePopularityByDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sHeader As String, ByVal eTax As CommisionCalculation) As DataTable
        Dim dt As DataTable = Query("usp_VM_GetRoomTypePopularityByDate", "SELECT RT.RoomTypeID, RT.RoomType, RT.Description, @Header AS Header, " &
            "(SELECT COUNT(*) FROM Room Rm WHERE Rm.RoomTypeID = RT.RoomTypeID) AS Rooms, COUNT(T.ResRateTierID) AS RoomNights, ISNULL(SUM(" & NightRate("T") & "), 0) AS RoomRevenue " &
            "FROM RoomTypeConfig RT LEFT JOIN Reservation R ON R.RoomTypeID = RT.RoomTypeID AND R.ResStatusID IN (1, 2, 3, 4) AND R.NoShow = 0 " &
            "LEFT JOIN ResRateTier T ON T.ResID = R.ResID AND CAST(T.TierDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date) " &
            "AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date) " &
            "GROUP BY RT.RoomTypeID, RT.RoomType, RT.Description ORDER BY RT.RoomType", Param("@Header", If(sHeader, "")), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
        Dim decDivisor As Decimal = RoomTaxDivisor(CInt(eTax))
        Dim iDays As Integer = CInt((dTo.Date - dFrom.Date).TotalDays) + 1
        Dim decAll As Decimal = 0D
        For Each r As DataRow In dt.Rows
            decAll += CDec(r("RoomNights"))
        Next
        For Each c As String In {"OccPercent", "PercentOfNights", "ADR"}
            dt.Columns.Add(c, GetType(Decimal))
        Next
        dt.Columns("RoomRevenue").ReadOnly = False
        For Each r As DataRow In dt.Rows
            Dim decNights As Decimal = CDec(r("RoomNights"))
            r("RoomRevenue") = Math.Round(CDec(r("RoomRevenue")) / decDivisor, 2)
            r("OccPercent") = If(CInt(r("Rooms")) * iDays = 0, 0D, Math.Round(100D * decNights / (CInt(r("Rooms")) * iDays), 2))
            r("PercentOfNights") = If(decAll = 0, 0D, Math.Round(100D * decNights / decAll, 2))
            r("ADR") = If(decNights = 0, 0D, Math.Round(CDec(r("RoomRevenue")) / decNights, 2))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

End Module

Partial Public NotInheritable Class TwoWay

    ''' <summary>The room revenue posted on dDate (RevenueDate, RevenueTotal): the room charge codes' postings (the room types' room revenue codes) that are not void.</summary>
    Public Shared Function GetSmithTravelInfo(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT CAST(@D AS date) AS RevenueDate, ISNULL(SUM(T.PostingAmount), 0) AS RevenueTotal FROM CashieringTransLog T " &
                       "WHERE T.Void = 0 AND T.AcctCodeID IN (SELECT AcctCodeID FROM RoomTypeConfig) AND CAST(T.PostedDate AS date) = CAST(@D AS date)",
                       "SmithTravelInfo", P("@D", SqlDate(dDate)))
    End Function

End Class
