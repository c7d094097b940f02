Imports System.Data.SqlClient
Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' The night audit: its progress (NightAuditStatus, one row a business day), the accounting date
''' it closes and rolls forward (SystemParam.AuditDate), the database backups, the operators'
''' cash-out figures, the alerts it sends, and the steps it computes from the day's postings:
''' the room and tax of the night (NightAuditRoomTax), the sales, room type, city ledger, travel
''' agent, discount and owner statistics, the day's statistics (NightAuditStatistics), the
''' occupancy snapshot, the ledger balances (NightAuditLedgerBalance) and the guests' stay history.
''' </summary>
''' <remarks>
''' The steps before the date rollover work on the accounting date (GetAuditDate); those after it
''' (currencies, ledger balances, archive) on the day just closed (Utility.GetAuditDate). A step
''' that adds the day's figures to running totals adds them once: it records itself in
''' NightAuditStepDone, so an audit run again for a day adds nothing twice. Steps that keep one row
''' a day replace that day's rows.
''' </remarks>
Partial Public Class NightAudit

    ''' <summary>
    ''' How far the audit of a business day has got. The audit screens compare these by order,
    ''' so each step's mark sorts after the steps before it. The pre-audit checks come first
    ''' (0-8), then the one-button steps in the order they run; 99 is a finished audit.
    ''' </summary>
    Public Enum AuditStatus
        Is_None = 0
        Is_Guests_Due = 1
        Is_No_Shows = 2
        Is_Pre_Audit_Report = 3
        InProgress = 3
        Is_Operator_Cashout = 4
        MeetingComplete = 4
        Is_Operator_Tran = 5
        OperCashoutComplete = 5
        Is_Night_Audit_Check_List = 6
        Is_Accounting_Date_Checked = 7
        Is_OtherUsers_Checked = 8
        Closing1_Complete = 10
        GroupsCheckedIn
        RoomsAndTaxesPosted
        CancelationNumbers
        InitialCharges_Complete
        AccountingCodeTotals
        Crossroads
        NAStatistics_Complete
        OccSnapShot_Complete
        TotalsUpdated_Complete
        PartialGuestLedgerSwept
        FullGuestLedgerSwept
        BackupFinished_Complete
        CCSettled_Complete
        CCInitAuthed_Complete
        SecurityUpdated_Complete
        ConvertBackupComplete
        NightCounterIncremented
        RevTaxSummaryUpdated
        ZeroRoomsUpdated
        CheckAvailUpdated
        DatesUpdatedForGroupsInHouse
        NewGroupReservations
        GroupMoves
        RsvnsNeedSent
        RatesUpdated
        LORDATIXGuestInfoUpdated
        SmithTravelInfoSent
        ExpediaSynced
        SynXisSynced
        TravelClickSynced
        GenaResSynced
        InnLinkSynced
        SiteMinderSynced
        EZYieldSynced
        PegasusSynced
        MakeResSynced
        InnPointsSynced
        RateTigerSynced
        WindSurferSynced
        WindSurferNewReservations
        WindSurferGroupDrops
        ItalyExportsComplete
        MexTaxSoftwareGeneralInformationStamp
        WorldHotelsExportsComplete
        Complete
        Complete_Complete = 99
        Is_Complete = 99
    End Enum

    ''' <summary>The alerts sent to the staff; each goes to the employees of its text-alert group.</summary>
    Public Enum NAAlert
        BackupDbWarning = 1
        CreditCardBatchNotSettledWarning = 2
        CreditCardBatchNotSettled = 3
        SpecialRequestFO = 10
        SpecialRequestMA = 11
        SpecialRequestMAID = 12
    End Enum

    ''' <summary>Reservation statuses (ResStatus): 1 checked in, 2 checked out, 3 guaranteed, 4 hold, 5 canceled.</summary>
    Private Const RES_CHECKED_IN As Integer = 1
    Private Const RES_CHECKED_OUT As Integer = 2
    Private Const RES_GUARANTEED As Integer = 3
    Private Const RES_HOLD As Integer = 4
    Private Const RES_CANCELED As Integer = 5

    ''' <summary>The payment methods an operator cashes out (PaymentMethod; 13 is a check).</summary>
    Private Const PAY_CHECK As Integer = 13

    Private Shared ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Shared Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    Private Shared Function Exec(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Integer
        Return Db.ExecSQL(sSQL, oParams)
    End Function

    Private Shared Function Query(ByVal sSQL As String, ByVal sTableName As String, ByVal ParamArray oParams() As SqlParameter) As DataTable
        Return Db.ExecSQLReturnDT(sSQL, oParams, sTableName)
    End Function

    Private Shared Function Scalar(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Object
        Dim dt As DataTable = Db.ExecSQLReturnDT(sSQL, oParams, "Value")
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

    Private Shared Function ScalarDec(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Decimal
        Dim o As Object = Scalar(sSQL, oParams)
        If o Is Nothing OrElse IsDBNull(o) Then Return 0D
        Return CDec(o)
    End Function

    ''' <summary>The condition "the date of sColumn is the day @Day".</summary>
    Private Shared Function OnDay(ByVal sColumn As String) As String
        Return "CONVERT(date, " & sColumn & ") = CONVERT(date, @Day)"
    End Function

    ''' <summary>The room revenue codes (each room type's ACCT CODE), which room charges are posted with.</summary>
    Private Const ROOM_CODES As String = "(SELECT AcctCodeID FROM RoomTypeConfig WHERE AcctCodeID IS NOT NULL)"

    ''' <summary>The room revenue code of the room type of the reservation r.</summary>
    Private Const RES_ROOM_CODE As String = "(SELECT AcctCodeID FROM RoomTypeConfig WHERE RoomTypeID = r.RoomTypeID)"

    ''' <summary>The day the steps after the rollover close: the last audited day (SystemParam.AuditDate).</summary>
    Private Shared Function ClosedDay() As Date
        Return Utility.GetAuditDate().Date
    End Function

    ''' <summary>True when step sStep has already added the figures of the day.</summary>
    Private Shared Function StepDone(ByVal sStep As String, ByVal dDay As Date) As Boolean
        Return ScalarDec("SELECT COUNT(*) FROM NightAuditStepDone WHERE Step = @Step AND " & OnDay("AuditDate"), Param("@Step", sStep), Param("@Day", dDay)) > 0
    End Function

    Private Shared Sub MarkStepDone(ByVal sStep As String, ByVal dDay As Date)
        Exec("INSERT INTO NightAuditStepDone (AuditDate, Step) VALUES (@Day, @Step)", Param("@Day", dDay), Param("@Step", sStep))
    End Sub

