Imports BelroVan.Business.Globals

''' <summary>
''' The group (GroupAllocation) of a reservation or of a group folio (GroupSubFolio): the
''' group's rooms are held for it until its allocation drop date.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>The group ("GroupAllocation") and what the reservation screen shows of it ("GroupAllocationInfo": Group Name).</summary>
    Public Shared Function GetGroupByID(ByVal iGroupAllocationID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT * FROM GroupAllocation WHERE GroupAllocationID = @ID", "GroupAllocation", P("@ID", iGroupAllocationID)))
        ds.Tables.Add(QueryDT("SELECT GroupAllocationID AS [Group ID], GroupName AS [Group Name] FROM GroupAllocation WHERE GroupAllocationID = @ID", "GroupAllocationInfo", P("@ID", iGroupAllocationID)))
        Return ds
    End Function

    ''' <summary>The group's allocation drop date (Date.MaxValue when it has none).</summary>
    Public Shared Function GetAllocationDropDate(ByVal iGroupAllocationID As Integer) As Date
        Dim o As Object = Scalar("SELECT AllocationDropDate FROM GroupAllocation WHERE GroupAllocationID = @ID", P("@ID", iGroupAllocationID))
        If o Is Nothing Then Return Date.MaxValue
        Return CDate(o).Date
    End Function

    ''' <summary>
    ''' Whether the group's allocation has dropped for the night dDate, its remaining rooms released:
    ''' the accounting date is on or after its drop date, as the pick-ups read DROPPED.
    ''' </summary>
    Public Shared Function HasAllocDropped(ByVal iGroupAllocationID As Integer, ByVal dDate As Date) As Boolean
        Return Utility.AccountingTimeStamp().Date >= GetAllocationDropDate(iGroupAllocationID)
    End Function

    ''' <summary>
    ''' Whether the group's allocation drop date has occurred for the night dDate, so its rooms can
    ''' no longer be changed: the accounting date is on or after it, as the group screen marks it.
    ''' </summary>
    Public Shared Function IsPastDropDate(ByVal iGroupAllocationID As Integer, ByVal dDate As Date) As Boolean
        Return Utility.AccountingTimeStamp().Date >= GetAllocationDropDate(iGroupAllocationID)
    End Function

    ''' <summary>The group of a group folio (0 when there is none).</summary>
    Public Shared Function GetGroupIDFromGroupSubFolioID(ByVal iGroupSubFolioID As Integer) As Integer
        Return ScalarInt("SELECT GroupID FROM GroupSubFolio WHERE GroupSubFolioID = @ID", P("@ID", iGroupSubFolioID))
    End Function

    ''' <summary>The guest who holds a group folio's group (GroupAllocation.GuestHistoryID).</summary>
    Public Shared Function GetGuestHistoryByGroupSubFolioID(ByVal iGroupSubFolioID As Integer) As DataTable
        Return QueryDT("SELECT G.* FROM GuestHistory G JOIN GroupAllocation GA ON GA.GuestHistoryID = G.GuestHistoryID " &
                       "JOIN GroupSubFolio F ON F.GroupID = GA.GroupAllocationID WHERE F.GroupSubFolioID = @ID", "GuestHistory", P("@ID", iGroupSubFolioID))
    End Function

    ''' <summary>The guest of the folio a posting was made to: a reservation's folio's guest, else its group's.</summary>
    Public Shared Function GetGuestHistoryByCashTransLogID(ByVal iCashTransLogID As Integer) As DataTable
        Dim dt As DataTable = QueryDT("SELECT G.* FROM GuestHistory G JOIN ReservationSubFolio S ON S.GuestHistoryID = G.GuestHistoryID " &
                                      "JOIN CashieringTransLog T ON T.ResSubFolioID = S.ResSubFolioID WHERE T.CashTransLogID = @ID", "GuestHistory", P("@ID", iCashTransLogID))
        If dt.Rows.Count > 0 Then Return dt
        Dim iGroupSubFolioID As Integer = ScalarInt("SELECT GroupSubFolioID FROM CashieringTransLog WHERE CashTransLogID = @ID", P("@ID", iCashTransLogID))
        Return GetGuestHistoryByGroupSubFolioID(iGroupSubFolioID)
    End Function

End Class
