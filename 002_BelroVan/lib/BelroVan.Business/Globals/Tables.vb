' Gives each database table the business layer uses a reader that returns its rows as a DataTable,
' and writes edited tables back through SQLServer. Nearly every reader hands its table name and
' the caller's clause to SelectFrom, which builds SELECT * FROM [table] followed by that clause;
' SecEmployee with iOption 1 and TravelAgentSourceCode build their own column lists instead. The
' name each result carries is the table Update writes to, and for a few readers that name differs
' from the function's own. Except in CCBatchB, the caller's clause is raw SQL that must start with
' its own keyword, such as WHERE or ORDER BY, or be empty.
Partial Public Module Globals

    ''' <summary>
    ''' Whole tables of the database, read with the caller's WHERE clause (given SQL), and their
    ''' changes written back. Each function reads SELECT * FROM the table of its name; the
    ''' DataTable it returns is named after that table, so Update finds it again.
    ''' </summary>
    Public Class Tables

        ''' <summary>
        ''' The table name is put in brackets but sWhere is appended as raw text after one space.
        ''' For example, SelectFrom("Season", "WHERE col = 3") runs SELECT * FROM [Season] WHERE col
        ''' = 3, and an empty sWhere reads the whole table. The second argument names the DataTable.
        ''' </summary>
        Private Shared Function SelectFrom(ByVal sTable As String, ByVal sWhere As String) As DataTable
            Return SQLServer.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] " & sWhere, sTable)
        End Function

        ''' <summary>Writes the table's added, changed and deleted rows to the table of its TableName.</summary>
        Public Shared Function Update(ByVal dt As DataTable) As Integer
            ' A table never loaded returns 0 here without reaching SQLServer. Otherwise an empty
            ' select text is passed, so the table written is the one the DataTable is named after.
            If dt Is Nothing Then Return 0
            Return SQLServer.UpdateByDataTable(dt, "")
        End Function

        ''' <summary>Writes the changes of the data set's table sTableName to that table.</summary>
        Public Shared Function Update(ByVal ds As DataSet, ByVal sTableName As String) As Integer
            ' Neither ds nor sTableName is checked here; both go on to SQLServer.UpdateDataset as
            ' they are.
            Return SQLServer.UpdateDataset(ds, sTableName)
        End Function

        ''' <summary>
        ''' LicenseKey.sbParseLicKey does not use this reader: it queries PropertyInfo itself for
        ''' PropertyName alone.
        ''' </summary>
        Public Shared Function PropertyInfo(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("PropertyInfo", sWhere)
        End Function

        ''' <summary>
        ''' Like the other one-table readers, sWhere may also carry an ORDER BY after its WHERE,
        ''' because SelectFrom appends it unchanged.
        ''' </summary>
        Public Shared Function DeviceInterfacePostingCodes(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterfacePostingCodes", sWhere)
        End Function

        ''' <summary>
        ''' LicenseKey.sbParseLicKey reads ProductKey and SerialNum with its own query rather than
        ''' through this function, so a change here does not reach the licence.
        ''' </summary>
        Public Shared Function SystemParam(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SystemParam", sWhere)
        End Function

        Public Shared Function DeviceInterfaces(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterfaces", sWhere)
        End Function

        ''' <summary>
        ''' Gives the same result as the two-argument SecEmployee with any iOption other than 1.
        ''' </summary>
        Public Shared Function SecEmployee(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SecEmployee", sWhere)
        End Function

        ''' <summary>
        ''' The employees, as the security screen (iOption 1) and the interface logs (0) ask for
        ''' them. The security screen's grid reads its first twenty columns by position: the ID, log-in,
        ''' the password shown masked and the password itself, first and last name, department,
        ''' language, active, may exit, supervisor, may override rates, the two alerts, the four
        ''' earlier passwords, the date of the last change and the lock-out; the other columns follow.
        ''' </summary>
        Public Shared Function SecEmployee(ByVal sWhere As String, ByVal iOption As Integer) As DataTable
            ' Any option other than 1, such as 0, 2 or -1, takes this plain SELECT * path, in the
            ' table's own column order.
            If iOption <> 1 Then Return SelectFrom("SecEmployee", sWhere)
            ' The list's order is the grid's column order. Each of these twenty names must be a
            ' column of SecEmployee, because they are selected whether or not the schema read
            ' below finds them.
            Dim sColumns As New List(Of String)({"EmployeeID", "EmpLogIn", "PasswordMask", "Password", "FirstName", "LastName", "DeptID", "LanguagePrefID",
                "StatusActive", "CanExit", "Supervisor", "AllowRateOverRide", "BackupFail", "CCnotSettle", "Password1", "Password2", "Password3",
                "Password4", "PasswordDate", "LockedOutDate"})
            ' WHERE 1 = 0 returns no rows but the full column set, so every column not yet named
            ' is appended in the table's own order. Contains skips the twenty already listed, so
            ' no column is selected twice.
            For Each dc As DataColumn In SelectFrom("SecEmployee", "WHERE 1 = 0").Columns
                If Not sColumns.Contains(dc.ColumnName) Then sColumns.Add(dc.ColumnName)
            Next
            ' Joining gives [EmployeeID], [EmpLogIn], ... [LockedOutDate], then the rest. The
            ' result keeps the name SecEmployee, so Update writes it back to that table like a
            ' SELECT * read.
            Return SQLServer.ExecSQLReturnDT("SELECT [" & String.Join("], [", sColumns) & "] FROM [SecEmployee] " & sWhere, "SecEmployee")
        End Function

        ''' <summary>
        ''' The clause rules of SelectFrom apply here; an empty sWhere returns every row of
        ''' DeviceInterface_CR.
        ''' </summary>
        Public Shared Function DeviceInterface_CR(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_CR", sWhere)
        End Function

        Public Shared Function FormText(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("FormText", sWhere)
        End Function

        ''' <summary>
        ''' The one-argument form reads the postings with the caller's clause only.
        ''' </summary>
        Public Shared Function CashieringTransLog(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("CashieringTransLog", sWhere)
        End Function

        ''' <summary>
        ''' The postings of sWhere, as the interface logs ask for them (bAllCodes True when all the
        ''' post codes of the interface are shown); sWhere2 is the date filter of the interface's
        ''' own log, which those callers read themselves.
        ''' </summary>
        Public Shared Function CashieringTransLog(ByVal sWhere As String, ByVal bAllCodes As Boolean, ByVal sWhere2 As String) As DataTable
            Return SelectFrom("CashieringTransLog", sWhere)
        End Function

        Public Shared Function TravelAgent(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("TravelAgent", sWhere)
        End Function

        Public Shared Function RoomLUT(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("RoomLUT", sWhere)
        End Function

        Public Shared Function GuestHistory(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("GuestHistory", sWhere)
        End Function

        Public Shared Function AccountingCode(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("AccountingCode", sWhere)
        End Function

        Public Shared Function Season(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("Season", sWhere)
        End Function

        Public Shared Function RoomTypeConfig(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("RoomTypeConfig", sWhere)
        End Function

        Public Shared Function SalesSourceTotal(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SalesSourceTotal", sWhere)
        End Function

        Public Shared Function SalesReferralCode(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SalesReferralCode", sWhere)
        End Function

        Public Shared Function SalesReasonForStay(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SalesReasonForStay", sWhere)
        End Function

        Public Shared Function SalesMarketSegment(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SalesMarketSegment", sWhere)
        End Function

        ''' <summary>The COM ports and the interface each serves (Description): DevicePortAssignment, as the interfaces list reads it.</summary>
        Public Shared Function PortAssignment(Optional ByVal sWhere As String = "") As DataTable
            ' The DataTable is named DevicePortAssignment, not PortAssignment, so Update writes a
            ' table read here to DevicePortAssignment.
            Return SelectFrom("DevicePortAssignment", sWhere)
        End Function

        Public Shared Function Owner(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("Owner", sWhere)
        End Function

        Public Shared Function AccountingPeriod(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("AccountingPeriod", sWhere)
        End Function

        Public Shared Function TravelAgentStatistic(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("TravelAgentStatistic", sWhere)
        End Function

        Public Shared Function SecEmpAuditRepPref(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SecEmpAuditRepPref", sWhere)
        End Function

        Public Shared Function SalesSourceCode(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SalesSourceCode", sWhere)
        End Function

        Public Shared Function ManFee(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("ManFee", sWhere)
        End Function

        Public Shared Function MaintWorkOrder(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("MaintWorkOrder", sWhere)
        End Function

        Public Shared Function EventCalendarInf(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("EventCalendarInf", sWhere)
        End Function

        Public Shared Function DeviceInterface_R_RC(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_R_RC", sWhere)
        End Function

        Public Shared Function DeviceInterface_R(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_R", sWhere)
        End Function

        Public Shared Function Verify_CR_Lookup(Optional ByVal sWhere As String = "") As DataTable
            ' The result is named vw_VM_Verify_CR_Lookup after the object it is read from, not
            ' after this function, and that is the name Update would pass on.
            Return SelectFrom("vw_VM_Verify_CR_Lookup", sWhere)
        End Function

        ''' <summary>The travel agents' commission lines (TACurrentDetail).</summary>
        Public Shared Function TravelAgentCurrentDetail(Optional ByVal sWhere As String = "") As DataTable
            ' Named TACurrentDetail, so Update sends its changes there rather than to a table
            ' named after this function.
            Return SelectFrom("TACurrentDetail", sWhere)
        End Function

        Public Shared Function TravelAgentCommTable(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("TravelAgentCommTable", sWhere)
        End Function

        Public Shared Function SecEmployeePermission(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SecEmployeePermission", sWhere)
        End Function

        Public Shared Function SalesSourceCategoryCode(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("SalesSourceCategoryCode", sWhere)
        End Function

        Public Shared Function RoomQualifierType(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("RoomQualifierType", sWhere)
        End Function

        Public Shared Function OwnerHistoryDetail(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("OwnerHistoryDetail", sWhere)
        End Function

        Public Shared Function HouseAccount(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("HouseAccount", sWhere)
        End Function

        Public Shared Function GroupForEventsList(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("GroupForEventsList", sWhere)
        End Function

        Public Shared Function EmailDirectory(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("EmailDirectory", sWhere)
        End Function

        Public Shared Function CityLedger(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("CityLedger", sWhere)
        End Function

        ''' <summary>The agent source codes in the set-up grid's column order: ID, code, description.</summary>
        Public Shared Function TravelAgentSourceCode(Optional ByVal sWhere As String = "") As DataTable
            ' A table read here holds only these three columns, so a row added to it has no other
            ' column of TravelAgentSourceCode to fill. The table name is not bracketed, and sWhere
            ' is appended as in SelectFrom.
            Return SQLServer.ExecSQLReturnDT("SELECT TASourceCodeID, SourceCode, Description FROM TravelAgentSourceCode " & sWhere, "TravelAgentSourceCode")
        End Function

        Public Shared Function TravelAgentIncentive(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("TravelAgentIncentive", sWhere)
        End Function

        ''' <summary>
        ''' An empty sWhere reads every reservation row, so callers that want a few rows must pass
        ''' their own WHERE.
        ''' </summary>
        Public Shared Function Reservation(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("Reservation", sWhere)
        End Function

        Public Shared Function MailingList(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("MailingList", sWhere)
        End Function

        Public Shared Function GuestType(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("GuestType", sWhere)
        End Function

        Public Shared Function DiscountBlockOut(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DiscountBlockOut", sWhere)
        End Function

        Public Shared Function DeviceInterface_VM(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_VM", sWhere)
        End Function

        Public Shared Function DeviceInterface_PBX(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_PBX", sWhere)
        End Function

        ''' <summary>
        ''' This reader and the next read two different tables; each result keeps its own name for
        ''' Update.
        ''' </summary>
        Public Shared Function DeviceInterface_CR_LUTt(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_CR_LUTt", sWhere)
        End Function

        Public Shared Function DeviceInterface_CR_LUTa(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("DeviceInterface_CR_LUTa", sWhere)
        End Function

        Public Shared Function Department(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("Department", sWhere)
        End Function

        Public Shared Function Currency(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("Currency", sWhere)
        End Function

        Public Shared Function Country(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("Country", sWhere)
        End Function

        ''' <summary>The owners' category codes (OwnerCategoryCode).</summary>
        Public Shared Function CategoryCode(Optional ByVal sWhere As String = "") As DataTable
            ' Named OwnerCategoryCode, so Update writes a table read here to that table.
            Return SelectFrom("OwnerCategoryCode", sWhere)
        End Function

        Public Shared Function CLMemberCode(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("CLMemberCode", sWhere)
        End Function

        ''' <summary>The card batches (CCBatch) that match sWhere, given without its WHERE keyword.</summary>
        Public Shared Function CCBatchB(Optional ByVal sWhere As String = "") As DataTable
            ' Unlike CCBatch, the caller gives only the condition and WHERE is added here. For
            ' example, CCBatchB("col = 5") runs SELECT * FROM [CCBatch] WHERE col = 5, while an
            ' empty string reads every batch.
            Return SelectFrom("CCBatch", If(sWhere = "", "", "WHERE " & sWhere))
        End Function

        Public Shared Function CCBatch(Optional ByVal sWhere As String = "") As DataTable
            ' Here sWhere must already hold its keyword, as in CCBatch("WHERE col = 5"); a bare
            ' condition would follow the table name without WHERE.
            Return SelectFrom("CCBatch", sWhere)
        End Function

        Public Shared Function CCAuth_Lookup(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("CCAuth_Lookup", sWhere)
        End Function

        Public Shared Function CCAuth_Batch(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("CCAuth_Batch", sWhere)
        End Function

        ''' <summary>
        ''' The report formats and the reports themselves come from two separate tables, each read
        ''' whole when sWhere is empty.
        ''' </summary>
        Public Shared Function AuditReportFormat(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("AuditReportFormat", sWhere)
        End Function

        Public Shared Function AuditReport(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("AuditReport", sWhere)
        End Function

        Public Shared Function AirportSchedule(Optional ByVal sWhere As String = "") As DataTable
            Return SelectFrom("AirportSchedule", sWhere)
        End Function

        Public Shared Function TravelAgentType(Optional ByVal sWhere As String = "") As DataTable
            ' As with every SelectFrom reader, the result is named TravelAgentType, so Update can
            ' write its changes back.
            Return SelectFrom("TravelAgentType", sWhere)
        End Function

    End Class

End Module
