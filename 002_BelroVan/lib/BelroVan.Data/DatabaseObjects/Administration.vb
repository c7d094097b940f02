''' <summary>
''' The database's own upkeep (procedures named stp_...): the purge of old reservation and financial
''' data at the end of the night audit (the years kept are the property's settings) and the
''' security log report. The accounting date is the day after SystemParam.AuditDate; a stay has
''' ended when it is checked out (2) or canceled (5).
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    Private Shared Sub RegisterAdministration(ByVal lst As List(Of DbObject))
        lst.Add(New DbObject("stp_PurgeData", {}, AddressOf PurgeData))
        lst.Add(New DbObject("stp_VM_SecurityLogReport", {"@LogTypeID", "@DateFrom", "@DateTo"}, AddressOf SecurityLogReport))
    End Sub

#Region "Purge"
    ''' <summary>The tables that hold a reservation's own records (by ResID), purged with it.</summary>
    Private Shared ReadOnly ReservationTables() As String = {"ResModLog", "ResRateTier", "ResMessages", "ResLock", "SpecialRequest", "ResActivity", "ResActivityDetail",
        "ReservationPackage", "ResRoomMember", "ResCrsComment", "PBXWakeupCalls", "HSKPAlert", "HSKPMaidAssignment", "ElectronicLockKey", "CRS_ResSyncError"}

    ''' <summary>
    ''' The night audit's purge (stp_PurgeData), as the property parameters screen sets it:
    ''' Purge_Financial_Years, the folios of stays that ended more than that many years before the
    ''' accounting date and that have no posting since then, with their postings and their details,
    ''' card authorisations, signatures, early check-out reasons, the night audit's room and tax rows,
    ''' commissions and tax exemptions; Purge_Reservation_Years, the reservations that ended more
    ''' than that many years before, with their own records (ReservationTables). 0 (or none) keeps
    ''' everything. Returns the rows deleted.
    ''' </summary>
    Private Shared Function PurgeData(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dt As DataTable = Query(db, "SELECT DATEADD(day, 1, AuditDate) AS Today, ISNULL(Purge_Reservation_Years, 0) AS ResYears, ISNULL(Purge_Financial_Years, 0) AS FinYears " &
                                    "FROM SystemParam WHERE SystemParamID = 1", "SystemParam")
        If dt.Rows.Count = 0 Then Return 0
        Dim dToday As Date = CDate(dt.Rows(0)("Today")).Date
        Dim iDeleted As Integer = 0
        Dim iFinYears As Integer = Int(dt.Rows(0)("FinYears")), iResYears As Integer = Int(dt.Rows(0)("ResYears"))
        If iFinYears > 0 Then
            Const sFolios As String = "(SELECT ResSubFolioID FROM #PurgeFolio)"
            Const sAuths As String = "(SELECT A.CCAuthID FROM CCAuth A WHERE A.ResSubFolioID IN " & sFolios & ")"
            Const sResIDs As String = "ResID IN (SELECT ResID FROM #PurgeFolio) AND ResID NOT IN (SELECT F.ResID FROM ReservationSubFolio F WHERE F.ResID IS NOT NULL AND F.ResSubFolioID NOT IN " & sFolios & ")"
            iDeleted += Exec(db, "SELECT F.ResSubFolioID, F.ResID INTO #PurgeFolio FROM ReservationSubFolio F " &
                             "WHERE NOT EXISTS (SELECT 1 FROM CashieringTransLog T WHERE T.ResSubFolioID = F.ResSubFolioID AND T.PostedDate >= @Cutoff) " &
                             "AND NOT EXISTS (SELECT 1 FROM Reservation R WHERE R.ResID = F.ResID AND NOT (R.ResStatusID IN (2, 5) AND R.DepartureDate < @Cutoff))" & vbLf &
                             "DELETE FROM CCSigCapture WHERE CCAuthID IN " & sAuths & vbLf &
                             "DELETE FROM CCAuthDtl WHERE CCAuthID IN " & sAuths & vbLf &
                             "DELETE FROM CCAuth WHERE ResSubFolioID IN " & sFolios & vbLf &
                             "DELETE FROM CashTransLogDtl WHERE CashTransLogID IN (SELECT T.CashTransLogID FROM CashieringTransLog T WHERE T.ResSubFolioID IN " & sFolios & ")" & vbLf &
                             "DELETE FROM CashieringTransLog WHERE ResSubFolioID IN " & sFolios & vbLf &
                             "DELETE FROM FolioSignature WHERE ResSubFolioID IN " & sFolios & vbLf &
                             "DELETE FROM ECOReason WHERE ResSubFolioID IN " & sFolios & vbLf &
                             "DELETE FROM NightAuditRoomTax WHERE ResSubFolioID IN " & sFolios & vbLf &
                             "DELETE FROM TACurrentDetail WHERE " & sResIDs & vbLf &
                             "DELETE FROM RevTaxValue WHERE " & sResIDs & vbLf &
                             "DELETE FROM ReservationSubFolio WHERE ResSubFolioID IN " & sFolios & vbLf &
                             "DROP TABLE #PurgeFolio", P("@Cutoff", DayKey(dToday.AddYears(-iFinYears))))
        End If
        If iResYears > 0 Then
            Dim sb As New Text.StringBuilder("SELECT ResID INTO #PurgeRes FROM Reservation WHERE ResStatusID IN (2, 5) AND DepartureDate < @Cutoff" & vbLf)
            For Each sTable As String In ReservationTables
                sb.Append("DELETE FROM ").Append(sTable).Append(" WHERE ResID IN (SELECT ResID FROM #PurgeRes)").Append(vbLf)
            Next
            sb.Append("DELETE FROM Reservation WHERE ResID IN (SELECT ResID FROM #PurgeRes)").Append(vbLf).Append("DROP TABLE #PurgeRes")
            iDeleted += Exec(db, sb.ToString(), P("@Cutoff", DayKey(dToday.AddYears(-iResYears))))
        End If
        Return iDeleted
    End Function
#End Region


#Region "Security log"
    ''' <summary>
    ''' The report's log type (the index of the security log report's choice: 1 Credit Card Views,
    ''' 2 Credit Card Setup, 3 User Access, 4 Remote Support, 5 Backups, 6 GDPR) of each kind of
    ''' entry Utility.SetSecurityLog writes (SecLogType): a card number viewed (ViewCreditCard 3,
    ''' Security 5); the card set-up (key rotation eSuccess 0, the resettle password LoginFail 2,
    ''' the terminal settings slSystemConfig 4, the processor SecChange 6); the users (a failed
    ''' login InvalidLogin 1, SecUser 7, EMPLOYEES 8). No entry the program writes is of the last three.
    ''' </summary>
    Private Const LogTypeSQL As String = "CASE WHEN L.SecLogType IN (3, 5) THEN 1 WHEN L.SecLogType IN (0, 2, 4, 6) THEN 2 WHEN L.SecLogType IN (1, 7, 8) THEN 3 ELSE 0 END"

    ''' <summary>
    ''' The security log report (frmSecLogRep): the entries of @DateFrom through @DateTo of the log
    ''' type @LogTypeID (0 all), oldest first, with the employee's and the supervisor's login names
    ''' and, for a card number viewed, the card number as stored (CCNum, of the card authorisation or
    ''' guest history the entry's RefID names), which the screen decrypts to its last four digits.
    ''' </summary>
    Private Shared Function SecurityLogReport(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dFrom As Date = a.Day("@DateFrom").Date, dTo As Date = a.Day("@DateTo").Date.AddDays(1)
        Return Query(db, "SELECT L.SecurityLogID, L.LogDateTime, " & LogTypeSQL & " AS LogTypeID, L.SecLogType, L.Description, L.EmployeeID, ISNULL(E.EmpLogIn, '') AS Employee, " &
                     "L.SupervisorID, ISNULL(S.EmpLogIn, '') AS Supervisor, L.RefID, L.IsSuccess, L.MachineName, CASE L.SecLogType WHEN 5 THEN A.CCNum WHEN 3 THEN G.AccountNumber END AS CCNum " &
                     "FROM SecurityLog L LEFT JOIN SecEmployee E ON E.EmployeeID = L.EmployeeID LEFT JOIN SecEmployee S ON S.EmployeeID = L.SupervisorID " &
                     "LEFT JOIN CCAuth A ON L.SecLogType = 5 AND A.CCAuthID = L.RefID LEFT JOIN GuestHistory G ON L.SecLogType = 3 AND G.GuestHistoryID = L.RefID " &
                     "WHERE L.LogDateTime >= @From AND L.LogDateTime < @To AND (@LogTypeID = 0 OR " & LogTypeSQL & " = @LogTypeID) ORDER BY L.LogDateTime, L.SecurityLogID", "Table",
                     P("@From", DayKey(dFrom)), P("@To", DayKey(dTo)), P("@LogTypeID", a.Int("@LogTypeID")))
    End Function
#End Region
End Class
