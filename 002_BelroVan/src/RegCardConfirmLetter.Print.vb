' Prints a reservation's registration-card confirmation letter through a Crystal report, or hands
' the job to PrintRegCardConfirmLetterTA when the reservation has a travel agent. The sub-folio is
' the positive override argument if one is given, otherwise the instance's m_iResSubFolioID.
' Property address details are gathered only when the header format prints the hotel address. The
' header and rate tables are loaded into m_dtHdr and m_dtRates, and parameters are set on m_rpt
' and its subreports. It then prints to the default printer or to one picked in a dialog, and logs
' the print against the reservation.
Option Compare Text
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports BelroVan.Business

Partial Public Class RegCardConfirmLetter


    ''' <summary>
    ''' IDLenguaje selects the language for the header, rates, footer and report headers; a value of
    ''' 6 also switches the city line to the French postcode layout. pRSFoverride replaces the
    ''' instance's sub-folio only when it is greater than zero, so 0 or a negative value uses
    ''' m_iResSubFolioID.
    ''' </summary>
    Public Sub PrintRegCardConfirmLetter(ByVal IDLenguaje As Integer, Optional ByVal pRSFoverride As Integer = 0)
        Dim appPrintDialog As New PrintDialog

        Dim sPropName As String = ""
        Dim sAddress As String = ""
        Dim sCityStateZip As String = ""
        Dim sPhone As String = ""
        Dim sEmail As String = ""
        Dim sWebAddr As String = ""
        Dim iResID As Integer
        Dim iCountry As Integer
        Dim sCountry As String = ""
        Dim sPrintCountry As String
        Dim dtCountry As DataTable
        Dim sCCNum As String = ""
        Dim sHotelAddr2 As String = ""
        Dim sTaxID As String = ""
        Dim dAverageRate As Decimal

        Dim objParamfields As ParameterFields = New ParameterFields

        '**** check if this is a TA room ****
        If pRSFoverride > 0 Then
            ' The reservation ID found here is used for the travel-agent test, the activity-detail
            ' query, the ResID parameter and the modification log.
            iResID = Business.Reservation.GetResIDFromResSubFolioID(pRSFoverride)
        Else
            iResID = Business.Reservation.GetResIDFromResSubFolioID(m_iResSubFolioID)
        End If

        ' A reservation ID of 0 or less skips the travel-agent lookup and takes the normal letter
        ' path.
        If iResID > 0 AndAlso Business.Reservation.GetTravelAgentIDFromResID(iResID) > 0 Then   '79916  'Check to see if TA ID exists for this res
            If pRSFoverride > 0 Then
                ' The delegate gets the same sub-folio choice as this method, and the early exit
                ' also skips the report cleanup at the end of this method.
                PrintRegCardConfirmLetterTA(IDLenguaje, pRSFoverride)
            Else
                PrintRegCardConfirmLetterTA(IDLenguaje, m_iResSubFolioID)
            End If
            Exit Sub
        End If
        '**** check if this is a TA room ****

        m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
        ' This format value decides whether the hotel name and address parameters are filled or
        ' blanked, and whether the HEADER row's display flags are used.
        m_HeaderFormat = DirectCast(Business.Reports.ReportHeaderFormat, eHeaderFormat)

        ' With no HEADER row, its country and company flags count as off.
        Dim headerData As DataTable = Business.Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

            ' The reload covers an empty or missing table, but the reads below still take row 0.
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then m_dtPropertyInfo = Globals.Tables.PropertyInfo("")

            If m_dtPropertyInfo.Rows(0).Item("PropertyName") IsNot Convert.DBNull Then sPropName = CStr(m_dtPropertyInfo.Rows(0).Item("PropertyName"))
            If m_dtPropertyInfo.Rows(0).Item("Addr1") IsNot Convert.DBNull Then sAddress = CStr(m_dtPropertyInfo.Rows(0).Item("Addr1"))
            If m_dtPropertyInfo.Rows(0).Item("Addr2") IsNot Convert.DBNull Then sHotelAddr2 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr2"))
            If m_dtPropertyInfo.Rows(0).Item("TaxID") IsNot Convert.DBNull Then sTaxID = CStr(m_dtPropertyInfo.Rows(0).Item("TaxID"))
            'Added Condition to format France zip code.
            If IDLenguaje = 6 Then ' this is French
                If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot Convert.DBNull Then
                    ' Spaces are removed before the split, so "75 008" becomes "75008" and then
                    ' "750 08"; the city is then appended after a single space.
                    Dim sTempStr As String = CStr(m_dtPropertyInfo.Rows(0).Item("Zip")).Replace(" ", "")
                    sCityStateZip = Left(sTempStr, 3) & " " & Right(sTempStr, 2)
                End If
                If m_dtPropertyInfo.Rows(0).Item("City") IsNot Convert.DBNull Then sCityStateZip &= " " & CStr(m_dtPropertyInfo.Rows(0).Item("City"))
            Else
                ' The non-French layout builds "City, State  Zip" with two spaces before the zip,
                ' for example "Springfield, IL  62701". A null City still leaves the ", State"
                ' text in place.
                If m_dtPropertyInfo.Rows(0).Item("City") IsNot Convert.DBNull Then sCityStateZip = CStr(m_dtPropertyInfo.Rows(0).Item("City"))
                If m_dtPropertyInfo.Rows(0).Item("State") IsNot Convert.DBNull Then sCityStateZip &= ", " & CStr(m_dtPropertyInfo.Rows(0).Item("State"))
                If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot Convert.DBNull Then sCityStateZip &= "  " & CStr(m_dtPropertyInfo.Rows(0).Item("Zip"))
            End If
            If m_dtPropertyInfo.Rows(0).Item("AreaCode") IsNot Convert.DBNull Then sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0).Item("AreaCode")) & ") "
            If m_dtPropertyInfo.Rows(0).Item("Telephone") IsNot Convert.DBNull Then
                ' The telephone is split after iTelephonePart2 characters. With a value of 3, area
                ' code "212" and telephone "5551234", the result is "(212) 555-1234".
                sPhone &= Left(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2) & "-"
                sPhone &= Mid(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), (Globals.VM_App.iTelephonePart2 + 1))
            End If
            If m_dtPropertyInfo.Rows(0).Item("Email") IsNot Convert.DBNull Then sEmail = CStr(m_dtPropertyInfo.Rows(0).Item("Email"))
            If m_dtPropertyInfo.Rows(0).Item("WebAddress") IsNot Convert.DBNull Then sWebAddr = CStr(m_dtPropertyInfo.Rows(0).Item("WebAddress"))

            ' A null Country leaves sCountry empty.
            If m_dtPropertyInfo.Rows(0).Item("Country") IsNot Convert.DBNull Then
                iCountry = CInt(m_dtPropertyInfo.Rows(0).Item("Country"))
                ' The country name comes from a scalar SQL function. An empty or missing result
                ' leaves sCountry blank, and sCountry is later compared with the guest's country.
                dtCountry = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountry & ")", "NewTable")
                If Not dtCountry Is Nothing AndAlso dtCountry.Rows.Count > 0 Then sCountry = CStr(dtCountry.Rows(0).Item(0))
            End If

            ' sPrintCountry is assigned only inside this hotel-address branch, and it is read only
            ' when the same format condition holds.
            If headerData.Rows.Count > 0 AndAlso CBool(headerData.Rows(0).Item("PrintPropertyCountry")) Then
                sPrintCountry = sCountry
            Else
                sPrintCountry = ""
            End If
        End If

        ' The report is loaded when this instance holds none. Each call that reaches its end closes
        ' the document and drops it.
        If m_rpt Is Nothing Then m_rpt = Business.ReportFactory.Get("FroRegConfirmLetter", False, False)

        If pRSFoverride > 0 Then
            m_dtHdr = Business.Reports.RegConfirmHeader(pRSFoverride, IDLenguaje)
            m_dtRates = Business.Reports.RegCardRates(pRSFoverride, IDLenguaje)
            dAverageRate = Business.Reports.RegCardAvgRate_IncludingPkg(pRSFoverride)
        Else
            m_dtHdr = Business.Reports.RegConfirmHeader(m_iResSubFolioID, IDLenguaje)
            m_dtRates = Business.Reports.RegCardRates(m_iResSubFolioID, IDLenguaje)
            dAverageRate = Business.Reports.RegCardAvgRate_IncludingPkg(m_iResSubFolioID)
        End If

        ' Both the header table and the rates table must exist and have rows. Otherwise the user
        ' sees the name-only or checked-in message, unless batch mode is on.
        If (m_dtHdr IsNot Nothing) And (m_dtRates IsNot Nothing) Then
            If (m_dtHdr.Rows.Count > 0) And (m_dtRates.Rows.Count > 0) Then

                ' The result is computed from the header rows before they are bound, and it later
                ' controls whether the hBillTo parameter is blanked.
                Dim blnIsCompany As Boolean = PrintCompanyOnGuestForms(m_dtHdr)

                m_rpt.SetDataSource(m_dtHdr)

                ' The rate rows feed the schedule subreport; the main report is bound to the
                ' header rows just above.
                m_rpt.OpenSubreport("FroRegCardSchedule.rpt").SetDataSource(m_dtRates)
                '6522-Added code to show activity details-START
                Dim ResActDetailsParams(1) As SqlParameter
                ResActDetailsParams(0) = New SqlParameter("@intResID", iResID)
                ' GroupID comes from the instance together with the reservation ID, and the two
                ' together select the activity rows for the activity subreport.
                ResActDetailsParams(1) = New SqlParameter("@intGroupID", GroupID)

                Dim dtActDetais As DataTable = Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", ResActDetailsParams, "Table")
                m_rpt.OpenSubreport("ResActivityDetail.rpt").SetDataSource(dtActDetais)
                '6522-Added code to show activity details-END

                Business.Reports.SetHeaderParametersReport(objParamfields, m_rpt, IDLenguaje, "RegCardConfirmLetter")

                Business.Reports.SetParamFieldValue(objParamfields, "ResID", iResID, "")
                Business.Reports.SetParamFieldValue(objParamfields, "SystemDate", Business.Utility.ServerTimeStamp(), "")
                Business.Reports.SetParamFieldValue(objParamfields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
                Business.Reports.SetParamFieldValue(objParamfields, "GtyCXL", m_sGtyCXL, "")
                ' The converted pre-printed-paper result is passed to the report as the flag for
                ' hiding the system date.
                Business.Reports.SetParamFieldValue(objParamfields, "SuppressSystemDate", CBool(Business.Utility.IsPrePrintedPaper()), "")

                If Not IsDBNull(m_dtHdr.Rows(0).Item("CreditCardNum")) Then
                    sCCNum = CStr(m_dtHdr.Rows(0).Item("CreditCardNum"))
                    ' The stored card number is decrypted first and then passed to the masking
                    ' helper, so only the masked form reaches the AcctNum parameter. A null value
                    ' gives an empty account number.
                    sCCNum = Business.Utility.GetCCMask(Globals.Crypto2011.DecryptData(sCCNum), 4, "X", True, 0)
                Else
                    sCCNum = ""
                End If
                Business.Reports.SetParamFieldValue(objParamfields, "AcctNum", sCCNum, "")

                Business.Reports.SetParamFieldValue(objParamfields, "CurrSymb", Globals.VM_Format.CurrSymb(True), "")

                ' When the header format does not print the hotel address, every address parameter
                ' is still set, but to an empty string. The tax ID below is set in both cases and
                ' is blank unless the hotel-address branch read it.
                If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                    Business.Reports.SetParamFieldValue(objParamfields, "HotelName", sPropName, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Address", sAddress, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "CityStateZip", sCityStateZip, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Email", sEmail, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Phone", sPhone, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "WebAddr", sWebAddr, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Country", sPrintCountry, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "HotelAddr2", sHotelAddr2, "")
                Else
                    Business.Reports.SetParamFieldValue(objParamfields, "HotelName", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Address", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "CityStateZip", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Email", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Phone", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "WebAddr", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "Country", "", "")
                    Business.Reports.SetParamFieldValue(objParamfields, "HotelAddr2", "", "")
                End If
                Business.Reports.SetParamFieldValue(objParamfields, "TaxID", sTaxID, "")

                Business.Reports.SetParamFieldValue(objParamfields, "Footer", Business.Reports.GetFooter("FOLIOFOOTER", IDLenguaje), "")

                ' Under Option Compare Text, the comparison below ignores case. If the HEADER flag
                ' is off, the guest country is hidden ("0") only when it matches the property
                ' country. When the hotel-address branch did not run, sCountry is empty, so only a
                ' blank guest country matches.
                If headerData.Rows.Count > 0 AndAlso CBool(headerData.Rows(0).Item("PrintGuestCountry")) Then
                    Business.Reports.SetParamFieldValue(objParamfields, "PrintGuestCountry", "1", "")
                Else
                    If UCase(m_dtHdr.Rows(0).Item("GuestCountry")) = UCase(sCountry) Then
                        Business.Reports.SetParamFieldValue(objParamfields, "PrintGuestCountry", "0", "")
                    Else
                        Business.Reports.SetParamFieldValue(objParamfields, "PrintGuestCountry", "1", "")
                    End If
                End If
                Dim pval As Boolean
                ' The company name is printed only when the HEADER row does not suppress it and
                ' the header's Company field is neither null nor an empty string.
                If (headerData.Rows.Count = 0 OrElse Not headerData.Rows(0).Item("SuppressPrintingComanyName")) AndAlso Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0).Item("Company")) Then
                    pval = (CStr(m_dtHdr.Rows(0).Item("Company")) <> "")
                Else
                    pval = False
                End If
                If pval Then
                    Business.Reports.SetParamFieldValue(objParamfields, "GuestCompanyName", m_dtHdr.Rows(0).Item("Company"), "")
                Else
                    Business.Reports.SetParamFieldValue(objParamfields, "GuestCompanyName", "", "")
                End If

                ' The Cancellation parameter gets the translated YES only for status ID 5, and the
                ' translated NO for any other status.
                If CInt(m_dtHdr.Rows(0).Item("ResStatusID")) = 5 Then
                    Business.Reports.SetParamFieldValue(objParamfields, "Cancellation", Globals.Translate.Translate_sStr("YES", False), "")
                Else
                    Business.Reports.SetParamFieldValue(objParamfields, "Cancellation", Globals.Translate.Translate_sStr("NO", False), "")
                End If

                Business.Reports.SetUpLetterHeadLogo(headerData, m_rpt, "Business.PropertyLogo.rpt")

                ' The HEADER row's logo, address and phone flags are used only when that row
                ' exists and the format is not pre-printed. Otherwise the logo is off and the
                ' address and phone are shown.
                If headerData.Rows.Count > 0 AndAlso Not m_HeaderFormat = eHeaderFormat.PREPRINTED Then
                    Business.Reports.SetParamFieldValue(objParamfields, "DisplayLogo", CInt(headerData.Rows(0).Item("DisplayLogo")), "")
                    Business.Reports.SetParamFieldValue(objParamfields, "DisplayAddress", CBool(headerData.Rows(0).Item("DisplayAddress")), "")
                    Business.Reports.SetParamFieldValue(objParamfields, "DisplayPhone", CBool(headerData.Rows(0).Item("DisplayPhone")), "")
                Else
                    Business.Reports.SetParamFieldValue(objParamfields, "DisplayLogo", False, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "DisplayAddress", True, "")
                    Business.Reports.SetParamFieldValue(objParamfields, "DisplayPhone", True, "")
                End If


                '6522-Added code to show activity details
                If Not dtActDetais Is Nothing AndAlso dtActDetais.Rows.Count > 0 Then
                    Business.Reports.SetParamFieldValue(objParamfields, "SubReportRecordExists", True, "")
                Else
                    Business.Reports.SetParamFieldValue(objParamfields, "SubReportRecordExists", False, "")
                End If
                '==== use the following as language ID ====
                Business.Reports.SetParamFieldValue(objParamfields, "LanguageID", IDLenguaje, "")
                '==== use the following as language ID ====

                Business.Reports.SetParametersForMainReport(m_rpt, objParamfields, "")

                Business.Reports.SetHeaderParametersSubReport(m_rpt, IDLenguaje, "FroRegCardSchedule")
                ' The schedule subreport receives the average rate including packages, computed
                ' earlier from the same sub-folio as the rate rows.
                m_rpt.SetParameterValue("AvgDailyRate", dAverageRate, "FroRegCardSchedule.rpt")
                m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
                m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "FroRegCardSchedule.rpt")

                '6522-Added code to show activity details

                m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
                m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "ResActivityDetail.rpt")

                If blnIsCompany Then
                    ' The hBillTo parameter is overwritten with an empty string only when the
                    ' company check returned True.
                    m_rpt.SetParameterValue("hBillTo", "")
                End If

                appPrintDialog.Document = New System.Drawing.Printing.PrintDocument()
                ' A new PrinterSettings object starts with the system default printer, and that
                ' name is copied to the report first.
                appPrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings

                m_rpt.PrintOptions.PrinterName = appPrintDialog.PrinterSettings.PrinterName

                ' When no default printer name exists, the dialog is shown. Cancelling it prints
                ' nothing and writes no log entry.
                If m_rpt.PrintOptions.PrinterName = "" Then

                    If appPrintDialog.PrinterSettings.PrinterName = String.Empty Then
                        If appPrintDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            Dim sDefault As String = appPrintDialog.PrinterSettings.PrinterName
                            m_rpt.PrintOptions.PrinterName = sDefault
                            ' Every print branch sends one collated copy of pages 1 to 999 and
                            ' then writes the "Print Confirm Letter" entry under the logged-in
                            ' employee.
                            m_rpt.PrintToPrinter(1, True, 1, 999)
                            Business.Reservation.AddResModLog(iResID, "Print Confirm Letter", "", "", Globals.VM_EmpLogIn.EmployeeID)
                        End If
                    Else
                        m_rpt.PrintOptions.PrinterName = appPrintDialog.PrinterSettings.PrinterName
                        m_rpt.PrintToPrinter(1, True, 1, 999)
                        Business.Reservation.AddResModLog(iResID, "Print Confirm Letter", "", "", Globals.VM_EmpLogIn.EmployeeID)
                    End If
                Else
                    ' A non-empty default printer name was already assigned above, so the report
                    ' prints without asking the user.
                    m_rpt.PrintToPrinter(1, True, 1, 999)
                    Business.Reservation.AddResModLog(iResID, "Print Confirm Letter", "", "", Globals.VM_EmpLogIn.EmployeeID)
                End If

            Else
                ' This message is the same one shown when either table is missing, and it is kept
                ' silent in batch mode.
                If Not m_bBatchMode Then MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfLetterForNameOnlyORCheckedIn") & vbNewLine & vbNewLine & Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
            End If
        Else
            If Not m_bBatchMode Then MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfLetterForNameOnlyORCheckedIn") & vbNewLine & vbNewLine & Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
        End If

        ' This runs on every non-travel-agent path, including when nothing printed. The closed
        ' report is dropped, so the next call loads it again.
        m_rpt.SetDataSource(Nothing)
        ' After the data source is cleared, the report is closed and the field is set to Nothing,
        ' so the next call builds a fresh report from the factory.
        m_rpt.Close()
        m_rpt = Nothing

    End Sub

End Class
