Imports System.Globalization
Imports BelroVan.Business.Globals

''' <summary>
''' The columns of the reservation's (and the group's) booked-activity grid, in the order of
''' GetResActivityDetails: ID, ResID, ActivityID, AcctCodeID, Description, AcctCode, StartDate,
''' EndDate, StartTime, EndTime, Items, Adults, Children, ChargeItem, ChargeAdult, ChargeChild,
''' SubTotal, Tax, TotalAmount, Comments, PostedDate, CashTransLogID, GroupID.
''' </summary>
Public Enum ResActvs As Integer
    bookct = 0
    actvid_rowdata = 2
    startdate_DataKey = 6
    enddate_DataKey = 7
    stattime_DataKey = 8
    endtime_DataKey = 9
    qty = 10
    adult = 11
    child = 12
    totalrate = 13
    adultrate = 14
    childrate = 15
    totamount_DataKey = 16
    addpkg = 19
    ballownoact_DataKey = 20
End Enum

''' <summary>The columns of the activity list of GetActivityHdr that the forms read by name.</summary>
Public Enum ActvDetails As Integer
    act_availbytime = 4
End Enum

''' <summary>
''' The activities a guest or a group can book with a stay (Activity), their time slots and
''' availability, and the bookings (ResActivityDetail).
''' </summary>
Public NotInheritable Class Activity

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The ActivityFrequency rows: 1 Daily (one period a day), 2 Set Times (up to five fixed
    ''' slots), 3 Revolving (slots of RevolvingDuration minutes), 4 Open Times (rental by period).
    ''' The setup form's pieces name them differently; the names of one row share its value.
    ''' </summary>
    Public Enum ActivityFrequency As Integer
        SingleTimeEntirePeriod = 1
        SpecifiedTimesOnlyEntirePeriod = 2
        TimedInterval = 2
        Weekly = 2
        SingleTimePerTimeslot = 3
        RevolvingAttraction = 3
        Daily = 3
        OpenTimes = 4
        RentalActivity = 4
        Open = 4
    End Enum

    ''' <summary>The ActivityChargeType rows: 1 per item (PerItemCharge), 2 per adult and child.</summary>
    Public Enum ActivityChargeType As Integer
        PerItemCharge = 1
        Rate = 1
        FixRate = 1
        PerAdultChildCharge = 2
        AgeDependent = 2
        CostPerHead = 2
    End Enum

    ''' <summary>
    ''' The activities offered during the stay (their StartDate..EndDate meets arrival..departure),
    ''' in the 19 columns of the reservation's activity list.
    ''' </summary>
    Public Shared Function GetActivityHdr(ByVal dArrival As Date, ByVal dDeparture As Date) As DataTable
        Return QueryDT("SELECT A.ActivityID, A.AcctCodeID, A.ActivityCode, A.Description, F.Description AS Frequency, A.StartDate, A.EndDate, " &
                       "T.Description AS Type, A.PerItemCharge AS ChargeItem, A.PerAdultCharge AS ChargeAdult, A.PerChildCharge AS ChargeChild, " &
                       "A.MinRentalPeriodInMins, A.MinRentalCharge, A.AdditionalIncrementPeriodInMins, A.AdditionalIncrementCharge, " &
                       "CASE WHEN A.ActivityChargeTypeID = 2 THEN FORMAT(ISNULL(A.PerAdultCharge, 0), '0.00') + ' / ' + FORMAT(ISNULL(A.PerChildCharge, 0), '0.00') " &
                       "WHEN A.ActivityFrequencyID = 4 THEN FORMAT(ISNULL(A.MinRentalCharge, 0), '0.00') ELSE FORMAT(ISNULL(A.PerItemCharge, 0), '0.00') END AS Charge, " &
                       "A.InternalComment, A.RevolvingDuration, A.AllowCashCustomers " &
                       "FROM Activity A LEFT JOIN ActivityFrequency F ON F.ActivityFrequencyID = A.ActivityFrequencyID " &
                       "LEFT JOIN ActivityChargeType T ON T.ActivityChargeTypeID = A.ActivityChargeTypeID " &
                       "WHERE (A.StartDate IS NULL OR CONVERT(date, A.StartDate) <= CONVERT(date, @To)) AND (A.EndDate IS NULL OR CONVERT(date, A.EndDate) >= CONVERT(date, @From)) " &
                       "ORDER BY A.Description", "Activity", P("@From", dArrival.Date), P("@To", dDeparture.Date))
    End Function

    ''' <summary>
    ''' The time slots of an activity (ActivityDetailID, ActivityID, StartTime, EndTime) with one
    ''' column a day from dStart for iNumDays more days, each holding the units still free.
    ''' </summary>
    Public Shared Function GetActivityDetails(ByVal dStart As Date, ByVal iActivityID As Integer, ByVal iNumDays As Integer) As DataTable
        Dim dt As New DataTable("ActivityDetail")
        dt.Columns.Add("ActivityDetailID", GetType(Integer))
        dt.Columns.Add("ActivityID", GetType(Integer))
        dt.Columns.Add("StartTime", GetType(Date))
        dt.Columns.Add("EndTime", GetType(Date))
        If iNumDays < 0 Then iNumDays = 0
        For i As Integer = 0 To iNumDays
            dt.Columns.Add(dStart.Date.AddDays(i).ToString("yyyyMMdd", CultureInfo.InvariantCulture), GetType(Integer))
        Next
        Dim drAct As DataRow = GetActivityRow(iActivityID)
        If drAct Is Nothing Then Return dt
        Dim iSeq As Integer = 0
        For Each oSlot As KeyValuePair(Of TimeSpan, TimeSpan) In Slots(drAct)
            iSeq += 1
            Dim dr As DataRow = dt.NewRow()
            dr("ActivityDetailID") = iSeq
            dr("ActivityID") = iActivityID
            dr("StartTime") = Date.MinValue.Date.Add(oSlot.Key)
            dr("EndTime") = Date.MinValue.Date.Add(oSlot.Value)
            For i As Integer = 0 To iNumDays
                Dim d As Date = dStart.Date.AddDays(i)
                dr(4 + i) = GetActivityAvail(iActivityID, d, d, d.Add(oSlot.Key), d.Add(oSlot.Value), 0, 0, "")
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The units of the activity still free from dBeginTime to dEndTime (on dBeginDate when the
    ''' times are not given): TotalQty less the items (or adults and children) of the bookings
    ''' that overlap it, leaving out the booking iResActivityDetailID. 0 on a day the activity is
    ''' not offered.
    ''' </summary>
    Public Shared Function GetActivityAvail(ByVal iActivityID As Integer, ByVal dBeginDate As Object, ByVal dEndDate As Object,
                                            ByVal dBeginTime As Object, ByVal dEndTime As Object, ByVal iResID As Integer,
                                            ByVal iResActivityDetailID As Integer, ByVal sUnused As Object) As Integer
        Dim drAct As DataRow = GetActivityRow(iActivityID)
        If drAct Is Nothing Then Return 0
        Dim dDay As Date = ToDate(dBeginDate).Date
        Dim dFrom As Date = ToDate(dBeginTime)
        Dim dTo As Date = ToDate(dEndTime)
        If dFrom = Date.MinValue Then dFrom = dDay
        If dTo = Date.MinValue OrElse dTo <= dFrom Then dTo = If(ToDate(dEndDate) > dFrom, ToDate(dEndDate), dFrom.Date.AddDays(1))
        If Not OfferedOn(drAct, dFrom.Date) Then Return 0
        Dim iBooked As Integer = 0
        Dim dtBooked As DataTable = QueryDT("SELECT ResActivityDetailID, StartDate, EndDate, StartTime, EndTime, ISNULL(Items, 0) AS Items, " &
                                            "ISNULL(Adults, 0) AS Adults, ISNULL(Children, 0) AS Children FROM ResActivityDetail " &
                                            "WHERE ActivityID = @A AND ResActivityDetailID <> @D", "ResActivityDetail",
                                            P("@A", iActivityID), P("@D", iResActivityDetailID))
        For Each dr As DataRow In dtBooked.Rows
            Dim dBookFrom, dBookTo As Date
            BookingSpan(dr, dBookFrom, dBookTo)
            If dBookFrom < dTo AndAlso dFrom < dBookTo Then iBooked += Units(dr)
        Next
        Dim iTotal As Integer = If(IsDBNull(drAct("TotalQty")), 0, CInt(drAct("TotalQty")))
        Return Math.Max(0, iTotal - iBooked)
    End Function

    ''' <summary>
    ''' True when the reservation (or the group, iResID 0) already has a booking of the activity on
    ''' that day that overlaps dBeginTime..dEndTime.
    ''' </summary>
    Public Shared Function IsActivityExistsInRes(ByVal iResID As Integer, ByVal iGroupID As Integer, ByVal iActivityID As Integer,
                                                 ByVal dDate As Object, ByVal dBeginTime As Object, ByVal dEndTime As Object) As Boolean
        Dim dDay As Date = ToDate(dDate).Date
        Dim dFrom As Date = ToDate(dBeginTime)
        Dim dTo As Date = ToDate(dEndTime)
        If dFrom = Date.MinValue Then dFrom = dDay
        If dTo <= dFrom Then dTo = dFrom.Date.AddDays(1)
        For Each dr As DataRow In BookingsOf(iResID, iGroupID, "ActivityID = @A", P("@A", iActivityID)).Rows
            Dim dBookFrom, dBookTo As Date
            BookingSpan(dr, dBookFrom, dBookTo)
            If dBookFrom.Date = dDay AndAlso dBookFrom < dTo AndAlso dFrom < dBookTo Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The bookings of the reservation (or of the group when iResID is 0) in the data set's table
    ''' ResActivityDetail, in the 23 columns of the booked-activity grid.
    ''' </summary>
    Public Shared Function GetResActivityDetails(ByVal iResID As Integer, ByVal iGroupID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(BookingsOf(iResID, iGroupID, ""))
        Return ds
    End Function

    ''' <summary>
    ''' Books an activity (iResActivityDetailID 0) or changes a booking: its counts and charges,
    ''' with the subtotal, the tax of the activity's accounting code and the total. Returns the
    ''' booking's ResActivityDetailID.
    ''' </summary>
    Public Shared Function SaveResActivityDetail(ByVal iResID As Integer, ByVal iGroupID As Integer, ByVal iActivityID As Integer, ByVal iAcctCodeID As Integer,
                                                 ByVal dStartDate As Object, ByVal dEndDate As Object, ByVal sStartTime As Object, ByVal sEndTime As Object,
                                                 ByVal iItems As Object, ByVal dChargeItem As Object, ByVal iAdults As Object, ByVal dChargeAdult As Object,
                                                 ByVal iChildren As Object, ByVal dChargeChild As Object, ByVal dPostedDate As Object, ByVal sComments As Object,
                                                 ByVal iResActivityDetailID As Integer, ByVal iCashTransLogID As Integer) As Integer
        Dim drAct As DataRow = GetActivityRow(iActivityID)
        If drAct Is Nothing Then Throw New ArgumentException("Activity " & iActivityID & " does not exist.")
        If iAcctCodeID <= 0 AndAlso Not IsDBNull(drAct("AcctCodeID")) Then iAcctCodeID = CInt(drAct("AcctCodeID"))
        Dim nItems As Integer = ToInt(iItems), nAdults As Integer = ToInt(iAdults), nChildren As Integer = ToInt(iChildren)
        Dim cItem As Decimal = ToDec(dChargeItem), cAdult As Decimal = ToDec(dChargeAdult), cChild As Decimal = ToDec(dChargeChild)
        Dim cSub As Decimal = nItems * cItem + nAdults * cAdult + nChildren * cChild
        Dim cTax As Decimal = CDec(CalcActivityTax(iActivityID, cSub, iResID, iGroupID))
        Dim oPosted As Object = If(ToDate(dPostedDate) = Date.MinValue, DBNull.Value, CObj(ToDate(dPostedDate)))
        Dim oPars() As SqlClient.SqlParameter = {P("@R", iResID), P("@G", If(iGroupID > 0, CObj(iGroupID), DBNull.Value)), P("@A", iActivityID),
            P("@C", If(iAcctCodeID > 0, CObj(iAcctCodeID), DBNull.Value)), P("@SD", ToDate(dStartDate).Date), P("@ED", ToDate(dEndDate).Date),
            P("@ST", TimeText(sStartTime)), P("@ET", TimeText(sEndTime)), P("@I", nItems), P("@AD", nAdults), P("@CH", nChildren),
            P("@CI", cItem), P("@CA", cAdult), P("@CC", cChild), P("@SUB", cSub), P("@TAX", cTax), P("@TOT", cSub + cTax),
            P("@CM", Convert.ToString(sComments)), P("@PD", oPosted), P("@TL", If(iCashTransLogID > 0, CObj(iCashTransLogID), DBNull.Value)),
            P("@ID", iResActivityDetailID)}
        If iResActivityDetailID > 0 Then
            Exec("UPDATE ResActivityDetail SET ResID = @R, GroupID = @G, ActivityID = @A, AcctCodeID = @C, StartDate = @SD, EndDate = @ED, StartTime = @ST, EndTime = @ET, " &
                 "Items = @I, Adults = @AD, Children = @CH, ChargeItem = @CI, ChargeAdult = @CA, ChargeChild = @CC, SubTotal = @SUB, Tax = @TAX, TotalAmount = @TOT, " &
                 "Comments = @CM, PostedDate = @PD, CashTransLogID = @TL WHERE ResActivityDetailID = @ID", oPars)
            Return iResActivityDetailID
        End If
        Exec("INSERT INTO ResActivityDetail (ResID, GroupID, ActivityID, AcctCodeID, StartDate, EndDate, StartTime, EndTime, Items, Adults, Children, " &
             "ChargeItem, ChargeAdult, ChargeChild, SubTotal, Tax, TotalAmount, Comments, PostedDate, CashTransLogID) VALUES (@R, @G, @A, @C, @SD, @ED, @ST, @ET, " &
             "@I, @AD, @CH, @CI, @CA, @CC, @SUB, @TAX, @TOT, @CM, @PD, @TL)", oPars)
        Return ScalarInt("SELECT MAX(ResActivityDetailID) FROM ResActivityDetail WHERE ActivityID = @A AND ResID = @R", P("@A", iActivityID), P("@R", iResID))
    End Function

    ''' <summary>Removes the bookings of the reservation (or of the group when iResID is 0) not yet posted.</summary>
    Public Shared Sub DeleteResActivityDetails(ByVal iResID As Integer, ByVal iGroupID As Integer)
        If iResID > 0 Then
            Exec("DELETE FROM ResActivityDetail WHERE ResID = @R AND PostedDate IS NULL", P("@R", iResID))
        Else
            Exec("DELETE FROM ResActivityDetail WHERE ResID = 0 AND GroupID = @G AND PostedDate IS NULL", P("@G", iGroupID))
        End If
    End Sub

    ''' <summary>
    ''' The tax on an activity's subtotal: the percentages of the taxes of its accounting code
    ''' (RevTax); none for a tax-exempt reservation (TaxStatus not 0).
    ''' </summary>
    Public Shared Function CalcActivityTax(ByVal iActivityID As Integer, ByVal dSubTotal As Double, ByVal iResID As Integer, ByVal iGroupID As Integer) As Double
        If iResID > 0 AndAlso ScalarInt("SELECT ISNULL(TaxStatus, 0) FROM Reservation WHERE ResID = @R", P("@R", iResID)) <> 0 Then Return 0
        Dim o As Object = Scalar("SELECT SUM(T.TaxPercent) FROM RevTax T JOIN Activity A ON T.RevAcctCodeID = A.AcctCodeID WHERE A.ActivityID = @A", P("@A", iActivityID))
        If o Is Nothing Then Return 0
        Return Math.Round(dSubTotal * CDbl(o) / 100, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>The most units booked in one slot of the activity by the bookings not yet posted (0 when none).</summary>
    Public Shared Function GetMaxReservedCountForActv(ByVal iActivityID As Integer) As Integer
        Dim dtBooked As DataTable = QueryDT("SELECT StartDate, EndDate, StartTime, EndTime, ISNULL(Items, 0) AS Items, ISNULL(Adults, 0) AS Adults, " &
                                            "ISNULL(Children, 0) AS Children FROM ResActivityDetail WHERE ActivityID = @A AND PostedDate IS NULL",
                                            "ResActivityDetail", P("@A", iActivityID))
        Dim iMax As Integer = 0
        For Each dr As DataRow In dtBooked.Rows
            Dim dFrom, dTo As Date
            BookingSpan(dr, dFrom, dTo)
            Dim iSum As Integer = 0
            For Each dr2 As DataRow In dtBooked.Rows
                Dim dFrom2, dTo2 As Date
                BookingSpan(dr2, dFrom2, dTo2)
                If dFrom2 <= dFrom AndAlso dFrom < dTo2 Then iSum += Units(dr2)
            Next
            iMax = Math.Max(iMax, iSum)
        Next
        Return iMax
    End Function

    ''' <summary>How many bookings (posted or not) name the activity.</summary>
    Public Shared Function ActivityUsageCount(ByVal iActivityID As Integer) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM ResActivityDetail WHERE ActivityID = @A", P("@A", iActivityID))
    End Function

    ''' <summary>The text with everything but digits and commas taken out.</summary>
    Public Shared Function AllowDigitsAndCommaOnly(ByVal sText As String) As String
        Return New String((sText & "").Where(Function(c) Char.IsDigit(c) OrElse c = ","c).ToArray())
    End Function

    ''' <summary>The text with everything but digits, commas and periods taken out.</summary>
    Public Shared Function AllowDigitsCommaAndPeriodOnly(ByVal sText As String) As String
        Return New String((sText & "").Where(Function(c) Char.IsDigit(c) OrElse c = ","c OrElse c = "."c).ToArray())
    End Function

