Imports System.Data.SqlClient
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Interfaces

''' <summary>
''' The data of the cashiering folio reports (guest, group and house account folios) and the
''' headers that the registration cards and confirmation letters share with them: a folio's
''' header (the guest or group, the stay, the billing address of its city ledger account, its
''' card and balance) and its lines (the postings that are not void, with the running balance),
''' read from the program's tables; the masking of private rates and the conversion into the
''' central reservation interface's currency too.
''' </summary>
Partial Public Module Reports

    ''' <summary>The name of the country CountryID sID (a column), else the text sText.</summary>
    Private Function CountryName(ByVal sID As String, ByVal sText As String) As String
        Return "ISNULL((SELECT TOP 1 CN.CountryName FROM Country CN WHERE CN.CountryID = " & sID & "), " & sText & ")"
    End Function

    ''' <summary>
    ''' The header columns every folio, card and letter has: the guest G (its name as sName), the
    ''' care-of address (CO…, the guest's), the billing address (Bill…) and BusinessPhone of the
    ''' city ledger account CL (CityLegerAcct its CLID, 0 without one), and the card of the
    ''' authorisation A (CreditCardNum encrypted as stored, CCAuthID) or else the guest's, and the
    ''' guest's BirthDate (the BirthDay the reservation screen keeps).
    ''' </summary>
    Private Function HeaderColumns(ByVal sName As String) As String
        Dim sBill As String = ""
        For Each s As String In {"Addr1", "Addr2", "City", "State", "Zip"}
            sBill &= "CASE WHEN ISNULL(CL.BillAddr1, '') <> '' THEN CL.Bill" & s & " ELSE CL." & s & " END AS Bill" & s & ", "
        Next
        Return "G.GuestHistoryID, RTRIM(ISNULL(G.LastName, '')) AS LastName, RTRIM(ISNULL(G.FirstName, '')) AS FirstName, " & sName & " AS GuestName, " &
               "ISNULL(CL.Company, G.Company) AS Company, ISNULL(G.Addr1, G.Address1) AS COAddr1, G.Addr2 AS COAddr2, G.City AS COCity, G.State AS COState, G.Zip AS COZip, " &
               CountryName("G.CountryID", "ISNULL(G.Country, '')") & " AS COCountry, " & CountryName("G.CountryID", "ISNULL(G.Country, '')") & " AS GuestCountry, " & sBill &
               CountryName("ISNULL(CL.BillCountryID, CL.CountryID)", "''") & " AS BillCountry, G.Email AS GuestEmail, ISNULL(G.AreaCode, '') + ISNULL(G.Telephone, '') AS GuestPhone, " &
               "CASE WHEN CL.CLID IS NULL THEN NULL ELSE ISNULL(CL.AreaCode, '') + ISNULL(CL.Telephone, '') END AS BusinessPhone, ISNULL(CL.CLID, 0) AS CityLegerAcct, CL.CLAcct, " &
               "ISNULL(A.CCNum, G.AccountNumber) AS CreditCardNum, A.CCAuthID, ISNULL(A.ExpDate, G.ExpirationDate) AS ExpirationDate, A.NameOnCard, PM.PaymentMethod AS PaymentType, " &
               "G.DriverLicense, G.DriverLicenseState, G.TaxNumber, ISNULL(G.BirthDay, G.BirthDate) AS BirthDate"
    End Function

    ''' <summary>
    ''' The header of the reservation sub-folio @ResSubFolioID: the folio, its guest (the folio's
    ''' own, else the reservation's), room and stay, the first night's Rate, AdvDeposit (the
    ''' deposits taken before arrival) and the folio's Balance; sExtra adds columns.
    ''' </summary>
    Private Function ReservationHeader(ByVal sName As String, ByVal iResSubFolioID As Integer, ByVal sExtra As String, ByVal sJoins As String, ByVal ParamArray oParams() As SqlParameter) As DataTable
        Dim sSQL As String = "SELECT F.ResSubFolioID, F.FolioNumber, F.FolioName, R.ResID, R.GroupID, GA.GroupName, GA.EventName, Rm.RoomNumber, RT.RoomType, RT.Description AS RoomTypeDescription, " &
            "R.ArrivalDate, R.DepartureDate, DATEDIFF(day, R.ArrivalDate, R.DepartureDate) AS Nights, R.Adults AS Adults, ISNULL(R.Kids, 0) AS Kids, R.ResStatusID, S.ResStatus AS Status, " &
            "R.CentralConfNumber, R.DateMade, R.Comments, R.SourceCodeID, R.TravelAgentID, R.MultiRoomResID, ISNULL(R.ResLanguage, 1) AS ResLanguage, ISNULL(R.ConPrefID, G.ConPrefID) AS ConPrefID, " &
            "R.GuaranteeType, R.CarMake, R.CarLicense, R.CarState, " & FirstNightRate() & " AS Rate, (SELECT ISNULL(-SUM(C.PostingAmount), 0)" & RES_DEPOSITS & ") AS AdvDeposit, " &
            "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE C.ResSubFolioID = F.ResSubFolioID AND C.Void = 0) AS Balance, " & HeaderColumns(GUEST_NAME) & sExtra &
            " FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) " &
            "LEFT JOIN Room Rm ON Rm.RoomID = ISNULL(F.RoomID, R.RoomID) LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID LEFT JOIN ResStatus S ON S.ResStatusID = R.ResStatusID " &
            "LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID LEFT JOIN CityLedger CL ON CL.CLID = F.CLID LEFT JOIN CCAuth A ON A.CCAuthID = F.CurrentCCAuthID " &
            "LEFT JOIN PaymentMethod PM ON PM.PaymentMethodID = F.PaymentMethodID" & sJoins & " WHERE F.ResSubFolioID = @ResSubFolioID"
        Return Query(sName, sSQL, oParams.Concat({Param("@ResSubFolioID", iResSubFolioID)}).ToArray())
    End Function

    ''' <summary>The folios to print in a batch: the main folios of the guests in the house departing on the accounting date, individuals and/or group members (of one group when iGroupID is given).</summary>
    Public Function CashieringFolioList(ByVal bIncludeGroups As Boolean, ByVal bIncludeIndividuals As Boolean, ByVal iGroupID As Integer) As DataTable
        Return Query("usp_VM_CashieringFolioList", BatchFolios("R.ResStatusID = 1 AND CAST(R.DepartureDate AS date) = CAST(@Today AS date)", bIncludeGroups, bIncludeIndividuals, iGroupID),
                     Param("@Today", Utility.AccountingTimeStamp().Date), Param("@GroupID", iGroupID))
    End Function

    ''' <summary>The main folios (A) of the reservations of sCondition, individuals and/or group members (of the group @GroupID when iGroupID is given), by room.</summary>
    Private Function BatchFolios(ByVal sCondition As String, ByVal bIncludeGroups As Boolean, ByVal bIncludeIndividuals As Boolean, ByVal iGroupID As Integer) As String
        Dim sGroups As String
        If iGroupID > 0 Then
            sGroups = "R.GroupID = @GroupID"
        ElseIf bIncludeGroups AndAlso bIncludeIndividuals Then
            sGroups = "1 = 1"
        ElseIf bIncludeGroups Then
            sGroups = "ISNULL(R.GroupID, 0) <> 0"
        ElseIf bIncludeIndividuals Then
            sGroups = "ISNULL(R.GroupID, 0) = 0"
        Else
            sGroups = "1 = 0"
        End If
        Return Filtered("SELECT F.ResSubFolioID, F.FolioNumber, " & RES_COLUMNS & ", R.DateMade" & RES_FROM & " JOIN ReservationSubFolio F ON F.ResID = R.ResID AND F.FolioNumber = 'A' " &
                        "WHERE " & sCondition & " AND " & sGroups, "", "RoomNumber, LastName, FirstName")
    End Function

    Public Function CashieringFolioHeader(ByVal iResSubFolioID As Integer) As DataTable
        Return ReservationHeader("usp_VM_CashieringFolioHeader", iResSubFolioID, "", "")
    End Function

    ''' <summary>The header of a group sub-folio: the group (its contact as the guest), its dates, AdvDeposit and Balance, in the columns of a guest folio's header.</summary>
    Public Function CashieringFolioHeaderGRP(ByVal iGroupSubFolioID As Integer) As DataTable
        Dim sSQL As String = "SELECT GS.GroupSubFolioID, GS.FolioNumber, GS.Description AS FolioName, NULL AS ResID, GA.GroupAllocationID AS GroupID, GA.GroupName, GA.EventName, " &
            "NULL AS RoomNumber, NULL AS RoomType, GA.ArrivalDate, GA.DepartureDate, DATEDIFF(day, GA.ArrivalDate, GA.DepartureDate) AS Nights, GA.ResStatusID, S.ResStatus AS Status, " &
            "GA.DateMade, GA.Comments, GA.SourceCodeID, GA.TravelAgentID, ISNULL(GA.LanguageID, 1) AS ResLanguage, ISNULL(GA.ConPrefID, G.ConPrefID) AS ConPrefID, " &
            "(SELECT ISNULL(-SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID WHERE C.GroupSubFolioID = GS.GroupSubFolioID " &
            "AND C.Void = 0 AND AC.AcctTypeID = 2 AND CAST(C.PostedDate AS date) < CAST(GA.ArrivalDate AS date)) AS AdvDeposit, " &
            "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE C.GroupSubFolioID = GS.GroupSubFolioID AND C.Void = 0) AS Balance, " &
            HeaderColumns("ISNULL(GA.GroupName, " & GUEST_NAME & ")") &
            " FROM GroupSubFolio GS JOIN GroupAllocation GA ON GA.GroupAllocationID = GS.GroupID LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(GS.GuestHistoryID, GA.GuestHistoryID) " &
            "LEFT JOIN ResStatus S ON S.ResStatusID = GA.ResStatusID LEFT JOIN CityLedger CL ON CL.CLID = GS.CLID LEFT JOIN CCAuth A ON A.CCAuthID = GS.CurrentCCAuthID " &
            "LEFT JOIN PaymentMethod PM ON PM.PaymentMethodID = GS.PaymentMethodID WHERE GS.GroupSubFolioID = @GroupSubFolioID"
        Return Query("usp_VM_CashieringFolioHeaderGRP", sSQL, Param("@GroupSubFolioID", iGroupSubFolioID))
    End Function

    ''' <summary>
    ''' The header of a house account for the dates dFrom to dTo (the default date: no bound): its
    ''' description as the guest's name and its Balance, with the guest and billing columns empty.
    ''' </summary>
    Public Function CashieringFolioHeaderHouseAcct(ByVal iHouseAcctID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Dim sSQL As String = "SELECT H.HouseAcctID, H.Description AS FolioName, NULL AS ResID, NULL AS GroupID, NULL AS GroupName, NULL AS EventName, NULL AS RoomNumber, " &
            "CAST(@DateFrom AS date) AS DateFrom, CAST(@DateTo AS date) AS DateTo, NULL AS SourceCodeID, " &
            "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE C.HouseAcctID = H.HouseAcctID AND C.Void = 0" & DateBounds(dFrom, dTo) & ") AS Balance, " &
            HeaderColumns("H.Description") & HOUSE_JOINS & " WHERE H.HouseAcctID = @HouseAcctID"
        Return Query("usp_VM_CashieringFolioHeaderHouseAcct", sSQL, Param("@HouseAcctID", iHouseAcctID), Param("@DateFrom", dFrom.Date), Param("@DateTo", dTo.Date))
    End Function

    ''' <summary>A house account's header joins no guest, city ledger account, authorisation or payment method.</summary>
    Private Const HOUSE_JOINS As String = " FROM HouseAccount H LEFT JOIN GuestHistory G ON 1 = 0 LEFT JOIN CityLedger CL ON 1 = 0 LEFT JOIN CCAuth A ON 1 = 0 LEFT JOIN PaymentMethod PM ON 1 = 0"

    ''' <summary>The conditions on C.PostedDate of the dates dFrom and dTo (@DateFrom, @DateTo); a date on or before the default date is no bound.</summary>
    Private Function DateBounds(ByVal dFrom As Date, ByVal dTo As Date) As String
        Dim s As String = ""
        If dFrom.Date > VM_Date.gdatDefaultDate.Date Then s &= " AND CAST(C.PostedDate AS date) >= CAST(@DateFrom AS date)"
        If dTo.Date > VM_Date.gdatDefaultDate.Date Then s &= " AND CAST(C.PostedDate AS date) <= CAST(@DateTo AS date)"
        Return s
    End Function

    ''' <summary>The header of a point-of-sale ticket's folio: the ticket, its revenue center and location, and its house account's Balance of the ticket.</summary>
    Public Function CashFolioHeaderTicket(ByVal iTicketID As Integer) As DataTable
        Dim sSQL As String = "SELECT T.TicketID, T.TicketOpened, T.TicketStatus, RC.RevenueCenterDescription, L.LocationDescription, H.HouseAcctID, H.Description AS FolioName, " &
            "NULL AS ResID, NULL AS GroupID, NULL AS GroupName, NULL AS EventName, NULL AS RoomNumber, NULL AS SourceCodeID, " &
            "(SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = T.TicketBy) AS TicketByName, " &
            "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN POS_Item I ON I.CashTransLogID = C.CashTransLogID WHERE I.TicketID = T.TicketID AND C.Void = 0) AS Balance, " &
            HeaderColumns("ISNULL(RC.RevenueCenterDescription, H.Description)") &
            HOUSE_JOINS.Replace(" FROM HouseAccount H", " FROM POS_Ticket T LEFT JOIN POS_RevenueCenter RC ON RC.RevenueCenterID = T.RevenueCenterID LEFT JOIN POS_Location L ON L.LocationID = T.LocationID " &
                                "LEFT JOIN HouseAccount H ON H.HouseAcctID = RC.HouseAcctID") & " WHERE T.TicketID = @TicketID"
        Return Query("usp_VM_CashFolioHeaderTicket", sSQL, Param("@TicketID", iTicketID))
    End Function

    ''' <summary>
    ''' The postings of a folio (the folio column sFolioColumn = iFolioID) that are not void, with
    ''' the screen's filters (dates on or before the default date and IDs of 0 do not filter;
    ''' iCashTransLogID keeps that posting and its taxes, iTicketID the ticket's items), oldest first.
    ''' </summary>
    Private Function FolioPostings(ByVal sFolioColumn As String, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer,
                                   ByVal iCashTransLogID As Integer, Optional ByVal iTicketID As Integer = 0) As String
        Dim s As String = " FROM CashieringTransLog C LEFT JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID WHERE C." & sFolioColumn & " = @Folio AND C.Void = 0" & DateBounds(dFrom, dTo)
        If iPostingCodeID > 0 Then s &= " AND C.AcctCodeID = @PostingCodeID"
        If iPostingTypeID > 0 Then s &= " AND AC.AcctPostingTypeID = @PostingTypeID"
        If iCashTransLogID > 0 Then s &= " AND (C.CashTransLogID = @CashTransLogID OR C.ParentTransLogID = @CashTransLogID)"
        If iTicketID > 0 Then s &= " AND (C.CashTransLogID IN (SELECT I.CashTransLogID FROM POS_Item I WHERE I.TicketID = @TicketID) OR C.ParentTransLogID IN (SELECT I.CashTransLogID FROM POS_Item I WHERE I.TicketID = @TicketID))"
        Return s
    End Function

    Private Function FolioParams(ByVal iFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer,
                                 Optional ByVal iTicketID As Integer = 0) As SqlParameter()
        Return {Param("@Folio", iFolioID), Param("@DateFrom", dFrom.Date), Param("@DateTo", dTo.Date), Param("@PostingCodeID", iPostingCodeID), Param("@PostingTypeID", iPostingTypeID),
                Param("@CashTransLogID", iCashTransLogID), Param("@TicketID", iTicketID)}
    End Function

    ''' <summary>The lines of a folio: each posting (PostedAmt, as Debit or Credit) with the Balance after it.</summary>
    Private Function FolioLines(ByVal sName As String, ByVal sFolioColumn As String, ByVal iFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer,
                                ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer, Optional ByVal iTicketID As Integer = 0) As DataTable
        Dim dt As DataTable = Query(sName, "SELECT C.CashTransLogID, C.ParentTransLogID, C.PostedDate, CAST(C.PostedDate AS date) AS PostingDate, AC.AcctCode, " &
            "ISNULL(C.Description, AC.Description) AS Description, C.Reference, C.PostingAmount AS PostedAmt, CASE WHEN C.PostingAmount > 0 THEN C.PostingAmount ELSE 0 END AS Debit, " &
            "CASE WHEN C.PostingAmount < 0 THEN -C.PostingAmount ELSE 0 END AS Credit, AC.AcctTypeID, AC.AcctPostingTypeID, C.CheckNumber, " &
            "(SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = C.PostedByID) AS PostedBy" &
            FolioPostings(sFolioColumn, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID, iTicketID) & " ORDER BY C.PostedDate, C.CashTransLogID",
            FolioParams(iFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID, iTicketID))
        dt.Columns.Add("Balance", GetType(Decimal))
        Dim decBalance As Decimal = 0D
        For Each r As DataRow In dt.Rows
            decBalance += If(IsDBNull(r("PostedAmt")), 0D, CDec(r("PostedAmt")))
            r("Balance") = decBalance
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>A folio's postings summed by accounting code (bByDate: by day and code): Items, PostedAmt.</summary>
    Private Function FolioSummary(ByVal sName As String, ByVal bByDate As Boolean, ByVal sFolioColumn As String, ByVal iFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date,
                                  ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Dim sDay As String = If(bByDate, "CAST(C.PostedDate AS date)", "")
        Return Query(sName, "SELECT " & If(bByDate, sDay & " AS PostingDate, ", "") & "AC.AcctCode, MIN(ISNULL(AC.Description, C.Description)) AS Description, COUNT(*) AS Items, " &
            "SUM(C.PostingAmount) AS PostedAmt" & FolioPostings(sFolioColumn, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID) &
            " GROUP BY " & If(bByDate, sDay & ", ", "") & "AC.AcctCode ORDER BY " & If(bByDate, sDay & ", ", "") & "AC.AcctCode",
            FolioParams(iFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID))
    End Function

    ''' <summary>The postings of a reservation sub-folio; dates on or before the default date and IDs of 0 do not filter.</summary>
    Public Function CashieringFolioRSF(ByVal iResSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return FolioLines("usp_VM_CashieringFolioRSF", "ResSubFolioID", iResSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID)
    End Function

    Public Function CashieringFolioRSFSummary(ByVal iResSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return FolioSummary("usp_VM_CashieringFolioRSFSummary", False, "ResSubFolioID", iResSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID)
    End Function

    Public Function CashieringFolioRSFSummaryDetail(ByVal iResSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return FolioSummary("usp_VM_CashieringFolioRSFSummaryDetail", True, "ResSubFolioID", iResSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID)
    End Function

    ''' <summary>The postings of a group sub-folio.</summary>
    Public Function CashieringFolioGSF(ByVal iGroupSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return FolioLines("usp_VM_CashieringFolioGSF", "GroupSubFolioID", iGroupSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID)
    End Function

    Public Function CashieringFolioGSFSummary(ByVal iGroupSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return FolioSummary("usp_VM_CashieringFolioGSFSummary", False, "GroupSubFolioID", iGroupSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID)
    End Function

    Public Function CashieringFolioGSFSummaryDetail(ByVal iGroupSubFolioID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer) As DataTable
        Return FolioSummary("usp_VM_CashieringFolioGSFSummaryDetail", True, "GroupSubFolioID", iGroupSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID)
    End Function

    ''' <summary>The postings of a house account (of one point-of-sale ticket when iTicketID is given).</summary>
    Public Function CashieringFolioHouseAcct(ByVal iHouseAcctID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCashTransLogID As Integer, ByVal iTicketID As Integer) As DataTable
        Return FolioLines("usp_VM_CashieringFolioHouseAcct", "HouseAcctID", iHouseAcctID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCashTransLogID, iTicketID)
    End Function

    ''' <summary>
    ''' The charges of a folio (iFolioType 1 reservation, 2 group) as Mexican invoice lines, one a
    ''' posting of a revenue code that is not a tax: Quantity, UnitPrice and Total (the amount
    ''' less its included taxes), Tax (its taxes) and TaxableTypeID (1 when taxed, else 0).
    ''' </summary>
    Private Function MexLines(ByVal iFolioType As Integer) As String
        Const sIncluded As String = "(SELECT ISNULL(SUM(D.Amount), 0) FROM CashTransLogDtl D WHERE D.CashTransLogID = C.CashTransLogID)"
        Const sChild As String = "(SELECT ISNULL(SUM(X.PostingAmount), 0) FROM CashieringTransLog X WHERE X.ParentTransLogID = C.CashTransLogID AND X.Void = 0)"
        Return "SELECT C.CashTransLogID, CAST(C.PostedDate AS date) AS PostingDate, AC.AcctCode, ISNULL(C.Description, AC.Description) AS Description, 1 AS Quantity, " &
               "C.PostingAmount - " & sIncluded & " AS UnitPrice, C.PostingAmount - " & sIncluded & " AS Total, " & sIncluded & " + " & sChild & " AS Tax, " &
               "CASE WHEN EXISTS (SELECT 1 FROM CashTransLogDtl D WHERE D.CashTransLogID = C.CashTransLogID) OR EXISTS (SELECT 1 FROM CashieringTransLog X WHERE X.ParentTransLogID = C.CashTransLogID AND X.Void = 0) " &
               "THEN 1 ELSE 0 END AS TaxableTypeID FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
               "WHERE C." & FolioColumn(iFolioType) & " = @SubFolioID AND C.Void = 0 AND AC.AcctTypeID = 1 AND ISNULL(AC.AcctRevTypeID, 0) <> 1 AND C.ParentTransLogID IS NULL"
    End Function

    ''' <summary>The Mexican invoice lines of a folio (iFolioType 1 reservation, 2 group), one per posting.</summary>
    Public Function CashieringFolioMexDetail(ByVal iSubFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return Query("usp_VM_CashieringFolioMexDetail", Filtered(MexLines(iFolioType), "", "PostingDate, CashTransLogID"), Param("@SubFolioID", iSubFolioID))
    End Function

    ''' <summary>The Mexican invoice lines of a folio summed by accounting code.</summary>
    Public Function CashieringFolioMexSummary(ByVal iSubFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return Query("usp_VM_CashieringFolioMexSummary", "SELECT X.AcctCode, MIN(X.Description) AS Description, SUM(X.Quantity) AS Quantity, SUM(X.Total) AS UnitPrice, SUM(X.Total) AS Total, " &
                     "SUM(X.Tax) AS Tax, MAX(X.TaxableTypeID) AS TaxableTypeID FROM (" & MexLines(iFolioType) & ") AS X GROUP BY X.AcctCode ORDER BY X.AcctCode", Param("@SubFolioID", iSubFolioID))
    End Function

    ''' <summary>The taxes of a folio's Mexican invoice by tax code: its tax postings and the taxes included in its charges (TaxTotal), with the tax's rate.</summary>
    Public Function CashieringFolioMexTaxSummary(ByVal iSubFolioID As Integer, ByVal eFolioType As SubFolioTypePreference) As DataTable
        Dim sFolio As String = "T." & FolioColumn(CInt(eFolioType)) & " = @SubFolioID AND T.Void = 0"
        Return Query("usp_VM_CashieringFolioMexTaxSummary", "SELECT AC.AcctCode, MIN(AC.Description) AS Description, MAX(RT.TaxPercent) AS TaxPercent, SUM(X.Amount) AS TaxTotal FROM (" &
                     "SELECT T.AcctCodeID, T.PostingAmount AS Amount FROM CashieringTransLog T JOIN AccountingCode TC ON TC.AcctCodeID = T.AcctCodeID WHERE " & sFolio & " AND TC.AcctRevTypeID = 1 " &
                     "UNION ALL SELECT D.AcctCodeID, D.Amount FROM CashTransLogDtl D JOIN CashieringTransLog T ON T.CashTransLogID = D.CashTransLogID WHERE " & sFolio & ") AS X " &
                     "JOIN AccountingCode AC ON AC.AcctCodeID = X.AcctCodeID LEFT JOIN RevTax RT ON RT.AcctCodeID = X.AcctCodeID GROUP BY AC.AcctCode ORDER BY AC.AcctCode",
                     Param("@SubFolioID", iSubFolioID))
    End Function

    ''' <summary>The name of the operator who last logged the check-out of the reservation (or group) of sLog: "FirstName LastName", else the login; "" when none is recorded.</summary>
    Private Function OperatorOf(ByVal sLog As String, ByVal iID As Integer) As String
        Return QueryText("SELECT TOP 1 ISNULL(NULLIF(RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, '')), ''), E.EmpLogIn) " & sLog, Param("@ID", iID))
    End Function

    ''' <summary>The name of the operator who checked the reservation of the sub-folio out (the last check-out in its log); "" when none is recorded.</summary>
    Public Function CashieringFolio_CheckOutBy(ByVal iResSubFolioID As Integer) As String
        Return OperatorOf("FROM ResModLog L JOIN ReservationSubFolio F ON F.ResID = L.ResID JOIN SecEmployee E ON E.EmployeeID = L.ModByID WHERE F.ResSubFolioID = @ID " &
                          "AND (L.NewValue = 'OUT' OR REPLACE(UPPER(L.FieldName), ' ', '') IN ('CHECKOUT', 'CHECKEDOUT')) ORDER BY L.ModDate DESC, L.ResModLogID DESC", iResSubFolioID)
    End Function

    ''' <summary>The name of the operator who checked the group sub-folio's group out (the last check-out in its log); "" when none is recorded.</summary>
    Public Function CashieringFolio_CheckOutByGRP(ByVal iGroupSubFolioID As Integer) As String
        Return OperatorOf("FROM GroupModLog L JOIN GroupSubFolio F ON F.GroupID = L.GroupID JOIN SecEmployee E ON E.EmployeeID = L.ModByID WHERE F.GroupSubFolioID = @ID " &
                          "AND (L.NewValue = 'OUT' OR REPLACE(UPPER(L.FieldName), ' ', '') IN ('CHECKOUT', 'CHECKEDOUT')) ORDER BY L.ModDate DESC, L.GroupModLogID DESC", iGroupSubFolioID)
    End Function

    ''' <summary>
    ''' Whether the amounts of the accounting code sAcctCode are hidden on a private-rate folio:
    ''' the room charge codes (the room types' room revenue codes) and the taxes posted on them.
    ''' </summary>
    Public Function MaskRevAmt(ByVal sAcctCode As Object) As Boolean
        If sAcctCode Is Nothing OrElse IsDBNull(sAcctCode) Then Return False
        Dim dt As DataTable = Db.ExecSQLReturnDT(
            "SELECT COUNT(*) FROM AccountingCode a WHERE a.AcctCode = @Code AND " &
            "(a.AcctCodeID IN (SELECT AcctCodeID FROM RoomTypeConfig) OR a.AcctCodeID IN (SELECT c.AcctCodeID FROM CashieringTransLog c INNER JOIN CashieringTransLog p ON p.CashTransLogID = c.ParentTransLogID WHERE p.AcctCodeID IN (SELECT AcctCodeID FROM RoomTypeConfig)))",
            {Param("@Code", Convert.ToString(sAcctCode))}, "AccountingCode")
        Return dt.Rows.Count > 0 AndAlso CInt(dt.Rows(0)(0)) > 0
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
