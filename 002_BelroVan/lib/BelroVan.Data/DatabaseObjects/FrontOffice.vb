''' <summary>
''' Front office: the activities (setup list, a reservation's booked activities), the group letter
''' header, the groups and guests the lists and pre-printing screens offer, the operators of a day,
''' the country of an ID and the group and reservation searches. Reservations: ResStatusID 1 checked
''' in, 2 checked out, 3 guaranteed, 4 hold, 5 canceled.
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    Private Shared Sub RegisterFrontOffice(ByVal lst As List(Of DbObject))
        lst.Add(New DbObject("usp_VM_GetResActivityDetails", {"@intResID", "@intGroupID"}, AddressOf GetResActivityDetails))
        lst.Add(New DbObject("usp_VM_GetActivities", {}, AddressOf GetActivities))
        lst.Add(New DbObject("usp_VM_GetActivity", {"@intActivityID"}, AddressOf GetActivity))
        lst.Add(New DbObject("udf_VM_RegConfirmHdrGRP", {"@GroupSubFolioID"}, AddressOf RegConfirmHdrGRP))
        lst.Add(New DbObject("udf_VM_GroupsArriving", {"@StartDate", "@EndDate"}, AddressOf GroupsArriving))
        lst.Add(New DbObject("udf_VM_GroupsDeparting", {"@StartDate", "@EndDate"}, AddressOf GroupsDeparting))
        lst.Add(New DbObject("udf_VM_GroupsInHouse", {"@AsOfDate"}, AddressOf GroupsInHouse))
        lst.Add(New DbObject("udf_VM_GrpArrivalList", {"@ArrivalDate"}, AddressOf GrpArrivalList))
        lst.Add(New DbObject("udf_VM_GrpDepartureList", {"@DepartureDate"}, AddressOf GrpDepartureList))
        lst.Add(New DbObject("udf_VM_ResGuestList", {"@ArrivalDate"}, AddressOf ResGuestList))
        lst.Add(New DbObject("udf_VM_RoomsOccupiedList", {}, AddressOf RoomsOccupiedList))
        lst.Add(New DbObject("udf_VM_OpersWithTrans", {"@AcctDate"}, AddressOf OpersWithTrans))
        lst.Add(New DbObject("udf_VM_GetCountryNameByID", {"@CountryID"}, AddressOf GetCountryNameByID, True))
        lst.Add(New DbObject("usp_VM_GroGetSearchByGroupName", {"@GroupName", "@StartDate", "@EndDate"}, AddressOf GroGetSearchByGroupName))
        lst.Add(New DbObject("usp_VM_ResGetReservationsByConf", {"@ConfNumber"}, AddressOf ResGetReservationsByConf))
    End Sub

    ''' <summary>
    ''' The activities booked for the reservation and, for a member of a group, the group's own
    ''' (booked with ResID 0): the rows of the confirmation letter's activity details.
    ''' </summary>
    Private Shared Function GetResActivityDetails(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT D.ResActivityDetailID, D.ResID, D.GroupID, A.ActivityCode, A.Description, D.StartDate, D.EndDate, D.StartTime, D.EndTime, " &
                     "D.Items, D.Adults, D.Children, D.ChargeItem, D.ChargeAdult, D.ChargeChild, D.SubTotal, D.Tax, D.TotalAmount, D.Comments " &
                     "FROM ResActivityDetail D LEFT JOIN Activity A ON A.ActivityID = D.ActivityID " &
                     "WHERE (@ResID > 0 AND D.ResID = @ResID) OR (@GroupID > 0 AND D.ResID = 0 AND D.GroupID = @GroupID) " &
                     "ORDER BY D.StartDate, D.ResActivityDetailID", "Table",
                     P("@ResID", a.Int("@intResID")), P("@GroupID", a.Int("@intGroupID")))
    End Function

    ''' <summary>
    ''' The activities of the setup screen in its 23 columns: ID, code, description, accounting
    ''' code, frequency, charge type (Item or Guest), the seven weekdays, start and end dates,
    ''' revolving minutes, quantity, the charge as text, the rental periods and charges, comment.
    ''' </summary>
    Private Shared Function GetActivities(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = Query(db, "SELECT A.ActivityID, A.ActivityCode, A.Description, C.AcctCode, F.Description AS Frequency, " &
                                    "CASE WHEN A.ActivityChargeTypeID = 2 THEN 'Guest' ELSE 'Item' END AS ChargeType, " &
                                    "A.ActivityAllowedOnSunday AS Sun, A.ActivityAllowedOnMonday AS Mon, A.ActivityAllowedOnTueday AS Tue, A.ActivityAllowedOnWednesday AS Wed, " &
                                    "A.ActivityAllowedOnThrusday AS Thu, A.ActivityAllowedOnFriday AS Fri, A.ActivityAllowedOnSaturday AS Sat, A.StartDate, A.EndDate, " &
                                    "A.RevolvingDuration, A.TotalQty, A.MinRentalPeriodInMins, A.MinRentalCharge, A.AdditionalIncrementPeriodInMins, A.AdditionalIncrementCharge, " &
                                    "A.InternalComment, A.ActivityChargeTypeID, A.ActivityFrequencyID, A.PerItemCharge, A.PerAdultCharge, A.PerChildCharge " &
                                    "FROM Activity A LEFT JOIN AccountingCode C ON C.AcctCodeID = A.AcctCodeID " &
                                    "LEFT JOIN ActivityFrequency F ON F.ActivityFrequencyID = A.ActivityFrequencyID ORDER BY A.Description", "Activities")
        Dim colCharge As DataColumn = dt.Columns.Add("Charge", GetType(String))
        For Each dr As DataRow In dt.Rows
            If Int(dr("ActivityChargeTypeID")) = 2 Then
                dr(colCharge) = String.Format("{0:0.00} / {1:0.00}", Dec(dr("PerAdultCharge")), Dec(dr("PerChildCharge")))
            ElseIf Int(dr("ActivityFrequencyID")) = 4 Then
                dr(colCharge) = String.Format("{0:0.00}", Dec(dr("MinRentalCharge")))
            Else
                dr(colCharge) = String.Format("{0:0.00}", Dec(dr("PerItemCharge")))
            End If
        Next
        For Each sCol As String In {"ActivityChargeTypeID", "ActivityFrequencyID", "PerItemCharge", "PerAdultCharge", "PerChildCharge"}
            dt.Columns.Remove(sCol)
        Next
        colCharge.SetOrdinal(17)
        Return dt
    End Function

    ''' <summary>The activity's own row (Activity).</summary>
    Private Shared Function GetActivity(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT * FROM Activity WHERE ActivityID = @ID", "Activity", P("@ID", a.Int("@intActivityID")))
    End Function

    ''' <summary>
    ''' The confirmation header of a group folio: the group, its guest (the folio's, else the
    ''' group's), status, deposit terms, card and the advance deposit: the payments posted on the
    ''' group's folios (payments are negative amounts).
    ''' </summary>
    Private Shared Function RegConfirmHdrGRP(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = Query(db, "SELECT S.GroupSubFolioID, S.FolioNumber, G.GroupAllocationID AS GroupID, G.GroupName, G.EventName, G.ArrivalDate, G.DepartureDate, " &
                                    "G.AllocationDropDate, G.ResStatusID, RS.Description AS ResStatus, G.GuaranteeType, G.DepositRequired, G.DepositDueDate, " &
                                    "G.Comments, G.ContactFName, G.ContactLName, G.DateMade, E.EmpLogIn AS Clerk, H.GuestHistoryID, H.LastName, H.FirstName, " &
                                    "H.Company, H.Addr1, H.Addr2, H.City, H.State, H.Zip, CN.CountryName AS Country, H.Email, H.AreaCode, H.Telephone, " &
                                    "PM.PaymentMethod, CA.CCNum AS CreditCardNum, CA.ExpDate, " &
                                    "(SELECT SUM(T.PostingAmount) FROM CashieringTransLog T INNER JOIN AccountingCode AC ON AC.AcctCodeID = T.AcctCodeID " &
                                    "INNER JOIN GroupSubFolio F ON F.GroupSubFolioID = T.GroupSubFolioID WHERE F.GroupID = S.GroupID AND T.Void = 0 AND AC.AcctTypeID = 2) AS AdvDeposit " &
                                    "FROM GroupSubFolio S INNER JOIN GroupAllocation G ON G.GroupAllocationID = S.GroupID " &
                                    "LEFT JOIN ResStatus RS ON RS.ResStatusID = G.ResStatusID " &
                                    "LEFT JOIN GuestHistory H ON H.GuestHistoryID = COALESCE(S.GuestHistoryID, G.GuestHistoryID) " &
                                    "LEFT JOIN Country CN ON CN.CountryID = H.CountryID LEFT JOIN SecEmployee E ON E.EmployeeID = G.MadeByID " &
                                    "LEFT JOIN PaymentMethod PM ON PM.PaymentMethodID = S.PaymentMethodID LEFT JOIN CCAuth CA ON CA.CCAuthID = S.CurrentCCAuthID " &
                                    "WHERE S.GroupSubFolioID = @GSFID", "RegConfirmHdrGRP", P("@GSFID", a.Int("@GroupSubFolioID")))
        Dim colNights As DataColumn = dt.Columns.Add("Nights", GetType(Integer))
        colNights.SetOrdinal(dt.Columns("DepartureDate").Ordinal + 1)
        For Each dr As DataRow In dt.Rows
            If Not IsDBNull(dr("ArrivalDate")) AndAlso Not IsDBNull(dr("DepartureDate")) Then
                dr(colNights) = CInt((CDate(dr("DepartureDate")).Date - CDate(dr("ArrivalDate")).Date).TotalDays)
            End If
        Next
        Return dt
    End Function

    Private Shared Function GroupList(ByVal db As SQLServerDatabase, ByVal sWhere As String, ParamArray oParams() As SqlClient.SqlParameter) As DataTable
        Return Query(db, "SELECT G.GroupAllocationID AS GroupID, G.GroupName, G.ArrivalDate, G.DepartureDate FROM GroupAllocation G " &
                     "WHERE COALESCE(G.ResStatusID, 0) <> 5 AND " & sWhere & " ORDER BY G.GroupName", "GroupAllocation", oParams)
    End Function

    ''' <summary>The groups (not canceled) arriving from @StartDate through the day of @EndDate.</summary>
    Private Shared Function GroupsArriving(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return GroupList(db, "G.ArrivalDate >= @From AND G.ArrivalDate < @To",
                         P("@From", DayKey(a.Day("@StartDate"))), P("@To", DayKey(a.Day("@EndDate").Date.AddDays(1))))
    End Function

    ''' <summary>The groups (not canceled) departing from @StartDate through the day of @EndDate.</summary>
    Private Shared Function GroupsDeparting(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return GroupList(db, "G.DepartureDate >= @From AND G.DepartureDate < @To",
                         P("@From", DayKey(a.Day("@StartDate"))), P("@To", DayKey(a.Day("@EndDate").Date.AddDays(1))))
    End Function

    ''' <summary>The groups (not canceled) staying the night of @AsOfDate: arrived by then, departing later.</summary>
    Private Shared Function GroupsInHouse(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dNext As String = DayKey(a.Day("@AsOfDate").Date.AddDays(1))
        Return GroupList(db, "G.ArrivalDate < @Next AND G.DepartureDate >= @Next", P("@Next", dNext))
    End Function

    ''' <summary>The groups with reservations arriving on the day that are not checked in yet (guaranteed or on hold).</summary>
    Private Shared Function GrpArrivalList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@ArrivalDate").Date
        Return GroupList(db, "EXISTS (SELECT 1 FROM Reservation R WHERE R.GroupID = G.GroupAllocationID AND R.ArrivalDate >= @Day AND R.ArrivalDate < @Next AND R.ResStatusID IN (3, 4))",
                         P("@Day", DayKey(d)), P("@Next", DayKey(d.AddDays(1))))
    End Function

    ''' <summary>The groups with checked-in reservations departing on the day.</summary>
    Private Shared Function GrpDepartureList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@DepartureDate").Date
        Return GroupList(db, "EXISTS (SELECT 1 FROM Reservation R WHERE R.GroupID = G.GroupAllocationID AND R.DepartureDate >= @Day AND R.DepartureDate < @Next AND R.ResStatusID = 1)",
                         P("@Day", DayKey(d)), P("@Next", DayKey(d.AddDays(1))))
    End Function

    ''' <summary>
    ''' The individual (not group) reservations arriving on the day and not checked in yet, by
    ''' their folio A: Description "Last, First - confirmation".
    ''' </summary>
    Private Shared Function ResGuestList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@ArrivalDate").Date
        Dim dt As DataTable = Query(db, "SELECT F.ResSubFolioID, R.ResID, H.LastName, H.FirstName FROM Reservation R " &
                                    "INNER JOIN ReservationSubFolio F ON F.ResID = R.ResID AND F.FolioNumber = 'A' " &
                                    "LEFT JOIN GuestHistory H ON H.GuestHistoryID = COALESCE(F.GuestHistoryID, R.GuestHistoryID) " &
                                    "WHERE R.ArrivalDate >= @Day AND R.ArrivalDate < @Next AND R.ResStatusID IN (3, 4) AND COALESCE(R.GroupID, 0) = 0 " &
                                    "ORDER BY H.LastName, H.FirstName", "ResGuestList", P("@Day", DayKey(d)), P("@Next", DayKey(d.AddDays(1))))
        Dim col As DataColumn = dt.Columns.Add("Description", GetType(String))
        For Each dr As DataRow In dt.Rows
            dr(col) = FullName(dr("LastName"), dr("FirstName")) & " - " & Str(dr("ResID"))
        Next
        Return dt
    End Function

    ''' <summary>The rooms of the checked-in reservations.</summary>
    Private Shared Function RoomsOccupiedList(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT DISTINCT RM.RoomID, RM.RoomNumber FROM Reservation R INNER JOIN Room RM ON RM.RoomID = R.RoomID " &
                     "WHERE R.ResStatusID = 1 ORDER BY RM.RoomNumber", "Room")
    End Function

    ''' <summary>The operators who posted on the accounting day: ComboDescription "LOGIN - Last, First".</summary>
    Private Shared Function OpersWithTrans(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@AcctDate").Date
        Dim dt As DataTable = Query(db, "SELECT DISTINCT E.EmployeeID, E.EmpLogIn, E.LastName, E.FirstName FROM CashieringTransLog T " &
                                    "INNER JOIN SecEmployee E ON E.EmployeeID = T.PostedByID WHERE T.PostedDate >= @Day AND T.PostedDate < @Next " &
                                    "ORDER BY E.EmpLogIn", "SecEmployee", P("@Day", DayKey(d)), P("@Next", DayKey(d.AddDays(1))))
        Dim col As DataColumn = dt.Columns.Add("ComboDescription", GetType(String))
        For Each dr As DataRow In dt.Rows
            Dim sName As String = FullName(dr("LastName"), dr("FirstName"))
            dr(col) = Str(dr("EmpLogIn")) & If(sName = "", "", " - " & sName)
        Next
        Return dt
    End Function

    ''' <summary>The name of a country (Country); "" for an ID that has none.</summary>
    Private Shared Function GetCountryNameByID(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Str(Scalar(db, "SELECT CountryName FROM Country WHERE CountryID = @ID", P("@ID", a.Int("@CountryID"))))
    End Function

    ''' <summary>
    ''' The groups whose name starts with @GroupName, staying within @StartDate..@EndDate when
    ''' given, with their rooms allocated and picked up (reservations not canceled).
    ''' </summary>
    Private Shared Function GroGetSearchByGroupName(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT G.GroupAllocationID AS GroupID, G.GroupName, G.ArrivalDate, G.DepartureDate, RS.ResStatus, H.LastName, H.FirstName, H.Company, " &
                     "(SELECT SUM(D.NumberRoomsAllocated) FROM GroupAllocationDetail D WHERE D.GroupID = G.GroupAllocationID) AS RoomsAllocated, " &
                     "(SELECT COUNT(*) FROM Reservation R WHERE R.GroupID = G.GroupAllocationID AND R.ResStatusID <> 5) AS RoomsPickedUp " &
                     "FROM GroupAllocation G LEFT JOIN ResStatus RS ON RS.ResStatusID = G.ResStatusID LEFT JOIN GuestHistory H ON H.GuestHistoryID = G.GuestHistoryID " &
                     "WHERE G.GroupName LIKE @Name AND (@From IS NULL OR G.DepartureDate >= @From) AND (@To IS NULL OR G.ArrivalDate < @To) " &
                     "ORDER BY G.GroupName, G.ArrivalDate", "usp_VM_GroGetSearchByGroupName",
                     P("@Name", a.Text("@GroupName").Trim() & "%"),
                     P("@From", If(a.Has("@StartDate"), DayKey(a.Day("@StartDate")), Nothing)),
                     P("@To", If(a.Has("@EndDate"), DayKey(a.Day("@EndDate").Date.AddDays(1)), Nothing)))
    End Function

    ''' <summary>
    ''' The folios of the reservation of a confirmation number (the hotel's, the central or the
    ''' alternate one); the status and the folio letter are columns 10 and 11, as the printed
    ''' search takes them.
    ''' </summary>
    Private Shared Function ResGetReservationsByConf(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim sConf As String = a.Text("@ConfNumber").Trim()
        Dim iResID As Integer
        If Not Integer.TryParse(sConf, iResID) Then iResID = -1
        Return Query(db, "SELECT R.ResID, F.ResSubFolioID, H.LastName, H.FirstName, R.ArrivalDate, R.DepartureDate, RM.RoomNumber, RT.RoomType, " &
                     "G.GroupName, R.CentralConfNumber, RS.ResStatus, F.FolioNumber FROM Reservation R " &
                     "INNER JOIN ReservationSubFolio F ON F.ResID = R.ResID LEFT JOIN GuestHistory H ON H.GuestHistoryID = COALESCE(F.GuestHistoryID, R.GuestHistoryID) " &
                     "LEFT JOIN Room RM ON RM.RoomID = COALESCE(F.RoomID, R.RoomID) LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID " &
                     "LEFT JOIN GroupAllocation G ON G.GroupAllocationID = R.GroupID LEFT JOIN ResStatus RS ON RS.ResStatusID = COALESCE(F.ResStatusID, R.ResStatusID) " &
                     "WHERE R.ResID = @ResID OR (@Conf <> '' AND (R.CentralConfNumber = @Conf OR R.AltConfNumber = @Conf)) " &
                     "ORDER BY R.ResID, F.FolioNumber", "usp_VM_ResGetReservationsByConf", P("@ResID", iResID), P("@Conf", sConf))
    End Function

End Class