#Region "Helpers"

    Private Shared Function GetActivityRow(ByVal iActivityID As Integer) As DataRow
        Dim dt As DataTable = QueryDT("SELECT * FROM Activity WHERE ActivityID = @A", "Activity", P("@A", iActivityID))
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    Private Shared Function BookingsOf(ByVal iResID As Integer, ByVal iGroupID As Integer, ByVal sWhere As String, ParamArray oMore() As SqlClient.SqlParameter) As DataTable
        Dim lst As New List(Of SqlClient.SqlParameter)(oMore)
        Dim sOwner As String
        If iResID > 0 Then
            sOwner = "D.ResID = @R"
            lst.Add(P("@R", iResID))
        Else
            sOwner = "D.ResID = 0 AND D.GroupID = @G"
            lst.Add(P("@G", iGroupID))
        End If
        Return QueryDT("SELECT D.ResActivityDetailID, D.ResID, D.ActivityID, D.AcctCodeID, A.Description, C.AcctCode, D.StartDate, D.EndDate, D.StartTime, D.EndTime, " &
                       "D.Items, D.Adults, D.Children, D.ChargeItem, D.ChargeAdult, D.ChargeChild, D.SubTotal, D.Tax, D.TotalAmount, D.Comments, D.PostedDate, " &
                       "D.CashTransLogID, D.GroupID FROM ResActivityDetail D LEFT JOIN Activity A ON A.ActivityID = D.ActivityID " &
                       "LEFT JOIN AccountingCode C ON C.AcctCodeID = D.AcctCodeID WHERE " & sOwner & If(sWhere = "", "", " AND D." & sWhere) &
                       " ORDER BY D.StartDate, D.ResActivityDetailID", "ResActivityDetail", lst.ToArray())
    End Function

    ''' <summary>Whether the activity runs on the day: within its StartDate..EndDate and on an allowed weekday.</summary>
    Private Shared Function OfferedOn(ByVal drAct As DataRow, ByVal dDay As Date) As Boolean
        If Not IsDBNull(drAct("StartDate")) AndAlso dDay < CDate(drAct("StartDate")).Date Then Return False
        If Not IsDBNull(drAct("EndDate")) AndAlso dDay > CDate(drAct("EndDate")).Date Then Return False
        Dim sCols() As String = {"ActivityAllowedOnSunday", "ActivityAllowedOnMonday", "ActivityAllowedOnTueday", "ActivityAllowedOnWednesday",
                                 "ActivityAllowedOnThrusday", "ActivityAllowedOnFriday", "ActivityAllowedOnSaturday"}
        Dim oAllowed As Object = drAct(sCols(dDay.DayOfWeek))
        Return IsDBNull(oAllowed) OrElse CBool(oAllowed)
    End Function

    ''' <summary>The slots of the activity by its frequency, as times of day (an end of 0:00 is midnight at the day's end).</summary>
    Private Shared Function Slots(ByVal drAct As DataRow) As List(Of KeyValuePair(Of TimeSpan, TimeSpan))
        Dim lst As New List(Of KeyValuePair(Of TimeSpan, TimeSpan))
        Dim tStart As TimeSpan = TimeOf(drAct("StartTime"), TimeSpan.Zero)
        Dim tEnd As TimeSpan = TimeOf(drAct("EndTime"), TimeSpan.FromDays(1))
        If tEnd <= tStart Then tEnd = TimeSpan.FromDays(1)
        Dim iFreq As Integer = If(IsDBNull(drAct("ActivityFrequencyID")), 1, CInt(drAct("ActivityFrequencyID")))
        Dim iStep As Integer = 0
        Select Case iFreq
            Case ActivityFrequency.SpecifiedTimesOnlyEntirePeriod
                lst.Add(New KeyValuePair(Of TimeSpan, TimeSpan)(tStart, tEnd))
                For i As Integer = 2 To 5
                    If IsDBNull(drAct("StartTime" & i)) OrElse Trim(CStr(drAct("StartTime" & i))) = "" Then Continue For
                    Dim t1 As TimeSpan = TimeOf(drAct("StartTime" & i), TimeSpan.Zero)
                    Dim t2 As TimeSpan = TimeOf(drAct("EndTime" & i), TimeSpan.FromDays(1))
                    If t2 <= t1 Then t2 = TimeSpan.FromDays(1)
                    lst.Add(New KeyValuePair(Of TimeSpan, TimeSpan)(t1, t2))
                Next
                Return lst
            Case ActivityFrequency.SingleTimePerTimeslot
                iStep = If(IsDBNull(drAct("RevolvingDuration")), 0, CInt(drAct("RevolvingDuration")))
            Case ActivityFrequency.OpenTimes
                iStep = If(IsDBNull(drAct("AdditionalIncrementPeriodInMins")), 0, CInt(drAct("AdditionalIncrementPeriodInMins")))
                If iStep <= 0 AndAlso Not IsDBNull(drAct("MinRentalPeriodInMins")) Then iStep = CInt(drAct("MinRentalPeriodInMins"))
        End Select
        If iStep <= 0 Then
            lst.Add(New KeyValuePair(Of TimeSpan, TimeSpan)(tStart, tEnd))
            Return lst
        End If
        Dim t As TimeSpan = tStart
        While t.Add(TimeSpan.FromMinutes(iStep)) <= tEnd
            lst.Add(New KeyValuePair(Of TimeSpan, TimeSpan)(t, t.Add(TimeSpan.FromMinutes(iStep))))
            t = t.Add(TimeSpan.FromMinutes(iStep))
        End While
        Return lst
    End Function

    ''' <summary>The start and end of a booking: its dates with its times (a whole day when it has no times).</summary>
    Private Shared Sub BookingSpan(ByVal dr As DataRow, ByRef dFrom As Date, ByRef dTo As Date)
        Dim dStart As Date = ToDate(dr("StartDate")).Date
        Dim dEnd As Date = If(IsDBNull(dr("EndDate")), dStart, ToDate(dr("EndDate")).Date)
        dFrom = dStart.Add(TimeOf(dr("StartTime"), TimeSpan.Zero))
        Dim tEnd As TimeSpan = TimeOf(dr("EndTime"), TimeSpan.FromDays(1))
        dTo = dEnd.Add(tEnd)
        If dTo <= dFrom Then dTo = dStart.Add(If(tEnd = TimeSpan.Zero OrElse tEnd <= (dFrom - dStart), TimeSpan.FromDays(1), tEnd))
        If dTo <= dFrom Then dTo = dFrom.Date.AddDays(1)
    End Sub

    ''' <summary>The units a booking takes: its items, else its adults and children.</summary>
    Private Shared Function Units(ByVal dr As DataRow) As Integer
        Dim iItems As Integer = ToInt(dr("Items"))
        If iItems > 0 Then Return iItems
        Return ToInt(dr("Adults")) + ToInt(dr("Children"))
    End Function

    Private Shared Function TimeOf(ByVal o As Object, ByVal tDefault As TimeSpan) As TimeSpan
        If o Is Nothing OrElse IsDBNull(o) OrElse Trim(CStr(o)) = "" Then Return tDefault
        If TypeOf o Is Date Then Return CDate(o).TimeOfDay
        Dim d As Date
        If Date.TryParse(CStr(o), d) Then Return d.TimeOfDay
        Return tDefault
    End Function

    Private Shared Function TimeText(ByVal o As Object) As Object
        If o Is Nothing OrElse IsDBNull(o) OrElse Trim(CStr(o)) = "" Then Return DBNull.Value
        If TypeOf o Is Date Then Return CDate(o).ToString("hh:mm tt", CultureInfo.InvariantCulture)
        Return Trim(CStr(o))
    End Function

    Private Shared Function ToDate(ByVal o As Object) As Date
        If o Is Nothing OrElse IsDBNull(o) Then Return Date.MinValue
        If TypeOf o Is Date Then Return CDate(o)
        Dim d As Date
        If Date.TryParse(CStr(o), d) Then Return d
        Return Date.MinValue
    End Function

    Private Shared Function ToInt(ByVal o As Object) As Integer
        If o Is Nothing OrElse IsDBNull(o) OrElse Trim(CStr(o)) = "" Then Return 0
        Return CInt(CDbl(o))
    End Function

    Private Shared Function ToDec(ByVal o As Object) As Decimal
        If o Is Nothing OrElse IsDBNull(o) OrElse Trim(CStr(o)) = "" Then Return 0
        Return CDec(o)
    End Function

#End Region

End Class