#Region "Audit date and status"
    ''' <summary>The business day the audit closes: the accounting date (the day after SystemParam.AuditDate).</summary>
    Public Shared Function GetAuditDate() As Date
        Return Utility.AccountingTimeStamp().Date
    End Function

    ''' <summary>
    ''' The audit's progress: the business day of the latest status row and its status, and when
    ''' an audit last finished (the default date when none has). With no row yet, the accounting
    ''' date and Is_None.
    ''' </summary>
    Public Shared Sub GetAuditStatus(ByRef dAuditDate As Date, ByRef eStatus As AuditStatus, ByRef dLastRunDate As Date)
        Dim dt As DataTable = Query("SELECT TOP 1 AuditDate, Status FROM NightAuditStatus ORDER BY AuditDate DESC", "NightAuditStatus")
        If dt.Rows.Count = 0 Then
            dAuditDate = GetAuditDate()
            eStatus = AuditStatus.Is_None
        Else
            dAuditDate = CDate(dt.Rows(0)("AuditDate")).Date
            eStatus = CType(CInt(dt.Rows(0)("Status")), AuditStatus)
        End If
        Dim o As Object = Scalar("SELECT MAX(CompletedDate) FROM NightAuditStatus")
        dLastRunDate = If(o Is Nothing OrElse IsDBNull(o), VM_Date.gdatDefaultDate, CDate(o))
    End Sub

    ''' <summary>
    ''' Records the audit of business day dAuditDate as having reached eStatus, with the time.
    ''' Reaching a finished audit also records when it finished.
    ''' </summary>
    Public Shared Sub SetAuditStatus(ByVal dAuditDate As Date, ByVal eStatus As AuditStatus)
        Dim dNow As Date = Utility.ServerTimeStamp()
        If Exec("UPDATE NightAuditStatus SET Status = @Status, StatusDate = @Now WHERE " & OnDay("AuditDate"),
                Param("@Day", dAuditDate.Date), Param("@Status", CInt(eStatus)), Param("@Now", dNow)) = 0 Then
            Exec("INSERT INTO NightAuditStatus (AuditDate, Status, StatusDate) VALUES (@Day, @Status, @Now)",
                 Param("@Day", dAuditDate.Date), Param("@Status", CInt(eStatus)), Param("@Now", dNow))
        End If
        If eStatus = AuditStatus.Complete_Complete Then
            Exec("UPDATE NightAuditStatus SET CompletedDate = @Now WHERE " & OnDay("AuditDate"), Param("@Day", dAuditDate.Date), Param("@Now", dNow))
        End If
    End Sub

    ''' <summary>True when an accounting period holds the date.</summary>
    Public Shared Function IsValidAuditDate(ByVal dAuditDate As Date) As Boolean
        Return ScalarDec("SELECT COUNT(*) FROM AccountingPeriod WHERE CONVERT(date, StartDate) <= CONVERT(date, @Day) AND CONVERT(date, EndDate) >= CONVERT(date, @Day)",
                         Param("@Day", dAuditDate.Date)) > 0
    End Function

    ''' <summary>
    ''' Closes the business day: the accounting date moves on one day (SystemParam.AuditDate
    ''' becomes the day just audited).
    ''' </summary>
    Public Shared Sub RolloverAuditDate()
        Exec("UPDATE SystemParam SET AuditDate = @AuditDate WHERE SystemParamID = 1", Param("@AuditDate", GetAuditDate()))
    End Sub

    ''' <summary>True when the accounting date is the first day of a month.</summary>
    Public Shared Function IsFirstDayOfMonth() As Boolean
        Return GetAuditDate().Day = 1
    End Function

    ''' <summary>True when the accounting date is the first day of a year.</summary>
    Public Shared Function IsFirstDayOfYear() As Boolean
        Dim d As Date = GetAuditDate()
        Return d.Day = 1 AndAlso d.Month = 1
    End Function

    ''' <summary>True when the accounting date is the last day of a year.</summary>
    Public Shared Function IsLastDayOfYear() As Boolean
        Dim d As Date = GetAuditDate()
        Return d.Day = 31 AndAlso d.Month = 12
    End Function

    ''' <summary>The variance format of the night audit reports (SystemParam.NAVarFormat).</summary>
    Public Shared Function GetVarFmt() As Integer
        Return CInt(ScalarDec("SELECT NAVarFormat FROM SystemParam WHERE SystemParamID = 1"))
    End Function
#End Region

#Region "Pre-audit checks"
    ''' <summary>A guest's name as the audit lists show it: "Last, First".</summary>
    Private Const GUEST_NAME_SQL As String = "ISNULL(g.LastName, '') + CASE WHEN ISNULL(g.FirstName, '') = '' THEN '' ELSE ', ' + g.FirstName END"

    Private Const GUESTS_DUE_SQL As String =
        "SELECT r.ResID, rm.RoomNumber AS Room, sf.FolioNumber AS Folio, " & GUEST_NAME_SQL & " AS GuestName, r.ArrivalDate, r.DepartureDate, " &
        "(SELECT ISNULL(SUM(t.PostingAmount), 0) FROM CashieringTransLog t WHERE t.ResSubFolioID = sf.ResSubFolioID AND t.Void = 0) AS Balance, " &
        "sf.PaymentMethodID AS PaymentMethod " &
        "FROM Reservation r LEFT JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
        "LEFT JOIN ReservationSubFolio sf ON sf.ResID = r.ResID AND sf.FolioNumber = 'A' " &
        "WHERE r.ResStatusID = @CheckedIn AND CONVERT(date, r.DepartureDate) <= CONVERT(date, @Day)"

    ''' <summary>The checked-in guests due out by the accounting date (room, folio, name, dates, balance, payment method).</summary>
    Public Shared Function GetGuestsDueOut() As DataTable
        Return Query(GUESTS_DUE_SQL & " ORDER BY rm.RoomNumber", "GuestsDueOut", Param("@CheckedIn", RES_CHECKED_IN), Param("@Day", GetAuditDate()))
    End Function

    Public Shared Function GetGuestsDueCount() As Integer
        Return CInt(ScalarDec("SELECT COUNT(*) FROM Reservation WHERE ResStatusID = @CheckedIn AND CONVERT(date, DepartureDate) <= CONVERT(date, @Day)",
                              Param("@CheckedIn", RES_CHECKED_IN), Param("@Day", GetAuditDate())))
    End Function

    ''' <summary>The reservations due to arrive by the accounting date that have not checked in (guaranteed or on hold).</summary>
    Public Shared Function GetNoShowCount() As Integer
        Return CInt(ScalarDec("SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN (@Gtd, @Hold) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @Day)",
                              Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD), Param("@Day", GetAuditDate())))
    End Function

    ''' <summary>
    ''' The pre-audit room and tax listing of the in-house rooms (those GetPostRooms posts): the
    ''' reservation and guest IDs, room, folio, guest, arrival and departure, then the night's room
    ''' rate, its package add-ons, the extras (activities) booked for the night, the fixed fees
    ''' (fixed-fee codes, AcctRevTypeID 4: ChargeAmount, for each adult when PerAdult), the other
    ''' charges posted today, the room tax the rate will bear (none for a tax-exempt reservation),
    ''' the balance of folio A and its payment method.
    ''' </summary>
    Public Shared Function GetPreAudit() As DataTable
        Return Query("SELECT r.ResID, r.GuestHistoryID, rm.RoomNumber AS Room, sf.FolioNumber AS Folio, " & GUEST_NAME_SQL & " AS GuestName, r.ArrivalDate, r.DepartureDate, " &
                     Reports.NightRate("rt") & " AS RoomRate, " &
                     "ISNULL((SELECT SUM(pd.Amount) FROM ReservationPackage rp JOIN PackageDetail pd ON pd.PackageID = rp.PackageID WHERE rp.ResID = r.ResID), 0) AS PkgAddOn, " &
                     "ISNULL((SELECT SUM(a.Amount) FROM ResActivity a WHERE a.ResID = r.ResID AND a.Posted = 0 AND " & OnDay("a.ActivityDate") & "), 0) AS Extras, " &
                     "CASE WHEN ISNULL(r.ExemptFixedFee, 0) <> 0 THEN 0 ELSE ISNULL((SELECT SUM(c.ChargeAmount * CASE WHEN c.PerAdult = 1 THEN r.Adults ELSE 1 END) " &
                     "FROM AccountingCode c WHERE c.AcctRevTypeID = 4 AND c.Active = 1), 0) END AS FixedFees, " &
                     "ISNULL((SELECT SUM(t.PostingAmount) FROM CashieringTransLog t JOIN ReservationSubFolio f ON f.ResSubFolioID = t.ResSubFolioID JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID " &
                     "WHERE f.ResID = r.ResID AND t.Void = 0 AND c.AcctTypeID = 1 AND t.AcctCodeID NOT IN " & ROOM_CODES & " AND t.ParentTransLogID IS NULL AND " & OnDay("t.PostedDate") & "), 0) AS Incidentals, " &
                     "CASE WHEN ISNULL(r.TaxStatus, 0) <> 0 THEN 0 ELSE (" & Reports.NightRate("rt") & ") * " &
                     "ISNULL((SELECT SUM(x.TaxPercent) FROM RevTax x WHERE x.RevAcctCodeID = " & RES_ROOM_CODE & "), 0) / 100 END AS Tax, " &
                     "(SELECT ISNULL(SUM(t.PostingAmount), 0) FROM CashieringTransLog t WHERE t.ResSubFolioID = sf.ResSubFolioID AND t.Void = 0) AS Balance, " &
                     "ISNULL(pm.PaymentMethod, '') AS PaymentType " &
                     "FROM Reservation r LEFT JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
                     "LEFT JOIN ReservationSubFolio sf ON sf.ResID = r.ResID AND sf.FolioNumber = 'A' LEFT JOIN PaymentMethod pm ON pm.PaymentMethodID = sf.PaymentMethodID " &
                     "LEFT JOIN ResRateTier rt ON rt.ResID = r.ResID AND " & OnDay("rt.TierDate") & " " &
                     "WHERE r.ResStatusID = @CheckedIn AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @Day) AND CONVERT(date, r.DepartureDate) > CONVERT(date, @Day) " &
                     "ORDER BY rm.RoomNumber", "PreAudit",
                     Param("@CheckedIn", RES_CHECKED_IN), Param("@Day", GetAuditDate()))
    End Function
#End Region

#Region "Audit steps: rooms and groups"
    ''' <summary>The in-house reservations whose room and tax the audit posts for the accounting date.</summary>
    Public Shared Function GetPostRooms() As DataTable
        Return Query("SELECT ResID FROM Reservation WHERE ResStatusID = @CheckedIn AND CONVERT(date, ArrivalDate) <= CONVERT(date, @Day) AND CONVERT(date, DepartureDate) > CONVERT(date, @Day) ORDER BY ResID",
                     "Reservation", Param("@CheckedIn", RES_CHECKED_IN), Param("@Day", GetAuditDate()))
    End Function

    ''' <summary>The checked-in groups in house on the accounting date, whose scheduled charges the audit posts (GroupID).</summary>
    Public Shared Function GetPostGroups() As DataTable
        Return Query("SELECT GroupAllocationID AS GroupID FROM GroupAllocation WHERE ResStatusID = @CheckedIn AND CONVERT(date, ArrivalDate) <= CONVERT(date, @Day) " &
                     "AND CONVERT(date, DepartureDate) > CONVERT(date, @Day) ORDER BY GroupAllocationID", "GroupAllocation",
                     Param("@CheckedIn", RES_CHECKED_IN), Param("@Day", GetAuditDate()))
    End Function

    ''' <summary>
    ''' The groups in house on the day that are not yet checked in (guaranteed or on hold), as
    ''' GroupAllocation rows (GroupID is the group's ID), for the audit to check in and save.
    ''' </summary>
    Public Shared Function GetGroupsNotIn(ByVal dAuditDate As Date) As DataTable
        Return Query("SELECT *, GroupAllocationID AS GroupID FROM GroupAllocation WHERE ResStatusID IN (@Gtd, @Hold) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @Day) AND CONVERT(date, DepartureDate) > CONVERT(date, @Day)",
                     "GroupAllocation", Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD), Param("@Day", dAuditDate.Date))
    End Function

    ''' <summary>
    ''' The guests marked as leaving early (Reservation.EarlyCheckOut) who are still checked in
    ''' stay on: the mark is cleared, so their room is posted and they count as in house.
    ''' </summary>
    Public Shared Sub UpdateEarlyCheckOutsStayingOn()
        Exec("UPDATE Reservation SET EarlyCheckOut = 0, EarlyCheckOutDate = NULL WHERE EarlyCheckOut = 1 AND ResStatusID = @CheckedIn", Param("@CheckedIn", RES_CHECKED_IN))
    End Sub

    ''' <summary>
    ''' Records the room charges posted for the accounting date (NightAuditRoomTax, one row a
    ''' reservation night): the reservation, its folio and posting, room and room type, group,
    ''' guest, adults and children, the room revenue posted, the rack rate of the night, the tax on
    ''' it, and the codes the statistics count it under (market segment, source, reason for stay,
    ''' referral, travel agent, the folio's city ledger account, the night's discount code). The
    ''' day's rows are replaced.
    ''' </summary>
    Public Shared Sub UpdateNightAuditRoomTax()
        Dim dDay As Date = GetAuditDate()
        Exec("DELETE FROM NightAuditRoomTax WHERE " & OnDay("AuditDate"), Param("@Day", dDay))
        Exec("INSERT INTO NightAuditRoomTax (AuditDate, ResID, ResSubFolioID, CashTransLogID, RoomID, RoomTypeID, GroupID, GuestHistoryID, Adults, Kids, RoomRevenue, RackRate, TaxAmount, " &
             "MarketSegmentID, SourceCodeID, ReasonForStayID, ReferralMethodID, TravelAgentID, CLID, DiscountCodeID) " &
             "SELECT @Day, r.ResID, t.ResSubFolioID, t.CashTransLogID, r.RoomID, r.RoomTypeID, r.GroupID, r.GuestHistoryID, r.Adults, r.Kids, t.PostingAmount, ISNULL(rt.RoomRate, t.PostingAmount), " &
             "ISNULL((SELECT SUM(x.PostingAmount) FROM CashieringTransLog x WHERE x.ParentTransLogID = t.CashTransLogID AND x.Void = 0 " &
             "AND x.AcctCodeID IN (SELECT AcctCodeID FROM RevTax WHERE RevAcctCodeID = " & RES_ROOM_CODE & ")), 0) + " &
             "ISNULL((SELECT SUM(d.Amount) FROM CashTransLogDtl d WHERE d.CashTransLogID = t.CashTransLogID), 0), " &
             "r.MarketSegmentID, r.SourceCodeID, r.ReasonForStayID, r.ReferralMethodID, r.TravelAgentID, f.CLID, ISNULL(rt.DiscountCodeID, r.DiscountCodeDayID) " &
             "FROM CashieringTransLog t JOIN ReservationSubFolio f ON f.ResSubFolioID = t.ResSubFolioID JOIN Reservation r ON r.ResID = f.ResID " &
             "LEFT JOIN ResRateTier rt ON rt.ResID = r.ResID AND " & OnDay("rt.TierDate") & " " &
             "WHERE t.AcctCodeID IN " & ROOM_CODES & " AND t.Void = 0 AND t.ParentTransLogID IS NULL AND " & OnDay("t.PostedDate"),
             Param("@Day", dDay))
    End Sub
