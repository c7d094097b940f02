Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The data set the group screen (frmFroGro) edits and writes back: the group (GroupAllocation,
''' its key also as GroupID), its rooms by night (GroupAllocationDetail), its folio, its contact
''' (GuestHistory), its TwoWay information and restrictions, its change log and the folio's card,
''' city ledger account and advance deposits.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The group screen's data set: GroupAllocation (none for iGroupAllocationID 0), GroupAllocationDetail,
    ''' GroupSubFolio (the folio sFolioNumber, A when blank), GuestHistory (iGuestHistoryID, else the
    ''' group's; none for -1), TW_GroupInfo, TW_GroupRestriction, GroupModLog (with EmpLogIn), CCAuth and
    ''' CLAccount (of the folio) and, for a stored group, vw_VM_GroAdvDeposit (the database's view of its deposits).
    ''' </summary>
    Public Shared Function GetGroupAllocationGuestHistory(ByVal iGroupAllocationID As Integer, ByVal iGuestHistoryID As Integer, ByVal sFolioNumber As String) As DataSet
        Dim ds As New DataSet("GroupAllocation")
        Dim dtGroup As DataTable = QueryDT("SELECT *, GroupAllocationID AS GroupID FROM GroupAllocation WHERE GroupAllocationID = @G", "GroupAllocation", P("@G", iGroupAllocationID))
        ds.Tables.Add(dtGroup)
        ds.Tables.Add(QueryDT("SELECT * FROM GroupAllocationDetail WHERE GroupID = @G ORDER BY RoomTypeID, DateReserved", "GroupAllocationDetail", P("@G", iGroupAllocationID)))
        Dim sFolio As String = If(sFolioNumber Is Nothing OrElse Trim(sFolioNumber) = "", "A", Trim(sFolioNumber))
        ds.Tables.Add(QueryDT("SELECT * FROM GroupSubFolio WHERE GroupID = @G AND FolioNumber = @F", "GroupSubFolio", P("@G", iGroupAllocationID), P("@F", sFolio)))

        Dim iGuest As Integer = iGuestHistoryID
        If iGuest = 0 AndAlso dtGroup.Rows.Count > 0 AndAlso Not IsDBNull(dtGroup.Rows(0)("GuestHistoryID")) Then iGuest = CInt(dtGroup.Rows(0)("GuestHistoryID"))
        ds.Tables.Add(QueryDT("SELECT * FROM GuestHistory WHERE GuestHistoryID = @ID", "GuestHistory", P("@ID", iGuest)))

        ds.Tables.Add(QueryDT("SELECT * FROM TW_GroupInfo WHERE PMSGroupID = @G", "TW_GroupInfo", P("@G", iGroupAllocationID)))
        ds.Tables.Add(QueryDT("SELECT * FROM TW_GroupRestriction WHERE PMSGroupID = @G ORDER BY RestrictionDate", "TW_GroupRestriction", P("@G", iGroupAllocationID)))
        ds.Tables.Add(QueryDT("SELECT L.*, E.EmpLogIn FROM GroupModLog L LEFT JOIN SecEmployee E ON E.EmployeeID = L.ModByID WHERE L.GroupID = @G ORDER BY L.ModDate",
                              "GroupModLog", P("@G", iGroupAllocationID)))

        Dim oCCAuthID As Object = DBNull.Value
        Dim oCLID As Object = DBNull.Value
        If ds.Tables("GroupSubFolio").Rows.Count > 0 Then
            oCCAuthID = ds.Tables("GroupSubFolio").Rows(0)("CurrentCCAuthID")
            oCLID = ds.Tables("GroupSubFolio").Rows(0)("CLID")
        End If
        ds.Tables.Add(QueryDT("SELECT * FROM CCAuth WHERE CCAuthID = @ID", "CCAuth", P("@ID", oCCAuthID)))
        ds.Tables.Add(QueryDT("SELECT * FROM CityLedger WHERE CLID = @ID", "CLAccount", P("@ID", oCLID)))
        If iGroupAllocationID > 0 Then ds.Tables.Add(QueryDT("SELECT * FROM vw_VM_GroAdvDeposit WHERE GroupID = @G", "vw_VM_GroAdvDeposit", P("@G", iGroupAllocationID)))
        Return ds
    End Function

    ''' <summary>
    ''' Writes the group rows of ds (a new one gets its GroupAllocationID, also as GroupID). The
    ''' group screen keeps the group's name on its guest history row (GuestHistory.GroupName); the
    ''' group row takes it from there.
    ''' </summary>
    Private Shared Sub SaveGroupAllocation(ByVal ds As DataSet)
        Dim dt As DataTable = ds.Tables("GroupAllocation")
        Dim dtGuest As DataTable = ds.Tables("GuestHistory")
        If dtGuest IsNot Nothing AndAlso dtGuest.Columns.Contains("GroupName") AndAlso dt.Columns.Contains("GroupName") Then
            For Each r As DataRow In dt.Rows
                If r.RowState = DataRowState.Deleted Then Continue For
                For Each g As DataRow In dtGuest.Rows
                    If g.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(g("GroupName")) AndAlso Equals(g("GuestHistoryID"), r("GuestHistoryID")) AndAlso Not Equals(r("GroupName"), g("GroupName")) Then r("GroupName") = g("GroupName")
                Next
            Next
        End If
        SaveTable(dt, "GroupAllocation", "GroupAllocationID")
        For Each r As DataRow In dt.Rows
            If dt.Columns.Contains("GroupID") AndAlso Not Equals(r("GroupID"), r("GroupAllocationID")) Then r("GroupID") = r("GroupAllocationID")
        Next
        dt.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Writes the new group of ds and opens its folio A (GroupSubFolio) for the group's guest with
    ''' the group's status; the group row gets its new GroupID.
    ''' </summary>
    Public Shared Sub InsertGroupAllocation(ByVal ds As DataSet)
        Dim lstNew As New List(Of DataRow)
        For Each r As DataRow In ds.Tables("GroupAllocation").Rows
            If r.RowState = DataRowState.Added Then lstNew.Add(r)
        Next
        SaveGroupAllocation(ds)
        For Each r As DataRow In lstNew
            Exec("INSERT INTO GroupSubFolio (GroupID, FolioNumber, GuestHistoryID, ResStatusID) VALUES (@G, 'A', @GH, @S)",
                 P("@G", r("GroupAllocationID")), P("@GH", r("GuestHistoryID")), P("@S", r("ResStatusID")))
        Next
    End Sub

    ''' <summary>Writes the group's new TwoWay information (TW_GroupInfo); a row gets its new key.</summary>
    Public Shared Sub InsertGroupInfo(ByVal ds As DataSet)
        SaveTable(ds.Tables("TW_GroupInfo"), "TW_GroupInfo", "TW_GroupInfoID")
    End Sub

    ''' <summary>
    ''' Writes back every change of the group screen's data set: the group, its guest, its rooms by
    ''' night, its folio, its TwoWay information and restrictions (added, changed and deleted rows).
    ''' </summary>
    Public Shared Sub UpdateGroupAllocation(ByVal ds As DataSet)
        SaveGroupAllocation(ds)
        If ds.Tables.Contains("GuestHistory") Then SaveTable(ds.Tables("GuestHistory"), "GuestHistory", "GuestHistoryID")
        SaveTable(ds.Tables("GroupAllocationDetail"), "GroupAllocationDetail", "GroupDetailID")
        SaveTable(ds.Tables("GroupSubFolio"), "GroupSubFolio", "GroupSubFolioID")
        If ds.Tables.Contains("TW_GroupInfo") Then SaveTable(ds.Tables("TW_GroupInfo"), "TW_GroupInfo", "TW_GroupInfoID")
        If ds.Tables.Contains("TW_GroupRestriction") Then SaveTable(ds.Tables("TW_GroupRestriction"), "TW_GroupRestriction", "TW_GroupRestrictionID")
    End Sub

    ''' <summary>Deletes the group rows of ds marked deleted, with the group's rooms by night.</summary>
    Public Shared Sub DeleteGroupAllocation(ByVal ds As DataSet)
        Dim dt As DataTable = ds.Tables("GroupAllocation")
        For Each r As DataRow In dt.Rows
            If r.RowState = DataRowState.Deleted Then Exec("DELETE FROM GroupAllocationDetail WHERE GroupID = @G", P("@G", r("GroupAllocationID", DataRowVersion.Original)))
        Next
        SaveTable(dt, "GroupAllocation", "GroupAllocationID")
    End Sub

    ''' <summary>
    ''' The rooms the group's reservations hold of the room type (GroupAllocationDetail.NumberRoomsReserved):
    ''' on the night dDate, or on every night when dDate has no date part (#12:00:00 PM#).
    ''' </summary>
    Public Shared Function GetAllocationRoomRsvd(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dDate As Date) As Integer
        Return ScalarInt("SELECT ISNULL(SUM(NumberRoomsReserved), 0) FROM GroupAllocationDetail WHERE GroupID = @G AND RoomTypeID = @RT AND (@All = 1 OR CONVERT(date, DateReserved) = CONVERT(date, @D))",
                         P("@G", iGroupID), P("@RT", iRoomTypeID), P("@All", If(dDate.Date = Date.MinValue, 1, 0)), P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>
    ''' The group screen's rates from dBegin for the room type and iPersons persons under the discount
    ''' code iDiscountCodeID: the rate screen's data (GetRoomRate: "RoomRate" row 1 the rack rate of
    ''' each night from column 1, "Discounts" the code's rate of each night from column 2).
    ''' </summary>
    Public Shared Function GetGroRoomRate(ByVal dBegin As Date, ByVal iDiscountCodeID As Integer, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iOption As Integer) As DataSet
        Return GetRoomRate(dBegin, iRoomTypeID, iPersons, iOption, iDiscountCodeID)
    End Function

    ''' <summary>
    ''' Moves the group's nights by iOffset days: its arrival, its rooms by night and its restrictions
    ''' and the arrival and departure of its reservations in the house or coming; the group departs on
    ''' dNewDeparture.
    ''' </summary>
    Public Shared Sub OffSetGroupDates(ByVal iGroupID As Integer, ByVal iOffset As Integer, ByVal dNewDeparture As Date)
        Dim sDays As String = CStr(iOffset) & " days"
        Exec("UPDATE GroupAllocation SET ArrivalDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), ArrivalDate), DepartureDate = @Dep WHERE GroupAllocationID = @G", P("@Days", sDays), P("@Dep", dNewDeparture.Date), P("@G", iGroupID))
        Exec("UPDATE GroupAllocationDetail SET DateReserved = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), DateReserved) WHERE GroupID = @G", P("@Days", sDays), P("@G", iGroupID))
        Exec("UPDATE TW_GroupRestriction SET RestrictionDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), RestrictionDate) WHERE PMSGroupID = @G", P("@Days", sDays), P("@G", iGroupID))
        Exec("UPDATE Reservation SET ArrivalDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), ArrivalDate), DepartureDate = DATEADD(day, CONVERT(int, REPLACE(@Days, ' days', '')), DepartureDate) WHERE GroupID = @G AND ResStatusID IN (3, 4)",
             P("@Days", sDays), P("@G", iGroupID))
    End Sub

End Class

Partial Public NotInheritable Class TwoWay

    ''' <summary>The hotel's room types mapped to a TwoWay room type ("TW_RoomType": RoomTypeID).</summary>
    Public Shared Function GetMappedRoomTypes() As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT DISTINCT VM_RoomTypeID AS RoomTypeID FROM " & RoomTypeTable & " WHERE VM_RoomTypeID IS NOT NULL ORDER BY VM_RoomTypeID", RoomTypeTable)
    End Function

    ''' <summary>The group's TwoWay information (its guarantee method and cancel policy) for the plan code the CRS gave it.</summary>
    Private Shared Function GroupInfoByPlanCode(ByVal sPlanCode As String) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT I.PMSGroupID, I.GroupGtyMethod, I.GroupCxlPolicy FROM TW_GroupInfo I JOIN TW_GroupPlanCode C ON C.GroupID = I.PMSGroupID " &
                                                                  "WHERE C.PlanCode = @PC ORDER BY C.TW_GroupPlanCodeID DESC", {P("@PC", Trim(sPlanCode & ""))}, "TW_GroupInfo")
    End Function

    ''' <summary>
    ''' Adds to lArgs the guarantee message of the group's plan over dStart..dEnd: the message head
    ''' (dates MM/dd/yy, room type 0, plan code), then the group's guarantee method and cancel policy
    ''' (TW_GroupInfo). Not built without a hotel ID, a plan code or the group's information.
    ''' </summary>
    Public Shared Function TW_PGUARANTEE(ByRef lArgs As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, ByVal sPlanCode As String) As TW_ErrorCode
        If lArgs Is Nothing Then lArgs = New ArrayList
        If GetHotelID(AdapterType) = "" OrElse dEnd.Date < dStart.Date OrElse Trim(sPlanCode & "") = "" Then Return TW_ErrorCode.TW_NOT_BUILT
        Dim dt As DataTable = GroupInfoByPlanCode(sPlanCode)
        If dt.Rows.Count = 0 Then Return TW_ErrorCode.TW_NOT_BUILT
        lArgs.Add(String.Join("~", {Format(dStart, "MM/dd/yy"), Format(dEnd, "MM/dd/yy"), "0", Trim(sPlanCode), dt.Rows(0)("GroupGtyMethod") & "", dt.Rows(0)("GroupCxlPolicy") & ""}))
        Return TW_ErrorCode.TW_NO_ERROR
    End Function

    ''' <summary>
    ''' Adds to lArgs the one availability message of the room type over dStart..dEnd for the group's
    ''' plan code (see TW_PSPECIFIC): the rooms the group (iGroupID, 0 the hotel) still holds each night.
    ''' </summary>
    Public Shared Function TW_PSPECIFIC_OneDayPC(ByRef lArgs As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal iGroupID As Integer) As TW_ErrorCode
        If iRoomTypeID <= 0 OrElse Trim(sPlanCode & "") = "" Then Return TW_ErrorCode.TW_NOT_BUILT
        Return TW_PSPECIFIC(lArgs, dStart, dEnd, iRoomTypeID, sPlanCode, False, False, iGroupID)
    End Function

    ''' <summary>
    ''' Sends the group's guarantee message (TW_PGUARANTEE over its arrival to the night before its
    ''' departure) when its guarantee method or cancel policy changed from dtGroupInfoOrg and it has a
    ''' plan code. False when nothing was sent.
    ''' </summary>
    Public Shared Function UpdateGroupGtyCxlPolicy(ByVal ds As DataSet, ByVal dtGroupInfoOrg As DataTable, ByVal sGroupCode As String) As Boolean
        If Trim(sGroupCode & "") = "" Then Return False
        If ds.Tables("TW_GroupInfo").Rows.Count = 0 OrElse ds.Tables("GroupAllocation").Rows.Count = 0 Then Return False
        Dim rNew As DataRow = ds.Tables("TW_GroupInfo").Rows(0)
        If dtGroupInfoOrg IsNot Nothing AndAlso dtGroupInfoOrg.Rows.Count > 0 AndAlso
           Equals(dtGroupInfoOrg.Rows(0)("GroupGtyMethod"), rNew("GroupGtyMethod")) AndAlso Equals(dtGroupInfoOrg.Rows(0)("GroupCxlPolicy"), rNew("GroupCxlPolicy")) Then Return False
        Dim rGroup As DataRow = ds.Tables("GroupAllocation").Rows(0)
        Dim lArgs As New ArrayList
        If TW_PGUARANTEE(lArgs, CDate(rGroup("ArrivalDate")), CDate(rGroup("DepartureDate")).AddDays(-1), sGroupCode) <> TW_ErrorCode.TW_NO_ERROR Then Return False
        Return DeviceServer.sbSend(enFNCodesToTW.eFN_DATACALL, CStr(lArgs(0)))
    End Function

    ''' <summary>
    ''' When the group's travel agent changed from dtGroupAllocationOrg: gives the group's reservations
    ''' in the house or coming the new agent and sends "AGT~GroupID~TravelAgentID" to the CRS (the
    ''' layout of TW_GroupCancel). False when nothing changed or was sent.
    ''' </summary>
    Public Shared Function UpdateGroupResCompanyOrAgent(ByVal ds As DataSet, ByVal dtGroupAllocationOrg As DataTable) As Boolean
        If ds.Tables("GroupAllocation").Rows.Count = 0 OrElse dtGroupAllocationOrg Is Nothing OrElse dtGroupAllocationOrg.Rows.Count = 0 Then Return False
        Dim rGroup As DataRow = ds.Tables("GroupAllocation").Rows(0)
        If Equals(dtGroupAllocationOrg.Rows(0)("TravelAgentID"), rGroup("TravelAgentID")) Then Return False
        Dim iGroupID As Integer = CInt(rGroup("GroupAllocationID"))
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL("UPDATE Reservation SET TravelAgentID = @TA WHERE GroupID = @G AND ResStatusID IN (1, 3, 4)",
                                                    {P("@TA", rGroup("TravelAgentID")), P("@G", iGroupID)})
        If DisplayPlanCodeByGroupID(iGroupID) = "" Then Return False
        Return SendCommand(enFNCodesToTW.GroupReqtSync, String.Join("~", {"AGT", CStr(iGroupID), rGroup("TravelAgentID") & ""}))
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' A member code with a dash after every 4 characters ("1234567890" -> "1234-5678-90"), as the
    ''' screens' key-up handlers type them. Mode 1 (the part after a six-digit program prefix) is
    ''' dashed the same way. A code of 4 or fewer characters is kept.
    ''' </summary>
    Public Shared Function AddDashes(ByVal sCode As String, ByVal iMode As Integer) As String
        Dim s As String = Replace(Trim(sCode & ""), "-", "")
        Dim lst As New List(Of String)
        For i As Integer = 0 To s.Length - 1 Step 4
            lst.Add(Mid(s, i + 1, 4))
        Next
        Return String.Join("-", lst)
    End Function

End Class
