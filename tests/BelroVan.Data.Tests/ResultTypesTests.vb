Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Shared.Services.Common
Imports Xunit

''' <summary>
''' The stand-in gives each result column the .NET type SQL Server's provider gives it, by the
''' declared type of the column or the expression, never by the values or whether there are rows.
''' </summary>
<Collection("Database")>
Public Class ResultTypesTests
    Implements IDisposable

    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    Private Shared Function Types(ByVal dt As DataTable) As String()
        Return dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName & ":" & c.DataType.Name).ToArray()
    End Function

    ''' <summary>The cashiering folio's data set: its postings (a view) relate to the posting codes (a table) by AcctCodeID, with and without codes and postings.</summary>
    <Fact>
    Public Sub FolioPostingsRelateToThePostingCodes()
        For Each bPosted As Boolean In {False, True}
            If bPosted Then
                Globals.SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCode, Description, AcctTypeID) VALUES ('RM', 'Room', 1), ('CA', 'Cash', 2)")
                DataGlobals.SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, ResSubFolioID) " &
                                              "VALUES (1, 'Room', 120.5, @d, 7), (2, 'Cash', -120.5, @d, 7)",
                                              {New SqlParameter("@d", New Date(2026, 12, 14, 10, 30, 0))})
            End If
            ' frmFroCasDet.LoadFormData
            Dim dtTransLog As DataTable = Cashiering.GetPostTransLog(7, 1)
            Dim dtPostingCodes As DataTable = Cashiering.GetPostingCodes()
            Dim ds As New DataSet()
            ds.Tables.Add(dtTransLog)
            ds.Tables.Add(dtPostingCodes)
            ds.Relations.Add(New DataRelation("TransLogPostCode", dtPostingCodes.Columns("AcctCodeID"), dtTransLog.Columns("AcctCodeID")))
            Assert.Equal(If(bPosted, 2, 0), dtTransLog.Rows.Count)
            If bPosted Then Assert.Equal("RM", dtTransLog.Rows(0).GetParentRow("TransLogPostCode")("AcctCode"))
            Assert.Equal(GetType(Integer), dtTransLog.Columns("CashTransLogID").DataType)
            Assert.Equal(GetType(Decimal), dtTransLog.Columns("PostingAmount").DataType)
            Assert.Equal(GetType(Date), dtTransLog.Columns("PostedDate").DataType)
            Assert.Equal(GetType(Boolean), dtTransLog.Columns("IsDebit").DataType)
            ' The folio's grid reads the postings by position (Setup_grdCharges, EditAccountCode).
            Assert.Equal({"PostedDate", "PostedByID", "AcctCodeID", "Description", "Reference", "PostingAmount", "OverrideAmt"},
                         Enumerable.Range(2, 7).Select(Function(i) dtTransLog.Columns(i).ColumnName).ToArray())
            Assert.Equal({"OverrideDate", "OverrideBy", "TransferSubFolioID", "Void"}, Enumerable.Range(11, 4).Select(Function(i) dtTransLog.Columns(i).ColumnName).ToArray())
            Assert.True(dtTransLog.Columns.Count > 30)
        Next
    End Sub

    ''' <summary>An empty result has the types of a full one: keys, counts and sums, ISNULL, CASE, CONVERT, joined text, a view's expressions, a subquery.</summary>
    <Fact>
    Public Sub AnEmptyResultHasTheTypesOfAFullOne()
        Globals.SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCode, Description) VALUES ('RM', 'Room')")
        Globals.SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, PostingAmount, PostedDate, ResSubFolioID) VALUES (1, 99.99, '2026-12-14', 3)")
        Dim sql As String = "SELECT C.AcctCodeID, COUNT(*) AS Postings, SUM(T.PostingAmount) AS Total, MAX(T.PostedDate) AS LastPosted, " &
                            "ISNULL(SUM(T.ResSubFolioID), 0) AS Folios, CASE WHEN C.IsDebit = 1 THEN 1 ELSE 0 END AS Debit, " &
                            "CONVERT(varchar(10), MAX(T.PostedDate), 101) AS Day, RTRIM(C.AcctCode) + ' - ' + C.Description AS Label, " &
                            "(SELECT COUNT(*) FROM AccountingCode) AS Codes, CAST(C.Active AS int) * 2.5 AS Scaled, NULL AS Nothing1 " &
                            "FROM AccountingCode C INNER JOIN CashieringTransLog T ON T.AcctCodeID = C.AcctCodeID WHERE C.AcctCode = @c GROUP BY C.AcctCodeID, C.IsDebit, C.AcctCode, C.Description, C.Active"
        Dim full As DataTable = DataGlobals.SQLServer.ExecSQLReturnDT(sql, {New SqlParameter("@c", "RM")}, "T")
        Dim empty As DataTable = DataGlobals.SQLServer.ExecSQLReturnDT(sql, {New SqlParameter("@c", "XX")}, "T")
        Assert.Equal(1, full.Rows.Count)
        Assert.Equal(0, empty.Rows.Count)
        Assert.Equal({"AcctCodeID:Int32", "Postings:Int32", "Total:Decimal", "LastPosted:DateTime", "Folios:Int32", "Debit:Int32", "Day:String",
                      "Label:String", "Codes:Int32", "Scaled:Decimal", "Nothing1:Int32"}, Types(full))
        Assert.Equal(Types(full), Types(empty))
        Assert.Equal(99.99D, full.Rows(0)("Total"))
        Assert.Equal("12/14/2026", full.Rows(0)("Day"))
        ' A view's columns, declared and computed.
        Assert.Equal({"Date:DateTime", "Time:DateTime", "Status:String", "Folio:String", "Code:String", "Amount:Decimal", "Account Info:String",
                      "Description:String", "ResID:Int32", "ResSubFolioID:Int32", "CashTransLogID:Int32"},
                     Types(Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM vw_VM_ResAdvDeposit", "T")))
        ' A value read as ExecuteScalar reads it.
        Assert.IsType(Of Integer)(DataAccess.Current.Scalar("SELECT COUNT(*) FROM CashieringTransLog WHERE PostingAmount > @p0", 0))
        Assert.IsType(Of Decimal)(DataAccess.Current.Scalar("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog"))
    End Sub

    ''' <summary>An empty text written to a date column is SQL Server's day zero: the row reads back, and compares with '' as SQL Server compares it.</summary>
    <Fact>
    Public Sub AnEmptyDateIsDayZero()
        Globals.SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, PostingAmount, PostedDate, VoidDate) VALUES (1, 5, '2026-12-14', '')")
        Dim dt As DataTable = Globals.SQLServer.ExecSQLReturnDT("SELECT CashTransLogID, VoidDate, CONVERT(datetime, '') AS Zero FROM CashieringTransLog WHERE VoidDate = ''", "T")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(#1/1/1900#, dt.Rows(0)("VoidDate"))
        Assert.Equal(#1/1/1900#, dt.Rows(0)("Zero"))
    End Sub
End Class