#End Region

#Region "Audit steps: statistics"
    ''' <summary>
    ''' The nights, room revenue and rack revenue of the accounting date by one code of the
    ''' night's room charges (a NightAuditRoomTax column): CodeID, Nights, Revenue, Rack.
    ''' </summary>
    Private Shared Function DayByCode(ByVal sColumn As String, ByVal dDay As Date) As DataTable
        Return Query("SELECT " & sColumn & " AS CodeID, COUNT(*) AS Nights, SUM(RoomRevenue) AS Revenue, SUM(RackRate) AS Rack FROM NightAuditRoomTax " &
                     "WHERE " & OnDay("AuditDate") & " AND " & sColumn & " IS NOT NULL GROUP BY " & sColumn, "DayByCode", Param("@Day", dDay))
    End Function

    ''' <summary>The start of an accounting period (Nothing when there is no such period).</summary>
    Private Shared Function PeriodStart(ByVal iPeriod As Integer) As Date?
        Dim o As Object = Scalar("SELECT StartDate FROM AccountingPeriod WHERE AcctPeriodID = @Period", Param("@Period", iPeriod))
        If o Is Nothing OrElse IsDBNull(o) Then Return Nothing
        Return CDate(o).Date
    End Function

    ''' <summary>
    ''' Adds the accounting date's nights and room revenue by code (sColumn of NightAuditRoomTax)
    ''' to the current accounting period's row of a sales statistics table (RoomNights,
    ''' RoomRevenue), once a day. On the period's first day its rows start again from 0 (they
    ''' still hold the period's figures of a year before when the period's rows are kept from year
    ''' to year).
    ''' </summary>
    Private Shared Sub AddToSalesStats(ByVal sTable As String, ByVal sCodeColumn As String, ByVal sColumn As String)
        Dim dDay As Date = GetAuditDate()
        If StepDone(sTable, dDay) Then Return
        Dim iPeriod As Integer = Utility.GetSysCurrentPeriod()
        If PeriodStart(iPeriod) = dDay Then Exec("UPDATE " & sTable & " SET RoomNights = 0, RoomRevenue = 0 WHERE AcctPeriodID = @Period", Param("@Period", iPeriod))
        For Each dr As DataRow In DayByCode(sColumn, dDay).Rows
            Dim oParams() As SqlParameter = {Param("@Code", dr("CodeID")), Param("@Period", iPeriod), Param("@Nights", dr("Nights")), Param("@Rev", dr("Revenue"))}
            If Exec("UPDATE " & sTable & " SET RoomNights = RoomNights + @Nights, RoomRevenue = RoomRevenue + @Rev WHERE " & sCodeColumn & " = @Code AND AcctPeriodID = @Period", oParams) = 0 Then
                Exec("INSERT INTO " & sTable & " (" & sCodeColumn & ", AcctPeriodID, RoomNights, RoomRevenue) VALUES (@Code, @Period, @Nights, @Rev)",
                     Param("@Code", dr("CodeID")), Param("@Period", iPeriod), Param("@Nights", dr("Nights")), Param("@Rev", dr("Revenue")))
            End If
        Next
        MarkStepDone(sTable, dDay)
    End Sub

    ''' <summary>
    ''' Adds the accounting date's nights, room revenue and rack revenue by code to the current
    ''' accounting period's row of a history table (CurrentYearNights, CurrentYearRoomRev,
    ''' CurrentYearRackRev), once a day. A period's new row takes as last year's figures those of
    ''' the period that started a year before it; on the period's first day, rows that still hold
    ''' this year's figures of a year before (the period's rows kept from year to year) move them to
    ''' last year's and start again from 0.
    ''' </summary>
    Private Shared Sub AddToPeriodHistory(ByVal sTable As String, ByVal sCodeColumn As String, ByVal sColumn As String)
        Dim dDay As Date = GetAuditDate()
        If StepDone(sTable, dDay) Then Return
        Dim iPeriod As Integer = Utility.GetSysCurrentPeriod()
        Dim iLastYear As Integer = 0
        Dim dStart As Date? = PeriodStart(iPeriod)
        If dStart.HasValue Then
            iLastYear = CInt(ScalarDec("SELECT MAX(AcctPeriodID) FROM AccountingPeriod WHERE " & OnDay("StartDate"), Param("@Day", dStart.Value.AddYears(-1))))
            If dStart.Value = dDay Then
                Exec("UPDATE " & sTable & " SET LastYearNights = CurrentYearNights, LastYearRoomRev = CurrentYearRoomRev, LastYearRackRev = CurrentYearRackRev, " &
                     "CurrentYearNights = 0, CurrentYearRoomRev = 0, CurrentYearRackRev = 0 WHERE AcctPeriodID = @Period AND " &
                     "(CurrentYearNights <> 0 OR CurrentYearRoomRev <> 0 OR CurrentYearRackRev <> 0)", Param("@Period", iPeriod))
            End If
        End If
        For Each dr As DataRow In DayByCode(sColumn, dDay).Rows
            If Exec("UPDATE " & sTable & " SET CurrentYearNights = CurrentYearNights + @Nights, CurrentYearRoomRev = CurrentYearRoomRev + @Rev, CurrentYearRackRev = CurrentYearRackRev + @Rack " &
                    "WHERE " & sCodeColumn & " = @Code AND AcctPeriodID = @Period",
                    Param("@Code", dr("CodeID")), Param("@Period", iPeriod), Param("@Nights", dr("Nights")), Param("@Rev", dr("Revenue")), Param("@Rack", dr("Rack"))) = 0 Then
                Exec("INSERT INTO " & sTable & " (" & sCodeColumn & ", AcctPeriodID, CurrentYearNights, CurrentYearRoomRev, CurrentYearRackRev, LastYearNights, LastYearRoomRev, LastYearRackRev) " &
                     "SELECT @Code, @Period, @Nights, @Rev, @Rack, ISNULL(SUM(CurrentYearNights), 0), ISNULL(SUM(CurrentYearRoomRev), 0), ISNULL(SUM(CurrentYearRackRev), 0) " &
                     "FROM " & sTable & " WHERE " & sCodeColumn & " = @Code AND AcctPeriodID = @LastYear",
                     Param("@Code", dr("CodeID")), Param("@Period", iPeriod), Param("@Nights", dr("Nights")), Param("@Rev", dr("Revenue")), Param("@Rack", dr("Rack")), Param("@LastYear", iLastYear))
            End If
        Next
        MarkStepDone(sTable, dDay)
    End Sub

    ''' <summary>Adds the day's nights and room revenue by referral method to the period's SalesReferralCodeStats.</summary>
    Public Shared Sub UpdateSalesReferralTotals()
        AddToSalesStats("SalesReferralCodeStats", "ReferralCodeID", "ReferralMethodID")
    End Sub

    ''' <summary>Adds the day's nights and room revenue by market segment to the period's SalesMarketSegmentStats.</summary>
    Public Shared Sub UpdateSalesMarketSegmentTotals()
        AddToSalesStats("SalesMarketSegmentStats", "MarketSegmentID", "MarketSegmentID")
    End Sub

    ''' <summary>Adds the day's nights and room revenue by reason for stay to the period's SalesReasonForStayStats.</summary>
    Public Shared Sub UpdateSalesReasonForStayTotals()
        AddToSalesStats("SalesReasonForStayStats", "ReasonForStayID", "ReasonForStayID")
    End Sub

    ''' <summary>Adds the day's nights, room and rack revenue by source (company) to the period's SalesSourceTotal.</summary>
    Public Shared Sub UpdateSalesSourceTotals()
        AddToPeriodHistory("SalesSourceTotal", "SourceCodeID", "SourceCodeID")
    End Sub

    ''' <summary>Adds the day's nights, room and rack revenue by discount code to the period's DiscountCodeTotal.</summary>
    Public Shared Sub UpdateDiscountTotals()
        AddToPeriodHistory("DiscountCodeTotal", "DiscountCodeID", "DiscountCodeID")
    End Sub

    ''' <summary>Adds the day's nights, room and rack revenue by the folio's city ledger account to the period's CLStatistic.</summary>
    Public Shared Sub UpdateCLStatistics()
        AddToPeriodHistory("CLStatistic", "CLID", "CLID")
    End Sub

    ''' <summary>The rooms sold and room revenue of the accounting date by room type (RoomTypeStatistic; the day's rows are replaced).</summary>
    Public Shared Sub UpdateRoomTypeStatistics()
        Dim dDay As Date = GetAuditDate()
        Exec("DELETE FROM RoomTypeStatistic WHERE " & OnDay("StatDate"), Param("@Day", dDay))
        Exec("INSERT INTO RoomTypeStatistic (RoomTypeID, StatDate, RoomsSold, RoomRevenue) SELECT RoomTypeID, @Day, COUNT(*), SUM(RoomRevenue) FROM NightAuditRoomTax " &
             "WHERE " & OnDay("AuditDate") & " AND RoomTypeID IS NOT NULL GROUP BY RoomTypeID", Param("@Day", dDay))
    End Sub

    ''' <summary>
    ''' The travel agents' figures of the accounting date, once a day: the nights, room and rack
    ''' revenue by agent are added to the period's TravelAgentStatistic, and the night's room
    ''' revenue to the commission line of the stay (TACurrentDetail, one unpaid line a
    ''' reservation), whose commission is its percentage of the stay's revenue: the
    ''' reservation's TACommission, else the agent's Commission, else the default
    ''' (SystemParam.TADefCommRegular).
    ''' </summary>
    Public Shared Sub UpdateTravelAgentStatistics()
        AddToPeriodHistory("TravelAgentStatistic", "TravelAgentID", "TravelAgentID")
        Dim dDay As Date = GetAuditDate()
        If StepDone("TACurrentDetail", dDay) Then Return
        Dim dNow As Date = Utility.ServerTimeStamp()
        Dim dt As DataTable = Query("SELECT n.ResID, n.TravelAgentID, n.RoomRevenue, n.CashTransLogID, r.ArrivalDate, r.DepartureDate, rm.RoomNumber, " &
                                    "ISNULL(g.FirstName, '') + ' ' + ISNULL(g.LastName, '') AS GuestName, " &
                                    "ISNULL(NULLIF(r.CentralConfNumber, ''), ISNULL(NULLIF(r.AltConfNumber, ''), CAST(r.ResID AS nvarchar(20)))) AS ConfNumber, " &
                                    "ISNULL(r.TACommission, ISNULL(a.Commission, (SELECT MAX(TADefCommRegular) FROM SystemParam))) AS CommPercent " &
                                    "FROM NightAuditRoomTax n JOIN Reservation r ON r.ResID = n.ResID JOIN TravelAgent a ON a.TravelAgentID = n.TravelAgentID " &
                                    "LEFT JOIN Room rm ON rm.RoomID = n.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = n.GuestHistoryID WHERE " & OnDay("n.AuditDate"),
                                    "TACurrentDetail", Param("@Day", dDay))
        For Each dr As DataRow In dt.Rows
            Dim oKey() As SqlParameter = {Param("@TA", dr("TravelAgentID")), Param("@Res", dr("ResID"))}
            Dim oLine As Object = Scalar("SELECT MAX(TACurrentDetailID) FROM TACurrentDetail WHERE TravelAgentID = @TA AND ResID = @Res AND CheckNumber IS NULL AND Void = 0", oKey)
            If oLine Is Nothing OrElse IsDBNull(oLine) Then
                Exec("INSERT INTO TACurrentDetail (TravelAgentID, ResID, ConfNumber, RoomRevenue, CommPercentage, Commission, CashTransLogID) VALUES (@TA, @Res, @Conf, 0, 0, 0, @Trans)",
                     Param("@TA", dr("TravelAgentID")), Param("@Res", dr("ResID")), Param("@Conf", dr("ConfNumber")), Param("@Trans", dr("CashTransLogID")))
                oLine = Scalar("SELECT MAX(TACurrentDetailID) FROM TACurrentDetail WHERE TravelAgentID = @TA AND ResID = @Res AND CheckNumber IS NULL",
                               Param("@TA", dr("TravelAgentID")), Param("@Res", dr("ResID")))
            End If
            Dim decPercent As Decimal = If(IsDBNull(dr("CommPercent")), 0D, CDec(dr("CommPercent")))
            Dim decRevenue As Decimal = ScalarDec("SELECT RoomRevenue FROM TACurrentDetail WHERE TACurrentDetailID = @ID", Param("@ID", oLine)) + CDec(dr("RoomRevenue"))
            Exec("UPDATE TACurrentDetail SET RoomRevenue = @Rev, CommPercentage = @Pct, Commission = @Comm, ArrivalDate = @Arr, DepartureDate = @Dep, RoomNumber = @Room, GuestName = @Guest, ModifiedDate = @Now " &
                 "WHERE TACurrentDetailID = @ID",
                 Param("@Rev", decRevenue), Param("@Pct", decPercent), Param("@Comm", Cashiering.VM_Round(decRevenue * decPercent / 100D, 2)), Param("@Arr", dr("ArrivalDate")),
                 Param("@Dep", dr("DepartureDate")), Param("@Room", dr("RoomNumber")), Param("@Guest", dr("GuestName")), Param("@Now", dNow), Param("@ID", oLine))
        Next
        MarkStepDone("TACurrentDetail", dDay)
    End Sub

    ''' <summary>
    ''' The owners' statement lines of the accounting date, once a day: for each room charge of a
    ''' room that has an owner, a line (OwnerHistoryDetail) with the stay, the room revenue, one
    ''' night, the management fees of the owner's category (ManFee: a percentage of the revenue
    ''' plus a flat amount, a one-time flat amount only on the stay's first night; each in
    ''' OwnerFeeDetail) and the owner's share (the revenue less the fees) as its amount.
    ''' </summary>
    Public Shared Sub UpdateOwnerStatistics()
        Dim dDay As Date = GetAuditDate()
        If StepDone("OwnerHistoryDetail", dDay) Then Return
        Dim iPeriod As Integer = Utility.GetSysCurrentPeriod()
        Dim dt As DataTable = Query("SELECT o.OwnerID, o.OwnerCatCodeID, rm.RoomNumber, n.RoomRevenue, n.CashTransLogID, r.ArrivalDate, r.DepartureDate, " &
                                    "ISNULL(g.FirstName, '') + ' ' + ISNULL(g.LastName, '') AS GuestName, " &
                                    "ISNULL(NULLIF(r.CentralConfNumber, ''), ISNULL(NULLIF(r.AltConfNumber, ''), CAST(r.ResID AS nvarchar(20)))) AS ConfNumber " &
                                    "FROM NightAuditRoomTax n JOIN Owner o ON o.RoomID = n.RoomID JOIN Reservation r ON r.ResID = n.ResID LEFT JOIN Room rm ON rm.RoomID = n.RoomID " &
                                    "LEFT JOIN GuestHistory g ON g.GuestHistoryID = n.GuestHistoryID WHERE " & OnDay("n.AuditDate"), "OwnerHistoryDetail", Param("@Day", dDay))
        For Each dr As DataRow In dt.Rows
            Dim decRevenue As Decimal = CDec(dr("RoomRevenue"))
            Dim bFirstNight As Boolean = CDate(dr("ArrivalDate")).Date = dDay
            Dim aFees As New List(Of Object())
            Dim decFees As Decimal = 0D
            For Each drFee As DataRow In Query("SELECT AcctCodeID, ISNULL(FeePercent, 0) AS FeePercent, ISNULL(FlatAmount, 0) AS FlatAmount, ISNULL(OneTimeCharge, 0) AS OneTimeCharge FROM ManFee WHERE OwnerCatCodeID = @Cat",
                                               "ManFee", Param("@Cat", dr("OwnerCatCodeID"))).Rows
                Dim decPercent As Decimal = CDec(drFee("FeePercent"))
                Dim decFlat As Decimal = If(CBool(drFee("OneTimeCharge")) AndAlso Not bFirstNight, 0D, CDec(drFee("FlatAmount")))
                Dim decFee As Decimal = Cashiering.VM_Round(decRevenue * decPercent / 100D, 2) + decFlat
                aFees.Add({drFee("AcctCodeID"), decPercent, decFlat, decFee})
                decFees += decFee
            Next
            Exec("INSERT INTO OwnerHistoryDetail (OwnerID, RoomNumber, DetailDate, Description, Amount, RoomRevenue, FeeAmount, Nights, ConfNumber, ArrivalDate, DepartureDate, " &
                 "GuestName, CashTransLogID, PostedByID, AcctPeriodID, DetailCatID) VALUES (@Owner, @Room, @Day, 'Room revenue', @Amt, @Rev, @Fees, 1, @Conf, @Arr, @Dep, @Guest, @Trans, @Emp, @Period, @Cat)",
                 Param("@Owner", dr("OwnerID")), Param("@Room", dr("RoomNumber")), Param("@Day", dDay), Param("@Amt", decRevenue - decFees), Param("@Rev", decRevenue),
                 Param("@Fees", decFees), Param("@Conf", dr("ConfNumber")), Param("@Arr", dr("ArrivalDate")), Param("@Dep", dr("DepartureDate")), Param("@Guest", dr("GuestName")),
                 Param("@Trans", dr("CashTransLogID")), Param("@Emp", VM_EmpLogIn.EmployeeID), Param("@Period", iPeriod), Param("@Cat", dr("OwnerCatCodeID")))
            Dim oDetail As Object = Scalar("SELECT MAX(OwnerHistoryDetailID) FROM OwnerHistoryDetail WHERE OwnerID = @Owner AND CashTransLogID = @Trans",
                                           Param("@Owner", dr("OwnerID")), Param("@Trans", dr("CashTransLogID")))
            For Each aFee As Object() In aFees
                Exec("INSERT INTO OwnerFeeDetail (OwnerHistoryDetailID, AcctCodeID, FeePercent, FlatAmount, FeeAmount) VALUES (@ID, @Code, @Pct, @Flat, @Fee)",
                     Param("@ID", oDetail), Param("@Code", aFee(0)), Param("@Pct", aFee(1)), Param("@Flat", aFee(2)), Param("@Fee", aFee(3)))
            Next
        Next
        MarkStepDone("OwnerHistoryDetail", dDay)
    End Sub

    ''' <summary>
    ''' The statistics of the accounting date (NightAuditStatistics, one row a day, replaced): the
    ''' rooms, those out of order, those occupied and those given free, the adults and children in
    ''' house, the arrivals, departures and no-shows of the day (an arrival of the day that did not
    ''' come: still guaranteed or on hold, marked a no-show, or canceled on or after the day it was
    ''' due, as from the no-show list), the room revenue and its tax, the
    ''' other revenue, all the tax and the payments of the day. The reports work out occupancy,
    ''' average rate and the month and year to date from these rows.
    ''' </summary>
    Public Shared Sub UpdateNAStatistics()
        Dim dDay As Date = GetAuditDate()
        Dim oDay As SqlParameter = Param("@Day", dDay)
        Exec("DELETE FROM NightAuditStatistics WHERE " & OnDay("AuditDate"), oDay)
        Exec("INSERT INTO NightAuditStatistics (AuditDate, TotalRooms, OutOfOrderRooms, OccupiedRooms, CompRooms, Adults, Kids, Arrivals, Departures, NoShows, " &
             "RoomRevenue, RoomTax, OtherRevenue, TotalTax, Payments) SELECT @Day, " &
             "(SELECT COUNT(*) FROM Room), (SELECT COUNT(*) FROM Room WHERE OutOfService = 1 OR HskpStatus = 4), " &
             "(SELECT COUNT(*) FROM NightAuditRoomTax WHERE " & OnDay("AuditDate") & "), (SELECT COUNT(*) FROM NightAuditRoomTax WHERE RoomRevenue = 0 AND " & OnDay("AuditDate") & "), " &
             "(SELECT ISNULL(SUM(Adults), 0) FROM NightAuditRoomTax WHERE " & OnDay("AuditDate") & "), (SELECT ISNULL(SUM(Kids), 0) FROM NightAuditRoomTax WHERE " & OnDay("AuditDate") & "), " &
             "(SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN (@In, @Out) AND " & OnDay("ArrivalDate") & "), " &
             "(SELECT COUNT(*) FROM Reservation WHERE ResStatusID = @Out AND " & OnDay("ISNULL(EarlyCheckOutDate, DepartureDate)") & "), " &
             "(SELECT COUNT(*) FROM Reservation WHERE " & OnDay("ArrivalDate") & " AND (ResStatusID IN (@Gtd, @Hold) OR NoShow = 1 OR (ResStatusID = @Cxl AND EXISTS " &
             "(SELECT 1 FROM ResModLog m WHERE m.ResID = Reservation.ResID AND m.FieldName = 'CXL' AND CONVERT(date, m.ModDate) >= CONVERT(date, Reservation.ArrivalDate))))), " &
             "(SELECT ISNULL(SUM(RoomRevenue), 0) FROM NightAuditRoomTax WHERE " & OnDay("AuditDate") & "), (SELECT ISNULL(SUM(TaxAmount), 0) FROM NightAuditRoomTax WHERE " & OnDay("AuditDate") & "), " &
             "(SELECT ISNULL(SUM(t.PostingAmount), 0) FROM CashieringTransLog t JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID WHERE t.Void = 0 AND c.AcctTypeID = 1 " &
             "AND ISNULL(c.AcctRevTypeID, 0) <> 1 AND t.AcctCodeID NOT IN " & ROOM_CODES & " AND " & OnDay("t.PostedDate") & "), " &
             "(SELECT ISNULL(SUM(t.PostingAmount), 0) FROM CashieringTransLog t JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID WHERE t.Void = 0 AND c.AcctRevTypeID = 1 AND " & OnDay("t.PostedDate") & ") + " &
             "(SELECT ISNULL(SUM(d.Amount), 0) FROM CashTransLogDtl d JOIN CashieringTransLog t ON t.CashTransLogID = d.CashTransLogID WHERE t.Void = 0 AND " & OnDay("t.PostedDate") & "), " &
             "(SELECT -ISNULL(SUM(t.PostingAmount), 0) FROM CashieringTransLog t JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID WHERE t.Void = 0 AND c.AcctTypeID = 2 AND " & OnDay("t.PostedDate") & ")",
             Param("@Day", dDay), Param("@In", RES_CHECKED_IN), Param("@Out", RES_CHECKED_OUT), Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD),
             Param("@Cxl", RES_CANCELED))
    End Sub

    ''' <summary>
    ''' The rooms and room revenue on the books from the accounting date on, as the audit of that
    ''' day sees them (OccupancySnapshot: one row a night of stay, with the rooms of groups apart),
    ''' from the nights of the rates of the reservations in house, guaranteed or on hold. The
    ''' forecasts compare against these. The day's snapshot is replaced.
    ''' </summary>
    Public Shared Sub UpdateOccupancySnapshot()
        Dim dDay As Date = GetAuditDate()
        Exec("DELETE FROM OccupancySnapshot WHERE " & OnDay("SnapshotDate"), Param("@Day", dDay))
        Exec("INSERT INTO OccupancySnapshot (SnapshotDate, StayDate, RoomsSold, GroupRoomsSold, RoomRevenue) " &
             "SELECT @Day, CONVERT(date, rt.TierDate), COUNT(*), SUM(CASE WHEN r.GroupID IS NULL OR r.GroupID = 0 THEN 0 ELSE 1 END), SUM(" & Reports.NightRate("rt") & ") " &
             "FROM ResRateTier rt JOIN Reservation r ON r.ResID = rt.ResID WHERE r.ResStatusID IN (@In, @Gtd, @Hold) AND CONVERT(date, rt.TierDate) >= CONVERT(date, @Day) " &
             "AND CONVERT(date, rt.TierDate) >= CONVERT(date, r.ArrivalDate) AND CONVERT(date, rt.TierDate) < CONVERT(date, r.DepartureDate) GROUP BY CONVERT(date, rt.TierDate)",
             Param("@Day", dDay), Param("@In", RES_CHECKED_IN), Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD))
    End Sub

    ''' <summary>The accounting codes whose totals the audit updates for the day: those posted to on it, and those with a total earlier in its year (AcctCodeID).</summary>
    Public Shared Function GetAcctCodesForTotals(ByVal dAuditDate As Date) As DataTable
        Return Query("SELECT AcctCodeID FROM CashieringTransLog WHERE AcctCodeID IS NOT NULL AND " & OnDay("PostedDate") & " " &
                     "UNION SELECT AcctCodeID FROM NightAuditAcctTotal WHERE CONVERT(date, AuditDate) >= CONVERT(date, @YearStart) AND CONVERT(date, AuditDate) < CONVERT(date, @Day) " &
                     "ORDER BY AcctCodeID", "AccountingCode", Param("@Day", dAuditDate.Date), Param("@YearStart", New Date(dAuditDate.Year, 1, 1)))
    End Function

    ''' <summary>
    ''' Adds the accounting code's postings of the accounting date (not voided) to its totals of
    ''' the day, month and year (NightAuditAcctTotal); running the step again replaces the day.
    ''' </summary>
    Public Shared Sub UpdateAccountingCodeTotals(ByVal iAcctCodeID As Integer)
        Dim dDate As Date = GetAuditDate()
        Dim decDay As Decimal = ScalarDec("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE AcctCodeID = @Code AND Void = 0 AND " & OnDay("PostedDate"),
                                          Param("@Code", iAcctCodeID), Param("@Day", dDate))
        Const BEFORE As String = "SELECT ISNULL(SUM(AmtToday), 0) FROM NightAuditAcctTotal WHERE AcctCodeID = @Code AND CONVERT(date, AuditDate) >= CONVERT(date, @From) AND CONVERT(date, AuditDate) < CONVERT(date, @Day)"
        Dim decMTD As Decimal = ScalarDec(BEFORE, Param("@Code", iAcctCodeID), Param("@From", New Date(dDate.Year, dDate.Month, 1)), Param("@Day", dDate)) + decDay
        Dim decYTD As Decimal = ScalarDec(BEFORE, Param("@Code", iAcctCodeID), Param("@From", New Date(dDate.Year, 1, 1)), Param("@Day", dDate)) + decDay
        Exec("DELETE FROM NightAuditAcctTotal WHERE AcctCodeID = @Code AND " & OnDay("AuditDate"), Param("@Code", iAcctCodeID), Param("@Day", dDate))
        Exec("INSERT INTO NightAuditAcctTotal (AcctCodeID, AuditDate, AmtToday, AmtMTD, AmtYTD) VALUES (@Code, @Day, @Today, @MTD, @YTD)",
             Param("@Code", iAcctCodeID), Param("@Day", dDate), Param("@Today", decDay), Param("@MTD", decMTD), Param("@YTD", decYTD))
    End Sub

    ''' <summary>Counts one more night audit (SystemParam.NightCounter).</summary>
    Public Shared Sub UpdateNightCounter()
        Exec("UPDATE SystemParam SET NightCounter = ISNULL(NightCounter, 0) + 1 WHERE SystemParamID = 1")
    End Sub
#End Region

#Region "Audit steps after the rollover"
    ''' <summary>
    ''' Converts the rates of the central reservations kept in the interface's currency into the
    ''' local one (TwoWay.ConvertCurrencies), so the ledger balances are in local funds.
    ''' </summary>
    Public Shared Sub ConvertCurrencies()
        TwoWay.ConvertCurrencies(True)
    End Sub

    ''' <summary>
    ''' The postings of the guest ledger: the guests' and groups' folios (a payment billed to a city
    ''' ledger account too, which carries its CLID) and the house accounts kept on it.
    ''' </summary>
    Private Const GUEST_LEDGER_SQL As String = "(t.ResSubFolioID IS NOT NULL OR t.GroupSubFolioID IS NOT NULL OR (t.CLID IS NULL AND t.HouseAcctID IN (SELECT HouseAcctID FROM HouseAccount WHERE GuestLedger = 1)))"
    ''' <summary>The postings of the city ledger: its accounts' own, not the folios' payments billed to them.</summary>
    Private Const CITY_LEDGER_SQL As String = "t.CLID IS NOT NULL AND t.ResSubFolioID IS NULL AND t.GroupSubFolioID IS NULL"

    ''' <summary>
    ''' Records a ledger's balance of the closed day (NightAuditLedgerBalance: the opening balance,
    ''' the day's debits and credits, the closing balance) over the postings of sFilter, for the
    ''' whole ledger or (bByAccount) for each city ledger account. The day's rows are replaced.
    ''' </summary>
    Private Shared Sub RecordLedgerBalance(ByVal sLedger As String, ByVal sFilter As String, ByVal bByAccount As Boolean)
        Dim dDay As Date = ClosedDay()
        Exec("DELETE FROM NightAuditLedgerBalance WHERE Ledger = @Ledger AND CLID IS " & If(bByAccount, "NOT NULL", "NULL") & " AND " & OnDay("AuditDate"),
             Param("@Ledger", sLedger), Param("@Day", dDay))
        Exec("INSERT INTO NightAuditLedgerBalance (AuditDate, Ledger, CLID, OpeningBalance, Debits, Credits, ClosingBalance) " &
             "SELECT @Day, @Ledger, x.CLID, x.Opening, x.Debits, x.Credits, x.Opening + x.Debits + x.Credits FROM (SELECT " & If(bByAccount, "t.CLID", "NULL") & " AS CLID, " &
             "ISNULL(SUM(CASE WHEN CONVERT(date, t.PostedDate) < CONVERT(date, @Day) THEN t.PostingAmount ELSE 0 END), 0) AS Opening, " &
             "ISNULL(SUM(CASE WHEN " & OnDay("t.PostedDate") & " AND t.PostingAmount > 0 THEN t.PostingAmount ELSE 0 END), 0) AS Debits, " &
             "ISNULL(SUM(CASE WHEN " & OnDay("t.PostedDate") & " AND t.PostingAmount < 0 THEN t.PostingAmount ELSE 0 END), 0) AS Credits " &
             "FROM CashieringTransLog t WHERE t.Void = 0 AND " & sFilter & " AND CONVERT(date, t.PostedDate) <= CONVERT(date, @Day)" & If(bByAccount, " GROUP BY t.CLID", "") & ") x",
             Param("@Day", dDay), Param("@Ledger", sLedger))
    End Sub

    ''' <summary>The guest ledger's balance of the closed day (NightAuditLedgerBalance, Ledger GUEST).</summary>
    Public Shared Sub UpdateGuestLedgerBalance()
        RecordLedgerBalance("GUEST", GUEST_LEDGER_SQL, False)
    End Sub

    ''' <summary>The city ledger's control balance of the closed day: all its accounts (NightAuditLedgerBalance, Ledger CITY, no CLID).</summary>
    Public Shared Sub UpdateCityLedgerControl()
        RecordLedgerBalance("CITY", CITY_LEDGER_SQL, False)
    End Sub

    ''' <summary>Each city ledger account's balance of the closed day (NightAuditLedgerBalance, Ledger CITY, by CLID).</summary>
    Public Shared Sub UpdateCityLedgerBalance()
        RecordLedgerBalance("CITY", CITY_LEDGER_SQL, True)
    End Sub

    ''' <summary>
    ''' Archives the closed day's stays into the guests' history, once a day: each guest's nights
    ''' and room revenue of the day are added to GuestHistory (NumberOfNights, TotalRoomRevenue)
    ''' and the day becomes their last stay (LastDate).
    ''' </summary>
    Public Shared Sub ArchiveData()
        Dim dDay As Date = ClosedDay()
        If StepDone("GuestHistory", dDay) Then Return
        Exec("UPDATE GuestHistory SET NumberOfNights = ISNULL(NumberOfNights, 0) + (SELECT COUNT(*) FROM NightAuditRoomTax n WHERE n.GuestHistoryID = GuestHistory.GuestHistoryID AND " & OnDay("n.AuditDate") & "), " &
             "TotalRoomRevenue = ISNULL(TotalRoomRevenue, 0) + (SELECT ISNULL(SUM(n.RoomRevenue), 0) FROM NightAuditRoomTax n WHERE n.GuestHistoryID = GuestHistory.GuestHistoryID AND " & OnDay("n.AuditDate") & "), " &
             "LastDate = @Day WHERE GuestHistoryID IN (SELECT GuestHistoryID FROM NightAuditRoomTax WHERE " & OnDay("AuditDate") & ")", Param("@Day", dDay))
        MarkStepDone("GuestHistory", dDay)
    End Sub
#End Region

#Region "Rate interfaces"
    ''' <summary>
    ''' Fills the status tables of the rate interfaces (CRS_AvailStatus) from the property's rates,
    ''' for every interface that is set up, from the accounting date to the last day it
    ''' takes rates for (MaxRateDays): the minimum lengths of stay (status 4 with the nights) and
    ''' the closed-to-arrival days (status 5) of MinNightStay, and the nights whose rack rate is
    ''' closed (status 2 for the room type).
    ''' </summary>
    Public Shared Sub PopulateStatus()
        Dim dDay As Date = GetAuditDate()
        For Each drCR As DataRow In Query("SELECT [TYPE], MaxRateDays FROM DeviceInterface_CR", "DeviceInterface_CR").Rows
            Dim sType As String = Trim(CStr(drCR("TYPE")))
            Dim dLast As Date = dDay.AddDays(If(IsDBNull(drCR("MaxRateDays")), 365, CInt(drCR("MaxRateDays"))))
            For Each dr As DataRow In Query("SELECT MinNightStayDate, ISNULL(RoomTypeID, -1) AS RoomTypeID, ISNULL(DiscountCodeID, -1) AS DiscountCodeID, RestrictionType, ISNULL(MinNumberNights, 0) AS Nights " &
                                            "FROM MinNightStay WHERE RestrictionType IN (4, 5) AND CONVERT(date, MinNightStayDate) >= CONVERT(date, @Day) AND CONVERT(date, MinNightStayDate) <= CONVERT(date, @Last)",
                                            "MinNightStay", Param("@Day", dDay), Param("@Last", dLast)).Rows
                CRSData.SetAvailStatus(sType, CDate(dr("MinNightStayDate")), CInt(dr("RoomTypeID")), CInt(dr("DiscountCodeID")), CInt(dr("RestrictionType")),
                                       If(CInt(dr("RestrictionType")) = 4, CInt(dr("Nights")), 0))
            Next
            For Each dr As DataRow In Query("SELECT RateDate, RoomTypeID FROM RoomRate WHERE Closed = 1 AND CONVERT(date, RateDate) >= CONVERT(date, @Day) AND CONVERT(date, RateDate) <= CONVERT(date, @Last)",
                                            "RoomRate", Param("@Day", dDay), Param("@Last", dLast)).Rows
                CRSData.SetAvailStatus(sType, CDate(dr("RateDate")), CInt(dr("RoomTypeID")), -1, 2, 0)
            Next
        Next
    End Sub
