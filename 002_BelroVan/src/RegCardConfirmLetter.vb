' Builds a guest registration confirmation letter for one reservation sub-folio and exports it as
' a PDF file. SaveConfirmLetterToFile resolves the reservation, hands off to the travel-agent
' variant when an agent is attached, and otherwise derives the guarantee/cancellation text,
' collects the hotel header fields into class-level strings, loads header, rate and activity
' tables into the Crystal report and its subreports, sets parameters and writes the file. The
' report object and tables stay in fields between calls until Close releases them.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Partial Public Class RegCardConfirmLetter
    Private m_iResSubFolioID As Integer
    Private m_bBatchMode As Boolean
    Private m_StartDate As Date
    Private m_DateMade As Date
    ''' <summary>
    ''' Start as empty tables; SaveConfirmLetterToFile replaces them, and Close disposes them only
    ''' when they hold rows.
    ''' </summary>
    Private m_dtHdr As DataTable = New DataTable
    Private m_dtRates As DataTable = New DataTable
    Private dt_subLogo As DataTable
    Private m_bDisplayPrintDialog As Boolean

    ''' <summary>
    ''' Created lazily by SaveConfirmLetterToFile and reused by later calls on the same instance
    ''' until Close sets it back to Nothing.
    ''' </summary>
    Private m_rpt As ReportDocument
    Private m_sSQL As String
    Private m_bIncludeGroups As Boolean
    Private m_bIncludeIndividuals As Boolean
    Private m_GroupID As Integer

    Private m_dtPropertyInfo As DataTable = New DataTable
    Private m_rpt_Promo As ReportDocument
    ''' <summary>
    ''' Decides whether the hotel name and address parameters are filled from property info or sent
    ''' blank.
    ''' </summary>
    Dim m_HeaderFormat As eHeaderFormat


    ''' <summary>
    ''' These header strings live on the instance, so sCityStateZip and sPhone are rebuilt on each
    ''' save, while the others keep an earlier value when the new column is null.
    ''' </summary>
    Dim sProperty As String = ""
    Dim sAddr As String = ""
    Dim sCityStateZip As String = ""
    Dim sPhone As String = ""
    Dim sEmail As String = ""
    Dim sWeb As String = ""
    Dim sPath As String = Utility.VM_SharePath
    ''' <summary>
    ''' Filled by SaveConfirmLetterToFile as "confirmation/cancellation" text, replacing any value
    ''' set through GtyCXL; it is left untouched when no reservation row is found.
    ''' </summary>
    Dim m_sGtyCXL As String = ""

    Public Property ResSubFolioID As Integer
        Get
            Return m_iResSubFolioID
        End Get
        Set(value As Integer)
            m_iResSubFolioID = value
        End Set
    End Property

    Public Property GroupID As Integer
        Get
            Return m_GroupID
        End Get
        Set(value As Integer)
            m_GroupID = value
        End Set
    End Property

    Public Property StartDate As Date
        Get
            Return m_StartDate
        End Get
        Set(value As Date)
            m_StartDate = value
        End Set
    End Property

    Public Property DateMade As Date
        Get
            Return m_DateMade
        End Get
        Set(value As Date)
            m_DateMade = value
        End Set
    End Property

    Public Property IncludeGroups As Boolean
        Get
            Return m_bIncludeGroups
        End Get
        Set(value As Boolean)
            m_bIncludeGroups = value
        End Set
    End Property

    Public Property IncludeIndividuals As Boolean
        Get
            Return m_bIncludeIndividuals
        End Get
        Set(value As Boolean)
            m_bIncludeIndividuals = value
        End Set
    End Property

    Public Property GtyCXL() As String
        Get
            Return m_sGtyCXL
        End Get
        Set(ByVal value As String)
            m_sGtyCXL = value
        End Set
    End Property

    ''' <summary>
    ''' Tables with no rows and reports that are not loaded are left as they are; anything released
    ''' here is set to Nothing, so the next save rebuilds the report.
    ''' </summary>
    Public Sub Close()
        If m_dtHdr IsNot Nothing AndAlso m_dtHdr.Rows.Count > 0 Then
            m_dtHdr.Dispose()
            m_dtHdr = Nothing
        End If
        If m_dtPropertyInfo IsNot Nothing AndAlso m_dtPropertyInfo.Rows.Count > 0 Then
            m_dtPropertyInfo.Dispose()
            m_dtPropertyInfo = Nothing
        End If

        If m_dtRates IsNot Nothing AndAlso m_dtRates.Rows.Count > 0 Then
            m_dtRates.Dispose()
            m_dtRates = Nothing
        End If

        If m_rpt IsNot Nothing AndAlso m_rpt.IsLoaded Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns the path of the written PDF, or the travel-agent variant's result; when the header
    ''' or rate table is empty nothing is exported and the function returns Nothing.
    ''' </summary>
    Public Function SaveConfirmLetterToFile(ByVal iResSubFolioID As Integer _
                                            , Optional ByVal sFileName As String = "") As String
        Dim iResID As Integer
        Dim sHedNo As String
        Dim iLanguageID As Integer
        Dim iCountry As Integer
        Dim dAvgRate As Decimal
        Dim sPropertyCountry As String = ""
        Dim dtPropertyCountry As DataTable
        Dim sCountryName As String = ""
        Dim sTaxID As String = ""
        Dim sHotelAddr2 As String = ""
        Dim params As New ParameterFields()
        Dim isWeekend As Boolean = False
        Dim iAdjustedDiscountCodeID As Integer = 0
        Dim VBPromo As String = ""

        iResID = Business.Reservation.GetResIDFromResSubFolioID(iResSubFolioID)
        iLanguageID = LanguagePreference.GetLanguageIDByResID(iResID)
        ' The travel-agent lookup runs only for a positive reservation ID; otherwise the
        ' direct-guest path below is taken even for ID 0.
        If iResID > 0 AndAlso Business.Reservation.GetTravelAgentIDFromResID(iResID) > 0 Then
            SaveConfirmLetterToFile = SaveConfirmLetterTAToFile(iResSubFolioID, iLanguageID, "")
        Else
            Dim DT As DataTable = Business.Reservation.GetReservationByID(iResID)
            VBPromo = Business.TwoWay.GetTWPromoCode(iResID)
            If DT Is Nothing = False AndAlso DT.Rows.Count > 0 Then
                Dim DR As DataRow = DT.Rows(0)
                ' The discount code follows the arrival day: weekend arrivals use
                ' DiscountCodeWkndID and weekday ones DiscountCodeDayID, with null or non-positive
                ' values becoming 0; e.g. a weekend arrival with DiscountCodeWkndID 12 passes 12,
                ' and one with null passes 0.
                If Cashiering.IsWeekEnd(DR("ArrivalDate")) Then
                    isWeekend = True
                    If Not IsDBNull(DR("DiscountCodeWkndID")) AndAlso CInt(DR("DiscountCodeWkndID")) > 0 Then
                        iAdjustedDiscountCodeID = CInt(DR("DiscountCodeWkndID"))
                    Else
                        iAdjustedDiscountCodeID = 0
                    End If
                Else
                    isWeekend = False
                    If Not IsDBNull(DR("DiscountCodeDayID")) AndAlso CInt(DR("DiscountCodeDayID")) > 0 Then
                        iAdjustedDiscountCodeID = CInt(DR("DiscountCodeDayID"))
                    Else
                        iAdjustedDiscountCodeID = 0
                    End If
                End If
                ' Both lookups get the same promo code, arrival date, room type, weekend flag and
                ' discount code, and their results are joined with a slash, e.g. "A" and "B" give
                ' "A/B".
                m_sGtyCXL = TwoWay.GetResConfReqNEW(VBPromo, CDate(DR("ArrivalDate")), CInt(DR("RoomTypeID")), isWeekend, iAdjustedDiscountCodeID) & "/" & TwoWay.GetResCxlReqNEW(VBPromo, CDate(DR("ArrivalDate")), CInt(DR("RoomTypeID")), isWeekend, iAdjustedDiscountCodeID)
                DR = Nothing
            End If

            m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
            m_HeaderFormat = Reports.ReportHeaderFormat()
            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
            ' The property fields are read only for this header format; in other formats
            ' sCountryName stays empty, which later affects the guest-country check.
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                    m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
                End If
                ' Every column is tested against DBNull on its own, so one null field leaves only
                ' that string unchanged.
                If Not m_dtPropertyInfo.Rows(0)("PropertyName") Is System.Convert.DBNull Then
                    sProperty = m_dtPropertyInfo.Rows(0)("PropertyName")
                End If
                If Not m_dtPropertyInfo.Rows(0)("Addr1") Is System.Convert.DBNull Then
                    sAddr = m_dtPropertyInfo.Rows(0)("Addr1")
                End If
                If Not m_dtPropertyInfo.Rows(0)("Addr2") Is System.Convert.DBNull Then
                    sHotelAddr2 = m_dtPropertyInfo.Rows(0)("Addr2")
                End If

                If Not m_dtPropertyInfo.Rows(0)("TaxID") Is System.Convert.DBNull Then
                    sTaxID = m_dtPropertyInfo.Rows(0)("TaxID")
                End If

                sCityStateZip = ""
                ' For this language the zip has its spaces removed and is split into its first
                ' three and last two characters, then the city follows; e.g. "12 345" becomes
                ' "12345", then "123 45 Town". A zip shorter than five characters repeats
                ' characters, e.g. "1234" gives "123 34".
                If iLanguageID = 6 Then
                    If Not m_dtPropertyInfo.Rows(0)("Zip") Is System.Convert.DBNull Then
                        Dim szipNohypen As String = CStr(m_dtPropertyInfo.Rows(0)("Zip")).Replace(" ", "")
                        sCityStateZip = Left(szipNohypen, 3) & " " & Right(szipNohypen, 2)
                    End If
                    If Not m_dtPropertyInfo.Rows(0)("City") Is System.Convert.DBNull Then
                        sCityStateZip = sCityStateZip & " " & CStr(m_dtPropertyInfo.Rows(0)("City"))
                    End If
                Else
                    ' Otherwise the layout is "City, State  Zip" with two spaces before the zip; a
                    ' null city still leaves the leading ", State".
                    If Not m_dtPropertyInfo.Rows(0)("City") Is System.Convert.DBNull Then
                        sCityStateZip = m_dtPropertyInfo.Rows(0)("City")
                    End If
                    If Not m_dtPropertyInfo.Rows(0)("State") Is System.Convert.DBNull Then
                        sCityStateZip = sCityStateZip & ", " & CStr(m_dtPropertyInfo.Rows(0)("State"))
                    End If
                    If Not m_dtPropertyInfo.Rows(0)("Zip") Is System.Convert.DBNull Then
                        sCityStateZip = sCityStateZip & "  " & CStr(m_dtPropertyInfo.Rows(0)("Zip"))
                    End If
                End If

                sPhone = ""
                ' The number is split at VM_App.iTelephonePart2 characters; with that set to 3,
                ' area code 555 and telephone 1234567 give "(555) 123-4567".
                If Not m_dtPropertyInfo.Rows(0)("AreaCode") Is System.Convert.DBNull Then
                    sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0)("AreaCode")) & ") "
                End If
                If Not m_dtPropertyInfo.Rows(0)("Telephone") Is System.Convert.DBNull Then
                    sPhone = sPhone & Left(m_dtPropertyInfo.Rows(0)("Telephone"), VM_App.iTelephonePart2) & "-"
                    sPhone = sPhone & Mid(m_dtPropertyInfo.Rows(0)("Telephone"), VM_App.iTelephonePart2 + 1)
                End If

                If Not m_dtPropertyInfo.Rows(0)("Email") Is System.Convert.DBNull Then
                    sEmail = m_dtPropertyInfo.Rows(0)("Email")
                End If

                If Not m_dtPropertyInfo.Rows(0)("WebAddress") Is System.Convert.DBNull Then
                    sWeb = m_dtPropertyInfo.Rows(0)("WebAddress")
                End If


                ' A null Country leaves sCountryName empty.
                If Not m_dtPropertyInfo.Rows(0)("Country") Is System.Convert.DBNull Then
                    ' The country ID is an integer, concatenated into a scalar function call whose
                    ' first cell becomes the country name.
                    iCountry = CInt(m_dtPropertyInfo.Rows(0)("Country"))
                    dtPropertyCountry = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountry & ")", "NewTable")

                    If Not dtPropertyCountry Is Nothing AndAlso dtPropertyCountry.Rows.Count > 0 Then
                        sCountryName = dtPropertyCountry.Rows(0)(0)
                    End If
                End If

                ' The property country is printed only when a header logo row exists and its
                ' PrintPropertyCountry flag is set; sCountryName is still used below for the
                ' guest-country comparison.
                If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintPropertyCountry") Then
                    sPropertyCountry = sCountryName
                Else
                    sPropertyCountry = ""
                End If
            End If
            If m_rpt Is Nothing Then
                m_rpt = ReportFactory.Get("FroRegConfirmLetter", False, False)
            End If
            m_dtHdr = Business.Reports.RegConfirmHeader(iResSubFolioID, iLanguageID)
            m_dtRates = Business.Reports.RegCardRates(iResSubFolioID, iLanguageID)


            dAvgRate = Business.Reports.RegCardAvgRate_IncludingPkg(iResSubFolioID)

            ' Both the header and rate tables must have rows before any data or parameter is
            ' applied to the report.
            If Not m_dtHdr Is Nothing AndAlso Not m_dtRates Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso m_dtRates.Rows.Count > 0 Then
                ' Evaluated from the header table before it is bound, and used at the end to blank
                ' hBillTo.
                Dim bPrintCompanyOnGuestForms As Boolean = PrintCompanyOnGuestForms(m_dtHdr)
                m_rpt.SetDataSource(m_dtHdr)
                ' Subreport names must match the names inside the report file, or OpenSubreport
                ' fails.
                m_rpt.OpenSubreport("FroRegCardSchedule.rpt").SetDataSource(m_dtRates)

                'Added res activity report call to FRO registration card confirmation letter
                Dim prams(1) As SqlParameter
                prams(0) = New SqlParameter("@intResID", iResID)
                ' GroupID comes from the instance property, not from the reservation, so callers
                ' must set it before saving.
                prams(1) = New SqlParameter("@intGroupID", Me.GroupID)
                Dim actDetailTable As DataTable = Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", prams, "Table")
                m_rpt.OpenSubreport("ResActivityDetail.rpt").SetDataSource(actDetailTable)
                ' Header parameters are collected first; every SetParamFieldValue below adds to
                ' the same params collection.
                Reports.SetHeaderParametersReport(params, m_rpt, iLanguageID, "RegCardConfirmLetter")

                Reports.SetParamFieldValue(params, "ResID", iResID, "")
                Reports.SetParamFieldValue(params, "SystemDate", Utility.ServerTimeStamp, "")
                Reports.SetParamFieldValue(params, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")
                Reports.SetParamFieldValue(params, "GtyCXL", m_sGtyCXL, "")
                Reports.SetParamFieldValue(params, "CurrSymb", VM_Format.CurrSymb(True), "")
                ' The stored card number is decrypted with Crypto2011 and passed through
                ' Utility.GetCCMask, so only the masked form reaches the report; a null card gives
                ' an empty string.
                If Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
                    sHedNo = m_dtHdr.Rows(0)("CreditCardNum")
                    sHedNo = Utility.GetCCMask(Crypto2011.DecryptData(sHedNo), 4, "X", True, 0)
                Else
                    sHedNo = ""
                End If
                Reports.SetParamFieldValue(params, "AcctNum", sHedNo, "")

                If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                    Reports.SetParamFieldValue(params, "HotelName", sProperty, "")
                    Reports.SetParamFieldValue(params, "Address", sAddr, "")
                    Reports.SetParamFieldValue(params, "CityStateZip", sCityStateZip, "")
                    Reports.SetParamFieldValue(params, "Email", sEmail, "")
                    Reports.SetParamFieldValue(params, "Phone", sPhone, "")
                    Reports.SetParamFieldValue(params, "WebAddr", sWeb, "")
                    Reports.SetParamFieldValue(params, "Country", sPropertyCountry, "")
                    Reports.SetParamFieldValue(params, "HotelAddr2", sHotelAddr2, "")


                Else
                    Reports.SetParamFieldValue(params, "HotelName", "", "")
                    Reports.SetParamFieldValue(params, "Address", "", "")
                    Reports.SetParamFieldValue(params, "CityStateZip", "", "")
                    Reports.SetParamFieldValue(params, "Email", "", "")
                    Reports.SetParamFieldValue(params, "Phone", "", "")
                    Reports.SetParamFieldValue(params, "WebAddr", "", "")
                    Reports.SetParamFieldValue(params, "Country", "", "")
                    Reports.SetParamFieldValue(params, "HotelAddr2", "", "")
                End If
                Reports.SetParamFieldValue(params, "TaxID", sTaxID, "")
                Reports.SetParamFieldValue(params, "Footer", Reports.GetFooter("FOLIOFOOTER", iLanguageID), "")


                ' With the PrintGuestCountry flag set, the guest country always prints; otherwise
                ' it is hidden only when it matches the property country name, ignoring case. E.g.
                ' "canada" against "Canada" gives "0", and any non-empty guest country gives "1"
                ' when sCountryName is empty.
                If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintGuestCountry") Then
                    Reports.SetParamFieldValue(params, "PrintGuestCountry", "1", "")
                Else
                    If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sCountryName) Then
                        Reports.SetParamFieldValue(params, "PrintGuestCountry", "0", "")
                    Else
                        Reports.SetParamFieldValue(params, "PrintGuestCountry", "1", "")
                    End If
                End If

                ' The company name is printed unless the logo row suppresses it or the header's
                ' Company column is null or empty; with no logo row, suppression does not apply.
                If (dt_subLogo.Rows.Count = 0 OrElse Not dt_subLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0)("Company")) AndAlso CStr(m_dtHdr.Rows(0)("Company")) <> "" Then
                    Reports.SetParamFieldValue(params, "GuestCompanyName", m_dtHdr.Rows(0)("Company"), "")
                Else
                    Reports.SetParamFieldValue(params, "GuestCompanyName", "", "")
                End If

                ' Only ResStatusID 5 marks the letter as a cancellation; every other status prints
                ' the translated "NO".
                If CInt(m_dtHdr.Rows(0)("ResStatusID")) = 5 Then
                    Reports.SetParamFieldValue(params, "Cancellation", Translate.Translate_sStr("YES", False), "")
                Else
                    Reports.SetParamFieldValue(params, "Cancellation", Translate.Translate_sStr("NO", False), "")
                End If

                ' Binds the header logo rows to the logo subreport whatever the header format is.
                Reports.SetUpLetterHeadLogo(dt_subLogo, m_rpt, "Business.PropertyLogo.rpt")

                ' With no logo row or a preprinted header, the defaults are no logo, with address
                ' and phone shown.
                If dt_subLogo.Rows.Count > 0 AndAlso m_HeaderFormat <> eHeaderFormat.PREPRINTED Then
                    Reports.SetParamFieldValue(params, "DisplayLogo", CInt(dt_subLogo.Rows(0)("DisplayLogo")), "")
                    Reports.SetParamFieldValue(params, "DisplayAddress", CBool(dt_subLogo.Rows(0)("DisplayAddress")), "")
                    Reports.SetParamFieldValue(params, "DisplayPhone", CBool(dt_subLogo.Rows(0)("DisplayPhone")), "")
                Else
                    Reports.SetParamFieldValue(params, "DisplayLogo", False, "")
                    Reports.SetParamFieldValue(params, "DisplayAddress", True, "")
                    Reports.SetParamFieldValue(params, "DisplayPhone", True, "")
                End If

                ' Lets the report know whether the activity subreport has any rows; a Nothing or
                ' empty table counts as none.
                If Not actDetailTable Is Nothing AndAlso actDetailTable.Rows.Count > 0 Then
                    Reports.SetParamFieldValue(params, "SubReportRecordExists", True, "")
                Else
                    Reports.SetParamFieldValue(params, "SubReportRecordExists", False, "")
                End If
                Reports.SetParamFieldValue(params, "LanguageID", iLanguageID, "")

                ' Applies the collected parameters to the main report in one step; the subreport
                ' parameters after it are set directly by subreport name.
                Reports.SetParametersForMainReport(m_rpt, params, "")

                Reports.SetHeaderParametersSubReport(m_rpt, iLanguageID, "FroRegCardSchedule")

                ' The average rate includes package charges and goes only to the rate schedule
                ' subreport.
                m_rpt.SetParameterValue("AvgDailyRate", dAvgRate, "FroRegCardSchedule.rpt")
                m_rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
                m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroRegCardSchedule.rpt")

                'Added format and currency symbol parameters for res activity report
                m_rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
                m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "ResActivityDetail.rpt")

                ' When the company prints on guest forms, the bill-to parameter is overridden with
                ' an empty string after the main parameters are applied.
                If bPrintCompanyOnGuestForms Then
                    m_rpt.SetParameterValue("hBillTo", "")
                End If

                ' With no file name given, the file goes in the report folder as ConfirmLetter_
                ' plus the reservation ID, e.g. ResID 1042 gives "ConfirmLetter_1042.pdf".
                If sFileName = "" Then
                    SaveConfirmLetterToFile = Utility.VM_ReportPath() & "ConfirmLetter_" & iResID.ToString & ".pdf"
                Else
                    SaveConfirmLetterToFile = sFileName
                End If
                ' Writes the PDF to the path that the function also returns.
                m_rpt.ExportToDisk(ExportFormatType.PortableDocFormat, SaveConfirmLetterToFile)
            End If


        End If

    End Function

End Class
