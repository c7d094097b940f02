' Builds a guest registration card from a Crystal report and prints it, emails it as a PDF, or
' both, for one reservation subfolio or for a list of them. The batch methods load the property
' info and header format, get a list of subfolio IDs, and call PrintRegCard once per row.
' PrintRegCard fills the shared m_rpt with header and rate tables and a parameter set, prints it,
' and in Italy-local mode prints a separate privacy document. It then closes m_rpt and clears its
' data source so the next call can reuse it. EmailReport tries three delivery routes in turn, and
' Close releases the cached tables and the report.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports CrystalDecisions.Shared
Imports System.Web
Imports System.Drawing.Printing
Imports BelroVan.[Shared].Contracts

''' <summary>
''' Holds report state between calls, so one instance can print many cards in a row; the batch loops
''' depend on m_rpt being reused and reset after each card.
''' </summary>
Public Class RegCard
    Private m_iResSubFolioID As Integer
    Private m_bBatchMode As Boolean
    Private m_StartDate As Date
    Private m_dtHdr As New DataTable
    Private m_dtRates As New DataTable
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Created once with the instance and reused for every card; PrintRegCard makes a new one only
    ''' when Close has set this to Nothing.
    ''' </summary>
    Private m_rpt As ReportDocument = ReportFactory.Get("FroRegCard")
    Private m_sSQL As String
    Private m_bIncludeGroups As Boolean
    Private m_bIncludeIndividuals As Boolean
    Private m_GroupID As Integer
    ''' <summary>
    ''' Replaced from Globals.Tables.PropertyInfo at the start of each print; only row 0 is read.
    ''' </summary>
    Private m_dtPropertyInfo As New DataTable
    ''' <summary>
    ''' When True, the copy count comes from Reports.RegCardNumCopies instead of a fixed single
    ''' copy; every batch method sets it back to False.
    ''' </summary>
    Private m_bCheckIn As Boolean

    'Email Used
    Private m_sMailTo As String
    Private m_sMailFrom As String

    ''' <summary>
    ''' Compared with Reports.ReportHeaderFormat. Only PRINT_HOTEL_ADDRESS fills the hotel name and
    ''' address parameters, and PREPRINTED turns off the logo display flags.
    ''' </summary>
    Public Enum eHeaderFormat
        PREPRINTED = 1
        USER_SELECTED_LOGO = 2
        PRINT_HOTEL_ADDRESS = 3
    End Enum
    Private m_HeaderFormat As eHeaderFormat

    Public Property CheckIn() As Boolean
        Get
            Return m_bCheckIn
        End Get
        Set(ByVal Value As Boolean)
            m_bCheckIn = Value
        End Set
    End Property

    Public Property [ResSubFolioID]() As Integer
        Get
            Return m_iResSubFolioID
        End Get
        Set(ByVal Value As Integer)
            m_iResSubFolioID = Value
        End Set
    End Property

    Public Property [GroupID]() As Integer
        Get
            Return m_GroupID
        End Get
        Set(ByVal Value As Integer)
            m_GroupID = Value
        End Set
    End Property
    Public Property [StartDate]() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    Public Property [IncludeGroups]() As Boolean
        Get
            Return m_bIncludeGroups
        End Get
        Set(ByVal Value As Boolean)
            m_bIncludeGroups = Value
        End Set
    End Property

    Public Property [IncludeIndividuals]() As Boolean
        Get
            Return m_bIncludeIndividuals
        End Get
        Set(ByVal Value As Boolean)
            m_bIncludeIndividuals = Value
        End Set
    End Property

    ''' <summary>
    ''' Recipient for every email route in EmailReport, and named in the confirmation message box
    ''' after a send.
    ''' </summary>
    Public Property MailTo() As String
        Get
            Return m_sMailTo
        End Get
        Set(ByVal Value As String)
            m_sMailTo = Value
        End Set
    End Property

    ''' <summary>
    ''' Used only by the last email route; when it is blank, EmailReport fills it with a default
    ''' sender that then stays for later calls.
    ''' </summary>
    Public Property MailFrom() As String
        Get
            Return m_sMailFrom
        End Get
        Set(ByVal Value As String)
            m_sMailFrom = Value
        End Set
    End Property

    ''' <summary>
    ''' Each table is disposed only when it holds rows, so an empty table survives; the report is
    ''' closed and disposed only if loaded. If m_rpt ends up Nothing, the next PrintRegCard call
    ''' builds a fresh report.
    ''' </summary>
    Public Sub Close()
        If Not m_dtHdr Is Nothing Then
            If m_dtHdr.Rows.Count > 0 Then
                m_dtHdr.Dispose()
                m_dtHdr = Nothing
            End If
        End If

        If Not m_dtPropertyInfo Is Nothing Then
            If m_dtPropertyInfo.Rows.Count > 0 Then
                m_dtPropertyInfo.Dispose()
                m_dtPropertyInfo = Nothing
            End If
        End If

        If Not m_dtRates Is Nothing Then
            If m_dtRates.Rows.Count > 0 Then
                m_dtRates.Dispose()
                m_dtRates = Nothing
            End If
        End If

        If Not m_rpt Is Nothing Then
            If m_rpt.IsLoaded Then
                m_rpt.Close()
                m_rpt.Dispose()
                m_rpt = Nothing
            End If
        End If
    End Sub