#End Region

#Region "Purges and letters"
    ''' <summary>
    ''' The card authorisations (CCAuth rows) whose card number the audit masks: those of the
    ''' folios of stays that ended (checked out or canceled) the parameters' days to keep a card
    ''' (SystemParam.DaysToPurgeCC) or more before the audit date.
    ''' </summary>
    Public Shared Function GetCCNumToPurge() As DataTable
        Return Query("SELECT a.* FROM CCAuth a WHERE a.CCNum IS NOT NULL AND a.ResSubFolioID IN (SELECT f.ResSubFolioID FROM ReservationSubFolio f JOIN Reservation r ON r.ResID = f.ResID " &
                     "WHERE r.ResStatusID IN (@Out, @Cxl) AND DATEDIFF(day, r.DepartureDate, @Day) >= (SELECT TOP 1 DaysToPurgeCC FROM SystemParam))", "CCAuth",
                     Param("@Out", RES_CHECKED_OUT), Param("@Cxl", RES_CANCELED), Param("@Day", GetAuditDate()))
    End Function

    ''' <summary>
    ''' The guests (GuestHistoryID, DriverLicense) whose licence number the audit masks: those whose
    ''' every stay ended the parameters' days to keep a licence (SystemParam.DaysToPurgeDL) or more
    ''' before the audit date; 0 keeps every licence number.
    ''' </summary>
    Public Shared Function GetDLNumToPurge() As DataTable
        Return Query("SELECT g.GuestHistoryID, g.DriverLicense FROM GuestHistory g WHERE g.DriverLicense IS NOT NULL AND g.DriverLicense <> '' " &
                     "AND (SELECT TOP 1 DaysToPurgeDL FROM SystemParam) > 0 AND EXISTS (SELECT 1 FROM Reservation r WHERE r.GuestHistoryID = g.GuestHistoryID) " &
                     "AND NOT EXISTS (SELECT 1 FROM Reservation r WHERE r.GuestHistoryID = g.GuestHistoryID AND (r.ResStatusID NOT IN (@Out, @Cxl) OR DATEDIFF(day, r.DepartureDate, @Day) < (SELECT TOP 1 DaysToPurgeDL FROM SystemParam)))",
                     "GuestHistory", Param("@Out", RES_CHECKED_OUT), Param("@Cxl", RES_CANCELED), Param("@Day", GetAuditDate()))
    End Function

    ''' <summary>
    ''' The columns of a guest letter: the reservation and its folio A, the guest's e-mail, the
    ''' subject (SystemParam.EmailSub_sLetter), the text of the custom letter chosen for it
    ''' (FormText of SystemParam.CusLetterId_sLetter) as the message, and that letter's ID.
    ''' </summary>
    Private Shared Function LetterSQL(ByVal sLetter As String) As String
        Return "SELECT r.ResID, f.ResSubFolioID, g.GuestHistoryID, g.Email, s.EmailSub_" & sLetter & " AS Subject, ISNULL(t.Text, '') AS Message, s.CusLetterId_" & sLetter & " " &
               "FROM Reservation r JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID LEFT JOIN ReservationSubFolio f ON f.ResID = r.ResID AND f.FolioNumber = 'A' " &
               "JOIN SystemParam s ON s.SystemParamID = 1 LEFT JOIN FormText t ON t.FormTextID = s.CusLetterId_" & sLetter & " WHERE ISNULL(g.Email, '') <> '' "
    End Function

    ''' <summary>The guaranteed or held reservations arriving on dArrival, for the arrival reminder.</summary>
    Public Shared Function GetReservationsforArrivalReminders(ByVal dArrival As Date) As DataTable
        Return Query(LetterSQL("GuestArrRem") & "AND r.ResStatusID IN (@Gtd, @Hold) AND " & OnDay("r.ArrivalDate") & " ORDER BY r.ResID", "Reservation",
                     Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD), Param("@Day", dArrival.Date))
    End Function

    ''' <summary>The reservations canceled on dCancelled (their CXL change log entry), for the cancellation regrets letter.</summary>
    Public Shared Function GetReservationsforCancellationRegretsLetters(ByVal dCancelled As Date) As DataTable
        Return Query(LetterSQL("CancelRegrLet") & "AND r.ResStatusID = @Cxl AND EXISTS (SELECT 1 FROM ResModLog m WHERE m.ResID = r.ResID AND m.FieldName = 'CXL' AND " & OnDay("m.ModDate") & ") ORDER BY r.ResID",
                     "Reservation", Param("@Cxl", RES_CANCELED), Param("@Day", dCancelled.Date))
    End Function

    ''' <summary>The stays checked out on dSendDate (or, with iResID, that reservation only), for the thank-you letter.</summary>
    Public Shared Function GetReservationsforThankYouLetters(ByVal dSendDate As Date, ByVal iResID As Integer) As DataTable
        If iResID <> 0 Then Return Query(LetterSQL("ThanksLetter") & "AND r.ResID = @Res", "Reservation", Param("@Res", iResID))
        Return Query(LetterSQL("ThanksLetter") & "AND r.ResStatusID = @Out AND " & OnDay("ISNULL(r.EarlyCheckOutDate, r.DepartureDate)") & " ORDER BY r.ResID", "Reservation",
                     Param("@Out", RES_CHECKED_OUT), Param("@Day", dSendDate.Date))
    End Function

    ''' <summary>
    ''' The guests who stayed with the property and whose birthday falls SystemParam.Days_BirthDayLetter
    ''' days after the accounting date, when birthday letters are sent (ASend_BirthDayLetter):
    ''' GuestHistoryID, Email, Subject, Message, CusLetterId_BirthDayLetter.
    ''' </summary>
    Public Shared Function GetReservationsforBirthDayLetters() As DataTable
        Dim dtSys As DataTable = Query("SELECT ASend_BirthDayLetter, ISNULL(Days_BirthDayLetter, 0) AS Days FROM SystemParam WHERE SystemParamID = 1", "SystemParam")
        Dim dBirthday As Date = GetAuditDate().AddDays(If(dtSys.Rows.Count = 0, 0, CInt(dtSys.Rows(0)("Days"))))
        Return Query("SELECT g.GuestHistoryID, g.Email, s.EmailSub_BirthDayLetter AS Subject, ISNULL(t.Text, '') AS Message, s.CusLetterId_BirthDayLetter " &
                     "FROM GuestHistory g JOIN SystemParam s ON s.SystemParamID = 1 LEFT JOIN FormText t ON t.FormTextID = s.CusLetterId_BirthDayLetter " &
                     "WHERE s.ASend_BirthDayLetter = 1 AND ISNULL(g.Email, '') <> '' AND MONTH(ISNULL(g.BirthDay, g.BirthDate)) = @Month AND DAY(ISNULL(g.BirthDay, g.BirthDate)) = @DayOfMonth " &
                     "AND EXISTS (SELECT 1 FROM Reservation r WHERE r.GuestHistoryID = g.GuestHistoryID AND r.ResStatusID IN (@In, @Out)) ORDER BY g.GuestHistoryID", "GuestHistory",
                     Param("@Month", dBirthday.Month), Param("@DayOfMonth", dBirthday.Day), Param("@In", RES_CHECKED_IN), Param("@Out", RES_CHECKED_OUT))
    End Function
#End Region

#Region "Backups"
    ''' <summary>
    ''' Copies the database to sPath (replacing a file of that name when bOverwrite), and when
    ''' bCopy also to the backup copy folder (GetBackupCopyPath) when one is set.
    ''' </summary>
    Public Shared Sub BackupDatabase(ByVal sPath As String, ByVal bOverwrite As Boolean, ByVal bCopy As Boolean)
        Dim sSource As String = SQLServer.DBDataSource
        Dim sDir As String = Path.GetDirectoryName(sPath)
        If sDir <> "" Then Directory.CreateDirectory(sDir)
        File.Copy(sSource, sPath, bOverwrite)
        If bCopy Then
            Dim sCopyDir As String = Utility.GetBackupCopyPath()
            If sCopyDir <> "" Then
                Directory.CreateDirectory(sCopyDir)
                File.Copy(sPath, Path.Combine(sCopyDir, Path.GetFileName(sPath)), True)
            End If
        End If
    End Sub
#End Region

#Region "Operator cash-out"
    ''' <summary>The payments an operator cashes out: cash, checks and cards (the code's posting type, which the accounting code screen sets, or its card type).</summary>
    Private Shared ReadOnly CASH_OUT_SQL As String = "c.AcctTypeID = 2 AND (c.AcctPostingTypeID IN (" & CInt(PaymentMethod.Cash) & ", " & PAY_CHECK & ", " & CInt(PaymentMethod.CreditCard) & ", " &
        CInt(PaymentMethod.eEMV) & ", " & CInt(PaymentMethod.CC_Fax) & ") OR c.CreditCardTypeID IS NOT NULL)"

    ''' <summary>The condition "the code's payment is by card".</summary>
    Private Shared ReadOnly CARD_SQL As String = "(c.CreditCardTypeID IS NOT NULL OR c.AcctPostingTypeID IN (" & CInt(PaymentMethod.CreditCard) & ", " & CInt(PaymentMethod.eEMV) & ", " & CInt(PaymentMethod.CC_Fax) & "))"

    ''' <summary>
    ''' The operators' cash-out of the day: for each operator (PostedByID) who took payments that
    ''' day or reported a cash-out, a REPORTED row (what the operator counted, saved by
    ''' UpdateOTCashOut) and a SYSTEM row (the day's payments posted by the operator), each with
    ''' Cash, Checks, Cards and their SubTotal: AuditDate, PostedByID, Clerk, Type, Cash, Checks,
    ''' Cards, SubTotal, an operator's rows together.
    ''' </summary>
    Public Shared Function GetOTCashOut(ByVal dAuditDate As Date) As DataTable
        Dim sPayments As String = "FROM CashieringTransLog t JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID WHERE t.Void = 0 AND " & CASH_OUT_SQL & " AND " & OnDay("t.PostedDate")
        Return Query("SELECT @Day AS AuditDate, o.PostedByID, ISNULL(e.EmpLogIn, '') AS Clerk, o.Type, o.Cash, o.Checks, o.Cards, o.Cash + o.Checks + o.Cards AS SubTotal FROM (" &
                     "SELECT x.EmployeeID AS PostedByID, 'REPORTED' AS Type, x.RepCash AS Cash, x.RepChecks AS Checks, x.RepCards AS Cards FROM OperatorCashOut x WHERE " & OnDay("x.AuditDate") & " " &
                     "UNION ALL SELECT DISTINCT t.PostedByID, 'REPORTED', 0, 0, 0 " & sPayments & " AND t.PostedByID NOT IN (SELECT x.EmployeeID FROM OperatorCashOut x WHERE " & OnDay("x.AuditDate") & ") " &
                     "UNION ALL SELECT t.PostedByID, 'SYSTEM', -ISNULL(SUM(CASE WHEN c.AcctPostingTypeID = @Cash THEN t.PostingAmount ELSE 0 END), 0), " &
                     "-ISNULL(SUM(CASE WHEN c.AcctPostingTypeID = @Check THEN t.PostingAmount ELSE 0 END), 0), -ISNULL(SUM(CASE WHEN " & CARD_SQL & " THEN t.PostingAmount ELSE 0 END), 0) " &
                     sPayments & " GROUP BY t.PostedByID " &
                     "UNION ALL SELECT x.EmployeeID, 'SYSTEM', 0, 0, 0 FROM OperatorCashOut x WHERE " & OnDay("x.AuditDate") & " AND x.EmployeeID NOT IN (SELECT t.PostedByID " & sPayments & ")" &
                     ") o LEFT JOIN SecEmployee e ON e.EmployeeID = o.PostedByID ORDER BY Clerk, o.PostedByID, o.Type", "CashOut",
                     Param("@Day", dAuditDate.Date), Param("@Cash", CInt(PaymentMethod.Cash)), Param("@Check", PAY_CHECK))
    End Function

    ''' <summary>
    ''' The same figures summed over all operators (iEmployeeID 0, Clerk TOTAL) or for one
    ''' operator: a REPORTED and a SYSTEM row of PostedByID, Clerk, Type, Cash, Checks, Cards, SubTotal.
    ''' </summary>
    Public Shared Function GetOTCashOutTotal(ByVal dAuditDate As Date, ByVal iEmployeeID As Integer) As DataTable
        Dim dtAll As DataTable = GetOTCashOut(dAuditDate)
        Dim dt As New DataTable("CashOutTotal")
        dt.Columns.Add("PostedByID", GetType(Integer))
        dt.Columns.Add("Clerk", GetType(String))
        dt.Columns.Add("Type", GetType(String))
        For Each sCol As String In {"Cash", "Checks", "Cards", "SubTotal"}
            dt.Columns.Add(sCol, GetType(Decimal))
        Next
        Dim sClerk As String = "TOTAL"
        If iEmployeeID <> 0 Then sClerk = CStr(If(Scalar("SELECT EmpLogIn FROM SecEmployee WHERE EmployeeID = @Emp", Param("@Emp", iEmployeeID)), ""))
        For Each sType As String In {"REPORTED", "SYSTEM"}
            Dim dr As DataRow = dt.Rows.Add(iEmployeeID, sClerk, sType, 0D, 0D, 0D, 0D)
            For Each drOp As DataRow In dtAll.Rows
                If CStr(drOp("Type")) <> sType OrElse (iEmployeeID <> 0 AndAlso CInt(drOp("PostedByID")) <> iEmployeeID) Then Continue For
                For Each sCol As String In {"Cash", "Checks", "Cards", "SubTotal"}
                    dr(sCol) = CDec(dr(sCol)) + CDec(drOp(sCol))
                Next
            Next
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The day's transactions, posted or voided that day (with bAllTrans all of them, as the operator
    ''' transactions show them, else only the payments an operator cashes out), in the columns of the transaction grid (the grid
    ''' has no fixed column): the posting's ID, the operator and code IDs, code, room, folio, guest, amount, adjusted amount, void,
    ''' the date of the posting it adjusts or moves, the room it came from, description, account information
    ''' (reference), clerk, time, then the code's type, the guest and group folio IDs and their
    ''' statuses, the code's posting type and whether the folio's tax receipt was stamped (SAT).
    ''' </summary>
    Public Shared Function GetOTTransLog(ByVal dAuditDate As Date, ByVal bAllTrans As Boolean) As DataTable
        Return Query("SELECT t.CashTransLogID, t.PostedByID, t.AcctCodeID, ISNULL(c.AcctCode, '') AS Code, ISNULL(ISNULL(rm.RoomNumber, gs.Description), '') AS Room, " &
                     "ISNULL(ISNULL(f.FolioNumber, gs.FolioNumber), '') AS Folio, " & GUEST_NAME_SQL & " AS GuestName, t.PostingAmount AS Amount, t.OverrideAmt AS Adjusted, t.Void AS VD, " &
                     "o.PostedDate AS OrigDate, ISNULL(xm.RoomNumber, '') AS FromRoom, t.Description, ISNULL(t.Reference, '') AS AccountInfo, ISNULL(e.EmpLogIn, '') AS Clerk, " &
                     "t.PostedDate AS PostedTime, c.AcctTypeID, ISNULL(t.ResSubFolioID, 0) AS ResSubFolioID, ISNULL(t.GroupSubFolioID, 0) AS GroupSubFolioID, " &
                     "ISNULL(f.ResStatusID, 0) AS ResFolioStatus, ISNULL(gs.ResStatusID, 0) AS GroupFolioStatus, c.AcctPostingTypeID AS PostingTypeID, " &
                     "CASE WHEN EXISTS (SELECT 1 FROM MexTaxCfdi m WHERE (m.SubFolioID = t.ResSubFolioID AND m.FolioType = 1) OR (m.SubFolioID = t.GroupSubFolioID AND m.FolioType = 2)) THEN 'Y' ELSE '' END AS SAT " &
                     "FROM CashieringTransLog t LEFT JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID " &
                     "LEFT JOIN ReservationSubFolio f ON f.ResSubFolioID = t.ResSubFolioID LEFT JOIN Reservation r ON r.ResID = f.ResID LEFT JOIN Room rm ON rm.RoomID = r.RoomID " &
                     "LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID LEFT JOIN GroupSubFolio gs ON gs.GroupSubFolioID = t.GroupSubFolioID " &
                     "LEFT JOIN CashieringTransLog o ON o.CashTransLogID = t.OriginalTransLogID LEFT JOIN ReservationSubFolio xf ON xf.ResSubFolioID = t.TransferSubFolioID " &
                     "LEFT JOIN Reservation xr ON xr.ResID = xf.ResID LEFT JOIN Room xm ON xm.RoomID = xr.RoomID LEFT JOIN SecEmployee e ON e.EmployeeID = t.PostedByID " &
                     "WHERE (" & OnDay("t.PostedDate") & " OR " & OnDay("t.VoidDate") & ")" & If(bAllTrans, "", " AND " & CASH_OUT_SQL) & " ORDER BY t.PostedDate, t.CashTransLogID",
                     "TransLog", Param("@Day", dAuditDate.Date))
    End Function

    ''' <summary>Saves an operator's reported and system cash-out figures of the day (replacing earlier ones).</summary>
    Public Shared Sub UpdateOTCashOut(ByVal dAuditDate As Date, ByVal iEmployeeID As Integer,
                                      ByVal dRepCash As Decimal, ByVal dRepChecks As Decimal, ByVal dRepCards As Decimal,
                                      ByVal dSysCash As Decimal, ByVal dSysChecks As Decimal, ByVal dSysCards As Decimal)
        Exec("DELETE FROM OperatorCashOut WHERE EmployeeID = @Emp AND " & OnDay("AuditDate"), Param("@Emp", iEmployeeID), Param("@Day", dAuditDate.Date))
        Exec("INSERT INTO OperatorCashOut (AuditDate, EmployeeID, RepCash, RepChecks, RepCards, SysCash, SysChecks, SysCards) VALUES (@Day, @Emp, @RC, @RCh, @RCa, @SC, @SCh, @SCa)",
             Param("@Day", dAuditDate.Date), Param("@Emp", iEmployeeID), Param("@RC", dRepCash), Param("@RCh", dRepChecks), Param("@RCa", dRepCards),
             Param("@SC", dSysCash), Param("@SCh", dSysChecks), Param("@SCa", dSysCards))
    End Sub
#End Region

#Region "Set-up checks"
    ''' <summary>How many transactions use the accounting code.</summary>
    Public Shared Function AcctCodeUsageCount(ByVal iAcctCodeID As Integer) As Integer
        Return CInt(ScalarDec("SELECT COUNT(*) FROM CashieringTransLog WHERE AcctCodeID = @Code", Param("@Code", iAcctCodeID)))
    End Function

    ''' <summary>How many accounting codes are in the operator report category (AccountingCode.OperatorRepCategory).</summary>
    Public Shared Function OperatorRepCategoryUsed(ByVal iCategoryID As Integer) As Integer
        Return CInt(ScalarDec("SELECT COUNT(*) FROM AccountingCode WHERE OperatorRepCategory = @Cat", Param("@Cat", iCategoryID)))
    End Function

    ''' <summary>How many accounting codes are in the detail report category (AccountingCode.DetailDailyCategory).</summary>
    Public Shared Function DetailRepCategoryUsed(ByVal iCategoryID As Integer) As Integer
        Return CInt(ScalarDec("SELECT COUNT(*) FROM AccountingCode WHERE DetailDailyCategory = @Cat", Param("@Cat", iCategoryID)))
    End Function

    ''' <summary>How many accounting codes post to the general ledger account (AccountingCode.GL1 or GL2).</summary>
    Public Shared Function GLAcctUsedInAcctCodes(ByVal iGLAccountID As Integer) As Integer
        Return CInt(ScalarDec("SELECT COUNT(*) FROM AccountingCode WHERE GL1 = @GL OR GL2 = @GL", Param("@GL", iGLAccountID)))
    End Function

    ''' <summary>
    ''' Gives the employee a preference row (1 copy, no e-mail, Word format) for each audit
    ''' report that has none yet.
    ''' </summary>
    Public Shared Sub InitAuditReports(ByVal iEmployeeID As Integer)
        Exec("INSERT INTO SecEmpAuditRepPref (EmployeeID, ReportID, Copies, Email, FormatID) " &
             "SELECT @Emp, a.ReportID, 1, 0, 1 FROM AuditReport a WHERE NOT EXISTS " &
             "(SELECT 1 FROM SecEmpAuditRepPref p WHERE p.EmployeeID = @Emp AND p.ReportID = a.ReportID)", Param("@Emp", iEmployeeID))
    End Sub

    ''' <summary>The special program code sent with a card authorisation (CCAuth.SpecialProgCode); empty when none.</summary>
    Public Shared Function SpecialProgramCode(ByVal iCCAuthID As Integer) As String
        Dim o As Object = Scalar("SELECT SpecialProgCode FROM CCAuth WHERE CCAuthID = @ID", Param("@ID", iCCAuthID))
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return CStr(o)
    End Function
#End Region

#Region "Alerts"
    ''' <summary>The text-alert group (SecEmployee column) of an alert.</summary>
    Private Shared Function AlertGroup(ByVal eAlert As NAAlert) As String
        Select Case eAlert
            Case NAAlert.SpecialRequestFO
                Return "SMS_SpecialRequest"
            Case NAAlert.SpecialRequestMA
                Return "SMS_MAINT"
            Case NAAlert.SpecialRequestMAID
                Return "SMS_HSKP"
            Case Else
                Return "SMS_MGMT"
        End Select
    End Function

    ''' <summary>Tells the managers of a night audit problem (backup or card batch) by text alert.</summary>
    Public Shared Function mailforNightAuditProblem(ByVal sMessage As String, ByVal eAlert As NAAlert) As Boolean
        Return UtilityEmail.SendEmail_SMTP_ToUsers(0, AlertGroup(eAlert), Utility.GetHotelName() & " Night Audit", sMessage)
    End Function

    ''' <summary>Texts the alert to the employees of its group; with bIncludeHotelName the property's name is the subject.</summary>
    Public Shared Function SendSMSMessageForAlert(ByVal sMessage As String, ByVal eAlert As NAAlert, ByVal bIncludeHotelName As Boolean) As Boolean
        Return UtilityEmail.SendEmail_SMTP_ToUsers(0, AlertGroup(eAlert), If(bIncludeHotelName, Utility.GetHotelName(), ""), sMessage)
    End Function

    ''' <summary>Sends the message to each employee of dtEmployees (EmployeeID) who takes alerts.</summary>
    Public Shared Sub SendMail(ByVal sMessage As String, ByVal dtEmployees As DataTable)
        For Each dr As DataRow In dtEmployees.Rows
            UtilityEmail.SendEmail_SMTP_ToUsers(CInt(dr("EmployeeID")), "", Utility.GetHotelName(), sMessage)
        Next
    End Sub
#End Region

End Class
