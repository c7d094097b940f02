Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The travel agents (TravelAgent rows, by IATA number) and the commissions they earn on the
''' stays they booked (TACurrentDetail rows: the stay, its room revenue, the commission and the
''' check it was paid with), with the log of check runs (TALog).
''' </summary>
Public Class TravelAgent

    Private Shared Function AsWhere(ByVal sFilter As String) As String
        Dim s As String = Trim(sFilter & "")
        If s = "" Then Return ""
        If s.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase) OrElse s.StartsWith("ORDER ", StringComparison.OrdinalIgnoreCase) Then Return " " & s
        Return " WHERE " & s
    End Function

    ''' <summary>
    ''' The commission lines not paid yet with their agent, in the commission screen's column order: line,
    ''' agent, the stay's folio, IATA, confirmation, [Arrived On], [Departed On], room, guest, room
    ''' revenue, percentage, [Comm Amount], the Pay tick; then the agent's type and source and the
    ''' check.
    ''' </summary>
    Private Const COMMISSION_SQL As String = "SELECT * FROM (SELECT D.TACurrentDetailID, D.TravelAgentID, " &
        "(SELECT MIN(S.ResSubFolioID) FROM ReservationSubFolio S WHERE S.ResID = D.ResID) AS FolioID, T.IATA, ISNULL(D.ConfNumber, '') AS ConfNumber, " &
        "D.ArrivalDate AS [Arrived On], D.DepartureDate AS [Departed On], D.RoomNumber, D.GuestName, D.RoomRevenue, D.CommPercentage, D.Commission AS [Comm Amount], " &
        "0 AS Pay, T.TravelAgentTypeID, T.TASourceCodeID, T.AgencyName, D.CheckNumber, D.CheckDate, D.ModifiedByID, D.Void " &
        "FROM TACurrentDetail D JOIN TravelAgent T ON T.TravelAgentID = D.TravelAgentID WHERE ISNULL(D.Void, 0) = 0 AND D.CheckNumber IS NULL) TACommission"
    ''' <summary>
    ''' The agents: ID, type ID, source ID, IATA number ([IATA #]), agency ([Agency Name]), source, type, contact,
    ''' address, city, state, zip, telephone, e-mail, company and the names of the contact;
    ''' sFilter is the listing's clause (WHERE on TravelAgentTypeID, TASourceCodeID and these names,
    ''' and/or ORDER BY).
    ''' </summary>
    Public Shared Function GetTAListing(Optional ByVal sFilter As String = "") As DataTable
        Dim sSQL As String = "SELECT * FROM (SELECT A.TravelAgentID, A.TravelAgentTypeID, A.TASourceCodeID, A.IATA AS [IATA #], A.AgencyName AS [Agency Name], ISNULL(S.SourceCode, '') AS Source, " &
                             "ISNULL(Y.Description, '') AS Type, LTRIM(RTRIM(ISNULL(A.ContactFName, '') + ' ' + ISNULL(A.ContactLName, ''))) AS Contact, A.Addr1 AS Address, A.City, A.State, A.Zip, " &
                             "LTRIM(RTRIM(ISNULL(A.AreaCode, '') + ' ' + ISNULL(A.Telephone, ''))) AS Telephone, A.Email, A.Company, A.ContactLName, A.ContactFName FROM TravelAgent A " &
                             "LEFT JOIN TravelAgentSourceCode S ON S.TASourceCodeID = A.TASourceCodeID LEFT JOIN TravelAgentType Y ON Y.TravelAgentTypeID = A.TravelAgentTypeID) TravelAgent" & AsWhere(sFilter)
        If Not (sFilter & "").ToUpper().Contains("ORDER BY") Then sSQL &= " ORDER BY [Agency Name]"
        Return QueryDT(sSQL, "TravelAgent")
    End Function

    ''' <summary>The commission lines to pay (sFilter, e.g. "WHERE CheckNumber IS NULL").</summary>
    Public Shared Function GetTACommission(ByVal sFilter As String) As DataTable
        Return QueryDT(COMMISSION_SQL & AsWhere(sFilter), "TACommission")
    End Function

    ''' <summary>Removes the commission lines of no commission among those of the filter.</summary>
    Public Shared Sub RemoveZeroCommDetail(ByVal sFilter As String)
        FrontOfficeDb.Exec("DELETE FROM TACurrentDetail WHERE ISNULL(Commission, 0) = 0 AND CheckNumber IS NULL AND TACurrentDetailID IN (SELECT TACurrentDetailID FROM (" & COMMISSION_SQL & AsWhere(sFilter) & ") X)")
    End Sub

    ''' <summary>
    ''' The agents' commissions to pay: agent, IATA, federal ID, agency, contact, phone, fax,
    ''' commission, type, source; a TravelAgent table, so that the federal ID typed in the
    ''' worksheet is written back to the agent.
    ''' </summary>
    Public Shared Function GetTAWorksheet(ByVal sFilter As String) As DataTable
        Return QueryDT("SELECT * FROM (SELECT T.TravelAgentID, T.IATA, T.FedID, T.AgencyName, LTRIM(RTRIM(ISNULL(T.ContactFName, '') + ' ' + ISNULL(T.ContactLName, ''))) AS ContactName, " &
                       "T.Telephone, T.Fax, SUM(D.Commission) AS CommAmt, T.TravelAgentTypeID, T.TASourceCodeID FROM TravelAgent T JOIN TACurrentDetail D ON D.TravelAgentID = T.TravelAgentID " &
                       "WHERE D.CheckNumber IS NULL AND ISNULL(D.Void, 0) = 0 GROUP BY T.TravelAgentID, T.IATA, T.FedID, T.AgencyName, T.ContactFName, T.ContactLName, T.Telephone, T.Fax, " &
                       "T.TravelAgentTypeID, T.TASourceCodeID) Worksheet" & AsWhere(sFilter), "TravelAgent")
    End Function

    ''' <summary>
    ''' The checks paid to agents between two dates (one agent, or 0 all), not yet reconciled
    ''' (iReconciled 0) or reconciled (1), in the reconcile grid's column order: the check's first
    ''' commission line (TACurrentDetail, which carries the check's reconcile status, date and
    ''' clerk, so that the grid writes them back to it), agent, reconciled, check date, check
    ''' number, IATA, agency, city, reconcile date, clerk's ID and name, the check's amount (all its
    ''' lines); sSort: "CHECK DATE", "CHECK#", "AGENCY NAME" or "POSTED DATE".
    ''' </summary>
    Public Shared Function GetTAReconcileChecks(ByVal dStart As Date, ByVal dEnd As Date, ByVal iTAID As Integer, ByVal iReconciled As Integer, ByVal sSort As String) As DataTable
        Dim sOrder As String
        Select Case Trim(sSort & "").ToUpper()
            Case "CHECK#" : sOrder = "CheckNumber"
            Case "AGENCY NAME" : sOrder = "AgencyName"
            Case "POSTED DATE" : sOrder = "ModifiedDate"
            Case Else : sOrder = "CheckDate"
        End Select
        Return QueryDT("SELECT * FROM (SELECT D.TACurrentDetailID, D.TravelAgentID, D.Reconciled, D.CheckDate, D.CheckNumber, T.IATA, T.AgencyName, T.City, D.ModifiedDate, D.ModifiedByID, " &
                       "ISNULL(E.LastName + ', ' + E.FirstName, '') AS ModifiedBy, (SELECT SUM(X.Commission) FROM TACurrentDetail X WHERE X.TravelAgentID = D.TravelAgentID AND X.CheckNumber = D.CheckNumber AND ISNULL(X.Void, 0) = 0) AS Amount " &
                       "FROM TACurrentDetail D JOIN TravelAgent T ON T.TravelAgentID = D.TravelAgentID LEFT JOIN SecEmployee E ON E.EmployeeID = D.ModifiedByID " &
                       "WHERE D.CheckNumber IS NOT NULL AND CONVERT(date, D.CheckDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) AND (@TA = 0 OR D.TravelAgentID = @TA) " &
                       "AND D.TACurrentDetailID = (SELECT MIN(Y.TACurrentDetailID) FROM TACurrentDetail Y WHERE Y.TravelAgentID = D.TravelAgentID AND Y.CheckNumber = D.CheckNumber)) X " &
                       "WHERE ISNULL(Reconciled, 0) = @R ORDER BY " & sOrder,
                       "TACurrentDetail", P("@S", dStart), P("@E", dEnd), P("@TA", iTAID), P("@R", iReconciled))
    End Function

    ''' <summary>
    ''' The commissions not paid at dEnd by agent, aged from the departure (up to 30 days, 31 to 60,
    ''' 61 to 90, over 90), in the aging report's column order: agent, IATA, agency, CURRENT,
    ''' [30 DAYS], [60 DAYS], [90+ DAYS], BALANCE.
    ''' </summary>
    Public Shared Function GetTAAgiRep(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT T.TravelAgentID AS TAID, T.IATA, T.AgencyName AS AGENCYNAME, " &
                       "SUM(CASE WHEN DATEDIFF(day, D.DepartureDate, @E) <= 30 THEN D.Commission ELSE 0 END) AS [CURRENT], " &
                       "SUM(CASE WHEN DATEDIFF(day, D.DepartureDate, @E) > 30 AND DATEDIFF(day, D.DepartureDate, @E) <= 60 THEN D.Commission ELSE 0 END) AS [30 DAYS], " &
                       "SUM(CASE WHEN DATEDIFF(day, D.DepartureDate, @E) > 60 AND DATEDIFF(day, D.DepartureDate, @E) <= 90 THEN D.Commission ELSE 0 END) AS [60 DAYS], " &
                       "SUM(CASE WHEN DATEDIFF(day, D.DepartureDate, @E) > 90 THEN D.Commission ELSE 0 END) AS [90+ DAYS], SUM(D.Commission) AS BALANCE " &
                       "FROM TACurrentDetail D JOIN TravelAgent T ON T.TravelAgentID = D.TravelAgentID WHERE D.CheckNumber IS NULL AND ISNULL(D.Void, 0) = 0 AND CONVERT(date, D.DepartureDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) " &
                       "GROUP BY T.TravelAgentID, T.IATA, T.AgencyName ORDER BY T.IATA", "Aging", P("@S", dStart), P("@E", dEnd))
    End Function

    ''' <summary>The stays of an agent: confirmation, arrival, departure, room, guest, revenue, commission, modified by and when, the folio.</summary>
    Public Shared Function GetTAAccountDetail(ByVal iTAID As Integer) As DataTable
        Return QueryDT("SELECT D.ConfNumber, D.ArrivalDate, D.DepartureDate, D.RoomNumber, D.GuestName, D.RoomRevenue, D.Commission, ISNULL(E.EmpLogIn, '') AS ModBy, D.ModifiedDate, " &
                       "ISNULL((SELECT MIN(S.ResSubFolioID) FROM ReservationSubFolio S WHERE S.ResID = D.ResID), 0) AS FolioID FROM TACurrentDetail D LEFT JOIN SecEmployee E ON E.EmployeeID = D.ModifiedByID " &
                       "WHERE D.TravelAgentID = @TA ORDER BY D.ArrivalDate DESC",
                       "TAAccountDetail", P("@TA", iTAID))
    End Function

    ''' <summary>The agent's commission percentage, as the agent screen keeps it (TravelAgent.Commission; 0 when none).</summary>
    Public Shared Function GetTACommissionPercent(ByVal iTAID As Integer) As Decimal
        Return ScalarDec("SELECT ISNULL(Commission, 0) FROM TravelAgent WHERE TravelAgentID = @ID", P("@ID", iTAID))
    End Function

    Public Shared Function GetTAIDFromIATA(ByVal sIATA As String) As Integer
        Return ScalarInt("SELECT TravelAgentID FROM TravelAgent WHERE IATA = @I", P("@I", sIATA & ""))
    End Function

    Public Shared Function GetTAIDFromAgency(ByVal sAgencyName As String) As Integer
        Return ScalarInt("SELECT TravelAgentID FROM TravelAgent WHERE AgencyName = @A", P("@A", sAgencyName & ""))
    End Function

    ''' <summary>The number of agents with the IATA number (0: none).</summary>
    Public Shared Function VerifyDuplicateIATA(ByVal sIATA As String) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM TravelAgent WHERE IATA = @I", P("@I", sIATA & ""))
    End Function

    ''' <summary>Writes a new agent (the rows of a TravelAgent table).</summary>
    Public Shared Function InserTravelAgent(ByVal dt As DataTable) As Integer
        Return SaveTable(dt, "TravelAgent", "TravelAgentID")
    End Function

    ''' <summary>Removes an agent's stays not paid (its commission history) when the agent is removed.</summary>
    Public Shared Sub RemoveTravelAgentHistory(ByVal iTAID As Integer)
        FrontOfficeDb.Exec("DELETE FROM TACurrentDetail WHERE TravelAgentID = @ID AND CheckNumber IS NULL", P("@ID", iTAID))
    End Sub

    ''' <summary>The number of commission lines of the agent still to pay (an agent with some cannot be deleted).</summary>
    Public Shared Function VerifyAllowDelete(ByVal iTAID As Integer) As Integer
        Return ScalarInt("SELECT COUNT(*) FROM TACurrentDetail WHERE TravelAgentID = @ID AND CheckNumber IS NULL AND ISNULL(Void, 0) = 0", P("@ID", iTAID))
    End Function

    ''' <summary>
    ''' The agent's nights, room revenue and average rate (ADR) of the period's month and of the
    ''' year to date, this year (Cur) and the year before (Last), from the stays it booked.
    ''' </summary>
    Public Shared Function GetRevenueDetails(ByVal iTAID As Integer, ByVal iAcctPeriodID As Integer) As DataTable
        Dim sNights As String = "CASE WHEN DATEDIFF(day, D.ArrivalDate, D.DepartureDate) > 0 THEN DATEDIFF(day, D.ArrivalDate, D.DepartureDate) ELSE 0 END"
        Dim sSum As String = ""
        For Each sYear As String In {"Cur", "Last"}
            Dim sShift As String = If(sYear = "Cur", "0", "-1")
            Dim sMonth As String = "CONVERT(date, D.ArrivalDate) BETWEEN DATEADD(year, " & sShift & ", CONVERT(date, C.StartDate)) AND DATEADD(year, " & sShift & ", CONVERT(date, C.EndDate))"
            Dim sYTD As String = "CONVERT(date, D.ArrivalDate) BETWEEN DATEFROMPARTS(YEAR(C.StartDate) + " & sShift & ", 1, 1) AND DATEADD(year, " & sShift & ", CONVERT(date, C.EndDate))"
            sSum &= ", ISNULL(SUM(CASE WHEN " & sMonth & " THEN " & sNights & " ELSE 0 END), 0) AS " & sYear & "MTDNights, ISNULL(SUM(CASE WHEN " & sMonth & " THEN D.RoomRevenue ELSE 0 END), 0) AS " & sYear & "MTDRev" &
                    ", ISNULL(SUM(CASE WHEN " & sYTD & " THEN " & sNights & " ELSE 0 END), 0) AS " & sYear & "YTDNights, ISNULL(SUM(CASE WHEN " & sYTD & " THEN D.RoomRevenue ELSE 0 END), 0) AS " & sYear & "YTDRev"
        Next
        Dim dt As DataTable = QueryDT("SELECT " & sSum.Substring(2) & " FROM AccountingPeriod C LEFT JOIN TACurrentDetail D ON D.TravelAgentID = @TA AND ISNULL(D.Void, 0) = 0 WHERE C.AcctPeriodID = @P",
                                      "Revenue", P("@TA", iTAID), P("@P", iAcctPeriodID))
        For Each sCol As String In {"CurMTD", "CurYTD", "LastMTD", "LastYTD"}
            dt.Columns.Add(sCol & "_ADR", GetType(Decimal))
            For Each dr As DataRow In dt.Rows
                Dim decNights As Decimal = Dec(dr(sCol & "Nights"))
                dr(sCol & "_ADR") = If(decNights = 0, 0D, Math.Round(Dec(dr(sCol & "Rev")) / decNights, 2))
            Next
        Next
        Return dt
    End Function

    ''' <summary>The commission percentage a new agent gets, as the set-up screen keeps it (TravelAgentCommTable).</summary>
    Public Shared Function GetDefaultCommissionRegular() As Decimal
        Return Dec(Scalar("SELECT TOP 1 RegTAComm FROM TravelAgentCommTable"))
    End Function

    ''' <summary>The commission percentage of an in-house agent, as the set-up screen keeps it (TravelAgentCommTable).</summary>
    Public Shared Function GetDefaultCommissionInHouse() As Decimal
        Return Dec(Scalar("SELECT TOP 1 InHouseComm FROM TravelAgentCommTable"))
    End Function

    ''' <summary>True when no agent uses the agent source code (it can be deleted).</summary>
    Public Shared Function VerifyDeleteSource(ByVal iSourceID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM TravelAgent WHERE TASourceCodeID = @ID", P("@ID", iSourceID)) = 0
    End Function

    ''' <summary>The agent's address and contact for its check and statement (the agent, its country, and Agency, Contact, Phone and Address as the check prints them).</summary>
    Public Shared Function GetTravelAgentContactInfo(ByVal iTAID As Integer) As DataTable
        Return QueryDT("SELECT T.*, ISNULL(C.CountryName, '') AS Country, ISNULL(C.CountryName, '') AS CountryName, T.AgencyName AS Agency, " &
                       "LTRIM(RTRIM(ISNULL(T.ContactFName, '') + ' ' + ISNULL(T.ContactLName, ''))) AS Contact, LTRIM(RTRIM(ISNULL(T.AreaCode, '') + ' ' + ISNULL(T.Telephone, ''))) AS Phone, " &
                       "LTRIM(RTRIM(ISNULL(T.Addr1, '') + ' ' + ISNULL(T.Addr2, ''))) AS Address FROM TravelAgent T LEFT JOIN Country C ON C.CountryID = T.CountryID WHERE T.TravelAgentID = @ID",
                       "TravelAgent", P("@ID", iTAID))
    End Function

    ''' <summary>Voids the checks iStart to iEnd: their commission lines are open to pay again.</summary>
    Public Shared Sub TAVoidChecks(ByVal iStartCheck As Integer, ByVal iEndCheck As Integer)
        FrontOfficeDb.Exec("UPDATE TACurrentDetail SET CheckNumber = NULL, CheckDate = NULL WHERE CAST(CheckNumber AS int) BETWEEN @S AND @E", P("@S", iStartCheck), P("@E", iEndCheck))
    End Sub

    ''' <summary>Records a check run or void (eAction, the checks iStart to iEnd) in the log.</summary>
    Public Shared Sub TALogAction(ByVal eAction As Integer, ByVal iStartCheck As Integer, ByVal iEndCheck As Integer, ByVal iEmployeeID As Integer, ByVal dDate As Date)
        FrontOfficeDb.Exec("INSERT INTO TALog (ActionID, StartCheck, EndCheck, EmployeeID, TransDate) VALUES (@A, @S, @E, @Emp, @D)",
             P("@A", eAction), P("@S", iStartCheck), P("@E", iEndCheck), P("@Emp", iEmployeeID), P("@D", dDate))
    End Sub

    ''' <summary>The name of a check run's action (eTAAction, eOwnAction) as the log screens show it.</summary>
    Friend Const LOG_ACTION_SQL As String = "CASE L.ActionID WHEN 1 THEN 'PRINT CHECKS' WHEN 2 THEN 'POST CHARGES' WHEN 3 THEN 'PRINT STATEMENT' " &
        "WHEN 4 THEN 'PRINT INVOICE' WHEN 5 THEN 'MEMBER BILLING' WHEN 6 THEN 'VOID CHECK' ELSE '' END"

    ''' <summary>
    ''' The log of check runs in the log screen's column order: log ID, date, clerk, action, first
    ''' and last check (sOrder, e.g. " ORDER BY TransDate DESC").
    ''' </summary>
    Public Shared Function TravelAgentTransLogDisplay(ByVal sOrder As String) As DataTable
        Return QueryDT("SELECT * FROM (SELECT L.TALogID, L.TransDate, ISNULL(E.EmpLogIn, '') AS EmpLogIn, " & LOG_ACTION_SQL & " AS TransType, L.StartCheck, L.EndCheck, L.ActionID " &
                       "FROM TALog L LEFT JOIN SecEmployee E ON E.EmployeeID = L.EmployeeID) TALog " & sOrder, "TALog")
    End Function

    ''' <summary>The current accounting period (AccountingPeriod row holding the business date).</summary>
    Public Shared Function GetCurrentAcctPD() As DataTable
        Return QueryDT("SELECT * FROM AccountingPeriod WHERE CONVERT(date, @D) BETWEEN CONVERT(date, StartDate) AND CONVERT(date, EndDate)", "AccountingPeriod", P("@D", Utility.AccountingTimeStamp().Date))
    End Function

End Class
