Imports System.Data.SqlClient
Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' The night audit: its progress (NightAuditStatus, one row a business day), the accounting date
''' it closes and rolls forward (SystemParam.AuditDate), the database backups, the operators'
''' cash-out figures, the alerts it sends, and the audit steps that the property's database
''' computes (room postings to make, statistics, totals, purges): those run the database's own
''' night-audit procedures (usp_VM_NA_&lt;step&gt;); where the database does not have one, the
''' step fails with the procedure's name and the audit screen reports it.
''' </summary>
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

    ''' <summary>Reservation statuses (ResStatus): 1 checked in, 3 guaranteed, 4 hold.</summary>
    Private Const RES_CHECKED_IN As Integer = 1
    Private Const RES_GUARANTEED As Integer = 3
    Private Const RES_HOLD As Integer = 4

    Private Shared ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Shared Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    ''' <summary>Runs the database's night-audit procedure of a step (name/value pairs as its parameters).</summary>
    Private Shared Function Proc(ByVal sProcedure As String, ByVal ParamArray aPairs() As Object) As DataTable
        Dim oParams As New List(Of SqlParameter)
        For i As Integer = 0 To aPairs.Length - 2 Step 2
            oParams.Add(Param(CStr(aPairs(i)), aPairs(i + 1)))
        Next
        Return SQLServer.ExecSPReturnDT(sProcedure, oParams, sProcedure)
    End Function

    Private Shared Sub ProcRun(ByVal sProcedure As String, ByVal ParamArray aPairs() As Object)
        Dim oParams As New List(Of SqlParameter)
        For i As Integer = 0 To aPairs.Length - 2 Step 2
            oParams.Add(Param(CStr(aPairs(i)), aPairs(i + 1)))
        Next
        SQLServer.ExecSPNoQuery(sProcedure, oParams)
    End Sub

    Private Shared Function ProcCount(ByVal sProcedure As String, ByVal ParamArray aPairs() As Object) As Integer
        Dim oParams As New List(Of SqlParameter)
        For i As Integer = 0 To aPairs.Length - 2 Step 2
            oParams.Add(Param(CStr(aPairs(i)), aPairs(i + 1)))
        Next
        Dim o As Object = SQLServer.ExecSPReturnValue(sProcedure, oParams)
        If o Is Nothing OrElse IsDBNull(o) Then Return 0
        Return CInt(o)
    End Function

    Private Shared Function Scalar(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Object
        Dim dt As DataTable = Db.ExecSQLReturnDT(sSQL, oParams, "Value")
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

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
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT AuditDate, Status FROM NightAuditStatus ORDER BY AuditDate DESC LIMIT 1", "NightAuditStatus")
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
        Dim oParams() As SqlParameter = {Param("@AuditDate", dAuditDate.Date), Param("@Status", CInt(eStatus)), Param("@Now", dNow)}
        If Db.ExecSQL("UPDATE NightAuditStatus SET Status = @Status, StatusDate = @Now WHERE AuditDate = @AuditDate", oParams) = 0 Then
            Db.ExecSQL("INSERT INTO NightAuditStatus (AuditDate, Status, StatusDate) VALUES (@AuditDate, @Status, @Now)",
                       {Param("@AuditDate", dAuditDate.Date), Param("@Status", CInt(eStatus)), Param("@Now", dNow)})
        End If
        If eStatus = AuditStatus.Complete_Complete Then
            Db.ExecSQL("UPDATE NightAuditStatus SET CompletedDate = @Now WHERE AuditDate = @AuditDate", {Param("@AuditDate", dAuditDate.Date), Param("@Now", dNow)})
        End If
    End Sub

    ''' <summary>True when an accounting period holds the date.</summary>
    Public Shared Function IsValidAuditDate(ByVal dAuditDate As Date) As Boolean
        Dim o As Object = Scalar("SELECT COUNT(*) FROM AccountingPeriod WHERE date(StartDate) <= date(@Date) AND date(EndDate) >= date(@Date)", Param("@Date", dAuditDate.Date))
        Return CInt(o) > 0
    End Function

    ''' <summary>
    ''' Closes the business day: the accounting date moves on one day (SystemParam.AuditDate
    ''' becomes the day just audited).
    ''' </summary>
    Public Shared Sub RolloverAuditDate()
        Db.ExecSQL("UPDATE SystemParam SET AuditDate = @AuditDate WHERE SystemParamID = 1", {Param("@AuditDate", GetAuditDate())})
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
        Dim o As Object = Scalar("SELECT NAVarFormat FROM SystemParam WHERE SystemParamID = 1")
        If o Is Nothing OrElse IsDBNull(o) Then Return 0
        Return CInt(o)
    End Function
#End Region

#Region "Pre-audit checks"
    Private Const GUESTS_DUE_SQL As String =
        "SELECT r.ResID, rm.RoomNumber AS Room, sf.FolioNumber AS Folio, " &
        "TRIM(IFNULL(g.LastName, '') || ', ' || IFNULL(g.FirstName, ''), ', ') AS GuestName, r.ArrivalDate, r.DepartureDate, " &
        "(SELECT IFNULL(SUM(t.PostingAmount), 0) FROM CashieringTransLog t WHERE t.ResSubFolioID = sf.ResSubFolioID AND t.Void = 0) AS Balance, " &
        "sf.PaymentMethodID AS PaymentMethod " &
        "FROM Reservation r LEFT JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
        "LEFT JOIN ReservationSubFolio sf ON sf.ResID = r.ResID AND sf.FolioNumber = 'A' " &
        "WHERE r.ResStatusID = @CheckedIn AND date(r.DepartureDate) <= date(@Date)"

    ''' <summary>The checked-in guests due out by the accounting date (room, folio, name, dates, balance, payment method).</summary>
    Public Shared Function GetGuestsDueOut() As DataTable
        Return Db.ExecSQLReturnDT(GUESTS_DUE_SQL & " ORDER BY rm.RoomNumber", {Param("@CheckedIn", RES_CHECKED_IN), Param("@Date", GetAuditDate())}, "GuestsDueOut")
    End Function

    Public Shared Function GetGuestsDueCount() As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM Reservation WHERE ResStatusID = @CheckedIn AND date(DepartureDate) <= date(@Date)",
                           Param("@CheckedIn", RES_CHECKED_IN), Param("@Date", GetAuditDate())))
    End Function

    ''' <summary>The reservations due to arrive by the accounting date that have not checked in (guaranteed or on hold).</summary>
    Public Shared Function GetNoShowCount() As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN (@Gtd, @Hold) AND date(ArrivalDate) <= date(@Date)",
                           Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD), Param("@Date", GetAuditDate())))
    End Function

    ''' <summary>The pre-audit room and tax listing (what the audit will post).</summary>
    Public Shared Function GetPreAudit() As DataTable
        Return Proc("usp_VM_NA_GetPreAudit", "@AuditDate", GetAuditDate())
    End Function
