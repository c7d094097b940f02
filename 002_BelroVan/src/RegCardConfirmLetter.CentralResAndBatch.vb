' Prints registration confirmation letters for central-reservation bookings one at a time, and
' runs batches that print or email many letters. The print method gathers the property address,
' logo flags, reservation header, rate schedule and account activity. It loads them into a main
' report with two subreports, sets the report's parameters, sends it to a printer and then closes
' the report. The batch methods set m_bBatchMode so the print path suppresses its message boxes,
' and they pass each row's ResSubFolioID as an override rather than changing m_iResSubFolioID.
' Option Compare Text makes = and <> on strings in this file ignore case.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Reports
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.Utility


Partial Public Class RegCardConfirmLetter


    ''' <summary>
    ''' Prints one confirmation letter in the language IDLenguaje. A positive pRSFoverride selects
    ''' the subfolio; zero or a negative value falls back to m_iResSubFolioID. When the header or
    ''' rate table is missing or empty nothing prints, and outside batch mode the user gets a
    ''' translated message instead.
    ''' </summary>
    Public Sub PrintRegCardConfirmLetterCentralRes(ByVal IDLenguaje As Integer, Optional ByVal pRSFoverride As Integer = 0)
        Dim dlgPrint As New System.Windows.Forms.PrintDialog
        Dim sHotelName As String = ""
        Dim sAddress As String = ""
        Dim sCityStateZip As String = ""
        Dim sPhone As String = ""
        Dim sEmail As String = ""
        Dim sRegionName As String = ""
        Dim sWebAddr As String = ""
        Dim iCntryID As Integer
        Dim dt As DataTable
        Dim sCntryName As String = ""
        Dim sAddr2 As String = ""
        Dim sTaxID As String = ""
        Dim iResID As Integer
        Dim decAvgDailyRate As Decimal
        Dim sCreditCardNum As String

        Dim prmFlds As New CrystalDecisions.Shared.ParameterFields
        m_dtPropertyInfo = Globals.Tables.PropertyInfo("")  'mod INC0047614
        ' The header format decides whether the address block below is built; with any other
        ' format the report receives empty strings for every address parameter and sCntryName
        ' stays empty.
        m_HeaderFormat = ReportHeaderFormat()

        ' Only logo rows whose Logo column is HEADER are kept. Every flag read from this table
        ' later uses its first row, and each of those reads falls back to a default when the table
        ' is empty.
        dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        If pRSFoverride > 0 Then
            ' The reservation ID comes from the same subfolio used for the header and rates below,
            ' and it feeds both the ResID parameter and the activity query.
            iResID = GetResIDFromResSubFolioID(pRSFoverride)
        Else
            iResID = GetResIDFromResSubFolioID(m_iResSubFolioID)
        End If

        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            ' A missing or empty property table is fetched once more before its first row is read.
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
            End If

            If m_dtPropertyInfo.Rows(0).Item("PropertyName") IsNot System.Convert.DBNull Then
                sHotelName = m_dtPropertyInfo.Rows(0).Item("PropertyName")
            End If
            If m_dtPropertyInfo.Rows(0).Item("Addr1") IsNot System.Convert.DBNull Then
                sAddress = m_dtPropertyInfo.Rows(0).Item("Addr1")
            End If
            If m_dtPropertyInfo.Rows(0).Item("Addr2") IsNot System.Convert.DBNull Then
                sAddr2 = m_dtPropertyInfo.Rows(0).Item("Addr2")
            End If
            If m_dtPropertyInfo.Rows(0).Item("TaxID") IsNot System.Convert.DBNull Then
                sTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
            End If

            ' For language 6 the postcode comes first and is regrouped: spaces are removed and the
            ' first three and last two characters are joined with one space, then the city
            ' follows. For example, Zip "12 345" with City Springfield becomes 12345, then "123 45
            ' Springfield". A null Zip with a City present leaves a leading space.
            If IDLenguaje = 6 Then
                If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                    Dim sZipCode As String
                    sZipCode = m_dtPropertyInfo.Rows(0).Item("Zip")
                    sZipCode = sZipCode.Replace(" ", "")
                    sCityStateZip = Left(sZipCode, 3) & " " & Right(sZipCode, 2)
                End If
                If m_dtPropertyInfo.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                    sCityStateZip = sCityStateZip & " " & m_dtPropertyInfo.Rows(0).Item("City")
                End If
            Else
                ' Otherwise the line reads City, State and then the zip after two spaces, as in
                ' "Springfield, IL  62701". A null City leaves the line starting with the
                ' separator, such as ", IL  62701".
                If m_dtPropertyInfo.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                    sCityStateZip = m_dtPropertyInfo.Rows(0).Item("City")
                End If
                If m_dtPropertyInfo.Rows(0).Item("State") IsNot System.Convert.DBNull Then
                    sCityStateZip = sCityStateZip & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                End If
                If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                    sCityStateZip = sCityStateZip & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                End If
            End If

            ' The phone is split at Globals.VM_App.iTelephonePart2. With AreaCode 555, Telephone
            ' 1234567 and a split of 3, the result is "(555) 123-4567". A null AreaCode gives no
            ' parentheses, and a null Telephone leaves only the area-code part.
            If m_dtPropertyInfo.Rows(0).Item("AreaCode") IsNot System.Convert.DBNull Then
                sPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
            End If
            If m_dtPropertyInfo.Rows(0).Item("Telephone") IsNot System.Convert.DBNull Then
                sPhone = sPhone & Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), Globals.VM_App.iTelephonePart2) & "-"
                sPhone = sPhone & Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), Globals.VM_App.iTelephonePart2 + 1)
            End If

            If m_dtPropertyInfo.Rows(0).Item("Email") IsNot System.Convert.DBNull Then
                sEmail = m_dtPropertyInfo.Rows(0).Item("Email")
            End If
            If m_dtPropertyInfo.Rows(0).Item("WebAddress") IsNot System.Convert.DBNull Then
                sWebAddr = m_dtPropertyInfo.Rows(0).Item("WebAddress")
            End If

            ' If Country is null or the function returns no row, sCntryName stays "", and the
            ' country line and the guest-country comparison use "".
            If m_dtPropertyInfo.Rows(0).Item("Country") IsNot System.Convert.DBNull Then
                ' The property row stores the country as an ID. Its display name comes from the
                ' database function, and only the first column of the first returned row is used.
                iCntryID = m_dtPropertyInfo.Rows(0).Item("Country")

                ' Make call to database to find which Country text to use
                dt = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCntryID & ")", "NewTable")
                If Not dt Is Nothing Then
                    If 0 < dt.Rows.Count Then sCntryName = dt.Rows(0).Item(0)
                End If
            End If

            ' With no HEADER logo row, the property country is not printed.
            If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0).Item("PrintPropertyCountry") Then
                sRegionName = sCntryName
            Else
                sRegionName = ""
            End If
        End If

        ' The report document is loaded when this instance holds none; the end of each call drops it.
        If m_rpt Is Nothing Then
            m_rpt = ReportFactory.Get("FroRegConfirmLetter", False, False)
        End If

        If pRSFoverride > 0 Then
            m_dtHdr = RegConfirmHeaderCentralResOnly(pRSFoverride)
            m_dtRates = RegCardRates(pRSFoverride, IDLenguaje)
            decAvgDailyRate = Reports.RegCardAvgRate_IncludingPkg(pRSFoverride)
        Else
            m_dtHdr = RegConfirmHeaderCentralResOnly(m_iResSubFolioID)
            m_dtRates = RegCardRates(m_iResSubFolioID, IDLenguaje)
            decAvgDailyRate = Reports.RegCardAvgRate_IncludingPkg(m_iResSubFolioID)
        End If

        ' Both tables must exist and each must hold at least one row; CBool turns a nonzero row
        ' count into True.
        If Not m_dtHdr Is Nothing And Not m_dtRates Is Nothing Then
            If m_dtHdr.Rows.Count > 0 And CBool(m_dtRates.Rows.Count) Then
                ' Computed from the header before the report is filled; when True, the hBillTo
                ' parameter is blanked near the end.
                Dim bPrintFolioToForOnCl As Boolean = PrintCompanyOnGuestForms(m_dtHdr)

                Dim objSubRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

                ' The main report takes the header table. Each subreport is opened by its file
                ' name and bound to its own table: the schedule to the rates and ResActivityDetail
                ' to the activity rows.
                m_rpt.SetDataSource(m_dtHdr)

                objSubRpt = m_rpt.OpenSubreport("FroRegCardSchedule.rpt")
                objSubRpt.SetDataSource(m_dtRates)

                Dim parameters(1) As SqlClient.SqlParameter
                parameters(0) = New SqlClient.SqlParameter("@intResID", iResID)
                parameters(1) = New SqlClient.SqlParameter("@intGroupID", GroupID)
                Dim dtAcctSummary As DataTable

                ' Account activity is fetched by reservation and group through the stored
                ' procedure; its row count later sets SubReportRecordExists.
                dtAcctSummary = Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", parameters, "Table")

                objSubRpt = m_rpt.OpenSubreport("ResActivityDetail.rpt")
                objSubRpt.SetDataSource(dtAcctSummary)

                ' Main-report parameters are collected in prmFlds, starting with the shared header
                ' parameters, and are applied in one step by SetParametersForMainReport further
                ' down. A value added to prmFlds after that call is not part of it.
                Reports.SetHeaderParametersReport(prmFlds, m_rpt, IDLenguaje, "RegCardConfirmLetter")
                Reports.SetParamFieldValue(prmFlds, "ResID", iResID, "")
                Reports.SetParamFieldValue(prmFlds, "SystemDate", Utility.ServerTimeStamp, "")
                Reports.SetParamFieldValue(prmFlds, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
                Reports.SetParamFieldValue(prmFlds, "GtyCXL", m_sGtyCXL, "")
                Reports.SetParamFieldValue(prmFlds, "CurrSymb", Globals.VM_Format.CurrSymb(True), "")

                'mask the number
                If Not IsDBNull(m_dtHdr.Rows(0).Item("CreditCardNum")) Then
                    sCreditCardNum = m_dtHdr.Rows(0).Item("CreditCardNum")
                    sCreditCardNum = GetCCMask(Globals.Crypto2011.DecryptData(sCreditCardNum), 4, "X", True, 0)
                Else
                    sCreditCardNum = ""
                End If
                Reports.SetParamFieldValue(prmFlds, "AcctNum", sCreditCardNum, "")

                '*******************************************************************************************
                'Add Address Information to Report
                '*******************************************************************************************
                If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                    m_rpt.SetParameterValue("HotelName", sHotelName)
                    m_rpt.SetParameterValue("Address", sAddress)
                    m_rpt.SetParameterValue("CityStateZip", sCityStateZip)
                    m_rpt.SetParameterValue("Email", sEmail)
                    m_rpt.SetParameterValue("Phone", sPhone)
                    m_rpt.SetParameterValue("WebAddr", sWebAddr)
                    m_rpt.SetParameterValue("Country", sRegionName)
                    m_rpt.SetParameterValue("HotelAddr2", sAddr2)
                Else
                    m_rpt.SetParameterValue("HotelName", "")
                    m_rpt.SetParameterValue("Address", "")
                    m_rpt.SetParameterValue("CityStateZip", "")
                    m_rpt.SetParameterValue("Email", "")
                    m_rpt.SetParameterValue("Phone", "")
                    m_rpt.SetParameterValue("WebAddr", "")
                    m_rpt.SetParameterValue("Country", "")
                    m_rpt.SetParameterValue("HotelAddr2", "")
                End If

                If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                    Reports.SetParamFieldValue(prmFlds, "HotelName", sHotelName, "")
                    Reports.SetParamFieldValue(prmFlds, "Address", sAddress, "")  'Modified 122209 for INC0034260
                    Reports.SetParamFieldValue(prmFlds, "CityStateZip", sCityStateZip, "")
                    Reports.SetParamFieldValue(prmFlds, "Email", sEmail, "")
                    Reports.SetParamFieldValue(prmFlds, "Phone", sPhone, "")
                    Reports.SetParamFieldValue(prmFlds, "WebAddr", sWebAddr, "")
                    Reports.SetParamFieldValue(prmFlds, "Country", sRegionName, "")
                    Reports.SetParamFieldValue(prmFlds, "HotelAddr2", sAddr2, "")
                Else
                    Reports.SetParamFieldValue(prmFlds, "HotelName", "", "")
                    Reports.SetParamFieldValue(prmFlds, "Address", "", "")  'Modified 122209 for INC0034260
                    Reports.SetParamFieldValue(prmFlds, "CityStateZip", "", "")
                    Reports.SetParamFieldValue(prmFlds, "Email", "", "")
                    Reports.SetParamFieldValue(prmFlds, "Phone", "", "")
                    Reports.SetParamFieldValue(prmFlds, "WebAddr", "", "")
                    Reports.SetParamFieldValue(prmFlds, "Country", "", "")
                    Reports.SetParamFieldValue(prmFlds, "HotelAddr2", "", "")
                End If
                ' TaxID is passed whatever the header format; outside the address format it is
                ' still the empty string it started as.
                Reports.SetParamFieldValue(prmFlds, "TaxID", sTaxID, "")
                Reports.SetParamFieldValue(prmFlds, "Footer", Reports.GetFooter("FOLIOFOOTER", IDLenguaje), "")

                ' A HEADER logo row that asks for the guest country forces the flag to 1.
                ' Otherwise the guest country is hidden (0) only when it matches the property
                ' country name, ignoring case. With no property country name, sCntryName is empty
                ' and any non-empty guest country is shown.
                If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) Then
                    Reports.SetParamFieldValue(prmFlds, "PrintGuestCountry", "1", "")
                Else
                    If UCase(m_dtHdr.Rows(0).Item("GuestCountry")) = UCase(sCntryName) Then
                        Reports.SetParamFieldValue(prmFlds, "PrintGuestCountry", "0", "")
                    Else
                        Reports.SetParamFieldValue(prmFlds, "PrintGuestCountry", "1", "")
                    End If
                End If

                ' The company name is printed unless the first HEADER logo row sets
                ' SuppressPrintingComanyName, and only when the header's Company is neither null
                ' nor blank; with no logo row the suppression check is skipped.
                Dim bPrintCompany As Boolean = (dt_subLogo.Rows.Count = 0 OrElse Not dt_subLogo.Rows(0).Item("SuppressPrintingComanyName")) AndAlso
                                               m_dtHdr IsNot Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso
                                               Not IsDBNull(m_dtHdr.Rows(0).Item("Company")) AndAlso CStr(m_dtHdr.Rows(0).Item("Company")) <> ""

                If bPrintCompany Then
                    Reports.SetParamFieldValue(prmFlds, "GuestCompanyName", m_dtHdr.Rows(0).Item("Company"), "")
                Else
                    Reports.SetParamFieldValue(prmFlds, "GuestCompanyName", "", "")
                End If

                ' Cancellation receives the translated YES only for ResStatusID 5, and the
                ' translated NO for every other status.
                If CInt(m_dtHdr.Rows(0).Item("ResStatusID")) = 5 Then
                    Reports.SetParamFieldValue(prmFlds, "Cancellation", Globals.Translate.Translate_sStr("YES", False), "")
                Else
                    Reports.SetParamFieldValue(prmFlds, "Cancellation", Globals.Translate.Translate_sStr("NO", False), "")
                End If

                Reports.SetUpLetterHeadLogo(dt_subLogo, m_rpt, "Business.PropertyLogo.rpt")

                ' Without a HEADER logo row, the letter defaults to no logo while still showing
                ' the address and phone.
                If dt_subLogo.Rows.Count > 0 Then
                    Reports.SetParamFieldValue(prmFlds, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                    Reports.SetParamFieldValue(prmFlds, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                    Reports.SetParamFieldValue(prmFlds, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
                Else
                    Reports.SetParamFieldValue(prmFlds, "DisplayLogo", False, "")
                    Reports.SetParamFieldValue(prmFlds, "DisplayAddress", True, "")
                    Reports.SetParamFieldValue(prmFlds, "DisplayPhone", True, "")
                End If

                If Not dtAcctSummary Is Nothing AndAlso dtAcctSummary.Rows.Count > 0 Then
                    Reports.SetParamFieldValue(prmFlds, "SubReportRecordExists", True, "")
                Else
                    Reports.SetParamFieldValue(prmFlds, "SubReportRecordExists", False, "")
                End If
                Reports.SetParamFieldValue(prmFlds, "LanguageID", IDLenguaje, "")

                ' prmFlds is applied here, after every main-report parameter has been added. The
                ' subreport parameters that follow are set on the report one by one, with the
                ' subreport file name as the target.
                Reports.SetParametersForMainReport(m_rpt, prmFlds, "")

                Reports.SetHeaderParametersSubReport(m_rpt, IDLenguaje, "FroRegCardSchedule")
                'Pass Parameter Values.
                m_rpt.SetParameterValue("AvgDailyRate", decAvgDailyRate, "FroRegCardSchedule.rpt")
                m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
                m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "FroRegCardSchedule.rpt")

                m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
                m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "ResActivityDetail.rpt")

                ' When False, hBillTo is left as the report already has it.
                If bPrintFolioToForOnCl Then
                    m_rpt.SetParameterValue("hBillTo", "")
                End If

                ' A new PrinterSettings holds the default printer's name, which is copied to the
                ' report. Only when that name is empty is the dialog shown, and cancelling it
                ' prints nothing. Each print is one collated copy of pages 1 through 999.
                dlgPrint.Document = New System.Drawing.Printing.PrintDocument
                dlgPrint.PrinterSettings = New System.Drawing.Printing.PrinterSettings
                m_rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName

                If m_rpt.PrintOptions.PrinterName = "" Then
                    If dlgPrint.PrinterSettings.PrinterName = System.String.Empty Then
                        If dlgPrint.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            m_rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
                            m_rpt.PrintToPrinter(1, True, 1, 999)
                        End If
                    Else
                        m_rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
                        m_rpt.PrintToPrinter(1, True, 1, 999)
                    End If
                Else
                    m_rpt.PrintToPrinter(1, True, 1, 999)
                End If
            Else
                ' In batch mode a subfolio without header or rate rows is passed over silently, so
                ' the loop keeps going without waiting on a message box.
                If Not m_bBatchMode Then
                    MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfLetterForNameOnlyORCheckedIn") & vbCrLf & vbCrLf &
                           Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
                End If
            End If
        Else
            If Not m_bBatchMode Then
                MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfLetterForNameOnlyORCheckedIn") & vbCrLf & vbCrLf &
                       Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
            End If
        End If

        ' The report's data source is cleared and the report closed and dropped on every path,
        ' including when nothing was printed, so the next call loads it again.
        m_rpt.SetDataSource(CType(Nothing, DataTable))

        m_rpt.Close()
        m_rpt = Nothing
    End Sub

    ''' <summary>
    ''' Prints central-reservation letters for the accounting run date. The accounting timestamp is
    ''' cut to its date, the list for that date is fetched, and only rows carrying a
    ''' CentralConfNumber are printed, each with its own language and subfolio. The wait cursor is
    ''' shown during the loop and reset to the arrow afterwards.
    ''' </summary>
    Public Sub BatchProcessCentralResConfNum()
        Dim dtList As DataTable
        Dim rowSubFol As DataRow

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim dtRunDate As DateTime = Utility.AccountingTimeStamp()
        Dim RunDate As Date = dtRunDate.Date

        ' Batch mode silences the per-letter message boxes; the flag stays True after the loop
        ' ends.
        m_bBatchMode = True

        dtList = BatchConfListCentralResOnly(RunDate)   'New RegConfirm letters for Central Reservation First Nights

        For Each rowSubFol In dtList.Rows
            If rowSubFol.Item("CentralConfNumber") IsNot System.Convert.DBNull Then
                PrintRegCardConfirmLetterCentralRes(rowSubFol.Item("ResLanguage"), rowSubFol.Item("ResSubFolioID"))
            End If
        Next

        Windows.Forms.Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Prints or emails confirmation letters for subfolios between DayOf and DayOfEnd. Rows are
    ''' matched by arrival date when bIsArrivalDate is True and by begin date otherwise, and
    ''' MediumOption chooses the channel for each row from its ConPrefID.
    ''' </summary>
    Public Sub BatchProcess(ByVal DayOf As Date, ByVal DayOfEnd As Date, ByVal bIsArrivalDate As Boolean, ByVal MediumOption As Integer)
        Dim dtList As DataTable
        Dim rowSubFol As DataRow

        m_bBatchMode = True
        If bIsArrivalDate Then
            dtList = BatchConfList(DayOf, DayOfEnd, True)   'print by arrival date
        Else
            dtList = BatchConfList(DayOf, DayOfEnd, False)   'print by begin date
        End If

        For Each rowSubFol In dtList.Rows
            ' Option 0 prints rows whose ConPrefID is not 2. Option 1 emails rows whose ConPrefID
            ' is 2 and that have a non-blank Email. Option 2 does both, and since the two tests
            ' exclude each other, a row is handled at most once. Rows with a null ConPrefID are
            ' skipped in every mode, and any other MediumOption value does nothing.
            Select Case MediumOption
                Case 0
                    If rowSubFol.Item("ConPrefID") IsNot System.Convert.DBNull AndAlso CInt(rowSubFol.Item("ConPrefID")) <> 2 Then
                        PrintRegCardConfirmLetter(rowSubFol.Item("ResLanguage"), rowSubFol.Item("ResSubFolioID"))
                    End If
                Case 1
                    If rowSubFol.Item("ConPrefID") IsNot System.Convert.DBNull AndAlso CInt(rowSubFol.Item("ConPrefID")) = 2 AndAlso
                        rowSubFol.Item("Email") IsNot System.Convert.DBNull AndAlso Trim(rowSubFol.Item("Email")) <> "" Then
                        EmailConfirmLetter(rowSubFol.Item("ResLanguage"), rowSubFol.Item("Email"), False, rowSubFol.Item("ResSubFolioID"), False)
                    End If  'Normally, Web guests will take care of their own Confirmation Letters!
                Case 2
                    If rowSubFol.Item("ConPrefID") IsNot System.Convert.DBNull AndAlso CInt(rowSubFol.Item("ConPrefID")) <> 2 Then
                        PrintRegCardConfirmLetter(rowSubFol.Item("ResLanguage"), rowSubFol.Item("ResSubFolioID"))
                    End If
                    If rowSubFol.Item("ConPrefID") IsNot System.Convert.DBNull AndAlso CInt(rowSubFol.Item("ConPrefID")) = 2 AndAlso
                        rowSubFol.Item("Email") IsNot System.Convert.DBNull AndAlso Trim(rowSubFol.Item("Email")) <> "" Then
                        EmailConfirmLetter(rowSubFol.Item("ResLanguage"), rowSubFol.Item("Email"), False, rowSubFol.Item("ResSubFolioID"), False)
                    End If  'Normally, Web guests will take care of their own Confirmation Letters!
            End Select
        Next

        ' This message is shown after every run, whatever MediumOption was chosen, and even when
        ' no row matched.
        MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_AllEmailsSent"))

    End Sub

End Class
