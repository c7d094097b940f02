Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Interfaces

''' <summary>
''' The data of the cashiering folio reports (guest, group and house account folios). Like the
''' other report data, the folio's header and lines are computed by the property's database
''' (usp_VM_CashieringFolio… procedures, run with the folio and the screen's filters); the
''' masking of private rates and the conversion into the central reservation interface's
''' currency are read from the program's own tables.
''' </summary>
Partial Public Module Reports

    ''' <summary>The folios to print in a batch: individuals and/or groups, of one group when iGroupID is given.</summary>
    Public Function CashieringFolioList(ByVal bIncludeGroups As Boolean, ByVal bIncludeIndividuals As Boolean, ByVal iGroupID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioList", "@IncludeGroups", bIncludeGroups, "@IncludeIndividuals", bIncludeIndividuals, "@GroupID", iGroupID)
    End Function

    Public Function CashieringFolioHeader(ByVal iResSubFolioID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioHeader", "@ResSubFolioID", iResSubFolioID)
    End Function

    Public Function CashieringFolioHeaderGRP(ByVal iGroupSubFolioID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioHeaderGRP", "@GroupSubFolioID", iGroupSubFolioID)
    End Function

    Public Function CashieringFolioHeaderHouseAcct(ByVal iHouseAcctID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Proc("usp_VM_CashieringFolioHeaderHouseAcct", "@HouseAcctID", iHouseAcctID, "@DateFrom", dFrom, "@DateTo", dTo)
    End Function

    ''' <summary>The header of a point-of-sale ticket's folio.</summary>
    Public Function CashFolioHeaderTicket(ByVal iTicketID As Integer) As DataTable
        Return Proc("usp_VM_CashFolioHeaderTicket", "@TicketID", iTicketID)
    End Function

    ''' <summary>The postings of a reservation sub-folio; dates equal to the default date and IDs of 0 do not filter.</summary>
    Public Function CashieringFolioRSF(ByVal iResSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioRSF", FolioFilter("@ResSubFolioID", iResSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    Public Function CashieringFolioRSFSummary(ByVal iResSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioRSFSummary", FolioFilter("@ResSubFolioID", iResSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    Public Function CashieringFolioRSFSummaryDetail(ByVal iResSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioRSFSummaryDetail", FolioFilter("@ResSubFolioID", iResSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    ''' <summary>The postings of a group sub-folio.</summary>
    Public Function CashieringFolioGSF(ByVal iGroupSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioGSF", FolioFilter("@GroupSubFolioID", iGroupSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    Public Function CashieringFolioGSFSummary(ByVal iGroupSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioGSFSummary", FolioFilter("@GroupSubFolioID", iGroupSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    Public Function CashieringFolioGSFSummaryDetail(ByVal iGroupSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioGSFSummaryDetail", FolioFilter("@GroupSubFolioID", iGroupSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    ''' <summary>The postings of a house account (of one point-of-sale ticket when iTicketID is given).</summary>
    Public Function CashieringFolioHouseAcct(ByVal iHouseAcctID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer, ByVal iTicketID As Integer) As DataTable
        Dim aPairs As New List(Of Object)(FolioFilter("@HouseAcctID", iHouseAcctID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
        aPairs.AddRange({"@TicketID", iTicketID})
        Return Proc("usp_VM_CashieringFolioHouseAcct", aPairs.ToArray())
    End Function

    ''' <summary>The Mexican invoice lines of a folio (iFolioType 1 reservation, 2 group), one per posting.</summary>
    Public Function CashieringFolioMexDetail(ByVal iSubFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioMexDetail", "@SubFolioID", iSubFolioID, "@FolioType", iFolioType)
    End Function

    ''' <summary>The Mexican invoice lines of a folio summed by accounting code.</summary>
    Public Function CashieringFolioMexSummary(ByVal iSubFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return Proc("usp_VM_CashieringFolioMexSummary", "@SubFolioID", iSubFolioID, "@FolioType", iFolioType)
    End Function

    ''' <summary>The taxes of a folio's Mexican invoice.</summary>
    Public Function CashieringFolioMexTaxSummary(ByVal iSubFolioID As Integer, ByVal eFolioType As SubFolioTypePreference) As DataTable
        Return Proc("usp_VM_CashieringFolioMexTaxSummary", "@SubFolioID", iSubFolioID, "@FolioType", CInt(eFolioType))
    End Function

    ''' <summary>The name of the operator who checked the reservation sub-folio out (empty when none is recorded).</summary>
    Public Function CashieringFolio_CheckOutBy(ByVal iResSubFolioID As Integer) As String
        Dim o As Object = SQLServer.ExecSPReturnValue("usp_VM_CashieringFolio_CheckOutBy", ProcParams({"@ResSubFolioID", iResSubFolioID}))
        Return If(o Is Nothing OrElse IsDBNull(o), "", Convert.ToString(o))
    End Function

    ''' <summary>The name of the operator who checked the group sub-folio out (empty when none is recorded).</summary>
    Public Function CashieringFolio_CheckOutByGRP(ByVal iGroupSubFolioID As Integer) As String
        Dim o As Object = SQLServer.ExecSPReturnValue("usp_VM_CashieringFolio_CheckOutByGRP", ProcParams({"@GroupSubFolioID", iGroupSubFolioID}))
        Return If(o Is Nothing OrElse IsDBNull(o), "", Convert.ToString(o))
    End Function

    ''' <summary>
    ''' Whether the amounts of the accounting code sAcctCode are hidden on a private-rate folio:
    ''' the room charge code (PostFlags.RoomAcctCodeID) and the taxes posted on it.
    ''' </summary>
    Public Function MaskRevAmt(ByVal sAcctCode As Object) As Boolean
        If sAcctCode Is Nothing OrElse IsDBNull(sAcctCode) Then Return False
        Dim dt As DataTable = Db.ExecSQLReturnDT(
            "SELECT COUNT(*) FROM AccountingCode a, PostFlags f WHERE a.AcctCode = @Code AND " &
            "(a.AcctCodeID = f.RoomAcctCodeID OR a.AcctCodeID IN (SELECT c.AcctCodeID FROM CashieringTransLog c INNER JOIN CashieringTransLog p ON p.CashTransLogID = c.ParentTransLogID WHERE p.AcctCodeID = f.RoomAcctCodeID))",
            {Param("@Code", Convert.ToString(sAcctCode))}, "AccountingCode")
        Return dt.Rows.Count > 0 AndAlso CInt(dt.Rows(0)(0)) > 0
    End Function

    ''' <summary>The name/value pairs of a folio's lines with the screen's filters.</summary>
    Private Function FolioFilter(ByVal sFolioParam As String, ByVal iFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As Object()
        Return {sFolioParam, iFolioID, "@DateFrom", dFrom, "@DateTo", dTo, "@PostingCodeID", iPostingCodeID, "@PostingTypeID", iPostingTypeID, "@CashTransLogID", iCashTransLogID}
    End Function

#Region "Central reservation interface currency"
    ''' <summary>
    ''' Whether folio totals are also shown in the central reservation interface's currency: the
    ''' conversion is switched on (SystemParam.ConvertCurrency) and that currency is in the Currency table.
    ''' </summary>
    Public Function LocalConvert() As Boolean
        Return TwoWay.IsCurrencyConversion() AndAlso InterfaceCurrency() IsNot Nothing
    End Function

    ''' <summary>The code of the interface's currency (e.g. EUR).</summary>
    Public Function LocalCode() As String
        Dim dr As DataRow = InterfaceCurrency()
        Return If(dr Is Nothing, "", Convert.ToString(dr("CountryCode")))
    End Function

    ''' <summary>Units of the interface's currency for one unit of the hotel's own (ConversionRateTo / ConversionRateFrom of its Currency row); 1 without one.</summary>
    Public Function LocalFactor() As Decimal
        Dim dr As DataRow = InterfaceCurrency()
        If dr Is Nothing OrElse IsDBNull(dr("ConversionRateFrom")) OrElse IsDBNull(dr("ConversionRateTo")) OrElse CDec(dr("ConversionRateFrom")) = 0D Then Return 1D
        Return CDec(dr("ConversionRateTo")) / CDec(dr("ConversionRateFrom"))
    End Function

    ''' <summary>The Currency row of the interface's currency code (VM_TW.CurrencyCode), or Nothing.</summary>
    Private Function InterfaceCurrency() As DataRow
        If String.IsNullOrEmpty(VM_TW.CurrencyCode) Then Return Nothing
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT CountryCode, ConversionRateFrom, ConversionRateTo FROM Currency WHERE CountryCode = @Code",
                                                 {Param("@Code", VM_TW.CurrencyCode)}, "Currency")
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function
#End Region

End Module
