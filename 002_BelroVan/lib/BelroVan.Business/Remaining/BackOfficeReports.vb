Imports BelroVan.Business.Globals

''' <summary>
''' Italy: whether the guests of a reservation have been entered as room members (ResRoomMember),
''' one for each adult and child (NumAdults + NumKids), as the audit's registration check counts them.
''' </summary>
Public Class RoomMemberValidation

    ''' <summary>One message for each guest of the reservation that has no room member yet; empty when all are set up.</summary>
    Public Function HaveRoomMembersBeenSetupForThisReservation(ByVal iResID As Integer) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim dt As DataTable = QueryDT("SELECT IFNULL(R.NumAdults, 0) + IFNULL(R.NumKids, 0) AS Guests, " &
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

    ''' <summary>The room types' popularity from dFrom to dTo (the report's procedure), with or without taxes.</summary>
    Public Function GetRoomTypePopularityByDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sHeader As String, ByVal eTax As CommisionCalculation) As DataTable
        Return Proc("usp_VM_GetRoomTypePopularityByDate", "@StartDate", dFrom, "@EndDate", dTo, "@Header", sHeader, "@ExcludeTax", CInt(eTax))
    End Function

End Module

Partial Public NotInheritable Class TwoWay

    ''' <summary>The room revenue posted on dDate (RevenueDate, RevenueTotal): the room charge code's postings (PostFlags.RoomAcctCodeID) that are not void.</summary>
    Public Shared Function GetSmithTravelInfo(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT date(@D) AS RevenueDate, IFNULL(SUM(T.PostingAmount), 0) AS RevenueTotal FROM CashieringTransLog T " &
                       "WHERE T.Void = 0 AND T.AcctCodeID = (SELECT RoomAcctCodeID FROM PostFlags LIMIT 1) AND date(T.PostedDate) = date(@D)",
                       "SmithTravelInfo", P("@D", SqlDate(dDate)))
    End Function

End Class
