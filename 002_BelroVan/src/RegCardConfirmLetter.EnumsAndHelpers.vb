' Defines the option enums used by the registration card and confirmation letter code, plus two
' private database helpers. GetResIDByGuestHistoryID chooses which reservation date column to
' filter on from a SearchByOption value and returns the matching ResIDs for one guest history.
' PrintCompanyOnGuestForms decides whether the header row should show the sales source company.
' When it should, it writes that company's name, billing address and phone into the row it was
' given. Both helpers query through Globals.SQLServer.ExecSQLReturnDT.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.ReportFactory
Imports BelroVan.Business.Utility

Partial Public Class RegCardConfirmLetter
	
	''' <summary>
	''' Only ArrivalDate is set explicitly, so DepartureDate and DateMade become 2 and 3.
	''' GetResIDByGuestHistoryID compares its integer option against these values.
	''' </summary>
	Public Enum SearchByOption
		ArrivalDate = 1
        DepartureDate
		DateMade
	End Enum

	Public Enum ConfirmationPref
		Mail = 1
        Email
		Fax
        WalkIn
	End Enum

	Public Enum eHeaderFormat
		PREPRINTED = 1
		USER_SELECTED_LOGO
		PRINT_HOTEL_ADDRESS
	End Enum

    ''' <summary>
    ''' The Select Case has no Case Else, so an option value matching none of the three cases builds
    ''' no query text.
    ''' </summary>
    Private Function GetResIDByGuestHistoryID(iSearchOption As Integer, dBeginDate As Date, dEndDate As Date, iGuestHistoryID As Integer) As DataTable
        Dim sSQL As String = ""

        Select Case iSearchOption
            Case SearchByOption.ArrivalDate
                sSQL = " Select ResID From Reservation where ArrivalDate   BETWEEN '" & dBeginDate & "' And '" & dEndDate & "' And ResStatusID <> 5 And GuestHistoryID = " & iGuestHistoryID
            Case SearchByOption.DepartureDate
                sSQL = " Select ResID From Reservation where DepartureDate BETWEEN '" & dBeginDate & "' And '" & dEndDate & "' And ResStatusID <> 5 And GuestHistoryID = " & iGuestHistoryID
            Case SearchByOption.DateMade
                ' DateMade is converted to a yyyymmdd string with style 112 and back, which drops
                ' its time part. A reservation made at 15:30 on dEndDate therefore still falls
                ' within BETWEEN when dEndDate is at midnight.
                sSQL = " Select ResID From Reservation where Convert(DateTime,Convert(varchar(8),DateMade,112),112) BETWEEN '" & dBeginDate & "' And '" & dEndDate & "' And ResStatusID <> 5 And GuestHistoryID = " & iGuestHistoryID
        End Select

        Return Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

    End Function

    ''' <summary>
    ''' Reads and writes only row 0 of m_dtHdr, so the table needs at least one row. Returns True
    ''' only when three things hold: a SystemParam row has PrintCompanyOnGuestForms = 1,
    ''' SourceCodeID is above zero, and CityLegerAcct is null or not above zero.
    ''' </summary>
    Private Function PrintCompanyOnGuestForms(m_dtHdr As DataTable) As Boolean
        Dim result = False
        Dim blnShowCompany As Boolean = False
        Dim blnIncludeCityLgr As Boolean = False
        Dim iSourceCodeID As Integer
        With m_dtHdr.Rows(0)
            If Not IsDBNull(.Item("SourceCodeID")) Then
                iSourceCodeID = .Item("SourceCodeID")
                blnShowCompany = iSourceCodeID > 0
            End If
            If Not IsDBNull(.Item("CityLegerAcct")) Then
                blnIncludeCityLgr = .Item("CityLegerAcct") > 0
            End If
        End With

        Dim sSQL As String = "SELECT 1 FROM SystemParam WHERE PrintCompanyOnGuestForms = 1"
        Dim dtSystemParam As DataTable = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

        If dtSystemParam.Rows.Count > 0 Then
            If blnShowCompany AndAlso Not blnIncludeCityLgr Then
                With m_dtHdr.Rows(0)
                    Dim sSQLSourceCode As String = String.Format("Select * from SalesSourceCode WHERE SourceCodeID = {0}", iSourceCodeID)
                    ' Takes the first row of the lookup result, so the SourceCodeID must match a
                    ' SalesSourceCode row.
                    Dim drSourceCode As DataRow = Globals.SQLServer.ExecSQLReturnDT(sSQLSourceCode, "NewTable").Rows(0)

                    .Item("Company") = drSourceCode("CompanyName")
                    .Item("BillAddr1") = drSourceCode("Addr1")
                    .Item("BillAddr2") = drSourceCode("Addr2")
                    .Item("BillCity") = drSourceCode("City")
                    .Item("BillState") = drSourceCode("State")
                    .Item("BillZip") = drSourceCode("Zip")
                    ' Appending an empty string turns a null AreaCode or Telephone into text
                    ' before it is formatted.
                    .Item("BusinessPhone") = Utility.FormattedPhoneWithAreaCode(drSourceCode("AreaCode") & "", drSourceCode("Telephone") & "")
                    ' Setting CityLegerAcct to 1 changes the outcome of a second call with the
                    ' same row. That call finds blnIncludeCityLgr True and returns False without
                    ' copying the company again.
                    .Item("CityLegerAcct") = 1
                End With
                result = True
            Else
                result = False
            End If
        Else
            result = False
        End If
        Return result
    End Function

End Class
