Imports BelroVan.Business.Globals

''' <summary>
''' The lists the reservation screens pick companies, travel agents, city ledger accounts and room
''' qualifiers from, and the empty tables new companies and agents are added to.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>An empty SalesSourceCode table in a data set, to add a company to and save with UpdateDataSet.</summary>
    Public Shared Function GetNewSalesSourceCode() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT * FROM SalesSourceCode WHERE 1 = 0", "SalesSourceCode"))
        Return ds
    End Function

    ''' <summary>An empty TravelAgent table in a data set, to add an agent to and save with UpdateDataSet.</summary>
    Public Shared Function GetNewTravelAgent() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT * FROM TravelAgent WHERE 1 = 0", "TravelAgent"))
        Return ds
    End Function

    ''' <summary>Whether a travel agent already has this IATA number (trailing spaces ignored).</summary>
    Public Shared Function IATAExists(ByVal sIATA As String) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM TravelAgent WHERE RTRIM(IATA) = @IATA", P("@IATA", RTrim(sIATA & ""))) > 0
    End Function

    ''' <summary>
    ''' The travel agents to pick from: TravelAgentID, IATA, AgencyName, Contact, TAType, TASource,
    ''' then their address and phone. The list holds every agent whatever the flag the callers pass.
    ''' </summary>
    Public Shared Function GetTravelAgentList(ByVal bFlag As Boolean) As DataTable
        Return QueryDT("SELECT A.TravelAgentID, A.IATA, A.AgencyName, LTRIM(RTRIM(ISNULL(A.ContactFName, '') + ' ' + ISNULL(A.ContactLName, ''))) AS Contact, " &
                       "T.Description AS TAType, S.Description AS TASource, A.Addr1, A.City, A.State, A.Telephone " &
                       "FROM TravelAgent A LEFT JOIN TravelAgentType T ON T.TravelAgentTypeID = A.TravelAgentTypeID " &
                       "LEFT JOIN TravelAgentSourceCode S ON S.TASourceCodeID = A.TASourceCodeID ORDER BY A.AgencyName", "TravelAgent")
    End Function

    ''' <summary>The active city ledger accounts ("CLAccounts": CLID, CLAcct, Company, Contact, Phone, City, State).</summary>
    Public Shared Function GetActiveCityLedgerAccounts() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT CLID, CLAcct, Company, LTRIM(RTRIM(ISNULL(ContactFName, '') + ' ' + ISNULL(ContactLName, ''))) AS Contact, " &
                              "LTRIM(RTRIM(ISNULL(AreaCode, '') + ' ' + ISNULL(Telephone, ''))) AS Phone, City, State FROM CityLedger WHERE StatusActive = 1 ORDER BY Company",
                              "CLAccounts"))
        Return ds
    End Function

    ''' <summary>The room qualifiers (features) rooms are tagged with ("RoomQualifierType": QualifierTypeID, Description).</summary>
    Public Shared Function GetRoomQualifierType() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT QualifierTypeID, Description FROM RoomQualifierType ORDER BY Description", "RoomQualifierType"))
        Return ds
    End Function

End Class
