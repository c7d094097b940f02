Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The owners of rooms (Owner rows; a room's owner is Room.OwnerID, and Owner.RoomID its room) and what they are paid:
''' the owner's share of the room revenue and the fees charged to them (OwnerHistoryDetail rows,
''' paid by check), with the log of check runs (OwnerLog).
''' </summary>
Public Class Owner

    Private Shared Function AsWhere(ByVal sFilter As String) As String
        Dim s As String = Trim(sFilter & "")
        If s = "" Then Return ""
        If s.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase) OrElse s.StartsWith("ORDER ", StringComparison.OrdinalIgnoreCase) Then Return " " & s
        Return " WHERE " & s
    End Function

    ''' <summary>Gives a room to an owner.</summary>
    Public Sub SetRoom(ByVal iRoomID As Integer, ByVal iOwnerID As Integer)
        UpdateRoomOwner(iRoomID, iOwnerID)
    End Sub

    ''' <summary>Takes a room from its owner.</summary>
    Public Sub SetRoomWithOutOwner(ByVal iRoomID As Integer)
        UpdateRoomOwner(iRoomID, 0)
    End Sub

    ''' <summary>Sets the owner of a room (0: none): the room's OwnerID, and the owner's RoomID.</summary>
    Public Shared Sub UpdateRoomOwner(ByVal iRoomID As Integer, ByVal iOwnerID As Integer)
        FrontOfficeDb.Exec("UPDATE Owner SET RoomID = NULL WHERE RoomID = @R", P("@R", iRoomID))
        FrontOfficeDb.Exec("UPDATE Room SET OwnerID = @O WHERE RoomID = @R", P("@R", iRoomID), P("@O", If(iOwnerID = 0, DBNull.Value, CObj(iOwnerID))))
        If iOwnerID <> 0 Then FrontOfficeDb.Exec("UPDATE Owner SET RoomID = @R WHERE OwnerID = @O", P("@R", iRoomID), P("@O", iOwnerID))
    End Sub

    ''' <summary>The owner of a room (one row, OwnerID NULL when it has none).</summary>
    Public Shared Function GetOwnerID(ByVal iRoomID As Integer) As DataTable
        Return QueryDT("SELECT (SELECT TOP 1 OwnerID FROM Owner WHERE RoomID = @R ORDER BY OwnerID) AS OwnerID", "Owner", P("@R", iRoomID))
    End Function

    ''' <summary>The owners with the first and last name.</summary>
    Public Shared Function GetOwnerID(ByVal sFName As String, ByVal sLName As String) As DataTable
        Return QueryDT("SELECT OwnerID FROM Owner WHERE OwnerFName = @F AND OwnerLName = @L ORDER BY OwnerID DESC", "Owner", P("@F", sFName & ""), P("@L", sLName & ""))
    End Function

    Public Shared Function InsertOwner(ByVal dt As DataTable) As Integer
        Return SaveTable(dt, "Owner", "OwnerID")
    End Function

    Public Shared Function UpdateOwner(ByVal dt As DataTable) As Integer
        Return SaveTable(dt, "Owner", "OwnerID")
    End Function

    ''' <summary>The number of unpaid statement lines of an owner (an owner who has some cannot be deleted).</summary>
    Public Shared Function VerifyAllowDelete(ByVal iOwnerID As Integer) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM OwnerHistoryDetail WHERE OwnerID = @O AND CheckNumber IS NULL", P("@O", iOwnerID))
    End Function

    ''' <summary>Deletes an owner (its room is then without owner).</summary>
    Public Shared Sub DeleteOwner(ByVal iOwnerID As Integer)
        FrontOfficeDb.Exec("DELETE FROM Owner WHERE OwnerID = @O", P("@O", iOwnerID))
    End Sub

    ''' <summary>
    ''' An owner's nights, room revenue and average rate (ADR) of the period's month and of the year
    ''' to date, this year (Cur) and the year before (Last).
    ''' </summary>
    Public Shared Function GetRevenueDetails(ByVal iOwnerID As Integer, ByVal iAcctPeriodID As Integer) As DataTable
        Dim sSum As String = ""
        For Each sYear As String In {"Cur", "Last"}
            Dim sShift As String = If(sYear = "Cur", "0", "-1")
            Dim sMonth As String = "CONVERT(date, H.DetailDate) BETWEEN DATEADD(year, " & sShift & ", CONVERT(date, C.StartDate)) AND DATEADD(year, " & sShift & ", CONVERT(date, C.EndDate))"
            Dim sYTD As String = "CONVERT(date, H.DetailDate) BETWEEN DATEFROMPARTS(YEAR(C.StartDate) + " & sShift & ", 1, 1) AND DATEADD(year, " & sShift & ", CONVERT(date, C.EndDate))"
            sSum &= ", ISNULL(SUM(CASE WHEN " & sMonth & " THEN H.Nights ELSE 0 END), 0) AS " & sYear & "MTDNights, ISNULL(SUM(CASE WHEN " & sMonth & " THEN H.RoomRevenue ELSE 0 END), 0) AS " & sYear & "MTDRev" &
                    ", ISNULL(SUM(CASE WHEN " & sYTD & " THEN H.Nights ELSE 0 END), 0) AS " & sYear & "YTDNights, ISNULL(SUM(CASE WHEN " & sYTD & " THEN H.RoomRevenue ELSE 0 END), 0) AS " & sYear & "YTDRev"
        Next
        Dim dt As DataTable = QueryDT("SELECT " & sSum.Substring(2) & " FROM AccountingPeriod C LEFT JOIN OwnerHistoryDetail H ON H.OwnerID = @O WHERE C.AcctPeriodID = @P", "Revenue",
                                      P("@O", iOwnerID), P("@P", iAcctPeriodID))
        For Each sCol As String In {"CurMTD", "CurYTD", "LastMTD", "LastYTD"}
            dt.Columns.Add(sCol & "_ADR", GetType(Decimal))
            For Each dr As DataRow In dt.Rows
                Dim decNights As Decimal = Dec(dr(sCol & "Nights"))
                dr(sCol & "_ADR") = If(decNights = 0, 0D, Math.Round(Dec(dr(sCol & "Rev")) / decNights, 2))
            Next
        Next
        Return dt
    End Function

    ''' <summary>The rooms with their owners: room, owner ID, name, category, address, city, state, zip, phone, fax, e-mail, country.</summary>
    Public Shared Function GetOwnerListing(Optional ByVal sFilter As String = "") As DataTable
        Return QueryDT("SELECT * FROM (SELECT R.RoomNumber, O.OwnerID, LTRIM(RTRIM(ISNULL(O.OwnerFName, '') + ' ' + ISNULL(O.OwnerLName, ''))) AS OwnerName, ISNULL(O.OwnerCatCodeID, 0) AS Category, " &
                       "O.Addr1, O.City, O.State, O.Zip, O.Telephone, O.Fax, O.Email, ISNULL(C.CountryName, '') AS Country FROM Owner O JOIN Room R ON R.RoomID = O.RoomID " &
                       "LEFT JOIN Country C ON C.CountryID = O.CountryID) OwnerListing" & AsWhere(sFilter), "OwnerListing")
    End Function

    ''' <summary>The owner's contact for checks and statements (the owner, its country, and ID, OwnerName, Phone and Address as they print).</summary>
    Public Shared Function GetOwnerContactInfo(ByVal iOwnerID As Integer) As DataTable
        Return QueryDT("SELECT O.*, ISNULL(C.CountryName, '') AS Country, ISNULL(C.CountryName, '') AS CountryName, O.OwnerID AS ID, " &
                       "LTRIM(RTRIM(ISNULL(O.OwnerFName, '') + ' ' + ISNULL(O.OwnerLName, ''))) AS OwnerName, LTRIM(RTRIM(ISNULL(O.AreaCode, '') + ' ' + ISNULL(O.Telephone, ''))) AS Phone, " &
                       "LTRIM(RTRIM(ISNULL(O.Addr1, '') + ' ' + ISNULL(O.Addr2, ''))) AS Address FROM Owner O LEFT JOIN Country C ON C.CountryID = O.CountryID WHERE O.OwnerID = @O", "Owner", P("@O", iOwnerID))
    End Function

    ''' <summary>
    ''' The statement lines not paid of a room (0 all) and owner category (0 all) between two dates:
    ''' confirmation, room, arrival, departure, owner, what the line is, room revenue, amount, work
    ''' order amount, check amount (Total), the Pay tick, the stay's folio, the line's record (CatID:
    ''' the work order, or the line), the line, owner, room and the line's date (PostedDate).
    ''' </summary>
    Public Shared Function GetOwnersPayable(ByVal iRoomID As Integer, ByVal iCatCodeID As Integer, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT H.ConfNumber, H.RoomNumber AS Room, H.ArrivalDate, H.DepartureDate, LTRIM(RTRIM(ISNULL(O.OwnerFName, '') + ' ' + ISNULL(O.OwnerLName, ''))) AS OwnerName, " &
                       "CASE WHEN ISNULL(H.MaintWorkOrderID, 0) <> 0 THEN 'Work Order' WHEN ISNULL(H.PWorkOrderID, 0) <> 0 THEN 'PM Work Order' ELSE ISNULL(H.Description, '') END AS Category, " &
                       "H.RoomRevenue, H.Amount, CASE WHEN ISNULL(H.MaintWorkOrderID, 0) <> 0 OR ISNULL(H.PWorkOrderID, 0) <> 0 THEN H.Amount ELSE 0 END AS WorkOrder, H.Amount AS Total, 0 AS Pay, " &
                       "(SELECT MIN(S.ResSubFolioID) FROM ReservationSubFolio S WHERE CAST(S.ResID AS nvarchar(20)) = H.ConfNumber) AS FolioID, " &
                       "CASE WHEN ISNULL(H.MaintWorkOrderID, 0) <> 0 THEN H.MaintWorkOrderID WHEN ISNULL(H.PWorkOrderID, 0) <> 0 THEN H.PWorkOrderID ELSE H.OwnerHistoryDetailID END AS CatID, " &
                       "H.OwnerHistoryDetailID, H.OwnerID, R.RoomID, H.DetailDate AS PostedDate FROM OwnerHistoryDetail H LEFT JOIN Room R ON R.RoomNumber = H.RoomNumber LEFT JOIN Owner O ON O.OwnerID = H.OwnerID " &
                       "WHERE H.CheckNumber IS NULL AND (@R = 0 OR R.RoomID = @R) AND (@C = 0 OR O.OwnerCatCodeID = @C) AND CONVERT(date, H.DetailDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) " &
                       "ORDER BY H.RoomNumber, H.DetailDate", "Payable", P("@R", iRoomID), P("@C", iCatCodeID), P("@S", dStart), P("@E", dEnd))
    End Function

    ''' <summary>The statement lines of a room: confirmation, arrival, departure, room, guest, revenue, fee, amount, nights, posted by and when, the posting, the line.</summary>
    Public Shared Function GetRoomAcctDetail(ByVal iRoomID As Integer) As DataTable
        Return QueryDT("SELECT H.ConfNumber, H.ArrivalDate, H.DepartureDate, H.RoomNumber, H.GuestName, H.RoomRevenue, H.FeeAmount, H.Amount AS PostingAmount, H.Nights, ISNULL(E.EmpLogIn, '') AS PostBy, " &
                       "H.DetailDate AS PostingDate, ISNULL(H.CashTransLogID, 0) AS FolioID, H.OwnerHistoryDetailID FROM OwnerHistoryDetail H LEFT JOIN SecEmployee E ON E.EmployeeID = H.PostedByID " &
                       "WHERE H.RoomNumber = (SELECT RoomNumber FROM Room WHERE RoomID = @R) ORDER BY H.DetailDate DESC", "RoomAcctDetail", P("@R", iRoomID))
    End Function

    ''' <summary>
    ''' The statement lines paid with a check, in the check screen's column order: line,
    ''' confirmation, arrival, departure, room, guest, nights, revenue, fee, amount, check date and
    ''' the posting date.
    ''' </summary>
    Public Shared Function GetAccOwnerHistoryCheckDetail(ByVal iCheckNumber As Integer) As DataTable
        Return QueryDT("SELECT H.OwnerHistoryDetailID, H.ConfNumber, H.ArrivalDate, H.DepartureDate, H.RoomNumber AS Room, H.GuestName, H.Nights, H.RoomRevenue, H.FeeAmount, " &
                       "H.Amount AS CheckAmount, H.CheckDate, H.DetailDate AS PostingDate FROM OwnerHistoryDetail H WHERE CAST(H.CheckNumber AS int) = @C ORDER BY H.DetailDate", "CheckDetail", P("@C", iCheckNumber))
    End Function

    ''' <summary>The fees of a statement line: code, description, percentage, flat amount.</summary>
    Public Shared Function GetFeeDetail(ByVal iOwnerHistoryDetailID As Integer) As DataTable
        Return QueryDT("SELECT C.AcctCode, C.Description, F.FeePercent, F.FlatAmount, F.FeeAmount FROM OwnerFeeDetail F LEFT JOIN AccountingCode C ON C.AcctCodeID = F.AcctCodeID " &
                       "WHERE F.OwnerHistoryDetailID = @ID", "FeeDetail", P("@ID", iOwnerHistoryDetailID))
    End Function

    ''' <summary>
    ''' The accounting codes that a management fee charged to owners can be posted under: the
    ''' active revenue codes that are not taxes, as the other revenue lists take them. In the fee
    ''' set-up's drop-down order: ID, code and description (ComboDesc), description, then the link
    ''' columns the drop-down hides (an accounting code, its ID, whether it adds up), and last the
    ''' code and description that a picked fee row copies.
    ''' </summary>
    Public Shared Function GetAcctMgtmFeeCodes() As DataTable
        Return QueryDT("SELECT AcctCodeID AS AcctCodeId, AcctCode + ' - ' + ISNULL(Description, '') AS ComboDesc, Description AS [Desc], 'A' AS LinkerType, AcctCodeID AS LinkerID, 1 AS SummableCode, AcctCode, Description " &
                       "FROM AccountingCode WHERE Active = 1 AND AcctTypeID = 1 AND ISNULL(AcctRevTypeID, 0) <> 1 ORDER BY AcctCode", "AccountingCode")
    End Function

    ''' <summary>
    ''' The record a statement line came from, to move it to another room: the work order
    ''' (iWorkOrderID), the preventive work order (iPMWorkOrderID) or the statement line of the
    ''' category (iDetailCatID); the other tables are empty.
    ''' </summary>
    Public Shared Function GetChangeOwnByTrans(ByVal iWorkOrderID As Integer, ByVal iPMWorkOrderID As Integer, ByVal iDetailCatID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT * FROM MaintWorkOrder WHERE MaintWorkOrderID = @ID", "MaintWorkOrder", P("@ID", iWorkOrderID)))
        ds.Tables.Add(QueryDT("SELECT * FROM MaintPreventativeWorkOrder WHERE PWorkOrderID = @ID", "MaintPreventativeWorkOrder", P("@ID", iPMWorkOrderID)))
        ds.Tables.Add(QueryDT("SELECT * FROM OwnerHistoryDetail WHERE OwnerHistoryDetailID = @ID", "OwnerHistoryDetail", P("@ID", iDetailCatID)))
        Return ds
    End Function

    ''' <summary>Voids the checks iStart to iEnd: their statement lines are open to pay again.</summary>
    Public Shared Sub OwnerVoidChecks(ByVal iStartCheck As Integer, ByVal iEndCheck As Integer)
        FrontOfficeDb.Exec("UPDATE OwnerHistoryDetail SET CheckNumber = NULL, CheckDate = NULL WHERE CAST(CheckNumber AS int) BETWEEN @S AND @E", P("@S", iStartCheck), P("@E", iEndCheck))
    End Sub

    ''' <summary>Records a check run (eAction; the first check and the number of checks) in the log.</summary>
    Public Shared Sub OwnerLogAction(ByVal eAction As Integer, ByVal iStartCheck As Integer, ByVal iCount As Integer, ByVal iEmployeeID As Integer, ByVal dDate As Date)
        FrontOfficeDb.Exec("INSERT INTO OwnerLog (ActionID, StartCheck, CheckCount, EmployeeID, PostingDate) VALUES (@A, @S, @N, @E, @D)",
             P("@A", eAction), P("@S", iStartCheck), P("@N", iCount), P("@E", iEmployeeID), P("@D", dDate))
    End Sub

    ''' <summary>
    ''' The log of check runs in the log screen's column order: log ID, date, clerk, action, first
    ''' and last check (a print run records how many checks it printed, a void the last check);
    ''' sOrder, e.g. " ORDER BY PostingDate DESC".
    ''' </summary>
    Public Shared Function OwnerTransLogDisplay(ByVal sOrder As String) As DataTable
        Return QueryDT("SELECT * FROM (SELECT L.OwnerLogID, L.PostingDate, ISNULL(E.EmpLogIn, '') AS EmpLogIn, " & TravelAgent.LOG_ACTION_SQL & " AS TransType, L.StartCheck, " &
                       "CASE WHEN L.ActionID = 1 THEN L.StartCheck + L.CheckCount - 1 ELSE L.CheckCount END AS EndCheck, L.ActionID " &
                       "FROM OwnerLog L LEFT JOIN SecEmployee E ON E.EmployeeID = L.EmployeeID) OwnerLog " & sOrder, "OwnerLog")
    End Function

End Class
