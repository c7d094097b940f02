Imports BelroVan.Business.Globals

''' <summary>
''' The tax kind of an account code (AccountingCode.TaxableTypeID, kept by the accounting setup as
''' 0 NO, 1 REVENUE, 2 SALES): a revenue-taxed code posts the revenue taxes, a sales-taxed one the
''' sales tax of its SalesTaxID.
''' </summary>
Public Enum VM_RevTypes
    Inclusive = 1
    Exclusive = 2
End Enum

Partial Public Module Utility

    ''' <summary>The last day of an accounting period.</summary>
    Public Function PeriodEndDate(ByVal iPeriodID As Integer) As Date
        Dim dt As DataTable = QueryDT("SELECT EndDate FROM AccountingPeriod WHERE AcctPeriodID = @ID", "AccountingPeriod", P("@ID", iPeriodID))
        If dt.Rows.Count = 0 Then Throw New ArgumentException("No accounting period " & iPeriodID.ToString)
        Return CDate(dt.Rows(0)(0)).Date
    End Function

    ''' <summary>The number of accounting periods a year set in the system parameters.</summary>
    Public Function SysParamPeriodCount() As Integer
        Return ScalarInt("SELECT TOP 1 NumberAcctPeriods FROM SystemParam")
    End Function

End Module

Partial Public Module Reports

    ''' <summary>
    ''' Records the owner checks just printed: sUpdateChk holds one column per paid detail (from 1):
    ''' row 1 the kind (WO, PWO, F), row 2 the detail (CatID), 3 the check number, 4 the clerk and
    ''' 5 the date. Each detail gets its check number in CheckLog, where GetCheckNumberOwner reads it.
    ''' </summary>
    Public Sub AssignCheckNumToOwner(ByVal sUpdateChk(,) As String)
        For c As Integer = 1 To sUpdateChk.GetUpperBound(1)
            If String.IsNullOrEmpty(sUpdateChk(2, c)) Then Continue For
            Dim iDetailID As Integer = CInt(sUpdateChk(2, c))
            FrontOfficeDb.Exec("DELETE FROM CheckLog WHERE PayeeType = 'OWNER' AND DetailID = @Detail", P("@Detail", iDetailID))
            FrontOfficeDb.Exec("INSERT INTO CheckLog (PayeeType, DetailID, CheckNumber, ClerkID, UpdateTime) VALUES ('OWNER', @Detail, @Num, @Clerk, @Time)",
                               P("@Detail", iDetailID), P("@Num", CInt(sUpdateChk(3, c))), P("@Clerk", CInt(sUpdateChk(4, c))), P("@Time", CDate(sUpdateChk(5, c))))
        Next
    End Sub

End Module

Partial Public NotInheritable Class Catering

    ''' <summary>
    ''' Posts the banquet charges of the catering system's events for the audit date. The charges
    ''' live on the catering server (DeviceInterface_BC.url), which this installation cannot reach:
    ''' the call fails with that reason, which the night audit reports as a warning.
    ''' </summary>
    Public Shared Function PostBanquetCharges(ByVal dAuditDate As Date) As String
        Throw New InvalidOperationException(CateringServerMessage())
    End Function

    ''' <summary>Posts the banquet charges of one group's catering events between its arrival and departure (see above).</summary>
    Public Shared Function PostBanquetCharges(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date) As String
        Throw New InvalidOperationException(CateringServerMessage())
    End Function

    Private Shared Function CateringServerMessage() As String
        Dim sUrl As String = Convert.ToString(Scalar("SELECT TOP 1 url FROM DeviceInterface_BC WHERE is_used = 1"))
        Return "The catering server " & sUrl & " is not connected."
    End Function

End Class