#End Region

#Region "Audit steps"
    ''' <summary>The in-house reservations whose room and tax the audit posts for the accounting date.</summary>
    Public Shared Function GetPostRooms() As DataTable
        Return Db.ExecSQLReturnDT("SELECT ResID FROM Reservation WHERE ResStatusID = @CheckedIn AND date(ArrivalDate) <= date(@Date) AND date(DepartureDate) > date(@Date) ORDER BY ResID",
                                  {Param("@CheckedIn", RES_CHECKED_IN), Param("@Date", GetAuditDate())}, "Reservation")
    End Function

    ''' <summary>The groups whose scheduled charges the audit posts (GroupID).</summary>
    Public Shared Function GetPostGroups() As DataTable
        Return Proc("usp_VM_NA_GetPostGroups", "@AuditDate", GetAuditDate())
    End Function

    ''' <summary>
    ''' The groups in house on the day that are not yet checked in (guaranteed or on hold), as
    ''' GroupAllocation rows (GroupID is the group's ID), for the audit to check in and save.
    ''' </summary>
    Public Shared Function GetGroupsNotIn(ByVal dAuditDate As Date) As DataTable
        Return Db.ExecSQLReturnDT("SELECT *, GroupAllocationID AS GroupID FROM GroupAllocation WHERE ResStatusID IN (@Gtd, @Hold) AND date(ArrivalDate) <= date(@Date) AND date(DepartureDate) > date(@Date)",
                                  {Param("@Gtd", RES_GUARANTEED), Param("@Hold", RES_HOLD), Param("@Date", dAuditDate.Date)}, "GroupAllocation")
    End Function

    ''' <summary>The accounting codes posted to on the day (AcctCodeID), whose totals the audit updates.</summary>
    Public Shared Function GetAcctCodesForTotals(ByVal dAuditDate As Date) As DataTable
        Return Db.ExecSQLReturnDT("SELECT DISTINCT AcctCodeID FROM CashieringTransLog WHERE AcctCodeID IS NOT NULL AND date(PostedDate) = date(@Date) ORDER BY AcctCodeID",
                                  {Param("@Date", dAuditDate.Date)}, "AccountingCode")
    End Function

    ''' <summary>
    ''' Adds the accounting code's postings of the accounting date (not voided) to its totals of
    ''' the day, month and year (NightAuditAcctTotal); running the step again replaces the day.
    ''' </summary>
    Public Shared Sub UpdateAccountingCodeTotals(ByVal iAcctCodeID As Integer)
        Dim dDate As Date = GetAuditDate()
        Dim oDay As Object = Scalar("SELECT IFNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE AcctCodeID = @Code AND Void = 0 AND date(PostedDate) = date(@Date)",
                                    Param("@Code", iAcctCodeID), Param("@Date", dDate))
        Dim dDay As Decimal = CDec(oDay)
        Dim dMonthStart As New Date(dDate.Year, dDate.Month, 1)
        Dim dYearStart As New Date(dDate.Year, 1, 1)
        Dim dMTD As Decimal = CDec(Scalar("SELECT IFNULL(SUM(AmtToday), 0) FROM NightAuditAcctTotal WHERE AcctCodeID = @Code AND date(AuditDate) >= date(@From) AND date(AuditDate) < date(@Date)",
                                          Param("@Code", iAcctCodeID), Param("@From", dMonthStart), Param("@Date", dDate))) + dDay
        Dim dYTD As Decimal = CDec(Scalar("SELECT IFNULL(SUM(AmtToday), 0) FROM NightAuditAcctTotal WHERE AcctCodeID = @Code AND date(AuditDate) >= date(@From) AND date(AuditDate) < date(@Date)",
                                          Param("@Code", iAcctCodeID), Param("@From", dYearStart), Param("@Date", dDate))) + dDay
        Db.ExecSQL("DELETE FROM NightAuditAcctTotal WHERE AcctCodeID = @Code AND date(AuditDate) = date(@Date)", {Param("@Code", iAcctCodeID), Param("@Date", dDate)})
        Db.ExecSQL("INSERT INTO NightAuditAcctTotal (AcctCodeID, AuditDate, AmtToday, AmtMTD, AmtYTD) VALUES (@Code, @Date, @Day, @MTD, @YTD)",
                   {Param("@Code", iAcctCodeID), Param("@Date", dDate), Param("@Day", dDay), Param("@MTD", dMTD), Param("@YTD", dYTD)})
    End Sub

    Public Shared Sub UpdateEarlyCheckOutsStayingOn()
        ProcRun("usp_VM_NA_UpdateEarlyCheckOutsStayingOn", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateNightAuditRoomTax()
        ProcRun("usp_VM_NA_UpdateNightAuditRoomTax", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateSalesReferralTotals()
        ProcRun("usp_VM_NA_UpdateSalesReferralTotals", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateSalesMarketSegmentTotals()
        ProcRun("usp_VM_NA_UpdateSalesMarketSegmentTotals", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateSalesReasonForStayTotals()
        ProcRun("usp_VM_NA_UpdateSalesReasonForStayTotals", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateSalesSourceTotals()
        ProcRun("usp_VM_NA_UpdateSalesSourceTotals", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateRoomTypeStatistics()
        ProcRun("usp_VM_NA_UpdateRoomTypeStatistics", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateDiscountTotals()
        ProcRun("usp_VM_NA_UpdateDiscountTotals", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateCLStatistics()
        ProcRun("usp_VM_NA_UpdateCLStatistics", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateTravelAgentStatistics()
        ProcRun("usp_VM_NA_UpdateTravelAgentStatistics", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateOwnerStatistics()
        ProcRun("usp_VM_NA_UpdateOwnerStatistics", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateNAStatistics()
        ProcRun("usp_VM_NA_UpdateNAStatistics", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateOccupancySnapshot()
        ProcRun("usp_VM_NA_UpdateOccupancySnapshot", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub ConvertCurrencies()
        ProcRun("usp_VM_NA_ConvertCurrencies", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateGuestLedgerBalance()
        ProcRun("usp_VM_NA_UpdateGuestLedgerBalance", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateCityLedgerControl()
        ProcRun("usp_VM_NA_UpdateCityLedgerControl", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub UpdateCityLedgerBalance()
        ProcRun("usp_VM_NA_UpdateCityLedgerBalance", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Sub ArchiveData()
        ProcRun("usp_VM_NA_ArchiveData", "@AuditDate", GetAuditDate())
    End Sub

    ''' <summary>Counts one more night audit (SystemParam.NightCounter).</summary>
    Public Shared Sub UpdateNightCounter()
        Db.ExecSQL("UPDATE SystemParam SET NightCounter = IFNULL(NightCounter, 0) + 1 WHERE SystemParamID = 1", Nothing)
    End Sub

    ''' <summary>
    ''' Fills the status tables of the rate interfaces (minimum length of stay and availability)
    ''' from the property's rates, for every licensed interface.
    ''' </summary>
    Public Shared Sub PopulateStatus()
        ProcRun("usp_VM_NA_PopulateStatus", "@AuditDate", GetAuditDate())
    End Sub

    Public Shared Function GetCCNumToPurge() As DataTable
        Return Proc("usp_VM_NA_GetCCNumToPurge", "@AuditDate", GetAuditDate())
    End Function

    Public Shared Function GetDLNumToPurge() As DataTable
        Return Proc("usp_VM_NA_GetDLNumToPurge", "@AuditDate", GetAuditDate())
    End Function

    Public Shared Function GetReservationsforArrivalReminders(ByVal dArrival As Date) As DataTable
        Return Proc("usp_VM_NA_GetReservationsforArrivalReminders", "@ArrivalDate", dArrival.Date)
    End Function

    Public Shared Function GetReservationsforCancellationRegretsLetters(ByVal dCancelled As Date) As DataTable
        Return Proc("usp_VM_NA_GetReservationsforCancellationRegretsLetters", "@CancelDate", dCancelled.Date)
    End Function

    Public Shared Function GetReservationsforThankYouLetters(ByVal dSendDate As Date, ByVal iResID As Integer) As DataTable
        Return Proc("usp_VM_NA_GetReservationsforThankYouLetters", "@DepartureDate", dSendDate.Date, "@ResID", iResID)
    End Function

    Public Shared Function GetReservationsforBirthDayLetters() As DataTable
        Return Proc("usp_VM_NA_GetReservationsforBirthDayLetters", "@AuditDate", GetAuditDate())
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
    ''' <summary>
    ''' The operators' cash-out of the day: for each operator (PostedByID) a REPORTED row (what the
    ''' operator counted, saved by UpdateOTCashOut) and a SYSTEM row (the day's posted payments),
    ''' each with Cash, Checks and Cards.
    ''' </summary>
    Public Shared Function GetOTCashOut(ByVal dAuditDate As Date) As DataTable
        Return Proc("usp_VM_NA_GetOTCashOut", "@AuditDate", dAuditDate.Date)
    End Function

    ''' <summary>The same figures summed over all operators (iEmployeeID 0) or for one operator.</summary>
    Public Shared Function GetOTCashOutTotal(ByVal dAuditDate As Date, ByVal iEmployeeID As Integer) As DataTable
        Return Proc("usp_VM_NA_GetOTCashOutTotal", "@AuditDate", dAuditDate.Date, "@EmployeeID", iEmployeeID)
    End Function

    ''' <summary>The day's transactions (all of them, or with bCashOnly only the payments an operator cashes out).</summary>
    Public Shared Function GetOTTransLog(ByVal dAuditDate As Date, ByVal bCashOnly As Boolean) As DataTable
        Return Proc("usp_VM_NA_GetOTTransLog", "@AuditDate", dAuditDate.Date, "@CashOnly", bCashOnly)
    End Function

    ''' <summary>Saves an operator's reported and system cash-out figures of the day (replacing earlier ones).</summary>
    Public Shared Sub UpdateOTCashOut(ByVal dAuditDate As Date, ByVal iEmployeeID As Integer,
                                      ByVal dRepCash As Decimal, ByVal dRepChecks As Decimal, ByVal dRepCards As Decimal,
                                      ByVal dSysCash As Decimal, ByVal dSysChecks As Decimal, ByVal dSysCards As Decimal)
        Db.ExecSQL("DELETE FROM OperatorCashOut WHERE EmployeeID = @Emp AND date(AuditDate) = date(@Date)", {Param("@Emp", iEmployeeID), Param("@Date", dAuditDate.Date)})
        Db.ExecSQL("INSERT INTO OperatorCashOut (AuditDate, EmployeeID, RepCash, RepChecks, RepCards, SysCash, SysChecks, SysCards) " &
                   "VALUES (@Date, @Emp, @RC, @RCh, @RCa, @SC, @SCh, @SCa)",
                   {Param("@Date", dAuditDate.Date), Param("@Emp", iEmployeeID), Param("@RC", dRepCash), Param("@RCh", dRepChecks), Param("@RCa", dRepCards),
                    Param("@SC", dSysCash), Param("@SCh", dSysChecks), Param("@SCa", dSysCards)})
    End Sub
