Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' A reservation: its guest, sub-folios (A, B, … and X for a new one), changes log, lock, wait
''' list and the look-ups the reservation screens make. Shared members on the program's database.
''' Reservation.ResStatusID: 1 checked in, 2 checked out, 3 guaranteed, 4 hold, 5 canceled.
''' </summary>
Partial Public NotInheritable Class Reservation

    Private Sub New()
    End Sub

    ''' <summary>The check-in/out state of a reservation as the screens compare it.</summary>
    Public Enum enumResStatus
        inhouseStatus = 1
        CheckIn = 1
        checkedOutStatus = 2
        CheckedOut = 2
        CheckOut = 2
        reservedStatus = 3
        Cancel = 5
    End Enum

    Public Enum enResStatus
        CheckedIn = 1
        CheckedOut = 2
        Guaranteed = 3
        Hold = 4
        Canceled = 5
    End Enum

    ''' <summary>DiscountCode.DiscountType, as the rate-plan screen compares it (the discount set-up's Excp/Fixed is 0).</summary>
    Public Enum enDiscountType
        enPercentage = 1
        enFlatAmount = 2
        enOverrideRates = 0
    End Enum

    ''' <summary>Whose special rates CheckOverRide / UpdateResRateOverRide look at: a city ledger account's or a company's (sales source code).</summary>
    Public Enum EnumOverRideType
        Company = 1
        Source = 2
    End Enum

    Private Const RES_SELECT As String =
        "SELECT R.*, GA.GroupName, " &
        "(SELECT RoomNumber FROM Room WHERE Room.RoomID = R.RoomID) AS RoomNumber, " &
        "(SELECT RoomType FROM RoomTypeConfig RT WHERE RT.RoomTypeID = R.RoomTypeID) AS RoomType, " &
        "CASE WHEN R.CentralResTypeID > 0 THEN R.CentralResTypeID END AS CentralResType " &
        "FROM Reservation R LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID "

#Region "Reservation and guest data set"

    ''' <summary>
    ''' The data set the reservation screen edits: Reservation (one row, none for iResID -1),
    ''' ReservationSubFolio (the folio sFolioNumber), GuestHistory (the reservation's guest, or
    ''' iGuestHistoryID when given), ResModLog, CCAuth, CLAccount, RevTaxValue (the property's),
    ''' PendingMessages and vw_VM_ResAdvDeposit (its advance deposits).
    ''' </summary>
    Public Shared Function GetReservationGuestInfoDS(ByVal iResID As Integer, ByVal iGuestHistoryID As Integer, ByVal sFolioNumber As String) As DataSet
        Dim ds As New DataSet("Reservation")
        Dim dtRes As DataTable = QueryDT(RES_SELECT & "WHERE R.ResID = @ResID", "Reservation", P("@ResID", iResID))
        ds.Tables.Add(dtRes)
        ds.Tables.Add(GetReservationSubFolio(iResID, sFolioNumber))

        Dim iGuest As Integer = iGuestHistoryID
        If iGuest <= 0 Then
            If dtRes.Rows.Count > 0 AndAlso Not IsDBNull(dtRes.Rows(0)("GuestHistoryID")) Then iGuest = CInt(dtRes.Rows(0)("GuestHistoryID"))
            Dim dtSub As DataTable = ds.Tables("ReservationSubFolio")
            If dtSub.Rows.Count > 0 AndAlso Not IsDBNull(dtSub.Rows(0)("GuestHistoryID")) AndAlso sFolioNumber <> "A" AndAlso sFolioNumber <> "X" Then iGuest = CInt(dtSub.Rows(0)("GuestHistoryID"))
        End If
        ds.Tables.Add(QueryDT("SELECT * FROM GuestHistory WHERE GuestHistoryID = @ID", "GuestHistory", P("@ID", iGuest)))

        ds.Tables.Add(QueryDT("SELECT L.*, E.EmpLogIn FROM ResModLog L LEFT JOIN SecEmployee E ON E.EmployeeID = L.ModByID " &
                              "WHERE L.ResID = @ResID ORDER BY L.ModDate", "ResModLog", P("@ResID", iResID)))

        Dim oCCAuthID As Object = DBNull.Value
        Dim oCLID As Object = DBNull.Value
        If ds.Tables("ReservationSubFolio").Rows.Count > 0 Then
            oCCAuthID = ds.Tables("ReservationSubFolio").Rows(0)("CurrentCCAuthID")
            oCLID = ds.Tables("ReservationSubFolio").Rows(0)("CLID")
        End If
        ds.Tables.Add(QueryDT("SELECT * FROM CCAuth WHERE CCAuthID = @ID", "CCAuth", P("@ID", oCCAuthID)))
        ds.Tables.Add(QueryDT("SELECT * FROM CityLedger WHERE CLID = @ID", "CLAccount", P("@ID", oCLID)))

        ds.Tables.Add(QueryDT(REV_TAX_SELECT, "RevTaxValue"))

        ds.Tables.Add(QueryDT("SELECT * FROM ResMessages WHERE ResID = @ResID AND ReadDate IS NULL AND ReadByID IS NULL ORDER BY MsgDate", "PendingMessages", P("@ResID", iResID)))
        ds.Tables.Add(QueryDT("SELECT * FROM vw_VM_ResAdvDeposit WHERE ResID = @ResID ORDER BY [Time]", "vw_VM_ResAdvDeposit", P("@ResID", iResID)))
        Return ds
    End Function

    ''' <summary>The sub-folio sFolioNumber of a reservation; "X" (a new reservation) reads folio A.</summary>
    Public Shared Function GetReservationSubFolio(ByVal iResID As Integer, ByVal sFolioNumber As String) As DataTable
        Dim sFolio As String = If(sFolioNumber Is Nothing OrElse Trim(sFolioNumber) = "" OrElse sFolioNumber = "X", "A", Trim(sFolioNumber))
        Return QueryDT("SELECT * FROM ReservationSubFolio WHERE ResID = @ResID AND FolioNumber = @Folio", "ReservationSubFolio",
                       P("@ResID", iResID), P("@Folio", sFolio))
    End Function

    ''' <summary>Writes the new GuestHistory rows of ds; each row gets its new GuestHistoryID.</summary>
    Public Shared Sub InsertGuestHistory(ByVal ds As DataSet)
        Dim dt As DataTable = ds.Tables("GuestHistory")
        If dt Is Nothing Then Return
        For Each r As DataRow In dt.Rows
            If r.RowState = DataRowState.Added AndAlso dt.Columns.Contains("FirstDate") AndAlso IsDBNull(r("FirstDate")) Then r("FirstDate") = Utility.ServerTimeStamp()
        Next
        SaveTable(dt, "GuestHistory", "GuestHistoryID")
    End Sub

    ''' <summary>
    ''' Saves the reservation data set: the guest first, then the reservation (a new one gets its
    ''' ResID and its folio A) with a rate night for each night of its stay, its sub-folio and the
    ''' new change-log rows, all under the new IDs.
    ''' </summary>
    Public Shared Sub UpdateReservation(ByVal ds As DataSet)
        Dim dtGuest As DataTable = ds.Tables("GuestHistory")
        If dtGuest IsNot Nothing Then InsertGuestHistory(ds)
        Dim iGuest As Integer = 0
        If dtGuest IsNot Nothing AndAlso dtGuest.Rows.Count > 0 Then iGuest = CInt(dtGuest.Rows(0)("GuestHistoryID"))

        Dim dtRes As DataTable = ds.Tables("Reservation")
        Dim lstNew As New List(Of DataRow)
        For Each r As DataRow In dtRes.Rows
            If r.RowState = DataRowState.Added Then
                lstNew.Add(r)
                If IsDBNull(r("GuestHistoryID")) OrElse CInt(r("GuestHistoryID")) = 0 Then
                    If iGuest > 0 Then r("GuestHistoryID") = iGuest
                End If
                If IsDBNull(r("DateMade")) Then r("DateMade") = Utility.ServerTimeStamp()
                If IsDBNull(r("ResStatusID")) Then r("ResStatusID") = enResStatus.Hold
            ElseIf r.RowState = DataRowState.Modified Then
                ' Given another room type, its nights from the accounting date on are priced anew, at that type's rates.
                Exec("DELETE FROM ResRateTier WHERE ResID = @ResID AND CONVERT(date, TierDate) >= CONVERT(date, @D) AND (SELECT RoomTypeID FROM Reservation WHERE ResID = @ResID) <> @RT",
                     P("@ResID", r("ResID")), P("@D", SqlDate(Utility.AccountingTimeStamp().Date)), P("@RT", r("RoomTypeID")))
                ' Given another room (a room move), its folios in the stored room go with it.
                Exec("UPDATE ReservationSubFolio SET RoomID = @Room WHERE ResID = @ResID AND RoomID = (SELECT RoomID FROM Reservation WHERE ResID = @ResID)",
                     P("@Room", r("RoomID")), P("@ResID", r("ResID")))
            End If
        Next
        SaveTable(dtRes, "Reservation", "ResID")
        For Each r As DataRow In dtRes.Rows
            BuildRateNights(CInt(r("ResID")))
        Next

        Dim dtSub As DataTable = ds.Tables("ReservationSubFolio")
        For Each r As DataRow In lstNew
            ' A new reservation's own folio A, paid in cash (the screens' default) until the screen saves its method of payment on it.
            Dim iResID As Integer = CInt(r("ResID"))
            If ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio WHERE ResID = @ResID", P("@ResID", iResID)) = 0 Then
                Dim drSub As DataRow = Nothing
                If dtSub IsNot Nothing Then
                    For Each s As DataRow In dtSub.Rows
                        If s.RowState = DataRowState.Added AndAlso (IsDBNull(s("ResID")) OrElse CInt(s("ResID")) <= 0) Then drSub = s
                    Next
                End If
                If drSub Is Nothing Then
                    Exec("INSERT INTO ReservationSubFolio (ResID, FolioNumber, GuestHistoryID, ResStatusID, SubFolioTypeID, PaymentMethodID, FolioAddID) " &
                         "VALUES (@ResID, 'A', @Guest, @Status, @Type, @Pmt, 1)",
                         P("@ResID", iResID), P("@Guest", r("GuestHistoryID")), P("@Status", r("ResStatusID")),
                         P("@Type", FolioTypes.REGULAR_FOLIO), P("@Pmt", If(dtSub IsNot Nothing AndAlso dtSub.Rows.Count > 0, dtSub.Rows(0)("PaymentMethodID"), CInt(PaymentMethod.Cash))))
                Else
                    drSub("ResID") = iResID
                    If IsDBNull(drSub("FolioNumber")) Then drSub("FolioNumber") = "A"
                End If
            End If
        Next
        If dtSub IsNot Nothing Then
            ' Folio A is the reservation's guest's, also when the guest is saved after the reservation (as the room type's save leaves it).
            For Each s As DataRow In dtSub.Rows
                If s.RowState <> DataRowState.Deleted AndAlso iGuest > 0 AndAlso s("FolioNumber") & "" = "A" AndAlso (IsDBNull(s("GuestHistoryID")) OrElse CInt(s("GuestHistoryID")) = 0) Then s("GuestHistoryID") = iGuest
            Next
            SaveTable(dtSub, "ReservationSubFolio", "ResSubFolioID")
            ' A new reservation's screen goes on with its folio A.
            If dtSub.Rows.Count = 0 AndAlso lstNew.Count > 0 Then
                dtSub.Merge(GetReservationSubFolio(CInt(lstNew(0)("ResID")), "A"))
                dtSub.AcceptChanges()
            End If
        End If

        Dim dtLog As DataTable = ds.Tables("ResModLog")
        If dtLog IsNot Nothing Then
            Dim iFirst As Integer = If(dtRes.Rows.Count > 0, CInt(dtRes.Rows(0)("ResID")), 0)
            For Each r As DataRow In dtLog.Rows
                If r.RowState = DataRowState.Added AndAlso (IsDBNull(r("ResID")) OrElse CInt(r("ResID")) <= 0) Then r("ResID") = iFirst
            Next
            SaveTable(dtLog, "ResModLog", "ResModLogID")
        End If
    End Sub

    ''' <summary>Deletes the reservation of ds (row 0) with its sub-folios, rate nights and lock.</summary>
    Public Shared Sub DeleteReservation(ByVal ds As DataSet)
        Dim dtRes As DataTable = ds.Tables("Reservation")
        If dtRes Is Nothing OrElse dtRes.Rows.Count = 0 Then Return
        Dim r As DataRow = dtRes.Rows(0)
        Dim oResID As Object = If(r.RowState = DataRowState.Deleted, r("ResID", DataRowVersion.Original), r("ResID"))
        If IsDBNull(oResID) Then Return
        For Each sTable As String In New String() {"ReservationSubFolio", "ResRateTier", "ResLock", "Reservation"}
            Exec("DELETE FROM [" & sTable & "] WHERE ResID = @ResID", P("@ResID", oResID))
        Next
        ds.AcceptChanges()
    End Sub

    Public Shared Function GetReservationByID(ByVal iResID As Integer) As DataTable
        Return QueryDT(RES_SELECT & "WHERE R.ResID = @ResID", "Reservation", P("@ResID", iResID))
    End Function

    Public Shared Function GetResSubFolios(ByVal iResID As Integer) As DataTable
        Return QueryDT("SELECT * FROM ReservationSubFolio WHERE ResID = @ResID ORDER BY FolioNumber", "ReservationSubFolio", P("@ResID", iResID))
    End Function

    Public Shared Function GetResIDFromResSubFolioID(ByVal iResSubFolioID As Integer) As Integer
        Return ScalarInt("SELECT ResID FROM ReservationSubFolio WHERE ResSubFolioID = @ID", P("@ID", iResSubFolioID))
    End Function

    ''' <summary>The ResStatusID of a sub-folio (0 when there is none).</summary>
    Public Shared Function ResSubFolioStatus(ByVal iResSubFolioID As Object) As Integer
        Return ScalarInt("SELECT ResStatusID FROM ReservationSubFolio WHERE ResSubFolioID = @ID", P("@ID", iResSubFolioID))
    End Function

    ''' <summary>
    ''' Sets a sub-folio's status. Cancelling the last folio that was not canceled cancels the
    ''' reservation (the reservation screen then gives its cancel number and asks the reason).
    ''' </summary>
    Public Shared Sub UpdateSubFolioResStatus(ByVal iResID As Integer, ByVal sFolioNumber As String, ByVal iStatus As Integer)
        Exec("UPDATE ReservationSubFolio SET ResStatusID = @Status WHERE ResID = @ResID AND FolioNumber = @Folio",
             P("@Status", iStatus), P("@ResID", iResID), P("@Folio", sFolioNumber))
        If iStatus = enResStatus.Canceled AndAlso ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio WHERE ResID = @ResID AND ResStatusID <> @Status",
                                                           P("@ResID", iResID), P("@Status", iStatus)) = 0 Then
            UpdateReservationResStatus(iResID, iStatus)
        End If
    End Sub

    Public Shared Sub UpdateReservationResStatus(ByVal iResID As Integer, ByVal iStatus As Integer)
        Exec("UPDATE Reservation SET ResStatusID = @Status WHERE ResID = @ResID", P("@Status", iStatus), P("@ResID", iResID))
    End Sub

    ''' <summary>Puts the reservation and its folios in a room (0 takes the room off).</summary>
    Public Shared Sub UpdateReservationRoomID(ByVal iResID As Integer, ByVal iRoomID As Object)
        Dim oRoom As Object = If(iRoomID Is Nothing OrElse IsDBNull(iRoomID) OrElse CInt(iRoomID) <= 0, DBNull.Value, iRoomID)
        Exec("UPDATE Reservation SET RoomID = @Room WHERE ResID = @ResID", P("@Room", oRoom), P("@ResID", iResID))
        Exec("UPDATE ReservationSubFolio SET RoomID = @Room WHERE ResID = @ResID", P("@Room", oRoom), P("@ResID", iResID))
    End Sub

    Public Shared Function GetCountMultiResByMRId(ByVal iMultiRoomResID As Object) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM Reservation WHERE MultiRoomResID = @ID", P("@ID", iMultiRoomResID))
    End Function

    ''' <summary>The central reservation system's confirmation number, else the alternate one ("" with none).</summary>
    Public Shared Function ConfirmationNumberFromRes(ByVal iResID As Object) As String
        Dim dt As DataTable = QueryDT("SELECT CentralConfNumber, AltConfNumber FROM Reservation WHERE ResID = @ResID", "Reservation", P("@ResID", iResID))
        If dt.Rows.Count = 0 Then Return ""
        If Trim(dt.Rows(0)("CentralConfNumber") & "") <> "" Then Return Trim(dt.Rows(0)("CentralConfNumber") & "")
        Return Trim(dt.Rows(0)("AltConfNumber") & "")
    End Function

    Public Shared Function GetTravelAgentIDFromResID(ByVal iResID As Integer) As Integer
        Return ScalarInt("SELECT TravelAgentID FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID))
    End Function

    ''' <summary>Marks a canceled reservation as reactivated (Reservation.Reactivated), for the night audit and the CRS.</summary>
    Public Shared Sub SetReactivateFlag(ByVal iResID As Integer)
        Exec("UPDATE Reservation SET Reactivated = 1 WHERE ResID = @ResID", P("@ResID", iResID))
    End Sub

    ''' <summary>
    ''' A canceled reservation's cancel confirmation number: its reservation number with the digits
    ''' reversed (the screen shows it after "CXL" and in the cancel message).
    ''' </summary>
    Public Shared Function ReverseRes(ByVal iResID As Integer) As String
        Return StrReverse(CStr(iResID))
    End Function

    ''' <summary>
    ''' Whether a check-in can be undone: the reservation is checked in, arrived on the current
    ''' audit date and nothing has been posted to its folios. Returns the status it goes back to
    ''' (3 guaranteed when a deposit or card guarantees it, else 4 hold), or 0 when it cannot.
    ''' </summary>
    Public Shared Function CanUndoCheckIn(ByVal iResID As Integer) As Integer
        Dim dt As DataTable = GetReservationByID(iResID)
        If dt.Rows.Count = 0 Then Return 0
        Dim r As DataRow = dt.Rows(0)
        If IsDBNull(r("ResStatusID")) OrElse CInt(r("ResStatusID")) <> enResStatus.CheckedIn Then Return 0
        If CDate(r("ArrivalDate")).Date <> Utility.AccountingTimeStamp().Date Then Return 0
        Dim iPosted As Integer = ScalarInt("SELECT COUNT(*) FROM CashieringTransLog T JOIN ReservationSubFolio S ON S.ResSubFolioID = T.ResSubFolioID WHERE S.ResID = @ResID",
                                           P("@ResID", iResID))
        If iPosted > 0 Then Return 0
        Dim iGuaranteed As Integer = ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio WHERE ResID = @ResID AND (CurrentCCAuthID IS NOT NULL OR PaymentMethodID = 17)",
                                               P("@ResID", iResID))
        Return If(iGuaranteed > 0, enResStatus.Guaranteed, enResStatus.Hold)
    End Function

    ''' <summary>Undoes the check-in (see CanUndoCheckIn): the reservation gets its earlier status back. Returns that status, 0 when it cannot.</summary>
    Public Shared Function UndoCheckIn(ByVal iResID As Integer) As Integer
        Dim iStatus As Integer = CanUndoCheckIn(iResID)
        If iStatus = 0 Then Return 0
        UpdateReservationResStatus(iResID, iStatus)
        Return iStatus
    End Function

#End Region

#Region "Rooms"

    Public Shared Function GetRoomNumByResID(ByVal iResID As Integer) As String
        Return ScalarStr("SELECT Room.RoomNumber FROM Reservation R JOIN Room ON Room.RoomID = R.RoomID WHERE R.ResID = @ResID", P("@ResID", iResID))
    End Function

    Public Shared Function GetRoomNumByRoomID(ByVal iRoomID As Object) As String
        Return ScalarStr("SELECT RoomNumber FROM Room WHERE RoomID = @Room", P("@Room", iRoomID))
    End Function

    Public Shared Function GetRoomIDByRoomNum(ByVal sRoomNumber As String) As Integer
        Return ScalarInt("SELECT RoomID FROM Room WHERE RoomNumber = @Num", P("@Num", Trim(sRoomNumber)))
    End Function

    ''' <summary>The folios (ResSubFolioID, FolioNumber, ResID) staying in the room today: checked in, or arriving and not canceled.</summary>
    Public Shared Function ResSubFolioList(ByVal iRoomID As Integer) As DataTable
        Return QueryDT("SELECT S.ResSubFolioID, S.FolioNumber, S.ResID FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID " &
                       "WHERE R.RoomID = @Room AND S.ResStatusID IN (1, 3, 4) AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, R.DepartureDate) > CONVERT(date, @D) " &
                       "ORDER BY S.ResID, S.FolioNumber", "ReservationSubFolio", P("@Room", iRoomID), P("@D", SqlDate(Utility.AccountingTimeStamp().Date)))
    End Function

    ''' <summary>Whether another checked-in reservation than iResID is in the room.</summary>
    Public Shared Function IsRoomCheckedIn(ByVal iRoomID As Integer, ByVal iResID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM Reservation WHERE RoomID = @Room AND ResID <> @ResID AND ResStatusID = 1",
                         P("@Room", iRoomID), P("@ResID", iResID)) > 0
    End Function

    ''' <summary>Whether another folio sharing the room of this sub-folio's reservation is checked in.</summary>
    Public Shared Function IsShareCheckedIn(ByVal iResSubFolioID As Object) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio S JOIN ReservationSubFolio O ON O.ResID = S.ResID AND O.ResSubFolioID <> S.ResSubFolioID " &
                         "WHERE S.ResSubFolioID = @ID AND O.ResStatusID = 1", P("@ID", iResSubFolioID)) > 0
    End Function

    ''' <summary>The room's housekeeping status (Room.HskpStatus, HSKP.eCleanStatus).</summary>
    Public Shared Function RoomCleanStatus(ByVal iRoomID As Integer) As Integer
        Return ScalarInt("SELECT HskpStatus FROM Room WHERE RoomID = @Room", P("@Room", iRoomID))
    End Function

    ''' <summary>The room types (RoomTypeConfig); iRoomTypeID 0 lists them all.</summary>
    Public Shared Function GetRoomType(ByVal iRoomTypeID As Integer) As DataTable
        If iRoomTypeID = 0 Then Return QueryDT("SELECT * FROM RoomTypeConfig ORDER BY RoomType", "RoomTypeConfig")
        Return QueryDT("SELECT * FROM RoomTypeConfig WHERE RoomTypeID = @RT", "RoomTypeConfig", P("@RT", iRoomTypeID))
    End Function

#End Region

#Region "Change log"

    Public Shared Sub AddResModLog(ByVal iResID As Object, ByVal sFieldName As String, ByVal sOldValue As String, ByVal sNewValue As String, ByVal iEmployeeID As Object)
        Exec("INSERT INTO ResModLog (ResID, ModDate, FieldName, OldValue, NewValue, ModByID) VALUES (@ResID, @Date, @Field, @Old, @New, @Emp)",
             P("@ResID", iResID), P("@Date", Utility.ServerTimeStamp()), P("@Field", Strings.Left(sFieldName & "", 40)),
             P("@Old", Strings.Left(sOldValue & "", 40)), P("@New", Strings.Left(sNewValue & "", 40)), P("@Emp", iEmployeeID))
    End Sub

    ''' <summary>Writes the new rows of a ResModLog table.</summary>
    Public Shared Sub UpdateModLog(ByVal dt As DataTable)
        SaveTable(dt, "ResModLog", "ResModLogID")
    End Sub

    Public Shared Function GetResModLog(ByVal iResID As Integer) As DataTable
        Return QueryDT("SELECT L.ModDate, L.FieldName, L.OldValue, L.NewValue, E.EmpLogIn, L.ResModLogID FROM ResModLog L " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = L.ModByID WHERE L.ResID = @ResID ORDER BY L.ModDate DESC", "ResModLog", P("@ResID", iResID))
    End Function

#End Region

#Region "Locks"

    ''' <summary>
    ''' Locks the reservation for this workstation's user. True when it is free or already
    ''' locked by the same user; False when another user holds it (ReservationLocked names them).
    ''' </summary>
    Public Shared Function GetReservationLock(ByVal iResID As Integer, ByVal sFolioNumber As String, Optional ByVal iCentralResType As Integer = 0) As Boolean
        If iResID <= 0 Then Return True
        Dim sUser As String = VM_EmpLogIn.EmpLogIn & ""
        Dim dt As DataTable = QueryDT("SELECT EmpLogIn, Workstation FROM ResLock WHERE ResID = @ResID", "ResLock", P("@ResID", iResID))
        If dt.Rows.Count > 0 Then
            Return String.Equals(dt.Rows(0)("EmpLogIn") & "", sUser, StringComparison.OrdinalIgnoreCase) AndAlso
                   String.Equals(dt.Rows(0)("Workstation") & "", Environment.MachineName, StringComparison.OrdinalIgnoreCase)
        End If
        Exec("INSERT INTO ResLock (ResID, FolioNumber, EmpLogIn, Workstation, LockDate, CentralResTypeID) VALUES (@ResID, @Folio, @User, @WS, @Date, @CRT)",
             P("@ResID", iResID), P("@Folio", sFolioNumber), P("@User", sUser), P("@WS", Environment.MachineName),
             P("@Date", Utility.ServerTimeStamp()), P("@CRT", iCentralResType))
        Return True
    End Function

    ''' <summary>Who holds the reservation's lock ("user on workstation"), "" when it is free.</summary>
    Public Shared Function ReservationLocked(ByVal iResID As Integer) As String
        Dim dt As DataTable = QueryDT("SELECT EmpLogIn, Workstation FROM ResLock WHERE ResID = @ResID", "ResLock", P("@ResID", iResID))
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)("EmpLogIn") & "") & " (" & Trim(dt.Rows(0)("Workstation") & "") & ")"
    End Function

    ''' <summary>Frees the reservation's lock taken by this user on this workstation.</summary>
    Public Shared Sub ReservationUnlock(ByVal iResID As Integer, Optional ByVal iCentralResType As Integer = 0)
        Exec("DELETE FROM ResLock WHERE ResID = @ResID AND EmpLogIn = @User AND Workstation = @WS",
             P("@ResID", iResID), P("@User", VM_EmpLogIn.EmpLogIn & ""), P("@WS", Environment.MachineName))
    End Sub

    ''' <summary>Frees every lock this user holds on this workstation.</summary>
    Public Shared Sub ReservationUnlockAll(Optional ByVal iCentralResType As Integer = 0)
        Exec("DELETE FROM ResLock WHERE EmpLogIn = @User AND Workstation = @WS", P("@User", VM_EmpLogIn.EmpLogIn & ""), P("@WS", Environment.MachineName))
    End Sub

#End Region

#Region "Tables"

    ''' <summary>Writes the changes of a table read from the database to the table of its TableName.</summary>
    Public Shared Function UpdateDataTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SaveTable(dt, dt.TableName, KeyColumn(dt.TableName))
    End Function

    ''' <summary>Writes the changes of the data set's table sTableName; returns the data set.</summary>
    Public Shared Function UpdateDataSet(ByVal ds As DataSet, ByVal sTableName As String) As DataSet
        SaveTable(ds.Tables(sTableName), sTableName, KeyColumn(sTableName))
        Return ds
    End Function

    ''' <summary>Runs the caller's query (given SQL) into a table named sTableName.</summary>
    Public Shared Function ResSQLReturnDT(ByVal sSQL As String, ByVal sTableName As String) As DataTable
        Return SQLServer.ExecSQLReturnDT(sSQL, sTableName)
    End Function

#End Region

#Region "Guests"

    Private Const GUEST_LIST As String =
        "SELECT GuestHistoryID, LastName AS [Last Name], FirstName AS [First Name], Company, Addr1 AS Address, City, State, Zip, " &
        "AreaCode + ' ' + Telephone AS Phone, Email, LastDate AS [Last Stay], GuestIncentiveCode AS [Guest ID] FROM GuestHistory "

    Public Shared Function GetGuestHistoryByID(ByVal iGuestHistoryID As Integer) As DataTable
        Return QueryDT("SELECT * FROM GuestHistory WHERE GuestHistoryID = @ID", "GuestHistory", P("@ID", iGuestHistoryID))
    End Function

    ''' <summary>The guests whose last name starts with sLastName (and first name with sFirstName), for the guest list.</summary>
    Public Shared Function GetGuestHistoryByLName(ByVal sLastName As String, ByVal sFirstName As String) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT(GUEST_LIST & "WHERE LastName LIKE @L AND ISNULL(FirstName, '') LIKE @F ORDER BY LastName, FirstName", "GuestHistory",
                              P("@L", Trim(sLastName) & "%"), P("@F", Trim(sFirstName) & "%")))
        Return ds
    End Function

    ''' <summary>The guest with this driver licence (or ID number) and state; with none, the one of this name and state.</summary>
    Public Shared Function GetGuestHistoryByDL(ByVal sDriverLicense As String, ByVal sState As String, ByVal sLastName As String, ByVal sFirstName As String) As DataTable
        Dim dt As DataTable = QueryDT("SELECT * FROM GuestHistory WHERE DriverLicense = @DL AND ISNULL(DriverLicenseState, '') = @St", "GuestHistory",
                                      P("@DL", Trim(sDriverLicense)), P("@St", Trim(sState)))
        If dt.Rows.Count = 0 AndAlso Trim(sLastName) <> "" Then
            dt = QueryDT("SELECT * FROM GuestHistory WHERE LastName = @L AND FirstName = @F AND ISNULL(DriverLicense, '') = '' AND ISNULL(State, '') = @St", "GuestHistory",
                         P("@L", Trim(sLastName)), P("@F", Trim(sFirstName)), P("@St", Trim(sState)))
        End If
        Return dt
    End Function

    Public Shared Function GetGuestEmail(ByVal iGuestHistoryID As Integer) As String
        Return Trim(ScalarStr("SELECT Email FROM GuestHistory WHERE GuestHistoryID = @ID", P("@ID", iGuestHistoryID)))
    End Function

    Public Shared Function GetGuestHistoryByResSubFolioID(ByVal iResSubFolioID As Integer) As DataTable
        Return QueryDT("SELECT G.* FROM GuestHistory G JOIN ReservationSubFolio S ON S.GuestHistoryID = G.GuestHistoryID WHERE S.ResSubFolioID = @ID",
                       "GuestHistory", P("@ID", iResSubFolioID))
    End Function

    ''' <summary>The guests whose incentive (guest ID) code or telephone number is sValue.</summary>
    Public Shared Function GetGuestHistoryByIncentiveOrPhone(ByVal sValue As String) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT(GUEST_LIST & "WHERE GuestIncentiveCode = @V OR Telephone = @Num OR (ISNULL(AreaCode, '') + ISNULL(Telephone, '')) = @Num ORDER BY LastDate DESC",
                              "GuestHistory", P("@V", Trim(sValue)), P("@Num", Utility.OnlyNumeric(sValue))))
        Return ds
    End Function

    ''' <summary>The guests with this loyalty (franchise member) number.</summary>
    Public Shared Function GetGuestHistoryByIncentiveCode(ByVal sCode As String) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT * FROM GuestHistory WHERE FranchiseMemberCode = @C OR GuestIncentiveCode = @C ORDER BY LastDate DESC", "GuestHistory",
                              P("@C", Utility.OnlyNumeric(sCode))))
        Return ds
    End Function

    ''' <summary>The number of guests; sWhere is the caller's filter (given SQL, "" for all).</summary>
    Public Shared Function GetGuestHistoryRecordCount(ByVal sWhere As String) As Long
        Return CLng(SQLServer.ExecSQLReturnDT("SELECT COUNT(*) FROM GuestHistory " & sWhere).Rows(0)(0))
    End Function

    Private Const GUEST_RES As String =
        "SELECT R.ResID, S.ResSubFolioID, S.FolioNumber, G.GuestHistoryID, G.LastName, G.FirstName, R.ArrivalDate, R.DepartureDate, " &
        "Room.RoomNumber AS ROOM, R.RoomID, ST.ResStatus AS STATUS, GA.GroupName AS [Group], ISNULL(R.CentralConfNumber, CONVERT(varchar(20), R.ResID)) AS CentralConfNumber, R.Comments, R.InternalComment, " &
        "R.DoNotDisturb, R.MultiRoomRes, CASE WHEN S.FolioNumber = 'A' THEN 0 ELSE 1 END AS SHARE " &
        "FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID JOIN GuestHistory G ON G.GuestHistoryID = S.GuestHistoryID " &
        "LEFT JOIN Room ON Room.RoomID = R.RoomID LEFT JOIN ResStatus ST ON ST.ResStatusID = S.ResStatusID " &
        "LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID "

    ''' <summary>
    ''' The guests' folios whose last name starts with sLastName. sWhere is the caller's filter on
    ''' the list's columns (STATUS, FirstName …, given SQL), with or without its WHERE.
    ''' </summary>
    Public Shared Function GetGuestReservationsByLName(ByVal sLastName As String, ByVal sWhere As String) As DataSet
        Return GuestReservations("LastName LIKE @L", sWhere, P("@L", Trim(sLastName) & "%"))
    End Function

    Public Shared Function GetGuestReservationsByResID(ByVal iResID As Integer) As DataSet
        Return GuestReservations("ResID = @ResID", "", P("@ResID", iResID))
    End Function

    Public Shared Function GetGuestReservationsByRoomNumber(ByVal sRoomNumber As String, ByVal sWhere As String) As DataSet
        Return GuestReservations("ROOM = @Room", sWhere, P("@Room", Trim(sRoomNumber)))
    End Function

    Private Shared Function GuestReservations(ByVal sFilter As String, ByVal sWhere As String, ByVal oPar As SqlParameter) As DataSet
        Dim sExtra As String = Trim(sWhere & "")
        If sExtra.StartsWith("WHERE", StringComparison.OrdinalIgnoreCase) Then sExtra = Trim(sExtra.Substring(5))
        Dim sSQL As String = "SELECT * FROM (" & GUEST_RES & ") WHERE " & sFilter & If(sExtra <> "", " AND (" & sExtra & ")", "") & " ORDER BY LastName, FirstName, ArrivalDate"
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT(sSQL, "GuestReservations", oPar))
        Return ds
    End Function

    ''' <summary>
    ''' The guest's stays for the history grid: old (bOld) are the checked-out and past ones,
    ''' else the current and coming ones. Ten shown columns, then the IDs.
    ''' </summary>
    Public Shared Function GetResHistory(ByVal iGuestHistoryID As Integer, ByVal bOld As Boolean) As DataTable
        Return ResHistory("S.GuestHistoryID = @ID", bOld, P("@ID", iGuestHistoryID))
    End Function

    ''' <summary>As GetResHistory, for the reservations of a company (sales source code).</summary>
    Public Shared Function GetResHistorySource(ByVal iSourceCodeID As Integer, ByVal bOld As Boolean) As DataTable
        Return ResHistory("R.SourceCodeID = @ID", bOld, P("@ID", iSourceCodeID))
    End Function

    Private Shared Function ResHistory(ByVal sFilter As String, ByVal bOld As Boolean, ByVal oPar As SqlParameter) As DataTable
        Dim sSQL As String =
            "SELECT R.ResID AS Conf, S.FolioNumber AS Folio, S.GuestHistoryID AS [Guest ID], R.GroupID AS [Group ID], R.ArrivalDate AS Arrival, " &
            "R.DepartureDate AS Departure, Room.RoomNumber AS Room, RT.RoomType AS Type, " &
            "(SELECT TOP 1 ISNULL(NULLIF(T.OverrideRate, 0), T.RoomRate) FROM ResRateTier T WHERE T.ResID = R.ResID ORDER BY T.TierDate) AS Rate, " &
            "(SELECT DiscountCode FROM DiscountCode D WHERE D.DiscountCodeID = R.DiscountCodeDayID) AS Discount, " &
            "ST.ResStatus AS Status, R.ResID, S.ResSubFolioID " &
            "FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room ON Room.RoomID = R.RoomID " &
            "LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID LEFT JOIN ResStatus ST ON ST.ResStatusID = S.ResStatusID " &
            "WHERE " & sFilter & " AND " &
            If(bOld, "(S.ResStatusID = 2 OR CONVERT(date, R.DepartureDate) < CONVERT(date, @Audit))", "(S.ResStatusID <> 2 AND CONVERT(date, R.DepartureDate) >= CONVERT(date, @Audit))")
        Return QueryDT(sSQL, "ResHistory", oPar, P("@Audit", SqlDate(Utility.AccountingTimeStamp().Date)))
    End Function

#End Region

#Region "Wait list"

    ''' <summary>The wait-list statuses (ResWaitStatusID, WaitStatus).</summary>
    Public Shared Function GetWaitListStatus() As DataTable
        Return QueryDT("SELECT ResWaitStatusID, WaitStatus FROM ResWaitListStatus ORDER BY ResWaitStatusID", Constants.TblName.ResWaitListStatus)
    End Function

    ''' <summary>
    ''' The wait list of a status (0 the waiting and available ones: the screen's Avail/Pending)
    ''' whose last name starts with sLastName, arriving from dFrom to dTo when given. The grid shows
    ''' the first ten columns; ResWaitListID is the 11th.
    ''' A waiting request is first marked available when the rooms it asks for of its type are
    ''' free on each night of its stay (GetNumRoomsAvail), and an available one waits again when
    ''' they are not (the screen lets no one set either status by hand).
    ''' </summary>
    Public Shared Function GetWaitList(ByVal iStatusID As Integer, ByVal sLastName As String, Optional ByVal dFrom As Date = Nothing, Optional ByVal dTo As Date = Nothing) As DataSet
        For Each r As DataRow In QueryDT("SELECT * FROM ResWaitList WHERE ResWaitStatusID IN (@Pending, @Avail)", Constants.TblName.ResWaitList,
                                         P("@Pending", CInt(Constants.ResWaitStatus.Pending)), P("@Avail", CInt(Constants.ResWaitStatus.Avail))).Rows
            Dim bFree As Boolean = GetNumRoomsAvail(CDate(r("ArrivalDate")), CDate(r("DepartureDate")), CInt(If(IsDBNull(r("RoomTypeID")), 0, r("RoomTypeID"))), 0) >=
                                   Math.Max(1, CInt(If(IsDBNull(r("NumberRooms")), 1, r("NumberRooms"))))
            Exec("UPDATE ResWaitList SET ResWaitStatusID = @Status WHERE ResWaitListID = @ID",
                 P("@Status", CInt(If(bFree, Constants.ResWaitStatus.Avail, Constants.ResWaitStatus.Pending))), P("@ID", r("ResWaitListID")))
        Next
        Dim sSQL As String =
            "SELECT ArrivalDate AS Arrival, DATEDIFF(day, ArrivalDate, DepartureDate) AS Nts, RequestDate, ResWaitStatusID, " &
            "GuestLName + ', ' + ISNULL(GuestFName, '') AS Name, ISNULL(AreaCode, '') + ' ' + ISNULL(Telephone, '') AS Phone, " &
            "ISNULL(NumberAdults, 0) + ISNULL(NumberKids, 0) AS Guests, NumberRooms, " &
            "(SELECT RoomType FROM RoomTypeConfig RT WHERE RT.RoomTypeID = W.RoomTypeID) AS Type, Comment, ResWaitListID, FilledDate, FilledByID " &
            "FROM ResWaitList W WHERE ISNULL(GuestLName, '') LIKE @L"
        Dim oPars As New List(Of SqlParameter) From {P("@L", Trim(sLastName & "") & "%")}
        If iStatusID > 0 Then
            sSQL &= " AND ResWaitStatusID = @Status"
            oPars.Add(P("@Status", iStatusID))
        Else
            sSQL &= " AND ResWaitStatusID IN (@Pending, @Avail)"
            oPars.AddRange({P("@Pending", CInt(Constants.ResWaitStatus.Pending)), P("@Avail", CInt(Constants.ResWaitStatus.Avail))})
        End If
        If dFrom <> Nothing Then
            sSQL &= " AND CONVERT(date, ArrivalDate) >= CONVERT(date, @From) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @To)"
            oPars.Add(P("@From", SqlDate(dFrom)))
            oPars.Add(P("@To", SqlDate(If(dTo = Nothing, dFrom, dTo))))
        End If
        sSQL &= " ORDER BY ArrivalDate, RequestDate"
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT(sSQL, Constants.TblName.ResWaitList, oPars.ToArray()))
        Return ds
    End Function

    Public Shared Function GetWaitListByID(ByVal iResWaitListID As Integer) As DataTable
        Return QueryDT("SELECT * FROM ResWaitList WHERE ResWaitListID = @ID", Constants.TblName.ResWaitList, P("@ID", iResWaitListID))
    End Function

    ''' <summary>Marks the wait-list entry as filled (Constants.ResWaitStatus.Filled) by the employee, now.</summary>
    Public Shared Sub SetWaitListFilled(ByVal iResWaitListID As Integer, ByVal iEmployeeID As Integer)
        Exec("UPDATE ResWaitList SET ResWaitStatusID = @Filled, FilledDate = @Date, FilledByID = @Emp WHERE ResWaitListID = @ID",
             P("@Filled", CInt(Constants.ResWaitStatus.Filled)), P("@Date", Utility.ServerTimeStamp()), P("@Emp", iEmployeeID), P("@ID", iResWaitListID))
    End Sub

#End Region

#Region "Settings"

    ''' <summary>The supervisor password that overrides availability and stay rules (SystemParam.OverridePassword); "" when none is set.</summary>
    Public Shared Function OverridePassword() As String
        Return Trim(SystemParamValue("OverridePassword", "") & "")
    End Function

    ''' <summary>The property's revenue tax exemption (the RevTaxValue row of no account and no reservation).</summary>
    Private Const REV_TAX_SELECT As String = "SELECT * FROM RevTaxValue WHERE CLID IS NULL AND ResID IS NULL"

    ''' <summary>The property's revenue tax exempt value (RevTaxValue.RevTaxExemptValue; 0 when none is set).</summary>
    Public Shared Function GetRevTaxValue() As Integer
        Dim dt As DataTable = QueryDT(REV_TAX_SELECT, "RevTaxValue")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("RevTaxExemptValue")) Then Return 0
        Return CInt(dt.Rows(0)("RevTaxExemptValue"))
    End Function

    ''' <summary>Whether the first night's room and tax are posted at check-in (SystemParam.RmTaxPstOnChkIn, as the parameters screen keeps it).</summary>
    Public Shared Function PostRoomTaxOnCheckIn() As Boolean
        Return CBool(SystemParamValue("RmTaxPstOnChkIn", False))
    End Function

#End Region

End Class