#Region " Public Methods "
#Region " Batch Print "

    ''' <summary>
    ''' Prints, without emailing, a card for every subfolio that Reservation.ResSubFolioList returns
    ''' for the room. CheckIn is forced off, so each card gets one copy.
    ''' </summary>
    Public Sub PrintBatchForRoomID(iRoomID As Integer)
        Dim dtReservations As New DataTable
        Dim drReservation As DataRow

        m_bCheckIn = False

        m_dtPropertyInfo = Globals.Tables.PropertyInfo
        m_HeaderFormat = Reports.ReportHeaderFormat

        dtReservations = Reservation.ResSubFolioList(iRoomID)

        For Each drReservation In dtReservations.Rows
            ' The IDLenguaje of 0 passed here does not decide the language, because PrintRegCard
            ' takes the language from the reservation.
            PrintRegCard(0, drReservation("ResSubFolioID"), False)
        Next

        MsgBox("All Reg Cards have been Printed or Emailed!")
    End Sub

    ''' <summary>
    ''' With ResSubFolioID at 0, prints every card from the filtered RegCardList (start date,
    ''' groups, individuals, group ID). Otherwise it prints and emails the single subfolio and
    ''' reports the email result.
    ''' </summary>
    Public Sub PrintBatchIndividuals()
        Dim dtReservations As New DataTable
        Dim drReservation As DataRow

        m_dtPropertyInfo = Globals.Tables.PropertyInfo
        m_HeaderFormat = Reports.ReportHeaderFormat

        m_bCheckIn = False
        m_bBatchMode = True
        If m_iResSubFolioID = 0 Then
            dtReservations = Reports.RegCardList(m_StartDate, m_bIncludeGroups, m_bIncludeIndividuals, m_GroupID)
            For Each drReservation In dtReservations.Rows
                PrintRegCard(0, drReservation("ResSubFolioID"), False)
            Next

            MsgBox("All Reg Cards have been Printed or Emailed!")
        Else
            ' Print and email are both on here, and bMsgboxAfterEmail is True, so a successful
            ' send shows the recipient before the closing message.
            PrintRegCard(0, m_iResSubFolioID, False, True, True)
            MsgBox("Reg Card has been Printed or Emailed!")
        End If
    End Sub

    ''' <summary>
    ''' Same list filter as PrintBatchIndividuals but without the single-subfolio shortcut, so
    ''' StartDate, IncludeGroups, IncludeIndividuals and GroupID must be set first.
    ''' </summary>
    Public Sub PrintBatch()
        Dim dtReservations As New DataTable
        Dim drReservation As DataRow

        m_dtPropertyInfo = Globals.Tables.PropertyInfo
        m_HeaderFormat = Reports.ReportHeaderFormat

        m_bCheckIn = False
        m_bBatchMode = True
        dtReservations = Reports.RegCardList(m_StartDate, m_bIncludeGroups, m_bIncludeIndividuals, m_GroupID)

        For Each drReservation In dtReservations.Rows
            PrintRegCard(0, drReservation("ResSubFolioID"), False)
        Next

        MsgBox("All Reg Cards have been Printed or Emailed!")
    End Sub

#End Region

    ''' <summary>
    ''' Builds and outputs one card. It resolves the subfolio, copy count and language, gathers the
    ''' property header text, loads the header and rate data, then sets main and subreport
    ''' parameters. Output follows bPrint and bEmail, and the shared report is always closed at the
    ''' end, even when nothing was printed.
    ''' </summary>
    Public Sub PrintRegCard(ByVal IDLenguaje As Integer, Optional ByVal pRSFoverride As Integer = 0, Optional ByVal bEmail As Boolean = False, Optional ByVal bPrint As Boolean = True, Optional ByVal bMsgboxAfterEmail As Boolean = False)
#Region " Variables "
        Dim pd As New PrintDialog
        Dim PropName As String = ""
        Dim PropAddress As String = ""
        Dim PropCitySateZip As String = ""
        Dim PropPhone As String = ""
        Dim Propemail As String = ""
        Dim PropWEb As String = ""
        Dim NumCopies As Integer
        Dim bShowCompanyOnGuestForms As Boolean = False
        Dim AmountPaid As Decimal
        Dim CheckInBy As String = ""
        Dim AvgDailyRate As Decimal
        Dim dtPropertyLogo As DataTable
        Dim PropAddress2 As String = ""
        Dim PropTaxID As String = ""
        Dim RegCardPropertyCountry As String
        Dim sPropertyCountryName As String
        ' Example: a pRSFoverride of 0 with ResSubFolioID set to 500 prints subfolio 500, while an
        ' override of 812 prints 812 whatever the property holds.
        Dim iResSubfolioID As Integer = IIf(pRSFoverride = 0, Me.ResSubFolioID, pRSFoverride)
        Dim sTempCCNumMask As String = ""
        Dim dtGuestHistory As DataTable
        Dim dtCountrycode As DataTable
        Dim iCountyrCodeID As Integer
        Dim GuestCountry As String
        Dim BillCountry As String

        Dim pfdsRegCard As New ParameterFields()
        Dim dtResv As DataTable

        ' The subfolio is mapped to its reservation ID first, because the reservation row carries
        ' DateMade and ResLanguage.
        dtResv = Reservation.GetReservationByID(Reservation.GetResIDFromResSubFolioID(iResSubfolioID))
        If m_bCheckIn Then
            ' In check-in mode the configured copy count wins. When it is 0, one copy is printed
            ' only for a reservation made on or after the current accounting date; older bookings
            ' get 0 copies, so the default-printer paths skip printing.
            NumCopies = Reports.RegCardNumCopies()
            If NumCopies = 0 Then
                If Not dtResv Is Nothing Then
                    If dtResv.Rows.Count > 0 Then
                        'DateMade is already converted in sproc
                        Dim dtDateMade As Date = dtResv.Rows(0)("DateMade")
                        Dim asDate As Date = Utility.AccountingTimeStamp()
                        If dtDateMade >= asDate.Date Then
                            NumCopies = 1
                        End If
                    End If
                End If
            End If
        Else
            ' Outside check-in mode every card prints exactly one copy.
            NumCopies = 1
        End If

        ' The language is always taken from the reservation's ResLanguage, or from the default
        ' language when there is no row or the value is null; the value passed in is replaced
        ' either way.
        If dtResv.Rows.Count > 0 AndAlso Not IsDBNull(dtResv.Rows(0)("ResLanguage")) Then
            IDLenguaje = dtResv.Rows(0)("ResLanguage")
        Else
            IDLenguaje = LanguagePreference.GetDefaultLanguageID()
        End If

#End Region

#Region " Get Report Data "
        m_dtPropertyInfo = Globals.Tables.PropertyInfo
        m_HeaderFormat = Reports.ReportHeaderFormat

        ' Only the logo row tagged HEADER is read, and its flags decide the country, company-name
        ' and logo display choices further down.
        dtPropertyLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        ' The hotel address block is built only for this header format; in the other formats these
        ' strings stay empty and sPropertyCountryName stays unset.
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

            ' Falls back to a fresh load when the global table is missing or empty; row 0 is then
            ' read without a further check.
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = Tables.PropertyInfo()
            End If

            If m_dtPropertyInfo.Rows(0)("PropertyName") IsNot DBNull.Value Then
                PropName = m_dtPropertyInfo.Rows(0)("PropertyName")
            End If

            If m_dtPropertyInfo.Rows(0)("Addr1") IsNot DBNull.Value Then
                PropAddress = m_dtPropertyInfo.Rows(0)("Addr1")
            End If

            If m_dtPropertyInfo.Rows(0)("Addr2") IsNot DBNull.Value Then
                PropAddress2 = m_dtPropertyInfo.Rows(0)("Addr2")
            End If

            If m_dtPropertyInfo.Rows(0)("TaxID") IsNot DBNull.Value Then
                PropTaxID = m_dtPropertyInfo.Rows(0)("TaxID")
            End If

            'Zip code for italian language
            If IDLenguaje = 7 Then
                'Issue#21821- If the IDLenguaje is Italian Change the following:

                '1. The postal code, the city, and the country in the footer of the Registration Card and Folio should be printed as follows:
                '– Postal Code: should be displayed formatted as: XXX XX with a space between the first 3 digits and the last 2 digits
                'example: "00100" should be displayed as "001 00".
                '– City: should be displayed using the city entered in the system
                '– State: This field should not be shown for the ITA property for the IT language

                If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                    ' Spaces are removed first so that an already spaced value is formatted the
                    ' same way: "123 45" and "12345" both become "123 45". With City filled, the
                    ' line reads "123 45 CityName", and no state is added.
                    Dim propertyZip As String = m_dtPropertyInfo.Rows(0)("Zip")
                    propertyZip = propertyZip.Replace(" ", "")
                    PropCitySateZip = Left(propertyZip, 3) & " " & Right(propertyZip, 2)
                End If


                If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                    PropCitySateZip = PropCitySateZip & " " & m_dtPropertyInfo.Rows(0)("City")
                End If
            Else

            ' The non-language-7 layout is City, then a comma and the State, then two spaces and
            ' the Zip, for example "City, ST  12345". A null City leaves the line starting with ",
            ' ".
            If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                PropCitySateZip = m_dtPropertyInfo.Rows(0)("City")
            End If

            If m_dtPropertyInfo.Rows(0)("State") IsNot DBNull.Value Then
                PropCitySateZip = PropCitySateZip & ", " & m_dtPropertyInfo.Rows(0)("State")
            End If

            If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                    PropCitySateZip = PropCitySateZip & "  " & m_dtPropertyInfo.Rows(0)("Zip")
                End If
            End If


            If m_dtPropertyInfo.Rows(0)("AreaCode") IsNot DBNull.Value Then
                ' The area code goes in parentheses. The telephone is split after
                ' VM_App.iTelephonePart2 characters with a hyphen, so if that value is 3, area
                ' "212" and telephone "5551234" give "(212) 555-1234".
                PropPhone = "(" & m_dtPropertyInfo.Rows(0)("AreaCode") & ") "
            End If

            If m_dtPropertyInfo.Rows(0)("Telephone") IsNot DBNull.Value Then
                PropPhone = PropPhone & Left(m_dtPropertyInfo.Rows(0)("Telephone"), VM_App.iTelephonePart2) & "-"
                PropPhone = PropPhone & Mid(m_dtPropertyInfo.Rows(0)("Telephone"), VM_App.iTelephonePart2 + 1)
            End If

            If m_dtPropertyInfo.Rows(0)("Email") IsNot DBNull.Value Then
                Propemail = m_dtPropertyInfo.Rows(0)("Email")
            End If

            If m_dtPropertyInfo.Rows(0)("WebAddress") IsNot DBNull.Value Then
                PropWEb = m_dtPropertyInfo.Rows(0)("WebAddress")
            End If
#Region " Property Country "
            'for property countryname
            ' Cell (0,0) of the result is the country name. With no row, or a null Country,
            ' sPropertyCountryName stays Nothing.
            If m_dtPropertyInfo.Rows(0)("Country") IsNot DBNull.Value Then
                iCountyrCodeID = m_dtPropertyInfo.Rows(0)("Country")
                ' The numeric country ID is passed to the database function inside the SQL text.
                dtCountrycode = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountyrCodeID & ")")
                If dtCountrycode IsNot Nothing AndAlso dtCountrycode.Rows.Count > 0 Then
                    sPropertyCountryName = dtCountrycode.Rows(0)(0)
                End If
            End If

            ' The property country name is printed only when the HEADER logo row turns on
            ' PrintPropertyCountry; otherwise the Country parameter is empty.
            If dtPropertyLogo.Rows.Count > 0 AndAlso dtPropertyLogo.Rows(0)("PrintPropertyCountry") Then
                RegCardPropertyCountry = sPropertyCountryName
            Else
                RegCardPropertyCountry = ""
            End If
#End Region

        End If

        ' Rebuilds the report when Close has released it, so the class still works after Close.
        If m_rpt Is Nothing Then
            m_rpt = ReportFactory.Get("FroRegCard")
        End If

        ' Header and rates are fetched in the resolved language. Amount paid, check-in user and
        ' average rate are fetched separately, because they feed parameters and not data sources.
        m_dtHdr = Reports.RegCardHeader(iResSubfolioID, IDLenguaje)
        m_dtRates = Reports.RegCardRates(iResSubfolioID, IDLenguaje)
        AmountPaid = Reports.RegCard_AmtPaidOnCI(iResSubfolioID)
        CheckInBy = Reports.RegCard_CheckInBy(iResSubfolioID).ToString()
        AvgDailyRate = Reports.RegCardAvgRate(iResSubfolioID)

        ' Both header and rate rows are required; when either is empty, nothing is printed or
        ' emailed and control goes straight to closing the report.
        If (m_dtHdr.Rows.Count > 0 And m_dtRates.Rows.Count > 0) Then

#End Region

#Region " Display Handling "

            ' Must run before SetDataSource, because it can rewrite Company and billing fields in
            ' the header row that the report then binds to.
            bShowCompanyOnGuestForms = PrintCompanyOnGuestForms(m_dtHdr)

#End Region

            m_rpt.SetDataSource(m_dtHdr)
            ' The rate table drives the schedule subreport, while the header table drives the main
            ' report.
            m_rpt.OpenSubreport("FroRegCardSchedule.rpt").SetDataSource(m_dtRates)
#Region " Signature and Check Out Credit Card "
            Dim dtSignature As DataTable = Reports.GetFolioSignature(iResSubfolioID)
            Reports.SetUpSignatureImage(dtSignature, m_rpt)
            Reports.SetParamFieldValue(pfdsRegCard, "DateFormat", VM_DateInfo.dtShortFormat)
            Reports.SetParamFieldValue(pfdsRegCard, "CurrSymb", VM_Format.CurrSymb())
            Reports.SetParamFieldValue(pfdsRegCard, "SystemDate", Utility.ServerTimeStamp)
            Reports.SetParamFieldValue(pfdsRegCard, "AmtPaid", AmountPaid)
            ' ''Issue#13495 -Do not show the Checked in by name on the regcard form, 
            ' ''the form from the hotel is pre-printed.
            If Utility.IsPrePrintedPaper = True Then
                Reports.SetParamFieldValue(pfdsRegCard, "CheckInBy", "")
            Else
                Reports.SetParamFieldValue(pfdsRegCard, "CheckInBy", CheckInBy)
            End If

            ' The signature area is shown only when a signature row exists with a non-null image.
            If dtSignature.Rows.Count > 0 AndAlso Not IsDBNull(dtSignature.Rows(0)("SignatureImage")) Then
                Reports.SetParamFieldValue(pfdsRegCard, "HideSign", False)
            Else
                Reports.SetParamFieldValue(pfdsRegCard, "HideSign", True)
            End If
#End Region
            ' Shared header parameters for the language are added to the same parameter set before
            ' the card-specific values below.
            Reports.SetHeaderParametersReport(pfdsRegCard, m_rpt, IDLenguaje, "FroRegCard")

#Region " DriverLicense and CCNum "

            '''DriverLicense Number Atleast for testing is Null so have to check if DBNull
            '''Add an internal hidden field in the report
            'Bug fix when Language set up check in benefits and add/drop block.
            If Not IsDBNull(m_dtHdr.Rows(0)("IncludeDriverLic")) AndAlso Not CBool(m_dtHdr.Rows(0)("IncludeDriverLic")) Then
                ' ShowDriverLicense is "Y" only when IncludeDriverLic is present and false; a null
                ' or true value gives "N".
                Reports.SetParamFieldValue(pfdsRegCard, "ShowDriverLicense", "Y")
            Else
                Reports.SetParamFieldValue(pfdsRegCard, "ShowDriverLicense", "N")
            End If

            If Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
                sTempCCNumMask = m_dtHdr.Rows(0)("CreditCardNum")
                ' The stored number is decrypted and then passed to Utility.GetCCMask with 4 and
                ' "X", so only the masked form reaches the report; a null number prints as an
                ' empty account.
                sTempCCNumMask = Utility.GetCCMask(Crypto2011.DecryptData(sTempCCNumMask), 4, "X")
            Else
                sTempCCNumMask = ""
            End If
            Reports.SetParamFieldValue(pfdsRegCard, "AcctNum", sTempCCNumMask)

#End Region
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                Reports.SetParamFieldValue(pfdsRegCard, "HotelName", PropName)
                Reports.SetParamFieldValue(pfdsRegCard, "Address", PropAddress)
                Reports.SetParamFieldValue(pfdsRegCard, "CityStateZip", PropCitySateZip)
                Reports.SetParamFieldValue(pfdsRegCard, "Email", Propemail)
                Reports.SetParamFieldValue(pfdsRegCard, "Phone", PropPhone)
                Reports.SetParamFieldValue(pfdsRegCard, "WebAddr", PropWEb)
                Reports.SetParamFieldValue(pfdsRegCard, "Country", RegCardPropertyCountry)
                Reports.SetParamFieldValue(pfdsRegCard, "HotelAddr2", PropAddress2)
            Else
                ' Every address parameter is still set, as an empty string, so the report receives
                ' a value for each one in every header format.
                Reports.SetParamFieldValue(pfdsRegCard, "HotelName", "")
                Reports.SetParamFieldValue(pfdsRegCard, "Address", "")
                Reports.SetParamFieldValue(pfdsRegCard, "CityStateZip", "")
                Reports.SetParamFieldValue(pfdsRegCard, "Email", "")
                Reports.SetParamFieldValue(pfdsRegCard, "Phone", "")
                Reports.SetParamFieldValue(pfdsRegCard, "WebAddr", "")
                Reports.SetParamFieldValue(pfdsRegCard, "Country", "")
                Reports.SetParamFieldValue(pfdsRegCard, "HotelAddr2", "")
            End If

            Reports.SetParamFieldValue(pfdsRegCard, "TaxID", PropTaxID)
            Reports.SetParamFieldValue(pfdsRegCard, "Footer", Reports.GetFooter("REGCARDFOOTER", IDLenguaje))

            ' When PrintGuestCountry is on, both countries always print on a new line. Otherwise a
            ' country is dropped when it matches the property country, case-insensitively, which
            ' hides the home country on domestic cards.
            If dtPropertyLogo.Rows.Count > 0 AndAlso (dtPropertyLogo.Rows(0)("PrintGuestCountry")) Then
                GuestCountry = vbCrLf & m_dtHdr.Rows(0)("GuestCountry")
                BillCountry = vbCrLf & m_dtHdr.Rows(0)("BillCountry")
            Else
                If (UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sPropertyCountryName)) Then
                    GuestCountry = ""
                Else
                    GuestCountry = vbCrLf & m_dtHdr.Rows(0)("GuestCountry")
                End If

                If (UCase(m_dtHdr.Rows(0)("BillCountry")) = UCase(sPropertyCountryName)) Then
                    BillCountry = ""
                Else
                    BillCountry = vbCrLf & m_dtHdr.Rows(0)("BillCountry")
                End If
            End If

            Reports.SetParamFieldValue(pfdsRegCard, "GuestCountry", GuestCountry)
            Reports.SetParamFieldValue(pfdsRegCard, "BillCountry", BillCountry)


#Region " Hide Company Name or Mask in Crystal Report  "
            ' The company name is printed only if it is not suppressed by the logo row (or there
            ' is no logo row) and the header has a non-empty Company. This Company may already
            ' have been rewritten from the sales source code.
            If (dtPropertyLogo.Rows.Count = 0 OrElse Not dtPropertyLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso (m_dtHdr IsNot Nothing) AndAlso (m_dtHdr.Rows.Count > 0) AndAlso (Not IsDBNull(m_dtHdr.Rows(0)("Company"))) AndAlso (m_dtHdr.Rows(0)("Company") <> "") Then
                Reports.SetParamFieldValue(pfdsRegCard, "GuestCompanyName", m_dtHdr.Rows(0)("Company"))
            Else
                Reports.SetParamFieldValue(pfdsRegCard, "GuestCompanyName", "")
            End If
#End Region

            Reports.SetParamFieldValue(pfdsRegCard, "LanguageID", IDLenguaje)

            Reports.SetUpLetterHeadLogo(dtPropertyLogo, m_rpt)  'Letterhead LogoImage

            ' Without a logo row, or with preprinted paper, the logo is hidden and the address and
            ' phone are shown; otherwise the logo row's own flags apply.
            If dtPropertyLogo.Rows.Count > 0 AndAlso Not m_HeaderFormat = eHeaderFormat.PREPRINTED Then
                Reports.SetParamFieldValue(pfdsRegCard, "DisplayLogo", CInt(dtPropertyLogo.Rows(0)("DisplayLogo")))
                Reports.SetParamFieldValue(pfdsRegCard, "DisplayAddress", CBool(dtPropertyLogo.Rows(0)("DisplayAddress")))
                Reports.SetParamFieldValue(pfdsRegCard, "DisplayPhone", CBool(dtPropertyLogo.Rows(0)("DisplayPhone")))

            Else
                Reports.SetParamFieldValue(pfdsRegCard, "DisplayLogo", False)
                Reports.SetParamFieldValue(pfdsRegCard, "DisplayAddress", True)
                Reports.SetParamFieldValue(pfdsRegCard, "DisplayPhone", True)
            End If

            ' Applies the whole collected parameter set to the main report at once; the subreport
            ' values are set directly on the report afterwards.
            Reports.SetParametersForMainReport(m_rpt, pfdsRegCard)

            'Passing parameters to subreports                
            Reports.SetHeaderParametersSubReport(m_rpt, IDLenguaje, "FroRegCardSchedule")
            m_rpt.SetParameterValue("AvgDailyRate", AvgDailyRate, "FroRegCardSchedule.rpt")
            m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(), "FroRegCardSchedule.rpt")
            m_rpt.SetParameterValue("DateFormat", VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
            If (bShowCompanyOnGuestForms = True) Then
                ' When the company was rewritten from the sales source, the hBillTo parameter is
                ' emptied.
                m_rpt.SetParameterValue("hBillTo", "")
            End If

            pd.Document = New PrintDocument
            ' A new PrinterSettings holds the system default printer, so the report is aimed at
            ' that printer unless a dialog changes it.
            pd.PrinterSettings = New PrinterSettings

            m_rpt.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName

            If bPrint Then
                ' In Italy-local mode this block is skipped, so the main card is not printed
                ' there; only the privacy document below is printed.
                If Not Globals.Country.IsItalyLocal() Then
                    If m_rpt.PrintOptions.PrinterName = "" Then
                        If pd.PrinterSettings.PrinterName = String.Empty Then
                            ' The dialog appears only when no default printer name exists. Its
                            ' chosen copy count is used instead of NumCopies, so a card can print
                            ' here even when NumCopies is 0.
                            If pd.ShowDialog() = DialogResult.OK Then
                                m_rpt.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                                m_rpt.PrintToPrinter(pd.PrinterSettings.Copies, True, 1, 999)
                            End If
                        Else
                            m_rpt.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                            If NumCopies > 0 Then
                                m_rpt.PrintToPrinter(NumCopies, True, 1, 999)
                            End If
                        End If
                    Else
                        If NumCopies > 0 Then
                            m_rpt.PrintToPrinter(NumCopies, True, 1, 999)
                        End If
                    End If
                End If

                ' The privacy document is printed only when the card would have had copies, and it
                ' goes to the same printer name as the main report.
                If NumCopies > 0 AndAlso Globals.Country.IsItalyLocal() Then
                    Dim roomMemberRepository As New Data.Front_Office.RoomMember.RoomMemberRepository
                    Dim italyRptDoc As ReportDocument

                    ' Language 7 selects the Italian template; any other language gets the English
                    ' one, and the gender words below follow the same split.
                    If IDLenguaje <> 7 Then
                        italyRptDoc = ReportFactory.Get("ItalyPrivacyDoc_en_us")
                    Else
                        italyRptDoc = ReportFactory.Get("ItalyPrivacyDoc_it_it")
                    End If
                    dtGuestHistory = Reservation.GetGuestHistoryByID(m_dtHdr.Rows(0)("GuestHistoryID"))
                    ' Name, address, birth date and gender come from the room-member record, while
                    ' the email comes from the card header.
                    Dim rm As BelroVan.[Shared].Contracts.RoomMember = roomMemberRepository.LookupRoomMemberByGuestHistoryID(m_dtHdr.Rows(0)("GuestHistoryID"))

                    italyRptDoc.SetParameterValue("FirstName", rm.FirstName)
                    italyRptDoc.SetParameterValue("LastName", rm.LastName)
                    italyRptDoc.SetParameterValue("EMail", m_dtHdr.Rows(0)("GuestEmail"))
                    italyRptDoc.SetParameterValue("Address", rm.Address1)
                    italyRptDoc.SetParameterValue("City", rm.City)
                    italyRptDoc.SetParameterValue("PostalCode", rm.ZipCode)
                    If rm.Country.HasValue AndAlso rm.Country.Value > 0 Then
                        italyRptDoc.SetParameterValue("Country", Utility.GetCountryNameById(rm.Country.Value))
                    Else
                        italyRptDoc.SetParameterValue("Country", "")
                    End If
                    ' The guest-history phone is tried first; when it formats to an empty string,
                    ' the header's GuestPhone is used without an area code.
                    PropPhone = Utility.FormattedPhoneWithAreaCode(dtGuestHistory.Rows(0)("AreaCode"), dtGuestHistory.Rows(0)("Telephone"))
                    If PropPhone = "" Then
                        PropPhone = Utility.FormattedPhoneWithAreaCode("", m_dtHdr.Rows(0)("GuestPhone"))
                    End If
                    italyRptDoc.SetParameterValue("Telephone", PropPhone)

                    If rm.DateOfBirth.HasValue Then
                        ' The birth date is printed day first, for example 7 March 1985 as
                        ' "07/03/85".
                        italyRptDoc.SetParameterValue("DateOfBirth", Format(rm.DateOfBirth, "dd/MM/yy"))
                    Else
                        italyRptDoc.SetParameterValue("DateOfBirth", "")
                    End If

                    If rm.Gender = "M" Then
                        If IDLenguaje <> 7 Then
                            italyRptDoc.SetParameterValue("Gender", "Male")
                        Else
                            italyRptDoc.SetParameterValue("Gender", "Maschio")
                        End If

                    ElseIf rm.Gender = "F" Then
                        If IDLenguaje <> 7 Then
                            italyRptDoc.SetParameterValue("Gender", "Female")
                        Else
                            italyRptDoc.SetParameterValue("Gender", "Femmina")
                        End If
                    Else
                        italyRptDoc.SetParameterValue("Gender", "")
                    End If

                    italyRptDoc.PrintOptions.PrinterName = m_rpt.PrintOptions.PrinterName
                    ' Exactly one copy is printed, whatever NumCopies holds, and the document is
                    ' closed and disposed right away because it is created on each call.
                    italyRptDoc.PrintToPrinter(1, True, 1, 999)
                    italyRptDoc.Close()
                    italyRptDoc.Dispose()
                End If

            End If
            If bEmail Then
                ' The file is named after the subfolio in the report folder, so subfolio 1234
                ' becomes "1234.pdf" under Utility.VM_ReportPath.
                Dim sExportPath As String = Utility.VM_ReportPath & iResSubfolioID.ToString & ".pdf"
                m_rpt.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, sExportPath)
                ' The confirmation appears only when a route reports success and the caller asked
                ' for it; failures are reported inside EmailReport itself.
                If EmailReport(sExportPath, Utility.GetHotelName() & " statement ", "Please review the attached PDF hotel statement.") AndAlso bMsgboxAfterEmail Then
                    MsgBox("The Email was sent to " + m_sMailTo)
                End If
            End If
        End If

        ' Closing and detaching the data source after each card lets the same report object be
        ' reused by the next call in a batch loop.
        m_rpt.Close()
        m_rpt.SetDataSource(DirectCast(Nothing, DataTable))
    End Sub

#Region " EmailReport "
    ''' <summary>
    ''' Tries the SMTP helper, then Outlook, then System.Web.Mail, stopping at the first success,
    ''' and returns whether any route sent the PDF.
    ''' </summary>
    Private Function EmailReport(ByVal sExportPath As String, ByVal sSubject As String, ByVal sBody As String) As Boolean
        Dim bSent As Boolean
        Try
            If Globals.UtilityEmail.SendEmail_Smtp(m_sMailTo, sSubject, sBody, sExportPath) = True Then
                bSent = True
            Else
                bSent = False
            End If
        Catch ex As Exception
            bSent = False
        End Try

        If Not bSent Then
            Try
                'Outlook
                Dim OutlApp As New Microsoft.Office.Interop.Outlook.Application()
                ' Logs on to MAPI with no profile or password, no dialog, and a new session.
                OutlApp.GetNamespace("MAPI").Logon(Nothing, Nothing, False, True)

                Dim OutlMsg As Microsoft.Office.Interop.Outlook.MailItem
                OutlMsg = OutlApp.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)
                OutlMsg.[To] = m_sMailTo
                OutlMsg.Subject = sSubject
                OutlMsg.Body = sBody
                OutlMsg.Attachments.Add(sExportPath)
                OutlMsg.Send()
                bSent = True
            Catch ex As System.Runtime.InteropServices.ExternalException
                bSent = False
            End Try
        End If

        If Not bSent Then
            'The file could be mailed manually

            Dim eMailMessage As New System.Web.Mail.MailMessage
            Dim eMailAttachment As New System.Web.Mail.MailAttachment(sExportPath)

            ' The default sender is written back into m_sMailFrom, so later calls on this instance
            ' keep it.
            If Len(Trim(m_sMailFrom)) = 0 Then m_sMailFrom = "Reports@hotel-reports.example"
            eMailMessage.To = m_sMailTo
            eMailMessage.From = m_sMailFrom
            eMailMessage.Body = sBody
            eMailMessage.Subject = sSubject
            eMailMessage.BodyFormat = System.Web.Mail.MailFormat.Text
            eMailMessage.Attachments.Add(eMailAttachment)
            Try
                System.Web.Mail.SmtpMail.Send(eMailMessage)
                bSent = True
                eMailMessage = Nothing
                eMailAttachment = Nothing
            Catch ex As Exception
                ' On this last failure the user is shown the exported file path to send by hand,
                ' and the method returns False.
                MsgBox("Email feature requires local SMPT or MS Outlook Account. " + vbCrLf + "This report can be mailed (manually) from " + vbCrLf + vbCrLf + sExportPath)
            End Try
        End If
        Return bSent
    End Function
#End Region

#Region "Company Hide/Mask"
    ''' <summary>
    ''' The parameter shadows the field of the same name, but it is the same table and its row 0 is
    ''' edited in place. Returns True only after rewriting that row from the sales source code.
    ''' </summary>
    Private Function PrintCompanyOnGuestForms(ByVal m_dtHdr As DataTable) As Boolean
        Dim bMaskCompanyName As Boolean = False
        Dim bShouldAppendCardCoBillTo As Boolean = False
        Dim iSource As Integer
        Dim dtRow As DataRow
        Dim sSelect As String
        dtRow = m_dtHdr.Rows(0)

        If Not IsDBNull(dtRow("SourceCodeID")) Then
            iSource = CInt(dtRow("SourceCodeID"))
            ' Any positive SourceCodeID counts as a sales source; a null or non-positive ID leaves
            ' the flag False.
            bMaskCompanyName = (iSource > 0)
        End If
        If Not IsDBNull(dtRow("CityLegerAcct")) Then
            ' A positive CityLegerAcct means the guest already bills to an account, and this
            ' blocks the rewrite below.
            bShouldAppendCardCoBillTo = (dtRow("CityLegerAcct") > 0)
        End If
        dtRow = Nothing

        'Show Company name on Guest Forms preference        
        sSelect = "SELECT 1 FROM SystemParam WHERE PrintCompanyOnGuestForms = 1"
        Dim dtParam = Globals.SQLServer.ExecSQLReturnDT(sSelect)
        ' All three conditions must hold. Example: with the system preference on, SourceCodeID 12
        ' and CityLegerAcct 0, row 0 receives source 12's company and billing address and the
        ' method returns True.
        If dtParam.Rows.Count > 0 AndAlso bMaskCompanyName <> False AndAlso bShouldAppendCardCoBillTo = False Then
            Dim dr = m_dtHdr.Rows(0)
            Dim sSQL = String.Format("Select * from SalesSourceCode WHERE SourceCodeID = {0}", iSource)
            Dim drRow = Globals.SQLServer.ExecSQLReturnDT(sSQL).Rows(0)
            dr("Company") = drRow("CompanyName")
            dr("BillAddr1") = drRow("Addr1")
            dr("BillAddr2") = drRow("Addr2")
            dr("BillCity") = drRow("City")
            dr("BillState") = drRow("State")
            dr("BillZip") = drRow("Zip")
            ' Appending "" turns null area code and telephone values into empty strings before
            ' they are formatted.
            dr("BusinessPhone") = Utility.FormattedPhoneWithAreaCode(drRow("AreaCode") & "", drRow("Telephone") & "")
            ' Setting the account to 1 marks the row as rewritten, so a second call on the same
            ' row returns False.
            dr("CityLegerAcct") = 1
            Return True
        Else
            Return False
        End If

    End Function

#End Region
#End Region

End Class