#End Region

#Region "Set-up checks"
    ''' <summary>How many transactions use the accounting code.</summary>
    Public Shared Function AcctCodeUsageCount(ByVal iAcctCodeID As Integer) As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM CashieringTransLog WHERE AcctCodeID = @Code", Param("@Code", iAcctCodeID)))
    End Function

    ''' <summary>How many accounting codes are in the operator report category.</summary>
    Public Shared Function OperatorRepCategoryUsed(ByVal iCategoryID As Integer) As Integer
        Return ProcCount("usp_VM_NA_OperatorRepCategoryUsed", "@CategoryID", iCategoryID)
    End Function

    ''' <summary>How many accounting codes are in the detail report category.</summary>
    Public Shared Function DetailRepCategoryUsed(ByVal iCategoryID As Integer) As Integer
        Return ProcCount("usp_VM_NA_DetailRepCategoryUsed", "@CategoryID", iCategoryID)
    End Function

    ''' <summary>How many accounting codes post to the general ledger account.</summary>
    Public Shared Function GLAcctUsedInAcctCodes(ByVal iGLAccountID As Integer) As Integer
        Return ProcCount("usp_VM_NA_GLAcctUsedInAcctCodes", "@GLAccountID", iGLAccountID)
    End Function

    ''' <summary>
    ''' Gives the employee a preference row (1 copy, no e-mail, Word format) for each audit
    ''' report that has none yet.
    ''' </summary>
    Public Shared Sub InitAuditReports(ByVal iEmployeeID As Integer)
        Db.ExecSQL("INSERT INTO SecEmpAuditRepPref (EmployeeID, ReportID, Copies, Email, FormatID) " &
                   "SELECT @Emp, a.ReportID, 1, 0, 1 FROM AuditReport a WHERE NOT EXISTS " &
                   "(SELECT 1 FROM SecEmpAuditRepPref p WHERE p.EmployeeID = @Emp AND p.ReportID = a.ReportID)", {Param("@Emp", iEmployeeID)})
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
