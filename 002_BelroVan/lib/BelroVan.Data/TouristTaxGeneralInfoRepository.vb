' Reads and writes the tourist tax settings, one row of TouristTaxGeneralInfo, together with the
' three texts of the accounting code that row points to. GetGeneralInfo joins the code in and maps
' the row onto a TouristTaxGeneralInfo. SaveGeneralInfo inserts the row when the table is empty
' and overwrites it otherwise, then writes the texts back onto the AccountingCode row, so a save
' changes them wherever that code appears.
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>The tourist tax settings (table TouristTaxGeneralInfo, one row) with the texts of its accounting code.</summary>
Public Class TouristTaxGeneralInfoRepository

    ''' <summary>The settings, or Nothing when the tourist tax was never set up.</summary>
    Public Function GetGeneralInfo() As TouristTaxGeneralInfo
        ' The LEFT JOIN keeps the settings row even when AcctCodeID is empty or matches no
        ' accounting code; the description columns are aliased so they do not clash with the names
        ' g.* brings in.
        Dim dt As DataTable = DataAccess.Current.Query(
            "SELECT TOP 1 g.*, a.Description AS AcctCodeDesc, a.Description2 AS AcctCodeDesc2, a.Description3 AS AcctCodeDesc3 " &
            "FROM TouristTaxGeneralInfo g LEFT JOIN AccountingCode a ON a.AcctCodeID = g.AcctCodeID")
        If dt.Rows.Count = 0 Then Return Nothing
        Dim dr As DataRow = dt.Rows(0)
        Return New TouristTaxGeneralInfo With {
            .Active = DataAccess.Field(Of Boolean)(dr, "Active"),
            .DefaultTax = DataAccess.Field(Of Decimal)(dr, "DefaultTax"),
            .AcctCodeID = DataAccess.Field(Of Integer?)(dr, "AcctCodeID"),
            .AcctCodeDesc = DataAccess.Field(Of String)(dr, "AcctCodeDesc"),
            .AcctCodeDesc2 = DataAccess.Field(Of String)(dr, "AcctCodeDesc2"),
            .AcctCodeDesc3 = DataAccess.Field(Of String)(dr, "AcctCodeDesc3"),
            .RateActive = DataAccess.Field(Of Boolean)(dr, "RateActive"),
            .NetRate = DataAccess.Field(Of Boolean)(dr, "NetRate"),
            .RateOrder = DataAccess.Field(Of Integer)(dr, "RateOrder"),
            .SeasonActive = DataAccess.Field(Of Boolean)(dr, "SeasonActive"),
            .SeasonOrder = DataAccess.Field(Of Integer)(dr, "SeasonOrder"),
            .AgeActive = DataAccess.Field(Of Boolean)(dr, "AgeActive"),
            .AgeOrder = DataAccess.Field(Of Integer)(dr, "AgeOrder"),
            .LOSActive = DataAccess.Field(Of Boolean)(dr, "LOSActive"),
            .LOSOrder = DataAccess.Field(Of Integer)(dr, "LOSOrder")}
    End Function

    ''' <summary>
    ''' Stores the settings; the descriptions are the accounting code's texts and are written to
    ''' the accounting code.
    ''' </summary>
    Public Sub SaveGeneralInfo(info As TouristTaxGeneralInfo)
        ' Booleans are written as 1 or 0, and position in this array is the parameter number:
        ' element 0 binds to @p0 and element 11 to @p11. The INSERT and the UPDATE below share the
        ' array, so a new column must go at the same position in both statements.
        Dim values As Object() = {If(info.Active, 1, 0), info.DefaultTax, info.AcctCodeID, If(info.RateActive, 1, 0), If(info.NetRate, 1, 0), info.RateOrder,
                                  If(info.SeasonActive, 1, 0), info.SeasonOrder, If(info.AgeActive, 1, 0), info.AgeOrder, If(info.LOSActive, 1, 0), info.LOSOrder}
        ' An empty table gets its first row inserted; otherwise the UPDATE, which has no WHERE,
        ' rewrites every row of the table.
        If CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM TouristTaxGeneralInfo")) = 0 Then
            DataAccess.Current.Execute("INSERT INTO TouristTaxGeneralInfo (Active, DefaultTax, AcctCodeID, RateActive, NetRate, RateOrder, SeasonActive, SeasonOrder, AgeActive, AgeOrder, LOSActive, LOSOrder) " &
                                       "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)", values)
        Else
            DataAccess.Current.Execute("UPDATE TouristTaxGeneralInfo SET Active = @p0, DefaultTax = @p1, AcctCodeID = @p2, RateActive = @p3, NetRate = @p4, RateOrder = @p5, " &
                                       "SeasonActive = @p6, SeasonOrder = @p7, AgeActive = @p8, AgeOrder = @p9, LOSActive = @p10, LOSOrder = @p11", values)
        End If
        ' The texts are written only when a code is chosen, with the three texts as @p0 to @p2 and
        ' the id as @p3; any other use of that accounting code shows the new texts too.
        If info.AcctCodeID.HasValue Then
            DataAccess.Current.Execute("UPDATE AccountingCode SET Description = @p0, Description2 = @p1, Description3 = @p2 WHERE AcctCodeID = @p3",
                                       info.AcctCodeDesc, info.AcctCodeDesc2, info.AcctCodeDesc3, info.AcctCodeID.Value)
        End If
    End Sub
End Class
