' Builds and prints the travel-agent registration confirmation letter for one reservation
' sub-folio using a Crystal Reports document. The single method gathers the hotel header block
' from the property info table, loads the letter header and rate schedule for either the passed
' sub-folio or the class's current one, binds those tables to the main report and its schedule and
' activity sub-reports, sets the parameter values, and sends the result to a printer. It writes
' the shared class fields for property info, header format, logo settings, header and rates. It
' reads the current sub-folio, guarantee text, group and batch-mode fields, which must already be
' set. Option Compare Text makes the string comparisons below, such as the printer name and
' country checks, case-insensitive.
Option Compare Text
#Region " IMPORTS "

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
#End Region
Partial Public Class RegCardConfirmLetter


#Region " CLASS-LEVEL (MODULE-LEVEL) VARIABLES "

#End Region
   ''' <summary>
   ''' IDLenguaje selects the language for the translated tables, footer, header parameters and zip
   ''' layout. A positive pRSFoverride prints that sub-folio; zero or a negative value falls back to
   ''' m_iResSubFolioID. When header or rate rows are missing nothing is printed and, outside batch
   ''' mode, a translated message box explains why.
   ''' </summary>
   Public Sub PrintRegCardConfirmLetterTA(ByVal IDLenguaje As Integer, Optional ByVal pRSFoverride As Integer = 0)

      ' Collects the main-report parameter values; they are applied to the report in one call once
      ' all have been set.
      Dim crParamFields As ParameterFields

      crParamFields = New ParameterFields

      Dim ReportDoc As ReportDocument
      Dim sRptNm As String = "FroRegConfirmLetterTA"

      ' The document is fetched before the Try, so the Finally runs only once a document exists
      ' and then always detaches and closes it.
      ReportDoc = ReportFactory.Get(sRptNm)
      Try


         ' These three class fields are refreshed on each call; dt_subLogo holds the header logo
         ' row, whose flags later drive country, logo, address and phone printing.
         m_dtPropertyInfo = Globals.Tables.PropertyInfo
         m_HeaderFormat = Reports.ReportHeaderFormat
         dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

         ' The hotel block values start empty, so a null column, or the whole block when the
         ' header format is not PRINT_HOTEL_ADDRESS, reaches the report as an empty string.
         Dim HotelName As String = ""
         Dim HotelAddr1 As String = ""
         Dim HotelAddr2 As String = ""
         Dim HotelCityStateZip As String = ""
         Dim HotelPhone As String = ""
         Dim HotelEmail As String = ""
         Dim HotelWebAddr As String = ""
         Dim HotelCountry As String = ""
         Dim Country As String = ""
         Dim IdCountry As Integer
         Dim HotelTaxID As String = ""


         ' Only this header format reads the property table, and only its first row is used.
         If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            ' get the hotel info from the property info table
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
               m_dtPropertyInfo = Globals.Tables.PropertyInfo
            End If

            If m_dtPropertyInfo.Rows(0).Item("PropertyName") IsNot System.Convert.DBNull Then
               HotelName = CStr(m_dtPropertyInfo.Rows(0).Item("PropertyName"))
            End If

            If m_dtPropertyInfo.Rows(0).Item("Addr1") IsNot System.Convert.DBNull Then
               HotelAddr1 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr1"))
            End If
            If m_dtPropertyInfo.Rows(0).Item("Addr2") IsNot System.Convert.DBNull Then
               HotelAddr2 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr2"))
            End If
            If m_dtPropertyInfo.Rows(0).Item("TaxID") IsNot System.Convert.DBNull Then
               HotelTaxID = CStr(m_dtPropertyInfo.Rows(0).Item("TaxID"))
            End If
            ' Example: a zip of 'H2X 1Y4' loses its space to become 'H2X1Y4', is rebuilt from its
            ' first and last three characters as 'H2X 1Y4', and the city follows after one space.
            ' A code of another length still keeps only its first three and last three characters.
            If IDLenguaje = Enumerations.Language.French Then       ' Canada French has the zip before the city
               If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                  Dim s As String = CStr(m_dtPropertyInfo.Rows(0).Item("Zip")).Replace(" ", "")
                  HotelCityStateZip = Left(s, 3) & " " & Right(s, 3)
               End If
               If m_dtPropertyInfo.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                  HotelCityStateZip &= " " & CStr(m_dtPropertyInfo.Rows(0).Item("City"))
               End If
            Else
               ' Other languages use 'City, State  Zip' with two spaces before the zip, e.g.
               ' 'Springfield, IL  62701'.
               If m_dtPropertyInfo.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                  HotelCityStateZip = CStr(m_dtPropertyInfo.Rows(0).Item("City"))
               End If
               If m_dtPropertyInfo.Rows(0).Item("State") IsNot System.Convert.DBNull Then
                  HotelCityStateZip &= ", " & CStr(m_dtPropertyInfo.Rows(0).Item("State"))
               End If
               If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                  HotelCityStateZip &= "  " & CStr(m_dtPropertyInfo.Rows(0).Item("Zip"))
               End If
            End If

            ' If iTelephonePart2 is 3, area code '555' and telephone '1234567' give '(555)
            ' 123-4567': the dash goes after that many leading digits and Mid takes the rest.
            If m_dtPropertyInfo.Rows(0).Item("AreaCode") IsNot System.Convert.DBNull Then
               HotelPhone = "(" & CStr(m_dtPropertyInfo.Rows(0).Item("AreaCode")) & ") "
            End If
            If m_dtPropertyInfo.Rows(0).Item("Telephone") IsNot System.Convert.DBNull Then
               HotelPhone &= Left(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2) & "-"
               HotelPhone &= Mid(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2 + 1)
            End If
            If m_dtPropertyInfo.Rows(0).Item("Email") IsNot System.Convert.DBNull Then
               HotelEmail = CStr(m_dtPropertyInfo.Rows(0).Item("Email"))
            End If
            If m_dtPropertyInfo.Rows(0).Item("WebAddress") IsNot System.Convert.DBNull Then
               HotelWebAddr = CStr(m_dtPropertyInfo.Rows(0).Item("WebAddress"))
            End If

            ' A null Country or an empty result leaves HotelCountry empty, and the guest country
            ' test below then compares against an empty string.
            If m_dtPropertyInfo.Rows(0).Item("Country") IsNot System.Convert.DBNull Then
               IdCountry = CInt(m_dtPropertyInfo.Rows(0).Item("Country"))

               ' The country ID is resolved to a name through a scalar database function, read
               ' from the first column of the first row.
               Dim dt_Country As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & IdCountry & ")", "NewTable")

               If dt_Country IsNot Nothing AndAlso dt_Country.Rows.Count > 0 Then
                  HotelCountry = CStr(dt_Country.Rows(0).Item(0))
               End If
            End If

            ' The property's country is shown in the header only when the logo row's
            ' PrintPropertyCountry flag is set; HotelCountry itself is kept either way for the
            ' guest-country test.
            If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintPropertyCountry")) = True Then
               Country = HotelCountry
            Else
               Country = ""
            End If

         End If


         'Variables We need
         Dim dRegCardAvgRate As Decimal

         'We need Dates, Rates, ResSubFolioID

         If pRSFoverride > 0 Then
            'We need Dates, ResSubFolioID for one folio one day
            m_dtHdr = Reports.RegConfirmHeaderTA(pRSFoverride, IDLenguaje)
            ' Header, rates and the average rate (which includes packages) all come from the same
            ' sub-folio, so the letter and its schedule describe one folio.
            m_dtRates = Reports.RegCardRates(pRSFoverride, IDLenguaje)

            'Get Avg Rate
            dRegCardAvgRate = Reports.RegCardAvgRate_IncludingPkg(pRSFoverride)

         Else
            'We need Dates, ResSubFolioID for one folio all dates
            m_dtHdr = Reports.RegConfirmHeaderTA(m_iResSubFolioID, IDLenguaje)
            m_dtRates = Reports.RegCardRates(m_iResSubFolioID, IDLenguaje)

            'Get Avg Rate
            dRegCardAvgRate = Reports.RegCardAvgRate_IncludingPkg(m_iResSubFolioID)
         End If


         ' A letter is printed only when both the header and the rate tables exist and have rows;
         ' otherwise the message path is taken.
         If m_dtHdr IsNot Nothing And m_dtRates IsNot Nothing Then
            If m_dtHdr.Rows.Count > 0 And m_dtRates.Rows.Count > 0 Then
               Dim iResID As Integer
               If pRSFoverride > 0 Then
                  ' The reservation ID, found from the same sub-folio used for the tables, keys
                  ' the activity list and the ResID parameter.
                  iResID = Reservation.GetResIDFromResSubFolioID(pRSFoverride)
               Else
                  iResID = Reservation.GetResIDFromResSubFolioID(m_iResSubFolioID)
               End If

               ' datasource has to be set before anything is done.
               ' this way crystal caches the returned columns names
               ReportDoc.SetDataSource(m_dtHdr)

               'sets up datasource for sub-reports
               ReportDoc.OpenSubreport("FroRegCardSchedule.rpt").SetDataSource(m_dtRates)

               ' The reservation's activity details, filtered also by the class's GroupID, feed
               ' the ResActivityDetail sub-report; an empty result still binds, and
               ' SubReportRecordExists below tells the report whether it has rows.
               Dim paramSpActList(1) As SqlClient.SqlParameter
               paramSpActList(0) = New SqlClient.SqlParameter("@intResID", iResID)
               paramSpActList(1) = New SqlClient.SqlParameter("@intGroupID", GroupID)
               Dim dtSPActList As DataTable = Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", paramSpActList)

               ReportDoc.OpenSubreport("ResActivityDetail.rpt").SetDataSource(dtSPActList)

               Reports.SetParamFieldValue(crParamFields, "SystemDate", Utility.ServerTimeStamp)
               Reports.SetParamFieldValue(crParamFields, "SuppressSystemDate", Utility.IsPrePrintedPaper)
               Reports.SetParamFieldValue(crParamFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
               Reports.SetParamFieldValue(crParamFields, "GtyCXL", m_sGtyCXL)
               Reports.SetParamFieldValue(crParamFields, "CurrSymb", Globals.VM_Format.CurrSymb)
               Reports.SetHeaderParametersReport(crParamFields, ReportDoc, IDLenguaje, sRptNm)
               ' Outside PRINT_HOTEL_ADDRESS the hotel block parameters are still set, but blank,
               ' so each of them has a value in both formats.
               If (m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS) Then

                  Reports.SetParamFieldValue(crParamFields, "HotelName", HotelName)
                  Reports.SetParamFieldValue(crParamFields, "Address", HotelAddr1)
                  Reports.SetParamFieldValue(crParamFields, "CityStateZip", HotelCityStateZip)
                  Reports.SetParamFieldValue(crParamFields, "Email", HotelEmail)
                  Reports.SetParamFieldValue(crParamFields, "Phone", HotelPhone)
                  Reports.SetParamFieldValue(crParamFields, "WebAddr", HotelWebAddr)
                  Reports.SetParamFieldValue(crParamFields, "Country", Country)
                  Reports.SetParamFieldValue(crParamFields, "HotelAddr2", HotelAddr2)
               Else
                  Reports.SetParamFieldValue(crParamFields, "HotelName", "")
                  Reports.SetParamFieldValue(crParamFields, "Address", "")
                  Reports.SetParamFieldValue(crParamFields, "CityStateZip", "")
                  Reports.SetParamFieldValue(crParamFields, "Email", "")
                  Reports.SetParamFieldValue(crParamFields, "Phone", "")
                  Reports.SetParamFieldValue(crParamFields, "WebAddr", "")
                  Reports.SetParamFieldValue(crParamFields, "Country", "")
                  Reports.SetParamFieldValue(crParamFields, "HotelAddr2", "")
               End If
               ' TaxID is passed in every format; it is non-empty only when the property row was
               ' read above.
               Reports.SetParamFieldValue(crParamFields, "TaxID", HotelTaxID)
               Reports.SetParamFieldValue(crParamFields, "Footer", Reports.GetFooter("FOLIOFOOTER", IDLenguaje))

               ' '1' prints the guest country. Without the logo flag, the guest's country is
               ' hidden only when it matches the hotel country ignoring case, e.g. 'canada'
               ' against 'CANADA' gives '0'. When the property row was not read, HotelCountry is
               ' empty, so a non-empty guest country prints.
               If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) = True Then
                  Reports.SetParamFieldValue(crParamFields, "PrintGuestCountry", "1")
               Else
                  If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(HotelCountry) Then
                     Reports.SetParamFieldValue(crParamFields, "PrintGuestCountry", "0")
                  Else
                     Reports.SetParamFieldValue(crParamFields, "PrintGuestCountry", "1")
                  End If
               End If
               Reports.SetParamFieldValue(crParamFields, "GuestCompanyName", "")

               ' The Cancellation text is the translated YES or NO, depending on whether the
               ' header row's reservation status is Cancel.
               If CInt(m_dtHdr.Rows(0).Item("ResStatusID")) = Enumerations.ResStatus.Cancel Then
                  Reports.SetParamFieldValue(crParamFields, "Cancellation", Globals.Translate.Translate_sStr("YES"))
               Else
                  Reports.SetParamFieldValue(crParamFields, "Cancellation", Globals.Translate.Translate_sStr("NO"))
               End If

               Reports.SetUpLetterHeadLogo(dt_subLogo, ReportDoc, "Business.PropertyLogo.rpt")
               ' Logo, address and phone flags come from the logo row unless the header is
               ' pre-printed or no logo row exists; in those cases the logo is off and address and
               ' phone are on.
               If dt_subLogo.Rows.Count > 0 Then
                  If Not m_HeaderFormat = eHeaderFormat.PREPRINTED Then
                     Reports.SetParamFieldValue(crParamFields, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")))
                     Reports.SetParamFieldValue(crParamFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")))
                     Reports.SetParamFieldValue(crParamFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")))
                  Else
                     Reports.SetParamFieldValue(crParamFields, "DisplayLogo", False)
                     Reports.SetParamFieldValue(crParamFields, "DisplayAddress", True)
                     Reports.SetParamFieldValue(crParamFields, "DisplayPhone", True)
                  End If
               Else
                  Reports.SetParamFieldValue(crParamFields, "DisplayLogo", False)
                  Reports.SetParamFieldValue(crParamFields, "DisplayAddress", True)
                  Reports.SetParamFieldValue(crParamFields, "DisplayPhone", True)
               End If

               Reports.SetParamFieldValue(crParamFields, "ResID", iResID)
               If Not dtSPActList Is Nothing AndAlso dtSPActList.Rows.Count > 0 Then
                  Reports.SetParamFieldValue(crParamFields, "SubReportRecordExists", True)
               Else
                  Reports.SetParamFieldValue(crParamFields, "SubReportRecordExists", False)
               End If
               Reports.SetParamFieldValue(crParamFields, "LanguageID", IDLenguaje)

               ' The collected parameters go to the main report in one call; sub-report values are
               ' then set by name directly on the document.
               Reports.SetParametersForMainReport(ReportDoc, crParamFields)
               Reports.SetHeaderParametersSubReport(ReportDoc, IDLenguaje, "FroRegCardSchedule")

               ' The schedule sub-report gets the average daily rate computed earlier, and both
               ' sub-reports get the same date format and currency symbol as the main report.
               ReportDoc.SetParameterValue("AvgDailyRate", dRegCardAvgRate, "FroRegCardSchedule.rpt")

               ReportDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
               ReportDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb, "FroRegCardSchedule.rpt")
               ReportDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
               ReportDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb, "ResActivityDetail.rpt")

               Dim pdocConfirmLetter As New PrintDialog
               pdocConfirmLetter.Document = New PrintDocument
               ' A fresh PrinterSettings carries the system default printer name, which is copied
               ' to the report; the dialog opens only when that name is empty.
               pdocConfirmLetter.PrinterSettings = New PrinterSettings
               ReportDoc.PrintOptions.PrinterName = pdocConfirmLetter.PrinterSettings.PrinterName
               If ReportDoc.PrintOptions.PrinterName = "" Then
                  If pdocConfirmLetter.PrinterSettings.PrinterName = String.Empty Then
                     ' Cancelling the dialog prints nothing and shows no message.
                     If pdocConfirmLetter.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim strPrinterName As String = pdocConfirmLetter.PrinterSettings.PrinterName
                        ReportDoc.PrintOptions.PrinterName = strPrinterName
                        ' Prints one collated copy of pages 1 through 999.
                        ReportDoc.PrintToPrinter(1, True, 1, 999)
                     End If
                  Else
                     ' Set the default printer.
                     ReportDoc.PrintOptions.PrinterName = pdocConfirmLetter.PrinterSettings.PrinterName
                     ReportDoc.PrintToPrinter(1, True, 1, 999)
                  End If
               Else
                  ReportDoc.PrintToPrinter(1, True, 1, 999)
               End If

            Else
               ' In batch mode a missing letter is skipped silently; otherwise the user sees two
               ' translated phrases separated by a blank line, the same text whether the tables
               ' are null or empty.
               If Not m_bBatchMode Then
                  MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfLetterForNameOnlyORCheckedIn") & vbCrLf & vbCrLf & Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
               End If
            End If
         Else
            If Not m_bBatchMode Then
               MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfLetterForNameOnlyORCheckedIn") & vbCrLf & vbCrLf & Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
            End If
         End If

      Finally
         ' Runs on every exit path, including exceptions and the no-data path: the data source is
         ' detached and the document closed.
         ReportDoc.SetDataSource(Nothing)
         ReportDoc.Close()
      End Try
   End Sub

End Class
