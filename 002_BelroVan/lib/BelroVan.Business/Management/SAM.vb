Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' Sales and marketing: the sales codes (market segments, reasons for stay, referral codes,
''' source categories), source revenue and the forecast report setup. Reached as Business.SAM.X.
''' </summary>
Public NotInheritable Class SAM

    Private Sub New()
    End Sub

    Private Shared Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return Management.Param(sName, oValue)
    End Function

    Public Shared Function UpdateDataSet(ByVal ds As DataSet, ByVal sTableName As String) As Integer
        If ds Is Nothing Then Return 0
        Return SQLServer.UpdateDataset(ds, sTableName)
    End Function

    Public Shared Function GetReportForecast() As DataSet
        Return Management.ReadDS("SELECT * FROM [SAMReportForecast] ORDER BY SAMReportForecastID", "SAMReportForecast")
    End Function

    ''' <summary>The accounting period that holds the accounting date (no row when none does).</summary>
    Public Shared Function GetCurAcctPeriod() As DataTable
        Return Management.ReadDT("SELECT * FROM [AccountingPeriod] WHERE CONVERT(date, StartDate) <= @Day AND CONVERT(date, EndDate) >= @Day", "AccountingPeriod",
                                 P("@Day", Management.SqlDay(Utility.AccountingTimeStamp())))
    End Function

    ''' <summary>
    ''' The revenue of a source code in the year up to and including the accounting period: room
    ''' revenue (bRoomRevenue) or rack revenue, summed over the periods of the year that began
    ''' twelve months before the period's end.
    ''' </summary>
    Public Shared Function CalcRevenue_YTD(ByVal iSourceCodeID As Integer, ByVal iAcctPeriodID As Integer, ByVal bRoomRevenue As Boolean) As Decimal
        Dim sColumn As String = If(bRoomRevenue, "CurrentYearRoomRev", "CurrentYearRackRev")
        Dim dt As DataTable = Management.ReadDT("SELECT ISNULL(SUM(t." & sColumn & "), 0) FROM [SalesSourceTotal] t JOIN [AccountingPeriod] ap ON ap.AcctPeriodID = t.AcctPeriodID " &
                                                "JOIN [AccountingPeriod] cur ON cur.AcctPeriodID = @Period WHERE t.SourceCodeID = @Source " &
                                                "AND CONVERT(date, ap.EndDate) <= CONVERT(date, cur.EndDate) AND CONVERT(date, ap.EndDate) > DATEADD(month, -12, CONVERT(date, cur.EndDate))", "SalesSourceTotal",
                                                P("@Period", iAcctPeriodID), P("@Source", iSourceCodeID))
        Return CDec(dt.Rows(0)(0))
    End Function

    ''' <summary>The tax status of a source exempt from every room tax: one bit for each active tax code.</summary>
    Public Shared Function GetRevTaxExemptValue() As Integer
        Dim iTaxes As Integer = Management.Count("SELECT COUNT(*) FROM [AccountingCode] WHERE AcctRevTypeID = 1 AND Active = 1")
        Return CInt((1L << iTaxes) - 1)
    End Function

    ''' <summary>The number of source codes in a source category.</summary>
    Public Shared Function SalesSourceCategoryUsage(ByVal sSourceCategoryID As String) As Integer
        Return Management.Count("SELECT COUNT(*) FROM [SalesSourceCode] WHERE CategoryCodeID = @ID", P("@ID", CInt(sSourceCategoryID)))
    End Function

    ''' <summary>
    ''' Removes the statistics of a sales code before the code is deleted. A code whose statistics
    ''' hold room nights is in use: nothing is removed and False is returned.
    ''' </summary>
    Private Shared Function DeleteCodeStats(ByVal sTable As String, ByVal sIDColumn As String, ByVal sID As String) As Boolean
        Dim iID As Integer = CInt(sID)
        If Management.Count("SELECT COUNT(*) FROM [" & sTable & "] WHERE " & sIDColumn & " = @ID AND (RoomNights <> 0 OR RoomRevenue <> 0)", P("@ID", iID)) > 0 Then Return False
        Management.Exec("DELETE FROM [" & sTable & "] WHERE " & sIDColumn & " = @ID", P("@ID", iID))
        Return True
    End Function

    Public Shared Function DeleteMarketSegmentCodeStats(ByVal sMarketSegmentID As String) As Boolean
        Return DeleteCodeStats("SalesMarketSegmentStats", "MarketSegmentID", sMarketSegmentID)
    End Function

    Public Shared Function DeleteReasonForStayCodeStats(ByVal sReasonForStayID As String) As Boolean
        Return DeleteCodeStats("SalesReasonForStayStats", "ReasonForStayID", sReasonForStayID)
    End Function

    Public Shared Function DeleteReferralCodeStats(ByVal sReferralCodeID As String) As Boolean
        Return DeleteCodeStats("SalesReferralCodeStats", "ReferralCodeID", sReferralCodeID)
    End Function

End Class
