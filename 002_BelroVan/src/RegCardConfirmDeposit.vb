' Builds and outputs Crystal Reports letters for the property. PrintRegCardConfirmLetter prints
' the confirm-deposit letter for one reservation sub-folio. The promo methods either email one PDF
' per guest whose confirmation preference is Email, or print every other guest's letter in one
' job. All paths follow the same order: load property info, the header format and the HEADER logo
' row; fill the report parameters; bind the data; then print or export. The promo methods share
' m_rpt_Promo and the class-level letterhead strings that SetupLetterHead fills, and
' m_HeaderFormat must be set before SetupLetterHead runs. Option Compare Text makes every = and <>
' string test here case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class RegCardConfirmDeposit
    ''' <summary>
    ''' Compared with the value returned by Business.Reports.ReportHeaderFormat(). Only
    ''' PRINT_HOTEL_ADDRESS makes the letters build header text from the property row. PREPRINTED
    ''' also forces the default logo and display flags in the confirm letter.
    ''' </summary>
    Public Enum eHeaderFormat
        PREPRINTED = 1
        USER_SELECTED_LOGO = 2
        PRINT_HOTEL_ADDRESS = 3 ' VM-1667
    End Enum

    ''' <summary>
    ''' Members after Mail count up by one, so Email is 2, Fax 3 and WalkIn 4. These are compared
    ''' with the ConPrefID column of the batch and promo lists.
    ''' </summary>
    Enum ConfirmationPref
        Mail = 1
        Email
        Fax
        WalkIn
    End Enum

    ''' <summary>
    ''' Selects which PromoLetters_* query the promo methods run. BatchProcess_EmailPromo takes this
    ''' as an Integer, so a value outside 1 to 3 matches no Case and runs no query.
    ''' </summary>
    Public Enum SearchByOption
        ArrivalDate = 1
        DepartureDate = 2
        DateMade = 3
    End Enum

    ''' <summary>
    ''' Sub-folio used for the reservation lookup and all three report queries in
    ''' PrintRegCardConfirmLetter, unless a positive pRSFoverride is passed. The override does not
    ''' change this field.
    ''' </summary>
    Private m_iResSubFolioID As Integer
    Public Property ResSubFolioID As Integer
        Get
            Return m_iResSubFolioID
        End Get
        Set(ByVal value As Integer)
            m_iResSubFolioID = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by either batch method and never reset in this class. While True,
    ''' PrintRegCardConfirmLetter skips its message boxes so a loop over guests is not stopped.
    ''' </summary>
    Private m_bBatchMode As Boolean
    Private m_StartDate As Date
    Public Property StartDate As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal value As Date)
            m_StartDate = value
        End Set
    End Property
    Private m_DateMade As Date
    Public Property DateMade As Date
        Get
            Return m_DateMade
        End Get
        Set(ByVal value As Date)
            m_DateMade = value
        End Set
    End Property

    ''' <summary>
    ''' Header rows for the confirm letter. Row 0 supplies the card number, guest country, company
    ''' and status. It starts as an empty table so the row-count checks in Close work before any
    ''' print.
    ''' </summary>
    Private m_dtHdr As New DataTable
    ''' <summary>
    ''' Only its row count is read here: the confirm letter prints only when both this table and
    ''' m_dtHdr have rows.
    ''' </summary>
    Private m_dtRates As New DataTable
    ''' <summary>
    ''' HEADER logo row for the promo letters, reloaded on each use.
    ''' </summary>
    Private dt_subLogo As DataTable
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Confirm-deposit report, created by the factory on first print and reused afterwards. Each
    ''' print ends by closing it and clearing its data source, and Close disposes it.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private m_sSQL As String
    Private m_bIncludeGroups As Boolean
    Public Property IncludeGroups As Boolean
        Get
            Return m_bIncludeGroups
        End Get
        Set(value As Boolean)
            m_bIncludeGroups = value
        End Set
    End Property
    Private m_bIncludeIndividuals As Boolean
    Public Property IncludeIndividuals As Boolean
        Get
            Return m_bIncludeIndividuals
        End Get
        Set(value As Boolean)
            m_bIncludeIndividuals = value
        End Set
    End Property
    ' VM-1664
    Private m_GroupID As Integer
    Public Property GroupID() As Integer
        Get
            Return m_GroupID
        End Get
        Set(ByVal value As Integer)
            m_GroupID = value
        End Set
    End Property


    'Promo Letters
    Private m_dtPropertyInfo As DataTable = New DataTable
    ''' <summary>
    ''' Shared by both promo methods. PrintLetter_Promo sets it to Nothing at the end so its next
    ''' call gets a new report. BatchProcess_EmailPromo only closes it after each guest and reuses
    ''' it.
    ''' </summary>
    Private m_rpt_Promo As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Must be set before SetupLetterHead is called. The confirm letter and PrintLetter_Promo read
    ''' it from ReportHeaderFormat, and the email batch forces PRINT_HOTEL_ADDRESS.
    ''' </summary>
    Private m_HeaderFormat As eHeaderFormat
    ''' <summary>
    ''' These letterhead strings are filled by SetupLetterHead and keep their value between calls,
    ''' so a null column leaves the previous text in place. Locals with the same names in
    ''' PrintRegCardConfirmLetter hide them.
    ''' </summary>
    Private sProperty As String
    Private sAddr As String
    Private sCityStateZip As String
    Private sPhone As String
    Private sEmail As String
    Private sWeb As String
    Private sPath As String = Utility.VM_SharePath()


    ''' <summary>
    ''' Each table is disposed and set to Nothing only when it has rows; an empty table is kept. The
    ''' report is closed and released only when IsLoaded is True, otherwise the reference stays.
    ''' </summary>
    Public Sub Close()

        If Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 Then
            m_dtHdr.Dispose()
            m_dtHdr = Nothing
        End If

        'VM-1427
        If Not m_dtPropertyInfo Is Nothing AndAlso m_dtPropertyInfo.Rows.Count > 0 Then
            m_dtPropertyInfo.Dispose()
            m_dtPropertyInfo = Nothing
        End If

        If Not m_dtRates Is Nothing AndAlso m_dtRates.Rows.Count > 0 Then
            m_dtRates.Dispose()
            m_dtRates = Nothing
        End If

        If Not m_rpt Is Nothing Then

            If m_rpt.IsLoaded Then  'VM-1264
                m_rpt.Close()
                m_rpt.Dispose()
                m_rpt = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' A positive pRSFoverride replaces m_iResSubFolioID for this call only. When IDLenguaje is
    ''' zero or below, the reservation's own language preference is used. That language drives the
    ''' header, the footer, the subreport headers and the LanguageID parameter.
    ''' </summary>
    Public Sub PrintRegCardConfirmLetter(ByVal IDLenguaje As Integer, Optional ByVal pRSFoverride As Integer = 0)

        ' The dialog is shown only when no default printer name is found below.
        Dim m_PrintDialog1 As New PrintDialog

        ' These locals hide the class fields of the same name, so values built here never reach
        ' SetupLetterHead and the reverse.
        Dim sProperty As String = ""          'VM-1427
        Dim sAddr As String = ""
        Dim sCityStateZip As String = ""
        Dim sPhone As String = ""
        Dim sEmail As String = ""   'VM-574
        Dim sWeb As String = ""     'VM-574
        Dim iResID As Integer
        Dim dsReg As DataSet
        Dim Account As String = ""
        Dim iCountryID As Integer   'VM-574
        Dim sIATA As String = ""    'VM-574
        Dim sAddr2 As String = ""   'VM-1424
        Dim sCountry As String = "" 'VM-1427
        Dim tblCountry As DataTable 'VM-1427
        Dim sTaxID As String = ""   'VM-1427
        Dim tblLogo As DataTable    'VM-1444
        Dim sCardType As String     'VM-1593
        Dim arrParam As New CrystalDecisions.Shared.ParameterFields 'VM-1592

        '___ RUN FRO CONFIRM DEPOSIT REPORT ___

        'VM-1427
        If pRSFoverride > 0 Then
            iResID = Reservation.GetResIDFromResSubFolioID(pRSFoverride)
        Else
            iResID = Reservation.GetResIDFromResSubFolioID(m_iResSubFolioID)
        End If

        ' Zero or a negative value means no language was chosen by the caller.
        If IDLenguaje <= 0 Then
            IDLenguaje = LanguagePreference.GetLanguageIDByResID(iResID)
        End If

        'VM-1425
        'MOVED UP FOR EASIER READING, ONLY WHEN iResID BECOMES INITIALIZED ABOVE
        'Get property information
        m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")

        '''' Get Report Format
        m_HeaderFormat = Business.Reports.ReportHeaderFormat()

        'VM-1427
        tblLogo = Business.Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        ' VM-1425
        ' Repurpose to pay special focus to building up a literal HEADER - along with sPropName,sAddr,sCityStateZip
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

            ' The property row is normally loaded above; this second fetch runs only if that
            ' returned Nothing or no rows. Every read below indexes Rows(0), so at least one row
            ' is required here.
            If (m_dtPropertyInfo Is Nothing = True OrElse m_dtPropertyInfo.Rows.Count = 0) Then
                'Get property information
                m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
            End If

            'VM-1427
            If m_dtPropertyInfo.Rows(0)("PropertyName") IsNot DBNull.Value Then
                ' Each column is copied only when it is not DBNull, so a null column leaves its
                ' string empty ("").
                sProperty = CStr(m_dtPropertyInfo.Rows(0)("PropertyName"))
            End If

            If m_dtPropertyInfo.Rows(0)("Addr1") IsNot DBNull.Value Then
                sAddr = CStr(m_dtPropertyInfo.Rows(0)("Addr1"))
            End If

            If m_dtPropertyInfo.Rows(0)("Addr2") IsNot DBNull.Value Then    'VM-1424
                sAddr2 = CStr(m_dtPropertyInfo.Rows(0)("Addr2"))
            End If

            If m_dtPropertyInfo.Rows(0)("TaxID") IsNot DBNull.Value Then
                sTaxID = CStr(m_dtPropertyInfo.Rows(0)("TaxID"))
            End If

            'VM-1427
            If IDLenguaje = 6 Then 'Language: Mexico Spanish
                ' Spaces are removed from the zip, its first three and last two characters are
                ' joined with a space, and the city follows. Example: zip "12 345" becomes
                ' "12345", then "123 45", then "123 45 Monterrey". A four-character zip "1234"
                ' gives "123 34". A null zip with a city gives a leading space.
                If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                    Dim sZip As String = CStr(m_dtPropertyInfo.Rows(0)("Zip")).Replace(" ", "")
                    sCityStateZip = String.Concat(Left(sZip, 3), " ", Right(sZip, 2))
                End If
                If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                    sCityStateZip += String.Concat(" ", CStr(m_dtPropertyInfo.Rows(0)("City")))
                End If
            Else
                ' VM-472
                ' City comes first, State last, Zip last.
                If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                    sCityStateZip = CStr(m_dtPropertyInfo.Rows(0)("City"))
                End If

                If m_dtPropertyInfo.Rows(0)("State") IsNot DBNull.Value Then
                    sCityStateZip += String.Concat(", ", CStr(m_dtPropertyInfo.Rows(0)("State")))
                End If

                If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                    sCityStateZip += String.Concat("  ", CStr(m_dtPropertyInfo.Rows(0)("Zip")))
                End If
            End If

            ' The area code is wrapped as "(xxx) ". The telephone is then split into its first
            ' iTelephonePart2 characters and last iTelephonePart3 characters, joined by a dash.
            ' With widths of 3 and 4, AreaCode "512" and Telephone "5551234" give "(512)
            ' 555-1234".
            If m_dtPropertyInfo.Rows(0)("AreaCode") IsNot DBNull.Value Then
                sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0)("AreaCode")) & ") "
            End If

            'VSTS #884
            If m_dtPropertyInfo.Rows(0)("Telephone") IsNot DBNull.Value Then
                sPhone = sPhone & Left(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), VM_App.iTelephonePart2) & "-"
                sPhone = sPhone & Right(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), VM_App.iTelephonePart3)
            End If

            'VM-574 - START
            If m_dtPropertyInfo.Rows(0)("Email") IsNot DBNull.Value Then
                sEmail = CStr(m_dtPropertyInfo.Rows(0)("Email"))
            End If

            If m_dtPropertyInfo.Rows(0)("WebAddress") IsNot DBNull.Value Then
                sWeb = CStr(m_dtPropertyInfo.Rows(0)("WebAddress"))
            End If
            'VM-574 - END

            'VM-1427
            ' Country is converted to Integer before being put into the query text, so only a
            ' number reaches the SQL. The returned country name is held in sIATA, which stays ""
            ' when Country is null.
            If m_dtPropertyInfo.Rows(0)("Country") IsNot DBNull.Value Then
                iCountryID = CType(m_dtPropertyInfo.Rows(0)("Country"), Integer)
                tblCountry = Business.Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountryID & ")", "NewTable")
                If tblCountry IsNot Nothing AndAlso tblCountry.Rows.Count > 0 Then
                    ' sIATA is also compared with the guest country further down. It is filled
                    ' only in this PRINT_HOTEL_ADDRESS branch, so under any other header format it
                    ' stays "" for that comparison.
                    sIATA = tblCountry.Rows(0)(0)
                End If
            End If
            ' When tblLogo has a row, its PrintPropertyCountry flag decides whether the
            ' property country prints.
            If tblLogo.Rows.Count > 0 AndAlso CType(tblLogo.Rows(0)("PrintPropertyCountry"), Boolean) = True Then
                ' sCountry is used only for the Country parameter in the address-format header.
                sCountry = sIATA
            Else
                sCountry = ""
            End If
        End If

        ' Only the first call creates the report; later calls reuse it after the close-and-clear
        ' at the end of this method.
        If m_rpt Is Nothing Then
            'VM-1427
            'GET REPORT OBJECT BASED ON THE REPORT NAME. THIS WAY THE FACTORY WILL
            'BIND IN THE FORM CASTING
            m_rpt = ReportFactory.Get("FroRegConfirmDeposit", False, False)

            'VM-1427
            'OR IF A REPORT PREFIX IS OBLIGATORY BY CONVENTION, PASS A REPORT TEMPLATENAME
        End If

        ' The reservation dataset supplies table "vw_VM_ResAdvDeposit", whose deposit rows feed
        ' the detail subreport and are masked in place below.
        dsReg = Business.Reservation.GetReservationGuestInfoDS(iResID, -1, gFolioNumber)

        '''''VM-1531
        '''''GET RESERVATION <RATES> MANUAL OVERRIDE
        If pRSFoverride > 0 Then 'VM-1531 - IF USER IS DOING AN OVERRIDE
            ' The header, rates and average-rate calls all receive the same sub-folio ID, so an
            ' override changes every query consistently.
            m_dtHdr = Business.Reports.RegConfirmDeposit(pRSFoverride)
            m_dtRates = Business.Reports.RegCardRates(pRSFoverride, 1)                   '''<VM-314> NEW QUERY
            Business.Reports.RegCardAvgRate_IncludingPkg(pRSFoverride)
        Else
            m_dtHdr = Business.Reports.RegConfirmDeposit(m_iResSubFolioID)
            m_dtRates = Business.Reports.RegCardRates(m_iResSubFolioID, 1)                   '''<VM-314> NEW QUERY
            Business.Reports.RegCardAvgRate_IncludingPkg(m_iResSubFolioID)
        End If
        '''''VM-1531

        If (m_dtHdr IsNot Nothing And m_dtRates IsNot Nothing) Then
            ' at this point the report data has been selected (or at least SQL did not error)
            If (m_dtHdr.Rows.Count > 0) And (m_dtRates.Rows.Count > 0) Then
                'VM-1656 - Must pass a decrypted value to report parameter to display it masked.
                'We are following the FRO Confirmation because we were using its rpt without masking.

                m_rpt.SetDataSource(m_dtHdr)

                'VM-1656 - Passed decrypted value from dbtable to AcctInfo rptparam.
                'VM-1703 ...
                Dim lstMasked As New List(Of DataRow)
                ' First masking pass. An Account Info value with no space and longer than 16
                ' characters is taken as stored ciphertext: it is decrypted, passed through
                ' GetCCMask and written back. Its row is added to lstMasked so the later pass does
                ' not decrypt it again. Example: a 24-character value without spaces is masked,
                ' but "VISA 1234" is kept as is.
                For Each drow As DataRow In dsReg.Tables("vw_VM_ResAdvDeposit").Rows
                    If CStr(drow("Account Info")).IndexOf(" ") = -1 AndAlso CStr(drow("Account Info")).Length > 16 Then
                        drow("Account Info") = Utility.GetCCMask(Globals.Crypto2011.DecryptData(CStr(drow("Account Info"))), 4, "X", True, 0)
                        lstMasked.Add(drow)
                    End If
                Next
                'VM-1703 ...

                m_rpt.OpenSubreport("FroRegConfirmDepositDetail.rpt").SetDataSource(dsReg.Tables("vw_VM_ResAdvDeposit"))

                ' SystemDate always carries the server time. The report is told to hide it through
                ' SuppressSystemDate when printing on preprinted paper.
                Business.Reports.SetParamFieldValue(arrParam, "SystemDate", Utility.ServerTimeStamp(), "")
                Dim bSuppressSystemDate As Boolean
                If Utility.IsPrePrintedPaper() = True Then bSuppressSystemDate = True Else bSuppressSystemDate = False
                ''VM-1272 (Replaced date format and currency symbol)
                Business.Reports.SetParamFieldValue(arrParam, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")
                Business.Reports.SetParamFieldValue(arrParam, "CurrSymb", VM_Format.CurrSymb(True), "")
                Business.Reports.SetParamFieldValue(arrParam, "SuppressSystemDate", bSuppressSystemDate, "")

                ' Header parameters for this language and report are added to the same arrParam
                ' collection. Nothing reaches the report until SetParametersForMainReport runs.
                Business.Reports.SetHeaderParametersReport(arrParam, m_rpt, IDLenguaje, "FroRegConfirmDeposit")

                'Set the Credit Card Number 
                If IsDBNull(m_dtHdr.Rows(0).Item("CreditCardNum")) = False Then
                    ' The header card number is decrypted and then masked before it becomes
                    ' AcctNum; a null column sends "".
                    Account = m_dtHdr.Rows(0).Item("CreditCardNum")
                    '''<VM-92> read the mask from the database
                    Account = Utility.GetCCMask(Globals.Crypto2011.DecryptData(Account), 4, "X", True, 0) 'VM-2353 - New method to reveal last 4.
                    '''</VM-92>        
                Else
                    Account = ""
                End If

                'VM-1427
                Business.Reports.SetParamFieldValue(arrParam, "AcctNum", Account, "")

                'VM-1424 (Moved Hotel Address Here) - And changed hard-coded strings and added Addr1 and Addr2
                If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

                    'VM-1427
                    Business.Reports.SetParamFieldValue(arrParam, "HotelName", sProperty, "")
                    Business.Reports.SetParamFieldValue(arrParam, "Address", sAddr, "")
                    'VM-1427
                    Business.Reports.SetParamFieldValue(arrParam, "CityStateZip", sCityStateZip, "")
                    Business.Reports.SetParamFieldValue(arrParam, "Email", sEmail, "")
                    Business.Reports.SetParamFieldValue(arrParam, "Phone", sPhone, "")
                    Business.Reports.SetParamFieldValue(arrParam, "WebAddr", sWeb, "")
                    Business.Reports.SetParamFieldValue(arrParam, "Country", sCountry, "")  'VM-1427
                    Business.Reports.SetParamFieldValue(arrParam, "HotelAddr2", sAddr2, "")
                Else
                    'VM-1427 Suppress basic HEADER elements.
                    Business.Reports.SetParamFieldValue(arrParam, "HotelName", "", "")
                    ' Other header formats send "" for each address parameter so the report prints
                    ' none of them. TaxID below still gets sTaxID, which is "" here because it is
                    ' only filled in the address branch.
                    Business.Reports.SetParamFieldValue(arrParam, "Address", "", "")
                    Business.Reports.SetParamFieldValue(arrParam, "CityStateZip", "", "")
                    Business.Reports.SetParamFieldValue(arrParam, "Email", "", "")
                    Business.Reports.SetParamFieldValue(arrParam, "Phone", "", "")
                    Business.Reports.SetParamFieldValue(arrParam, "WebAddr", "", "")
                    Business.Reports.SetParamFieldValue(arrParam, "Country", "", "")
                    Business.Reports.SetParamFieldValue(arrParam, "HotelAddr2", "", "")
                End If

                'VM-1427
                Business.Reports.SetParamFieldValue(arrParam, "TaxID", sTaxID, "")

                'VM-1427
                Business.Reports.SetParamFieldValue(arrParam, "Footer", Business.Reports.GetFooter("REGCARDFOOTER", IDLenguaje), "")

                '''<VM-310>
                '''problem is the GuestCountry is derived from a few different tables, if the reservation is direct then the country is based on
                '''the basic guest profile, if the reservation is based on a travel agent or corp acct the info is picked up from the agency/corp
                '''profile.
                If tblLogo.Rows.Count > 0 AndAlso CType(tblLogo.Rows(0)("PrintGuestCountry"), Boolean) = True Then
                    ' "1" when the logo row requests it. Otherwise "0" only when the guest country
                    ' equals the property country name, ignoring case. Example: "mexico" against
                    ' "MEXICO" gives "0". Outside the address format sIATA is "", so only an empty
                    ' guest country gives "0".
                    Business.Reports.SetParamFieldValue(arrParam, "PrintGuestCountry", "1", "")
                Else
                    If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sIATA) Then    'VM-1427
                        Business.Reports.SetParamFieldValue(arrParam, "PrintGuestCountry", "0", "")
                    Else
                        Business.Reports.SetParamFieldValue(arrParam, "PrintGuestCountry", "1", "")
                    End If
                End If
                '''</VM-310>

                'VM-1427
                If (tblLogo.Rows.Count = 0 OrElse CType(Not tblLogo.Rows(0)("SuppressPrintingComanyName"), Boolean)) AndAlso m_dtHdr IsNot Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0)("Company")) AndAlso CType(m_dtHdr.Rows(0)("Company"), String) <> "" Then
                    ' The company name prints when there is no logo row or the row does not
                    ' suppress it, and the header's Company is neither null nor "".
                    Business.Reports.SetParamFieldValue(arrParam, "GuestCompanyName", m_dtHdr.Rows(0)("Company"), "")
                Else
                    Business.Reports.SetParamFieldValue(arrParam, "GuestCompanyName", "", "")
                End If


                ' Status 5 sends the translated "YES" as Cancellation; every other status sends
                ' the translated "NO".
                If CType(m_dtHdr.Rows(0)("ResStatusID"), Integer) = 5 Then
                    Business.Reports.SetParamFieldValue(arrParam, "Cancellation", Globals.Translate.Translate_sStr("YES", False), "")
                Else
                    Business.Reports.SetParamFieldValue(arrParam, "Cancellation", Globals.Translate.Translate_sStr("NO", False), "")
                End If

                ' With a logo row and any format except PREPRINTED, the display flags come from
                ' that row. Otherwise the logo is hidden and the address and phone are shown.
                Business.Reports.SetUpLetterHeadLogo(tblLogo, m_rpt, "Business.PropertyLogo.rpt")
                If tblLogo.Rows.Count > 0 AndAlso m_HeaderFormat <> eHeaderFormat.PREPRINTED Then
                    Business.Reports.SetParamFieldValue(arrParam, "DisplayLogo", CType(tblLogo.Rows(0)("DisplayLogo"), Integer), "")            'VM-1444
                    Business.Reports.SetParamFieldValue(arrParam, "DisplayAddress", CType(tblLogo.Rows(0)("DisplayAddress"), Boolean), "")      'VM-1444
                    Business.Reports.SetParamFieldValue(arrParam, "DisplayPhone", CType(tblLogo.Rows(0)("DisplayPhone"), Boolean), "")          'VM-1444
                Else                                                                                                                      'VM-1444
                    Business.Reports.SetParamFieldValue(arrParam, "DisplayLogo", False, "")                                                   'VM-1444
                    Business.Reports.SetParamFieldValue(arrParam, "DisplayAddress", True, "")                                                 'VM-1444
                    Business.Reports.SetParamFieldValue(arrParam, "DisplayPhone", True, "")                                                   'VM-1444
                End If


                ' Used by the report, alongside the header and footer, so the letter matches the
                ' language chosen at the start.
                Business.Reports.SetParamFieldValue(arrParam, "LanguageID", CType(IDLenguaje, Integer), "")

                ' VM-33
                For Each drow As DataRow In dsReg.Tables("vw_VM_ResAdvDeposit").Rows

                    'VM-1656
                    'Already assigned decrypted value above as report param.
                    sCardType = LCase(Left(CStr(drow("Account Info")), 4))
                    ' Values starting with "ref ", whose first four characters are numeric, that
                    ' contain a space or were masked above are left alone. Every other value goes
                    ' through decryption and masking.
                    If sCardType <> "ref " AndAlso Not IsNumeric(sCardType) AndAlso Not lstMasked.Contains(drow) AndAlso CStr(drow("Account Info")).IndexOf(" ") = -1 Then
                        ' Example: "Ref 99" lowercases to "ref " and is kept; "1234..." is numeric
                        ' in its first four characters and is kept. A value already masked in the
                        ' first pass is found in lstMasked and skipped.
                        drow("Account Info") = Utility.GetCCMask(Globals.Crypto2011.DecryptData(CStr(drow("Account Info"))), 4, "X", True, 0)
                    End If
                    'VM-1656

                Next

                ' One call applies every collected parameter to the main report. The subreport
                ' headers are set separately, and DateFormat and CurrSymb use the three-argument
                ' SetParameterValue, which targets the subreport by its file name.
                Business.Reports.SetParametersForMainReport(m_rpt, arrParam, "")
                Business.Reports.SetHeaderParametersSubReport(m_rpt, IDLenguaje, "FroRegConfirmDepositDetail")

                '''''VM-1272 (both date format and currency symbol)
                m_rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "FroRegConfirmDepositDetail.rpt")
                m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroRegConfirmDepositDetail.rpt")

                'VM-1265
                m_PrintDialog1.Document = New System.Drawing.Printing.PrintDocument
                ' A new PrinterSettings carries the system default printer name. The dialog is
                ' shown only if that name is empty, and cancelling it prints nothing.
                ' PrintToPrinter(1, True, 1, 999) prints one collated copy of pages 1 to 999.
                m_PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
                m_rpt.PrintOptions.PrinterName = m_PrintDialog1.PrinterSettings.PrinterName
                If m_rpt.PrintOptions.PrinterName = "" Then
                    If m_PrintDialog1.PrinterSettings.PrinterName = String.Empty Then
                        If m_PrintDialog1.ShowDialog() = DialogResult.OK Then
                            Dim sPrinterName As String = m_PrintDialog1.PrinterSettings.PrinterName
                            m_rpt.PrintOptions.PrinterName = sPrinterName
                            m_rpt.PrintToPrinter(1, True, 1, 999)
                        End If
                    Else
                        m_rpt.PrintOptions.PrinterName = m_PrintDialog1.PrinterSettings.PrinterName
                        m_rpt.PrintToPrinter(1, True, 1, 999)
                    End If
                Else
                    m_rpt.PrintToPrinter(1, True, 1, 999)
                End If
            Else
                ' no reservation detail information
                If m_bBatchMode = False Then
                    MsgBox(Globals.Translate.Translate_sStr("Confirmation Letter cannot be generated for name only folios or guests already checked in.", False) & vbNewLine & vbNewLine & _
                           Globals.Translate.Translate_sStr("Guest must be ALL/RM-Tax folio with a reservation status of GTD, Non-GTD, or CXL.", False))
                Else
                    'when batch mode, user is not notified. loop through guests should continue
                End If
            End If
        Else
            If m_bBatchMode = False Then
                MsgBox(Globals.Translate.Translate_sStr("Confirmation Letter cannot be generated for name only folios or guests already checked in.", False) & vbNewLine & vbNewLine & _
                       Globals.Translate.Translate_sStr("Guest must be ALL/RM-Tax folio with a reservation status of GTD, Non-GTD, or CXL.", False))
            Else
                'when batch mode, user is not notified. loop through guests should continue
            End If
        End If

        ' Runs on every path, printed or not, so the reused m_rpt starts the next call closed and
        ' without data.
        m_rpt.Close()
        m_rpt.SetDataSource(CType(Nothing, DataTable))

    End Sub

    ''' <summary>
    ''' Sets batch mode, then loads the list for a single day (DayOf at both ends), by arrival when
    ''' bIsArrivalDate is True and by departure otherwise. Each row is tested for an Email
    ''' preference and a non-blank address.
    ''' </summary>
    Public Sub BatchProcess(ByVal DayOf As DateTime, ByVal bIsArrivalDate As Boolean)

        m_bBatchMode = True
        Dim dtBatchConfirm As DataTable

        If bIsArrivalDate Then
            dtBatchConfirm = Business.Reports.BatchConfList(DayOf, DayOf, True)
        Else
            dtBatchConfirm = Business.Reports.BatchConfList(DayOf, DayOf, False) 'check out date
        End If

        For Each row As DataRow In dtBatchConfirm.Rows

            ' The DBNull test comes first and AndAlso short-circuits, so CType never receives
            ' DBNull.
            If row("ConPrefID") IsNot System.Convert.DBNull AndAlso CType(row("ConPrefID"), Integer) = ConfirmationPref.Email Then
                If row("Email") IsNot System.Convert.DBNull Then
                    If Trim(CStr(row("Email"))) <> "" Then
                    End If
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' ReportForm is Object, so the SetParameterValue calls are late bound. The address fields
    ''' filled here are class-level; the city-state-zip line and the phone are rebuilt on each
    ''' call, the others keep their values when the property's column is null.
    ''' </summary>
    Private Sub SetupLetterHead(ByRef ReportForm As Object)
        ' Address2 and TaxID are locals, so unlike the class-level fields they are "" whenever the
        ' header format is not PRINT_HOTEL_ADDRESS. Both the HotelAddr2 and TaxID parameters then
        ' get "".
        Dim Address2 As String = ""
        Dim TaxID As String = ""

        'format property Information for printing
        m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")

        ' VM-1425
        ' Repurpose to pay special focus to building up a literal HEADER - along with sPropName,sAddr,sCityStateZip
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

            ' Same guard as in the confirm letter: Rows(0) is read below, so the property row must
            ' exist.
            If (m_dtPropertyInfo Is Nothing = True OrElse m_dtPropertyInfo.Rows.Count = 0) Then
                'Get property information
                m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
            End If

            'VM-1427
            If m_dtPropertyInfo.Rows(0)("PropertyName") IsNot DBNull.Value Then
                sProperty = CStr(m_dtPropertyInfo.Rows(0)("PropertyName"))
            End If
            If m_dtPropertyInfo.Rows(0)("Addr1") IsNot DBNull.Value Then
                sAddr = CStr(m_dtPropertyInfo.Rows(0)("Addr1"))
            End If
            'VM-1427
            If m_dtPropertyInfo.Rows(0)("Addr2") IsNot DBNull.Value Then    'VM-1424
                Address2 = CStr(m_dtPropertyInfo.Rows(0)("Addr2"))
            End If
            'VM-1427
            If m_dtPropertyInfo.Rows(0)("TaxID") IsNot DBNull.Value Then    'VM-1424
                TaxID = CStr(m_dtPropertyInfo.Rows(0)("TaxID"))
            End If
            'VM-1427
            sCityStateZip = ""
            ' The city line is reset to "" before it is rebuilt, so it never carries text from an
            ' earlier call. Here it always uses the "City, State  Zip" layout, whatever the
            ' language.
            If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                sCityStateZip = CStr(m_dtPropertyInfo.Rows(0)("City"))
            End If
            'VM-1427
            If m_dtPropertyInfo.Rows(0)("State") IsNot DBNull.Value Then
                sCityStateZip += String.Concat(", ", CStr(m_dtPropertyInfo.Rows(0)("State")))
            End If
            'VM-1427
            If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                sCityStateZip += String.Concat("  ", CStr(m_dtPropertyInfo.Rows(0)("Zip")))
            End If
            'VM-1427
            sPhone = ""
            If m_dtPropertyInfo.Rows(0)("AreaCode") IsNot DBNull.Value Then
                sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0)("AreaCode")) & ") "
            End If
            'VM-1427
            'VSTS #884
            If m_dtPropertyInfo.Rows(0)("Telephone") IsNot DBNull.Value Then
                sPhone = sPhone & Left(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), VM_App.iTelephonePart2) & "-"
                sPhone = sPhone & Right(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), VM_App.iTelephonePart3)
            End If
            'VM-574 - START
            If m_dtPropertyInfo.Rows(0)("Email") IsNot DBNull.Value Then
                sEmail = CStr(m_dtPropertyInfo.Rows(0)("Email"))
            End If
            'VM-1427
            If m_dtPropertyInfo.Rows(0)("WebAddress") IsNot DBNull.Value Then
                sWeb = CStr(m_dtPropertyInfo.Rows(0)("WebAddress"))
            End If
            'VM-574 - END
        End If

        ' This template's parameter is named WebAddress, while the confirm-deposit template uses
        ' WebAddr.
        With ReportForm

            Select Case m_HeaderFormat

                Case eHeaderFormat.PRINT_HOTEL_ADDRESS

                    .SetParameterValue("HotelName", sProperty)
                    .SetParameterValue("Address", sAddr)
                    .SetParameterValue("CityStateZip", sCityStateZip)
                    .SetParameterValue("Email", sEmail)
                    'VM-1427
                    .SetParameterValue("Phone", sPhone)
                    .SetParameterValue("WebAddress", sWeb)
                    'VM-574 - START
                    .SetParameterValue("HotelAddr2", Address2)
                    'VM-574 - END

                Case Else

                    .SetParameterValue("HotelName", "")
                    .SetParameterValue("Address", "")
                    .SetParameterValue("CityStateZip", "")
                    .SetParameterValue("Email", "")
                    .SetParameterValue("Phone", "")
                    .SetParameterValue("WebAddress", "")

                    'VM-574 - START
                    .SetParameterValue("HotelAddr2", Address2)
                    'VM-574 - END

            End Select

        End With

        'VM-1427
        ReportForm.SetParameterValue("TaxID", TaxID)

    End Sub

    ''' <summary>
    ''' Sets batch mode, runs the query chosen by SearchOption and keeps only rows whose ConPrefID
    ''' is Email. For each row with a non-blank Email, it builds a one-row letter, exports it to PDF
    ''' and emails it with the hotel name as both subject and sender name.
    ''' </summary>
    Public Sub BatchProcess_EmailPromo(ByVal BeginDate As DateTime, ByVal EndDate As DateTime, ByVal PromoLetterID As Integer, ByVal SearchOption As Integer, ByVal OptInOnly As Integer)

        m_bBatchMode = True
        Dim i As Integer
        Dim sPdfFile As String, sEmailTo As String, sEmailSubj As String, sEmailMsg As String, sHotelName As String

        Dim dtPromo As DataTable
        Select Case SearchOption
            Case SearchByOption.ArrivalDate
                dtPromo = Business.Reports.PromoLetters_Arrival(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
            Case SearchByOption.DepartureDate
                dtPromo = Business.Reports.PromoLetters_Departure(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
            Case SearchByOption.DateMade
                dtPromo = Business.Reports.PromoLetters_DateMade(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
        End Select

        Dim view As DataView
        view = New DataView(dtPromo)
        ' Concatenating the enum gives its number, so the filter reads "ConPrefID = 2".
        view.RowFilter = "ConPrefID = " & ConfirmationPref.Email


        Dim drow As DataRow
        ' Emailed letters always print the hotel address header, whatever format is configured.
        m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS
        For i = 0 To view.Count - 1
            drow = view(i).Row()
            If drow("Email") IsNot System.Convert.DBNull Then
                If Trim(CStr(drow("Email"))) <> "" Then
                    If m_rpt_Promo Is Nothing Then
                        'GET REPORT OBJECT BASED ON THE REPORT NAME. THIS WAY THE FACTORY WILL
                        'BIND IN THE FORM CASTING
                        m_rpt_Promo = ReportFactory.Get("FroPromoLetter", False, False)
                        'OR IF A REPORT PREFIX IS OBLIGATORY BY CONVENTION, PASS A REPORT TEMPLATENAME
                    End If

                    ' Called for every guest, so the property row is re-read and the letterhead
                    ' parameters are set again each time.
                    SetupLetterHead(m_rpt_Promo)

                    Dim dtLetter As DataTable
                    ' Clone copies only the schema; importing the single row makes each PDF hold
                    ' one guest's letter.
                    dtLetter = dtPromo.Clone
                    dtLetter.ImportRow(drow)
                    m_rpt_Promo.SetDataSource(dtLetter)

                    dt_subLogo = Business.Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ") 'VM-1699
                    Business.Reports.SetUpLetterHeadLogo(dt_subLogo, m_rpt_Promo, "CompanyLogo")

                    ' Report path, trimmed Description and ".pdf" are joined without a separator,
                    ' so VM_ReportPath must end with one. Example: Description " Summer Offer "
                    ' gives "<path>Summer Offer.pdf".
                    sPdfFile = Utility.VM_ReportPath() & Trim(CStr(drow("Description"))) & ".pdf"
                    sEmailTo = Trim(CStr(drow("Email")))
                    sEmailSubj = Utility.GetHotelName()
                    sEmailMsg = Globals.Translate.Translate_sStr("Please review the attached courtesy letter.", False)
                    sHotelName = Utility.GetHotelName()

                    m_rpt_Promo.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, sPdfFile)
                    Globals.UtilityEmail.EmailDocument(sPdfFile, sEmailTo, sEmailSubj, sEmailMsg, sHotelName)

                    ' Data is cleared and the report closed after each email, then reused for the
                    ' next guest.
                    m_rpt_Promo.SetDataSource(CType(Nothing, DataTable))
                    m_rpt_Promo.Close()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prints in a single job every letter whose ConPrefID is null or not Email. The dialog allows
    ''' a page range, with 1 to 999 as the default.
    ''' </summary>
    Public Sub PrintLetter_Promo(ByVal BeginDate As DateTime, ByVal EndDate As DateTime, ByVal PromoLetterID As Integer, ByVal SearchOption As SearchByOption, ByVal OptInOnly As Integer)
        Dim sPrinterName As String
        Dim m_PrintDialog1 As New Windows.Forms.PrintDialog

        m_PrintDialog1.Document = New System.Drawing.Printing.PrintDocument
        m_PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        m_PrintDialog1.AllowSomePages = True
        m_PrintDialog1.AllowSelection = True
        m_PrintDialog1.PrinterSettings.FromPage = 1
        m_PrintDialog1.PrinterSettings.ToPage = 999

        If m_rpt_Promo Is Nothing Then
            'GET REPORT OBJECT BASED ON THE REPORT NAME. THIS WAY THE FACTORY WILL
            'BIND IN THE FORM CASTING
            m_rpt_Promo = ReportFactory.Get("FroPromoLetter", False, False)
            'OR IF A REPORT PREFIX IS OBLIGATORY BY CONVENTION, PASS A REPORT TEMPLATENAME
        End If
        ' Get Report Format
        m_HeaderFormat = Business.Reports.ReportHeaderFormat()

        ' The header format is loaded from configuration just above, before the letterhead is
        ' built, as SetupLetterHead requires.
        SetupLetterHead(m_rpt_Promo)

        Dim dtSummary As DataTable
        Select Case SearchOption
            Case SearchByOption.ArrivalDate
                dtSummary = Business.Reports.PromoLetters_Arrival(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
            Case SearchByOption.DepartureDate
                dtSummary = Business.Reports.PromoLetters_Departure(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
            Case SearchByOption.DateMade
                dtSummary = Business.Reports.PromoLetters_DateMade(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
        End Select

        Dim view As DataView
        view = New DataView(dtSummary)
        ' This filter is the complement of the email batch filter. Rows with an Email preference
        ' but a blank address go to neither method.
        view.RowFilter = "ConPrefID Is Null Or ConPrefID <> " & ConfirmationPref.Email
        Dim i As Integer

        Dim dtLetter As DataTable
        ' All filtered rows are imported into one schema copy, so the report holds one letter per
        ' row.
        dtLetter = dtSummary.Clone

        For i = 0 To view.Count - 1
            dtLetter.ImportRow(view(i).Row())
        Next

        With m_rpt_Promo
            'VM-1427
            If Not dtLetter Is Nothing AndAlso dtLetter.Rows.Count > 0 Then
                .SetDataSource(dtLetter)
            Else
                MsgBox(Globals.Translate.Translate_sStr("There were no records to print this letter", False), vbInformation, Globals.Translate.Translate_sStr("0 Records found for this criteria", False))
                Exit Sub
            End If
        End With

        'Change title of subreport "CompanyLogo" to assign DisplayLogo, DisplayAddress and DisplayPhone parameters
        dt_subLogo = Business.Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
        Business.Reports.SetUpLetterHeadLogo(dt_subLogo, m_rpt_Promo, "CompanyLogo")

        ' Cancelling prints nothing, but the cleanup below still runs.
        If m_PrintDialog1.ShowDialog() = DialogResult.OK Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            sPrinterName = m_PrintDialog1.PrinterSettings.PrinterName
            m_rpt_Promo.PrintOptions.PrinterName = sPrinterName
            ' The page range comes from the dialog rather than a fixed 1 to 999.
            m_rpt_Promo.PrintToPrinter(1, True, m_PrintDialog1.PrinterSettings.FromPage, m_PrintDialog1.PrinterSettings.ToPage) 'changed 999 to actual records VM-587
        End If

        m_rpt_Promo.Close()
        m_rpt_Promo.SetDataSource(CType(Nothing, DataTable))
        ' Setting it to Nothing makes the next call get a new report from the factory.
        m_rpt_Promo = Nothing
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the whole logo file into a byte array and stores it in LogoImage of row 0, so tbl must
    ''' already hold a row. FileMode.Open requires the file to exist, and CInt overflows for files
    ''' above Integer.MaxValue bytes.
    ''' </summary>
    Public Sub AddImageRow(ByRef tbl As DataTable, ByVal sCompanyName As String, ByVal LogoFilename As String)

        Dim fs As New IO.FileStream(LogoFilename, IO.FileMode.Open)
        Dim br As New IO.BinaryReader(fs)

        tbl.Rows(0)("LogoImage") = br.ReadBytes(CInt(br.BaseStream.Length))
        br.Close()
        br = Nothing
        fs = Nothing

    End Sub

    ''' <summary>
    ''' Works from the first logo row only; an empty table sets nothing. Null flags fall back to
    ''' DisplayLogo 0 and True for address and phone. The table is bound to the named subreport and
    ''' also to "CompanyLogo".
    ''' </summary>
    Public Sub SetUpLetterHeadLogo(ByRef dtTableLogo As DataTable, ByRef crReport As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal sSubReportTitle As String = "CompanyLogo")

        If dtTableLogo.Rows.Count > 0 Then
            If IsDBNull(dtTableLogo.Rows(0)("DisplayLogo")) = False Then
                crReport.SetParameterValue("DisplayLogo", CType(dtTableLogo.Rows(0)("DisplayLogo"), Integer))
            Else
                crReport.SetParameterValue("DisplayLogo", 0)
            End If
            If IsDBNull(dtTableLogo.Rows(0)("DisplayAddress")) = False Then
                crReport.SetParameterValue("DisplayAddress", CType(dtTableLogo.Rows(0)("DisplayAddress"), Boolean))
            Else
                crReport.SetParameterValue("DisplayAddress", True)
            End If
            If IsDBNull(dtTableLogo.Rows(0)("DisplayPhone")) = False Then
                crReport.SetParameterValue("DisplayPhone", CType(dtTableLogo.Rows(0)("DisplayPhone"), Boolean))
            Else
                crReport.SetParameterValue("DisplayPhone", True)
            End If

            'Logo Information
            crReport.OpenSubreport(sSubReportTitle).SetDataSource(dtTableLogo)
            crReport.OpenSubreport("CompanyLogo").SetDataSource(dtTableLogo)

            'modify Logo image size
            If IsDBNull(dtTableLogo.Rows(0)("DisplayLogo")) = False Then

                ' The stored DisplayLogo number is converted so that any nonzero value counts as
                ' True.
                If CType(dtTableLogo.Rows(0)("DisplayLogo"), Boolean) = True Then

                    Dim Report1 As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
                    Report1 = CType(crReport.OpenSubreport(sSubReportTitle).ReportDefinition.ReportObjects("LogoImage"), CrystalDecisions.CrystalReports.Engine.BlobFieldObject)

                    ' Stored logo sizes are scaled by 10 and applied only when below the limits.
                    ' Top uses the old Height before Height changes, so the order matters.
                    ' Example: LogoHeight 150 gives 1500; with an object height of 2000, Top
                    ' becomes 250 and Height 1500.
                    If (dtTableLogo.Rows(0)("LogoHeight") * 10) < 2157 Then
                        Report1.Top = (Report1.Height - (dtTableLogo.Rows(0)("LogoHeight") * 10)) / 2
                        Report1.Height = (dtTableLogo.Rows(0)("LogoHeight") * 10)
                    End If
                    ' Width follows the same rule: Left takes half the difference against the old
                    ' Width before Width is replaced by LogoWidth * 10.
                    If (dtTableLogo.Rows(0)("LogoWidth") * 10) < 5033 Then
                        Report1.Left = (Report1.Width - (dtTableLogo.Rows(0)("LogoWidth") * 10)) / 2
                        Report1.Width = (dtTableLogo.Rows(0)("LogoWidth") * 10)
                    End If
                    Report1.ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.HorizontalCenterAlign

                End If

            End If
        End If
    End Sub

End Class
