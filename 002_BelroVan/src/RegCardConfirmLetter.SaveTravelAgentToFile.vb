' Builds the travel-agent confirmation letter for one reservation sub-folio and exports it as a
' PDF file. It refreshes the class's shared property row and header-logo settings, and when the
' header format prints the hotel address it assembles the address, phone, web and country strings.
' It then loads the header and rate tables. Only when both have rows does it bind the main report
' and its two subreports, fill their parameters and write the file. Option Compare Text makes the
' string comparisons below case-insensitive, including the empty-file-name test.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web.Mail
Imports BelroVan.Business
Imports BelroVan.Business.Reports
Imports BelroVan.Business.Utility

Partial Public Class RegCardConfirmLetter

    ''' <summary>
    ''' Returns the exported path: sFileName when given, otherwise a name built from the reservation
    ''' ID. If the header or rate table is missing or empty, nothing is exported and the unassigned
    ''' sFName (Nothing) is returned.
    ''' </summary>
    Public Function SaveConfirmLetterTAToFile(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer, Optional ByVal sFileName As String = "") As String

        Dim sFName, sHotelName, sAddress, sCSZ, sTelephone, sEMailAddr, strWebAddr As String
        sHotelName = ""
        sAddress = ""
        sCSZ = ""
        sTelephone = ""
        sEMailAddr = ""
        strWebAddr = ""
        Dim m_mmMsg As New MailMessage

        'Variables used to get avg daily rate information via report
        Dim cur_AvgDailyRate As Decimal
        ' Reused for each subreport in turn; only the data source binding needs it.
        Dim rSub As ReportDocument
        Dim iResID, iCountryID As Integer
        ' Kept separate from strCountry because strCountry is also compared with the guest's
        ' country, whether or not the property country is printed.
        Dim strPropCountry As String = ""
        Dim strCountry As String = ""
        Dim dtCountry As DataTable
        Dim strTaxID As String = ""
        Dim strCardNumber As String = ""

        Dim paramFields As New ParameterFields()
        ' Obtained before Try so that the Finally block can always release this report instance.
        Dim newReport As ReportDocument = Business.ReportFactory.Get("FroRegConfirmLetterTA")
        Try

            ' Re-read on every call, so a reused class instance picks up current property data.
            m_dtPropertyInfo = Globals.Tables.PropertyInfo()

            m_HeaderFormat = CType(ReportHeaderFormat(), eHeaderFormat)

            ' The HEADER logo row supplies the print flags consulted later: property country,
            ' guest country, logo, address and phone display.
            dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                'Get Property Info
                If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count() = 0 Then
                    ' Second chance to load the property row, because every read below indexes
                    ' Rows(0) directly.
                    m_dtPropertyInfo = Globals.Tables.PropertyInfo
                End If

                'HotelName = Hotel Name
                If m_dtPropertyInfo.Rows(0)("PropertyName") IsNot DBNull.Value Then
                    sHotelName = CStr(m_dtPropertyInfo.Rows(0)("PropertyName"))
                End If

                'Address 1
                If m_dtPropertyInfo.Rows(0)("Addr1") IsNot DBNull.Value Then
                    sAddress = CStr(m_dtPropertyInfo.Rows(0)("Addr1"))
                End If

                'Address 2
                If m_dtPropertyInfo.Rows(0)("Addr2") IsNot DBNull.Value Then
                    ' Addr2 is carried in strTaxID and is only sent to the report as HotelAddr2.
                    strTaxID = CStr(m_dtPropertyInfo.Rows(0)("Addr2"))
                End If

                'TaxID
                If m_dtPropertyInfo.Rows(0)("TaxID") IsNot DBNull.Value Then
                    ' The TaxID column is carried in strCardNumber and sent as the TaxID parameter
                    ' even when the hotel address is not printed.
                    strCardNumber = CStr(m_dtPropertyInfo.Rows(0)("TaxID"))
                End If

                If iLanguageID = 6 Then

                    'CityStateZip = Zip City
                    If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                        ' Spaces are stripped first so the split is the same whether or not the
                        ' stored zip already has one, e.g. "12345" or "123 45" both give "123 45".
                        Dim zipValue As String = CStr(m_dtPropertyInfo.Rows(0)("Zip")).Replace(" ", "")
                        sCSZ = Left(zipValue, 3) & " " & Right(zipValue, 2)
                    End If
                    If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                        sCSZ &= " " & CStr(m_dtPropertyInfo.Rows(0)("City"))
                    End If
                Else

                    'CityStateZip = City, State Zip
                    If m_dtPropertyInfo.Rows(0)("City") IsNot DBNull.Value Then
                        ' Parts are appended only when present, e.g. City "Springfield", State
                        ' "IL", Zip "62701" gives "Springfield, IL  62701" (two spaces before the
                        ' zip); a null City leaves a leading ", ".
                        sCSZ = CStr(m_dtPropertyInfo.Rows(0)("City"))
                    End If
                    If m_dtPropertyInfo.Rows(0)("State") IsNot DBNull.Value Then
                        sCSZ &= ", " & CStr(m_dtPropertyInfo.Rows(0)("State"))
                    End If
                    If m_dtPropertyInfo.Rows(0)("Zip") IsNot DBNull.Value Then
                        sCSZ &= "  " & CStr(m_dtPropertyInfo.Rows(0)("Zip"))
                    End If

                End If

                'Telephone
                If m_dtPropertyInfo.Rows(0)("AreaCode") IsNot DBNull.Value Then
                    sTelephone = "(" & CStr(m_dtPropertyInfo.Rows(0)("AreaCode")) & ") "
                End If
                If m_dtPropertyInfo.Rows(0)("Telephone") IsNot DBNull.Value Then
                    ' Splits the number after iTelephonePart2 characters, e.g. AreaCode "555",
                    ' Telephone "1234567", split 3 gives "(555) 123-4567".
                    sTelephone &= Left(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), Globals.VM_App.iTelephonePart2) & "-"
                    sTelephone &= Mid(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), Globals.VM_App.iTelephonePart2 + 1)
                End If

                If m_dtPropertyInfo.Rows(0)("Email") IsNot DBNull.Value Then
                    sEMailAddr = CStr(m_dtPropertyInfo.Rows(0)("Email"))
                End If

                'WebAddr = WebAddr
                If m_dtPropertyInfo.Rows(0)("WebAddress") IsNot DBNull.Value Then
                    strWebAddr = CStr(m_dtPropertyInfo.Rows(0)("WebAddress"))
                End If
                'Country
                ' iCountryID is an Integer, so only digits are concatenated into this statement.
                ' A null Country leaves strCountry empty.
                If m_dtPropertyInfo.Rows(0)("Country") IsNot DBNull.Value Then
                    iCountryID = CInt(m_dtPropertyInfo.Rows(0)("Country"))
                    dtCountry = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountryID & ")", "NewTable")
                    If Not dtCountry Is Nothing Then
                        If dtCountry.Rows.Count > 0 Then
                            strCountry = CStr(dtCountry.Rows(0)(0))
                        End If
                    End If
                End If
                'Display the code if the propery option indicates so
                If dt_subLogo.Rows.Count() > 0 AndAlso CBool(dt_subLogo.Rows(0)("PrintPropertyCountry")) = True Then
                    strPropCountry = strCountry
                Else
                    strPropCountry = ""
                End If

            End If

            ' m_dtHdr also supplies GuestCountry and ResStatusID for the parameters below, so it
            ' must hold a row before they are read.
            m_dtHdr = RegConfirmHeaderTA(iResSubFolioID, iLanguageID)
            m_dtRates = RegCardRates(iResSubFolioID, iLanguageID)

            'get average daily rate:
            cur_AvgDailyRate = RegCardAvgRate_IncludingPkg(iResSubFolioID)
            'end get average daily rate

            If (Not (m_dtHdr Is Nothing) _
                And Not (m_dtRates Is Nothing)) _
                AndAlso ((m_dtHdr.Rows.Count() > 0) _
                And (m_dtRates.Rows.Count() > 0)) Then
                ' The main report shows the header table, and the schedule subreport shows the
                ' rate rows.
                newReport.SetDataSource(m_dtHdr)
                rSub = newReport.OpenSubreport("FroRegCardSchedule.rpt")
                rSub.SetDataSource(m_dtRates)

                ' The reservation ID drives the activity-detail query, the ResID parameter and the
                ' default file name.
                iResID = Business.Reservation.GetResIDFromResSubFolioID(iResSubFolioID)

                ' Upper bound 1, so the array holds the two stored-procedure parameters.
                Dim paramList(1) As SqlClient.SqlParameter

                paramList(0) = New SqlClient.SqlParameter("@intResID", iResID)
                paramList(1) = New SqlClient.SqlParameter("@intGroupID", GroupID)
                Dim dtResAct As DataTable = Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", paramList, "Table")

                ' rSub is reassigned here; the schedule subreport keeps the rates source bound
                ' above.
                rSub = newReport.OpenSubreport("ResActivityDetail.rpt")
                rSub.SetDataSource(dtResAct)

                SetParamFieldValue(paramFields, "SystemDate", ServerTimeStamp)
                SetParamFieldValue(paramFields, "SuppressSystemDate", IsPrePrintedPaper())
                SetParamFieldValue(paramFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
                SetParamFieldValue(paramFields, "GtyCXL", m_sGtyCXL)
                SetParamFieldValue(paramFields, "CurrSymb", Globals.VM_Format.CurrSymb(True))
                SetHeaderParametersReport(paramFields, newReport, iLanguageID, "FroRegConfirmLetterTA")

                'fill the fields with property info if hotel address
                If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                    SetParamFieldValue(paramFields, "HotelName", sHotelName)
                    SetParamFieldValue(paramFields, "Address", sAddress)
                    SetParamFieldValue(paramFields, "CityStateZip", sCSZ)
                    SetParamFieldValue(paramFields, "Email", sEMailAddr)
                    SetParamFieldValue(paramFields, "Phone", sTelephone)
                    SetParamFieldValue(paramFields, "WebAddr", strWebAddr)
                    SetParamFieldValue(paramFields, "Country", strPropCountry)

                    SetParamFieldValue(paramFields, "HotelAddr2", strTaxID)
                Else
                    SetParamFieldValue(paramFields, "HotelName", "")
                    SetParamFieldValue(paramFields, "Address", "")
                    SetParamFieldValue(paramFields, "CityStateZip", "")
                    SetParamFieldValue(paramFields, "Email", "")
                    SetParamFieldValue(paramFields, "Phone", "")
                    SetParamFieldValue(paramFields, "WebAddr", "")
                    SetParamFieldValue(paramFields, "Country", "")

                    SetParamFieldValue(paramFields, "HotelAddr2", "")
                End If
                SetParamFieldValue(paramFields, "TaxID", strCardNumber)
                SetParamFieldValue(paramFields, "Footer", Business.Reports.GetFooter("FOLIOFOOTER", iLanguageID))

                'Fill the Country
                If dt_subLogo.Rows.Count() > 0 AndAlso CBool(dt_subLogo.Rows(0)("PrintGuestCountry")) = True Then
                    SetParamFieldValue(paramFields, "PrintGuestCountry", "1")

                Else
                    ' With the guest-country flag off, the guest's country prints only when it
                    ' differs from the property country. strCountry stays empty unless the hotel
                    ' address was built, so then any non-empty guest country prints.
                    If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(strCountry) Then
                        SetParamFieldValue(paramFields, "PrintGuestCountry", "0")
                    Else
                        SetParamFieldValue(paramFields, "PrintGuestCountry", "1")
                    End If
                End If

                'hide the Title field
                SetParamFieldValue(paramFields, "GuestCompanyName", "")

                ' If it is a cancellation print YES else print NO.
                If CInt(m_dtHdr.Rows(0)("ResStatusID")) = 5 Then
                    ' Status 5 is treated as a cancellation; the YES/NO text goes through the
                    ' translation service.
                    SetParamFieldValue(paramFields, "Cancellation", Globals.Translate.Translate_sStr("YES"))
                Else
                    SetParamFieldValue(paramFields, "Cancellation", Globals.Translate.Translate_sStr("NO"))
                End If

                SetUpLetterHeadLogo(dt_subLogo, newReport, "Business.PropertyLogo.rpt")
                ' Without a HEADER logo row, the letter falls back to no logo, with address and
                ' phone shown.
                If dt_subLogo.Rows.Count() > 0 Then
                    SetParamFieldValue(paramFields, "DisplayLogo", CInt(dt_subLogo.Rows(0)("DisplayLogo")))
                    SetParamFieldValue(paramFields, "DisplayAddress", CBool(dt_subLogo.Rows(0)("DisplayAddress")))
                    SetParamFieldValue(paramFields, "DisplayPhone", CBool(dt_subLogo.Rows(0)("DisplayPhone")))
                Else
                    SetParamFieldValue(paramFields, "DisplayLogo", False)
                    SetParamFieldValue(paramFields, "DisplayAddress", True)
                    SetParamFieldValue(paramFields, "DisplayPhone", True)
                End If

                SetParamFieldValue(paramFields, "ResID", iResID)

                ' Tells the report whether the activity subreport has any rows to show.
                If Not dtResAct Is Nothing AndAlso dtResAct.Rows.Count() > 0 Then
                    SetParamFieldValue(paramFields, "SubReportRecordExists", True)
                Else
                    SetParamFieldValue(paramFields, "SubReportRecordExists", False)
                End If
                SetParamFieldValue(paramFields, "LanguageID", iLanguageID)
                ' Applies every value gathered in paramFields to the main report, so all
                ' main-report values must be added before this call.
                SetParametersForMainReport(newReport, paramFields)
                SetHeaderParametersSubReport(newReport, iLanguageID, "FroRegCardSchedule")

                ' Subreport parameters are set directly on the report, naming the subreport file
                ' that owns each one.
                newReport.SetParameterValue("AvgDailyRate", cur_AvgDailyRate, "FroRegCardSchedule.rpt")
                newReport.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
                newReport.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "FroRegCardSchedule.rpt")

                newReport.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
                newReport.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "ResActivityDetail.rpt")
                ' Default path, e.g. reservation 1234 gives VM_ReportPath() followed by
                ' "ConfirmLetter_1234.pdf".
                If sFileName = "" Then
                    sFName = VM_ReportPath() + "ConfirmLetter_" & iResID.ToString & (".pdf")
                Else
                    sFName = sFileName
                End If
                ' Export to disk
                newReport.ExportToDisk(ExportFormatType.PortableDocFormat, sFName)
            End If

        Finally
            ' Runs on success and on exception: it detaches the data source and closes the report,
            ' while any exception still propagates because there is no Catch.
            newReport.SetDataSource(Nothing)
            newReport.Close()
        End Try

        Return sFName
    End Function
End Class
