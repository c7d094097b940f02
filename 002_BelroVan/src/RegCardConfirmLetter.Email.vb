' Builds a reservation's confirmation or cancellation letter and emails it to one address. The
' reservation ID is resolved from a subfolio first; travel-agent reservations are handed to
' EmailConfirmLetterTA, and all other reservations follow the rest of the method. That path
' gathers the property header text, loads the Crystal report, binds header, rate and activity
' tables to it and its subreports, and fills its parameters. It then either sends a configured
' HTML letter or exports the report to PDF and emails that file, logging each successful send. It
' reads and writes class fields shared with the rest of the partial class, including m_rpt,
' m_dtHdr, m_dtRates, m_dtPropertyInfo, m_HeaderFormat, m_iResSubFolioID and m_bBatchMode. Option
' Compare Text makes the file's = and <> string comparisons case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web.Mail
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports BelroVan.Models
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Models

Partial Public Class RegCardConfirmLetter

    ''' <summary>
    ''' Emails the letter for pRSFoverride when it is positive, otherwise for the class's
    ''' m_iResSubFolioID. bInteractive and m_bBatchMode decide whether "no data" messages are shown.
    ''' bMsgboxAfterEmail decides whether a successful send is announced.
    ''' </summary>
    Public Sub EmailConfirmLetter(ByVal IDLenguaje As Integer, ByVal sAddress As String, ByVal bInteractive As Boolean, Optional ByVal pRSFoverride As Integer = 0, Optional ByVal bMsgboxAfterEmail As Boolean = False)
        Dim intResID As Integer
        Dim ReportHotelName As String = ""
        Dim ReportHotelAddr As String = ""
        Dim ReportHotelCityStateZip As String = ""
        Dim ReportHotelPhone As String = ""
        Dim ReportHotelemail As String = ""
        Dim ReportHotelWebAddr As String = ""
        Dim m_dtLogo As DataTable

        Dim AvgDailyRate As Decimal
        Dim StrAttachment As String
        Dim ReportHotelAddr2 As String = ""
        Dim ReportHotelCountry As String = ""
        Dim ReportHotelTaxID As String = ""
        Dim Mailmessage As System.Web.Mail.MailMessage = New System.Web.Mail.MailMessage
        Dim intHotelCountryID As Integer
        Dim dt As DataTable
        Dim BCountryName As String = ""
        ' Gathers every main-report parameter value. They are applied together later by
        ' SetParametersForMainReport.
        Dim objParams As CrystalDecisions.Shared.ParameterFields = New CrystalDecisions.Shared.ParameterFields

        ' A zero or negative override falls back to the current subfolio. The same choice is
        ' repeated wherever a subfolio ID is needed below.
        If pRSFoverride > 0 Then
            intResID = Business.Reservation.GetResIDFromResSubFolioID(pRSFoverride)
        Else
            intResID = Business.Reservation.GetResIDFromResSubFolioID(m_iResSubFolioID)
        End If

        ' When a travel agent is linked, the TA variant receives the same arguments and the chosen
        ' subfolio. Nothing below runs in that case, including the report cleanup at the end.
        If (intResID > 0) AndAlso (Business.Reservation.GetTravelAgentIDFromResID(intResID) > 0) Then
            If pRSFoverride > 0 Then
                EmailConfirmLetterTA(IDLenguaje, sAddress, bInteractive, pRSFoverride, bMsgboxAfterEmail)
            Else
                EmailConfirmLetterTA(IDLenguaje, sAddress, bInteractive, m_iResSubFolioID, bMsgboxAfterEmail)
            End If
        Else
            m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
            m_HeaderFormat = CType(Business.Reports.ReportHeaderFormat(), eHeaderFormat)

            ' Only the HEADER logo row is used. Its flags decide later whether the property
            ' country, guest country, company name, logo, address and phone appear.
            m_dtLogo = Business.Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            ' Header strings are filled only for the PRINT_HOTEL_ADDRESS format. Under other
            ' formats they stay empty, and BCountryName does too.
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                ' Rows(0) is read directly below, so the table is reloaded when it came back
                ' empty.
                If (m_dtPropertyInfo Is Nothing) OrElse (m_dtPropertyInfo.Rows.Count = 0) Then m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")

                If Not m_dtPropertyInfo.Rows(0)("PropertyName") Is Convert.DBNull Then ReportHotelName = CType(m_dtPropertyInfo.Rows(0)("PropertyName"), String)
                If Not m_dtPropertyInfo.Rows(0)("Addr1") Is Convert.DBNull Then ReportHotelAddr = CType(m_dtPropertyInfo.Rows(0)("Addr1"), String)
                If Not m_dtPropertyInfo.Rows(0)("Addr2") Is Convert.DBNull Then ReportHotelAddr2 = CType(m_dtPropertyInfo.Rows(0)("Addr2"), String)
                If Not m_dtPropertyInfo.Rows(0)("TaxID") Is Convert.DBNull Then ReportHotelTaxID = CType(m_dtPropertyInfo.Rows(0)("TaxID"), String)

                ' For language ID 6 the zip is stripped of spaces and split into its first three
                ' and last two characters, followed by the city. For example, "123 45" becomes
                ' "12345", then "123 45". A shorter zip makes the two parts overlap, and the city
                ' is then appended as "123 45 City".
                If IDLenguaje = 6 Then
                    If Not m_dtPropertyInfo.Rows(0)("Zip") Is Convert.DBNull Then
                        Dim obj As String = CType(m_dtPropertyInfo.Rows(0)("Zip"), String).Replace(" ", "")
                        ReportHotelCityStateZip = Left(obj, 3) & " " & Right(obj, 2)
                    End If
                    If Not m_dtPropertyInfo.Rows(0)("City") Is Convert.DBNull Then
                        ReportHotelCityStateZip = ReportHotelCityStateZip & " " & CType(m_dtPropertyInfo.Rows(0)("City"), String)
                    End If
                Else
                    ' For other languages the result has the form "City, State  Zip", with two
                    ' spaces before the zip. A null city leaves a leading ", State".
                    If Not m_dtPropertyInfo.Rows(0)("City") Is Convert.DBNull Then
                        ReportHotelCityStateZip = CType(m_dtPropertyInfo.Rows(0)("City"), String)
                    End If
                    If Not m_dtPropertyInfo.Rows(0)("State") Is Convert.DBNull Then
                        ReportHotelCityStateZip = ReportHotelCityStateZip & ", " & CType(m_dtPropertyInfo.Rows(0)("State"), String)
                    End If
                    If Not m_dtPropertyInfo.Rows(0)("Zip") Is Convert.DBNull Then
                        ReportHotelCityStateZip = ReportHotelCityStateZip & "  " & CType(m_dtPropertyInfo.Rows(0)("Zip"), String)
                    End If
                End If

                If Not m_dtPropertyInfo.Rows(0)("AreaCode") Is Convert.DBNull Then
                    ReportHotelPhone = "(" & CType(m_dtPropertyInfo.Rows(0)("AreaCode"), String) & ") "
                End If
                If Not m_dtPropertyInfo.Rows(0)("Telephone") Is Convert.DBNull Then
                    ' The telephone is split after iTelephonePart2 characters. With a value of 3,
                    ' "5551234" becomes "555-1234", and with area code 212 the full result is
                    ' "(212) 555-1234".
                    ReportHotelPhone = ReportHotelPhone & Left(CType(m_dtPropertyInfo.Rows(0)("Telephone"), String), Business.Globals.VM_App.iTelephonePart2) & "-"
                    ReportHotelPhone = ReportHotelPhone & Mid(CType(m_dtPropertyInfo.Rows(0)("Telephone"), String), Business.Globals.VM_App.iTelephonePart2 + 1)
                End If

                If Not m_dtPropertyInfo.Rows(0)("Email") Is Convert.DBNull Then ReportHotelemail = CType(m_dtPropertyInfo.Rows(0)("Email"), String)
                If Not m_dtPropertyInfo.Rows(0)("WebAddress") Is Convert.DBNull Then ReportHotelWebAddr = CType(m_dtPropertyInfo.Rows(0)("WebAddress"), String)

                ' A null Country leaves BCountryName empty.
                If Not m_dtPropertyInfo.Rows(0)("Country") Is Convert.DBNull Then
                    intHotelCountryID = CInt(m_dtPropertyInfo.Rows(0)("Country"))

                    ' The scalar function returns one cell holding the country name for the
                    ' property's country ID.
                    dt = Business.Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & CStr(intHotelCountryID) & ")", "NewTable")

                    If (dt IsNot Nothing) AndAlso (dt.Rows.Count > 0) Then BCountryName = CType(dt.Rows(0).Item(0), String)
                End If
                ' The property country goes into the header only when a logo row exists and its
                ' PrintPropertyCountry flag is set. BCountryName is still kept for the
                ' guest-country comparison below.
                If m_dtLogo.Rows.Count > 0 AndAlso CBool(m_dtLogo.Rows(0)("PrintPropertyCountry")) Then
                    ReportHotelCountry = BCountryName
                Else
                    ReportHotelCountry = ""
                End If
            End If

            ' The report object is kept in m_rpt only for this call. The end of the call closes
            ' it and drops it, so the next call loads it again.
            If m_rpt Is Nothing Then m_rpt = Business.ReportFactory.Get("FroRegConfirmLetter", False, False)

            ' Header rows, schedule rows and the package-inclusive average rate all come from the
            ' same subfolio. This keeps the letter and its rate schedule consistent.
            If pRSFoverride > 0 Then
                m_dtHdr = Business.Reports.RegConfirmHeader(pRSFoverride, IDLenguaje)
                m_dtRates = Business.Reports.RegCardRates(pRSFoverride, IDLenguaje)
                AvgDailyRate = Business.Reports.RegCardAvgRate_IncludingPkg(pRSFoverride)
            Else
                m_dtHdr = Business.Reports.RegConfirmHeader(m_iResSubFolioID, IDLenguaje)
                m_dtRates = Business.Reports.RegCardRates(m_iResSubFolioID, IDLenguaje)
                AvgDailyRate = Business.Reports.RegCardAvgRate_IncludingPkg(m_iResSubFolioID)
            End If

            ' Both tables must exist and have at least one row. Otherwise the user may see the
            ' name-only message, and the cleanup still runs.
            If (m_dtHdr IsNot Nothing) AndAlso (m_dtRates IsNot Nothing) Then
                If (m_dtHdr.Rows.Count > 0 AndAlso m_dtRates.Rows.Count > 0) Then
                    ' This is evaluated from the header before binding. When true, the hBillTo
                    ' parameter is blanked near the end of the setup.
                    Dim showCompany As Boolean = PrintCompanyOnGuestForms(m_dtHdr)
                    m_rpt.SetDataSource(m_dtHdr)
                    ' The subreport names must match the subreports embedded in
                    ' FroRegConfirmLetter. The rates table feeds the schedule, and the activity
                    ' table feeds ResActivityDetail.
                    Dim rdFroRegCardSchedule As ReportDocument = m_rpt.OpenSubreport("FroRegCardSchedule.rpt")
                    rdFroRegCardSchedule.SetDataSource(m_dtRates)
                    ' VB sizes the array by its upper bound, so (1) gives two parameters.
                    Dim objParamsSQL(1) As SqlParameter
                    objParamsSQL(0) = New SqlParameter("@intResID", intResID)
                    objParamsSQL(1) = New SqlParameter("@intGroupID", Me.GroupID)
                    Dim dtResActivityDetails As DataTable = Business.Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", objParamsSQL, "Table")
                    Dim rdResActivityDetail As ReportDocument = m_rpt.OpenSubreport("ResActivityDetail.rpt")
                    rdResActivityDetail.SetDataSource(dtResActivityDetails)

                    ' Header parameters go into objParams first. The letter-specific values below
                    ' are added to the same collection before it is applied to the main report.
                    Business.Reports.SetHeaderParametersReport(objParams, m_rpt, IDLenguaje, "RegCardConfirmLetter")

                    Business.Reports.SetParamFieldValue(objParams, "ResID", intResID, "")
                    Business.Reports.SetParamFieldValue(objParams, "SystemDate", Business.Utility.ServerTimeStamp(), "")
                    Business.Reports.SetParamFieldValue(objParams, "SuppressSystemDate", False, "")
                    Business.Reports.SetParamFieldValue(objParams, "DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
                    Business.Reports.SetParamFieldValue(objParams, "GtyCXL", m_sGtyCXL, "")
                    Business.Reports.SetParamFieldValue(objParams, "CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "")

                    Dim AcctNum As String = ""
                    ' The stored card number is decrypted and passed through GetCCMask, so the
                    ' report receives the masked form. A null card number sends an empty string.
                    If Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
                        AcctNum = CType(m_dtHdr.Rows(0)("CreditCardNum"), String)
                        AcctNum = Business.Utility.GetCCMask(Business.Globals.Crypto2011.DecryptData(AcctNum), 4, "X", True, 0)
                    Else
                        AcctNum = ""
                    End If

                    Business.Reports.SetParamFieldValue(objParams, "AcctNum", AcctNum, "")

                    ' Formats other than PRINT_HOTEL_ADDRESS still supply every header parameter,
                    ' as empty strings, so the report gets a value for each.
                    If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                        Business.Reports.SetParamFieldValue(objParams, "HotelName", ReportHotelName, "")
                        Business.Reports.SetParamFieldValue(objParams, "Address", ReportHotelAddr, "")
                        Business.Reports.SetParamFieldValue(objParams, "CityStateZip", ReportHotelCityStateZip, "")
                        Business.Reports.SetParamFieldValue(objParams, "Email", ReportHotelemail, "")
                        Business.Reports.SetParamFieldValue(objParams, "Phone", ReportHotelPhone, "")
                        Business.Reports.SetParamFieldValue(objParams, "WebAddr", ReportHotelWebAddr, "")
                        Business.Reports.SetParamFieldValue(objParams, "Country", ReportHotelCountry, "")
                        Business.Reports.SetParamFieldValue(objParams, "HotelAddr2", ReportHotelAddr2, "")
                    Else
                        Business.Reports.SetParamFieldValue(objParams, "HotelName", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "Address", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "CityStateZip", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "Email", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "Phone", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "WebAddr", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "Country", "", "")
                        Business.Reports.SetParamFieldValue(objParams, "HotelAddr2", "", "")
                    End If
                    ' TaxID is sent under every format. It is only non-empty when the address
                    ' branch above loaded it.
                    Business.Reports.SetParamFieldValue(objParams, "TaxID", ReportHotelTaxID, "")
                    Business.Reports.SetParamFieldValue(objParams, "Footer", Business.Reports.GetFooter("FOLIOFOOTER", IDLenguaje), "")
                    ' The guest country prints when the logo flag asks for it. Otherwise it prints
                    ' only when it differs from the property's country name. Guest "Canada"
                    ' against property "CANADA" yields "0", because the comparison ignores case.
                    If m_dtLogo.Rows.Count > 0 AndAlso CBool(m_dtLogo.Rows(0)("PrintGuestCountry")) Then
                        Business.Reports.SetParamFieldValue(objParams, "PrintGuestCountry", "1", "")
                    Else
                        If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(BCountryName) Then
                            Business.Reports.SetParamFieldValue(objParams, "PrintGuestCountry", "0", "")
                        Else
                            Business.Reports.SetParamFieldValue(objParams, "PrintGuestCountry", "1", "")
                        End If
                    End If
                    Dim printCompanyName As Boolean
                    ' The company name is printed only when it is non-null and non-empty, and when
                    ' either there is no logo row or SuppressPrintingComanyName is false.
                    If (m_dtLogo.Rows.Count = 0 OrElse Not m_dtLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso (m_dtHdr IsNot Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0)("Company"))) Then
                        printCompanyName = CStr(m_dtHdr.Rows(0)("Company")) <> ""
                    Else
                        printCompanyName = False
                    End If
                    If printCompanyName Then
                        Business.Reports.SetParamFieldValue(objParams, "GuestCompanyName", m_dtHdr.Rows(0)("Company"), "")
                    Else
                        Business.Reports.SetParamFieldValue(objParams, "GuestCompanyName", "", "")
                    End If
                    ' Status 5 sends the translated "YES" to the Cancellation parameter, and every
                    ' other status sends "NO". The same status selects the cancel texts and file
                    ' below.
                    If CInt(m_dtHdr.Rows(0)("ResStatusID")) = 5 Then
                        Business.Reports.SetParamFieldValue(objParams, "Cancellation", Business.Globals.Translate.Translate_sStr("YES", False), "")
                    Else
                        Business.Reports.SetParamFieldValue(objParams, "Cancellation", Business.Globals.Translate.Translate_sStr("NO", False), "")
                    End If
                    Business.Reports.SetUpLetterHeadLogo(m_dtLogo, m_rpt, "Business.PropertyLogo.rpt")

                    ' Logo-driven display flags apply only when a logo row exists and the header
                    ' is not PREPRINTED. Otherwise the logo is hidden and the address and phone
                    ' are shown.
                    If m_dtLogo.Rows.Count > 0 AndAlso m_HeaderFormat <> eHeaderFormat.PREPRINTED Then
                        Business.Reports.SetParamFieldValue(objParams, "DisplayLogo", CInt(m_dtLogo.Rows(0)("DisplayLogo")), "")
                        Business.Reports.SetParamFieldValue(objParams, "DisplayAddress", CBool(m_dtLogo.Rows(0)("DisplayAddress")), "")
                        Business.Reports.SetParamFieldValue(objParams, "DisplayPhone", CBool(m_dtLogo.Rows(0)("DisplayPhone")), "")
                    Else
                        Business.Reports.SetParamFieldValue(objParams, "DisplayLogo", False, "")
                        Business.Reports.SetParamFieldValue(objParams, "DisplayAddress", True, "")
                        Business.Reports.SetParamFieldValue(objParams, "DisplayPhone", True, "")
                    End If
                    ' This tells the report whether the activity subreport has any rows to show.
                    If (dtResActivityDetails IsNot Nothing) AndAlso (dtResActivityDetails.Rows.Count > 0) Then
                        Business.Reports.SetParamFieldValue(objParams, "SubReportRecordExists", True, "")
                    Else
                        Business.Reports.SetParamFieldValue(objParams, "SubReportRecordExists", False, "")
                    End If
                    Business.Reports.SetParamFieldValue(objParams, "LanguageID", IDLenguaje, "")
                    ' All values collected in objParams are applied in one step. Subreport
                    ' parameters are then set directly by subreport name, because the collection
                    ' targets the main report.
                    Business.Reports.SetParametersForMainReport(m_rpt, objParams, "")
                    Business.Reports.SetHeaderParametersSubReport(m_rpt, IDLenguaje, "FroRegCardSchedule")
                    m_rpt.SetParameterValue("AvgDailyRate", AvgDailyRate, "FroRegCardSchedule.rpt")
                    m_rpt.SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
                    m_rpt.SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "FroRegCardSchedule.rpt")
                    m_rpt.SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
                    m_rpt.SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "ResActivityDetail.rpt")

                    If showCompany Then m_rpt.SetParameterValue("hBillTo", "")

                    Dim strSubject As String = ""
                    Dim EndBody As ArrayList

                    ' Element 0 of EndBody is appended to the mail subject, and element 1 is
                    ' passed as the body text of the PDF email. strSubject is the text written to
                    ' the modification log, and StrAttachment is the PDF path.
                    Select Case CInt(m_dtHdr.Rows(0)("ResStatusID"))
                        Case 5
                            EndBody = Business.Utility.GetSubjectEndBody(IDLenguaje, "MailCancel")
                            strSubject = "EMail Cancel Letter"
                            StrAttachment = Business.Utility.VM_ReportPath() & "CancelLetter.pdf"
                        Case Else
                            EndBody = Business.Utility.GetSubjectEndBody(IDLenguaje, "MailConfirm")
                            strSubject = "EMail Confirm Letter"
                            StrAttachment = Business.Utility.VM_ReportPath() & "ConfirmLetter.pdf"
                    End Select
                    'added logic to save results to Resmodlog------------------
                    Dim strConfirmationNum As String
                    Dim strHTMLFileName As String
                    Dim intconfletterid As Integer

                    ' This recomputes the same reservation ID found at the start, from the same
                    ' subfolio choice.
                    If pRSFoverride > 0 Then
                        intResID = Business.Reservation.GetResIDFromResSubFolioID(pRSFoverride)
                    Else
                        intResID = Business.Reservation.GetResIDFromResSubFolioID(m_iResSubFolioID)
                    End If

                    ' The leading space separates the number in the subject, which reads hotel
                    ' name, then EndBody(0), then the confirmation number.
                    strConfirmationNum = " " & Business.Reservation.ConfirmationNumberFromRes(intResID)
                    ' The letter template is chosen from the status, language, advance deposit and
                    ' reservation. Its HTML file name decides which send path is used.
                    intconfletterid = Business.Reports.GetConfLetterID(CInt(m_dtHdr.Rows(0)("ResStatusID")), IDLenguaje, CDec(m_dtHdr.Rows(0)("AdvDeposit")), intResID)
                    strHTMLFileName = Business.Reservation.GetHTMLFileName(0, False, intconfletterid)

                    'send the HTML file strHTMLFileName when one is set up
                    If Len(strHTMLFileName) > 0 Then
                        If Business.Reservation.EmailHTML(strHTMLFileName, sAddress, intResID, IDLenguaje, 1, CStr(Business.Utility.GetHotelName() & " " & EndBody(0) & strConfirmationNum)) Then
                            Business.Reservation.AddResModLog(intResID, strSubject, "", "", Business.Globals.VM_EmpLogIn.EmployeeID)
                            If bMsgboxAfterEmail Then
                                MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & sAddress)
                            End If
                        End If
                    Else
                        ' Seven named fields of the schedule subreport are set to 10.5-point
                        ' Trebuchet MS before export. The Using block disposes each Font once it
                        ' has been applied.
                        For Each objName As String In New String() {"Field1", "Field7", "Field13", "Field19", "Field26", "Field32", "Field38"}
                            Dim objField As FieldObject = CType(m_rpt.OpenSubreport("FroRegCardSchedule.rpt").ReportDefinition.ReportObjects(objName), FieldObject)
                            Using fontStyle As New Font("Trebuchet MS", 10.5F)
                                objField.ApplyFont(fontStyle)
                            End Using
                        Next

                        ' The PDF is written to the report path under a fixed name, either
                        ' CancelLetter.pdf or ConfirmLetter.pdf. Each export overwrites the
                        ' previous file of that name.
                        m_rpt.ExportToDisk(ExportFormatType.PortableDocFormat, StrAttachment)
                        ' The log entry records the current employee. A failed send leaves no log
                        ' entry and no message.
                        If Business.Reports.EmailReport(StrAttachment, sAddress, CStr(Business.Utility.GetHotelName() & " " & EndBody(0) & strConfirmationNum), CStr(EndBody(1)), "Report") Then
                            Business.Reservation.AddResModLog(intResID, strSubject, "", "", Business.Globals.VM_EmpLogIn.EmployeeID)
                            If bMsgboxAfterEmail Then
                                MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & sAddress)
                            End If
                        End If
                    End If
                Else
                    ' The message appears only for interactive calls outside batch mode. Batch
                    ' runs skip reservations without rows silently.
                    If (bInteractive And Not m_bBatchMode) Then
                        MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfForNameOnly") & vbCrLf & vbCrLf & Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
                    End If
                End If
            Else
                ' The same message covers a null header or rate table.
                If (bInteractive And Not m_bBatchMode) Then
                    MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfForNameOnly") & vbCrLf & vbCrLf & Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
                End If
            End If
            ' Detach the report's data, then close and drop it, so the next call cannot show this
            ' reservation's rows. This runs after both the send path and the no-data path, but not
            ' after the travel-agent path.
            m_rpt.SetDataSource(CType(Nothing, DataTable))
            m_rpt.Close()
            m_rpt = Nothing
        End If
    End Sub

End Class
