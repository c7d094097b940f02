' Builds the travel-agent copy of a reservation's confirmation or cancellation letter as a Crystal
' report and emails it to one address. Property details and the HEADER logo row are first loaded
' into the class-level fields m_dtPropertyInfo, m_HeaderFormat and dt_subLogo, which the rest of
' the method reads. The hotel address block is formatted only when the header format prints the
' hotel address. The header and rate tables for the chosen sub-folio then feed the main report and
' two subreports, and parameters are set on each. The letter goes out either as an HTML template
' or as an exported PDF, and only a successful send writes a reservation log entry. Option Compare
' Text makes the file's plain string comparisons case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web.Mail
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports BelroVan.Business

Partial Public Class RegCardConfirmLetter

#Region " EmailConfirmLetter "
    ''' <summary>
    ''' Sends the letter for pRSFoverride when it is above zero, otherwise for m_iResSubFolioID. If
    ''' either the header or the rate table is missing or empty, nothing is sent; a message is shown
    ''' only when bInteractive is True and m_bBatchMode is False. bMsgboxAfterEmail adds a
    ''' confirmation box after a successful send.
    ''' </summary>
    Public Sub EmailConfirmLetterTA(ByVal IDLenguaje As Integer, ByVal sAddress As String, ByVal bInteractive As Boolean, Optional ByVal pRSFoverride As Integer = 0, Optional ByVal bMsgboxAfterEmail As Boolean = False)
        Dim AttachName As String
        Dim PropertyName As String = ""
        Dim CityStateZip As String = ""
        Dim Telephone As String = ""
        Dim Email As String = ""
        Dim WebAddress As String = ""
        Dim CountryName As String = ""
        Dim response As New MailMessage
        Dim avgrate As Decimal
        Dim EndBodySubjectText As ArrayList
        Dim ResID, CountryID As Integer
        Dim CountryOnly As String = ""
        Dim ResActivityDateTable As DataTable
        Dim SubLogoPath As String = ""
        Dim ResConfNum As String = ""
        Dim sCode As String
        Dim sAddr1 As String = ""
        Dim sAddr2 As String = ""
        Dim sTaxID As String = ""
        Dim HTML_Found As Boolean

        Dim params As New ParameterFields
        Dim Rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' Rpt is assigned before the Try, so the Finally block can always close it once the Try
        ' has been entered.
        Rpt = ReportFactory.Get("FroRegConfirmLetterTA", False, False)
        Try


            ' These assignments go into shared class fields, so other members of the partial class
            ' see the values loaded by this call.
            m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
            m_HeaderFormat = CType(Reports.ReportHeaderFormat(), eHeaderFormat)

            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

                ' The Rows(0) reads below assume this second fetch returns at least one row.
                If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                    m_dtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
                End If

                If m_dtPropertyInfo.Rows(0).Item("PropertyName") IsNot DBNull.Value Then PropertyName = CStr(m_dtPropertyInfo.Rows(0).Item("PropertyName"))
                If m_dtPropertyInfo.Rows(0).Item("Addr1") IsNot DBNull.Value Then sAddr1 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr1"))
                If m_dtPropertyInfo.Rows(0).Item("Addr2") IsNot DBNull.Value Then sAddr2 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr2"))
                If m_dtPropertyInfo.Rows(0).Item("TaxID") IsNot DBNull.Value Then sTaxID = CStr(m_dtPropertyInfo.Rows(0).Item("TaxID"))

                If IDLenguaje = 6 Then 'show zip before city
                    If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot DBNull.Value Then
                        ' Spaces are removed and the code is split as three characters, a space,
                        ' then the last two characters: "123 45" becomes "12345" and then "123
                        ' 45". A four-character code overlaps, so "1234" gives "123 34".
                        sCode = CStr(m_dtPropertyInfo.Rows(0).Item("Zip")).Replace(" ", "")
                        CityStateZip = Left(sCode, 3) & " " & Right(sCode, 2)
                    End If

                    If m_dtPropertyInfo.Rows(0).Item("City") IsNot DBNull.Value Then
                        ' When Zip is null, CityStateZip is still empty here, so the result starts
                        ' with a space, as in " City".
                        CityStateZip = CityStateZip & " " & CStr(m_dtPropertyInfo.Rows(0).Item("City"))
                    End If
                Else
                    ' Builds "City, ST  Zip" with two spaces before the zip. For example,
                    ' Springfield, IL and 62701 give "Springfield, IL  62701". When City is null,
                    ' the text starts with ", ".
                    If m_dtPropertyInfo.Rows(0).Item("City") IsNot DBNull.Value Then CityStateZip = CStr(m_dtPropertyInfo.Rows(0).Item("City"))
                    If m_dtPropertyInfo.Rows(0).Item("State") IsNot DBNull.Value Then CityStateZip = CityStateZip & ", " & CStr(m_dtPropertyInfo.Rows(0).Item("State"))
                    If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot DBNull.Value Then CityStateZip = CityStateZip & "  " & CStr(m_dtPropertyInfo.Rows(0).Item("Zip"))
                End If

                If m_dtPropertyInfo.Rows(0).Item("AreaCode") IsNot DBNull.Value Then Telephone = "(" & CStr(m_dtPropertyInfo.Rows(0).Item("AreaCode")) & ") "
                If m_dtPropertyInfo.Rows(0).Item("Telephone") IsNot DBNull.Value Then
                    ' Splits the number after iTelephonePart2 characters: Left takes that many,
                    ' and Mid takes the rest from the next position. With area code "555", number
                    ' "1234567" and a split of 3, the result is "(555) 123-4567".
                    Telephone = Telephone & Left(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Business.Globals.VM_App.iTelephonePart2) & "-"
                    Telephone = Telephone & Mid(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Business.Globals.VM_App.iTelephonePart2 + 1)
                End If

                If m_dtPropertyInfo.Rows(0).Item("Email") IsNot DBNull.Value Then Email = CStr(m_dtPropertyInfo.Rows(0).Item("Email"))
                If m_dtPropertyInfo.Rows(0).Item("WebAddress") IsNot DBNull.Value Then WebAddress = CStr(m_dtPropertyInfo.Rows(0).Item("WebAddress"))
                ' The country name is looked up only when Country is not null.
                If m_dtPropertyInfo.Rows(0).Item("Country") IsNot DBNull.Value Then
                    CountryID = CInt(m_dtPropertyInfo.Rows(0).Item("Country"))
                    Dim Country_dt As DataTable
                    ' CountryID comes from CInt, so only a number is concatenated into the query.
                    ' The first column of the first row becomes CountryOnly; otherwise CountryOnly
                    ' stays "".
                    Dim SQLCmd As String = "Select dbo.udf_VM_GetCountryNameByID (" & CountryID & ")"
                    Country_dt = Business.Globals.SQLServer.ExecSQLReturnDT(SQLCmd, "NewTable")
                    If Country_dt IsNot Nothing AndAlso Country_dt.Rows.Count > 0 Then CountryOnly = CStr(Country_dt.Rows(0).Item(0))
                End If

                ' CountryOnly is kept apart from CountryName because the guest-country check
                ' further down compares against it even when the header hides the property
                ' country.
                If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintPropertyCountry")) Then
                    CountryName = CountryOnly
                Else
                    CountryName = ""
                End If

            End If

            ' The same sub-folio choice is repeated when resolving ResID below, so both reads stay
            ' consistent.
            If pRSFoverride > 0 Then
                m_dtHdr = Reports.RegConfirmHeaderTA(pRSFoverride, IDLenguaje)
                m_dtRates = Reports.RegCardRates(pRSFoverride, IDLenguaje)
                avgrate = Reports.RegCardAvgRate_IncludingPkg(pRSFoverride)
            Else
                m_dtHdr = Reports.RegConfirmHeaderTA(m_iResSubFolioID, IDLenguaje)
                m_dtRates = Reports.RegCardRates(m_iResSubFolioID, IDLenguaje)
                avgrate = Reports.RegCardAvgRate_IncludingPkg(m_iResSubFolioID)
            End If

            ' The letter is built only when both tables exist and both have rows; otherwise
            ' control drops to the message branches at the end.
            If m_dtHdr IsNot Nothing And m_dtRates IsNot Nothing Then
                If m_dtHdr.Rows.Count > 0 And m_dtRates.Rows.Count > 0 Then
                    Rpt.SetDataSource(m_dtHdr)
                    ' The subreport names must match the subreports embedded in the
                    ' FroRegConfirmLetterTA layout.
                    Rpt.OpenSubreport("FroRegCardSchedule.rpt").SetDataSource(m_dtRates)

                    If pRSFoverride > 0 Then
                        ResID = Reservation.GetResIDFromResSubFolioID(pRSFoverride)
                    Else
                        ResID = Reservation.GetResIDFromResSubFolioID(m_iResSubFolioID)
                    End If

                    Dim resactParams(1) As SqlParameter
                    resactParams(0) = New SqlParameter("@intResID", ResID)
                    resactParams(1) = New SqlParameter("@intGroupID", GroupID)
                    ' Activity rows are fetched by reservation ID and the class's GroupID. The
                    ' resulting table also decides SubReportRecordExists further down.
                    ResActivityDateTable = Business.Globals.SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", resactParams, "Table")
                    Rpt.OpenSubreport("ResActivityDetail.rpt").SetDataSource(ResActivityDateTable)

                    Reports.SetParamFieldValue(params, "SystemDate", Utility.ServerTimeStamp(), "")

                    Dim binSuppressDate As Boolean
                    ' On pre-printed paper the report is told to suppress the system date.
                    If Utility.IsPrePrintedPaper() Then
                        binSuppressDate = True
                    Else
                        binSuppressDate = False
                    End If

                    Reports.SetParamFieldValue(params, "SuppressSystemDate", binSuppressDate, "")
                    Reports.SetParamFieldValue(params, "DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
                    Reports.SetParamFieldValue(params, "GtyCXL", m_sGtyCXL, "")
                    Reports.SetParamFieldValue(params, "CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "")
                    Reports.SetHeaderParametersReport(params, Rpt, IDLenguaje, "FroRegConfirmLetterTA")

                    ' The hotel fields are always set, with empty strings when the header format
                    ' does not print the hotel address, so every report parameter has a value.
                    If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                        Reports.SetParamFieldValue(params, "HotelName", PropertyName, "")
                        Reports.SetParamFieldValue(params, "Address", sAddr1, "")
                        Reports.SetParamFieldValue(params, "CityStateZip", CityStateZip, "")
                        Reports.SetParamFieldValue(params, "Email", Email, "")
                        Reports.SetParamFieldValue(params, "Phone", Telephone, "")
                        Reports.SetParamFieldValue(params, "WebAddr", WebAddress, "")
                        Reports.SetParamFieldValue(params, "Country", CountryName, "")
                        Reports.SetParamFieldValue(params, "HotelAddr2", sAddr2, "")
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

                    ' sTaxID is filled only in the hotel-address branch above, so in other header
                    ' formats it is passed as "".
                    Reports.SetParamFieldValue(params, "TaxID", sTaxID, "")

                    Reports.SetParamFieldValue(params, "Footer", Reports.GetFooter("FOLIOFOOTER", IDLenguaje), "")

                    ' The guest country prints when the logo row forces it, or when it differs
                    ' from the property country, compared in upper case. "Canada" against "canada"
                    ' gives "0". When CountryOnly is "", any non-empty guest country prints.
                    If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) Then
                        Reports.SetParamFieldValue(params, "PrintGuestCountry", "1", "")
                    Else
                        With m_dtHdr.Rows(0)
                            If UCase(.Item("GuestCountry")) <> UCase(CountryOnly) Then
                                Reports.SetParamFieldValue(params, "PrintGuestCountry", "1", "")
                            Else
                                Reports.SetParamFieldValue(params, "PrintGuestCountry", "0", "")
                            End If
                        End With
                    End If

                    ' The company name is always blank in this letter.
                    Reports.SetParamFieldValue(params, "GuestCompanyName", "", "")

                    ' Status 5 marks the letter YES for cancellation. The same value selects the
                    ' cancel subject, log text and file name further down.
                    If CInt(m_dtHdr.Rows(0).Item("ResStatusID")) = 5 Then
                        Reports.SetParamFieldValue(params, "Cancellation", Business.Globals.Translate.Translate_sStr("YES", False), "")
                    Else
                        Reports.SetParamFieldValue(params, "Cancellation", Business.Globals.Translate.Translate_sStr("NO", False), "")
                    End If

                    Reports.SetUpLetterHeadLogo(dt_subLogo, Rpt, "Business.PropertyLogo.rpt")

                    ' Without a HEADER logo row, the defaults are no logo and both address and
                    ' phone shown.
                    If dt_subLogo.Rows.Count > 0 Then
                        Reports.SetParamFieldValue(params, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                        Reports.SetParamFieldValue(params, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                        Reports.SetParamFieldValue(params, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
                    Else
                        Reports.SetParamFieldValue(params, "DisplayLogo", False, "")
                        Reports.SetParamFieldValue(params, "DisplayAddress", True, "")
                        Reports.SetParamFieldValue(params, "DisplayPhone", True, "")
                    End If

                    Reports.SetParamFieldValue(params, "ResID", ResID, "")
                    ' A missing table and an empty table both report False, so the layout can hide
                    ' the activity section.
                    If ResActivityDateTable IsNot Nothing Then
                        If ResActivityDateTable.Rows.Count > 0 Then
                            Reports.SetParamFieldValue(params, "SubReportRecordExists", True, "")
                        Else
                            Reports.SetParamFieldValue(params, "SubReportRecordExists", False, "")
                        End If
                    Else
                        Reports.SetParamFieldValue(params, "SubReportRecordExists", False, "")
                    End If

                    Reports.SetParamFieldValue(params, "LanguageID", IDLenguaje, "")

                    ' The collected parameters are applied to the main report first. The subreport
                    ' values below are then set directly on each subreport by its name.
                    Reports.SetParametersForMainReport(Rpt, params, "")
                    Reports.SetHeaderParametersSubReport(Rpt, IDLenguaje, "FroRegCardSchedule")

                    With Rpt
                        .SetParameterValue("AvgDailyRate", avgrate, "FroRegCardSchedule.rpt")
                        .SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRegCardSchedule.rpt")
                        .SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "FroRegCardSchedule.rpt")

                        .SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "ResActivityDetail.rpt")
                        .SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "ResActivityDetail.rpt")
                    End With

                    Dim ResActivityName As String = ""
                    ' GetSubjectEndBody returns a list whose item 0 is appended to the subject and
                    ' whose item 1 becomes the PDF email body.
                    Select Case CInt(m_dtHdr.Rows(0).Item("ResStatusID"))
                        Case 5
                            EndBodySubjectText = Utility.GetSubjectEndBody(IDLenguaje, "MailCancel")
                            ResActivityName = "EMail Cancel Letter"
                            AttachName = Utility.VM_ReportPath() & "CancelLetter.pdf"
                        Case Else
                            EndBodySubjectText = Utility.GetSubjectEndBody(IDLenguaje, "MailConfirm")
                            ResActivityName = "EMail Confirm Letter"
                            AttachName = Utility.VM_ReportPath() & "ConfirmLetter.pdf"
                    End Select

                    ' The leading space separates the confirmation number from the subject text it
                    ' is appended to.
                    ResConfNum = " " & Reservation.ConfirmationNumberFromRes(ResID)

                    'Check for HTML format
                    SubLogoPath = Reservation.GetHTMLFileName(0, False, Reports.GetConfLetterID(CInt(m_dtHdr.Rows(0).Item("ResStatusID")), IDLenguaje, CDec(m_dtHdr.Rows(0).Item("AdvDeposit")), ResID))
                    ' A non-empty HTML file name sends the HTML template, and the PDF is not
                    ' exported. That subject has no hotel-name prefix, unlike the PDF path.
                    If Len(SubLogoPath) > 0 Then
                        HTML_Found = Reservation.EmailHTML(SubLogoPath, sAddress, ResID, IDLenguaje, 1, EndBodySubjectText(0) & ResConfNum)
                        If HTML_Found = True Then
                            ' The log entry and optional message happen only when EmailHTML
                            ' returns True.
                            Reservation.AddResModLog(ResID, ResActivityName, "", "", Business.Globals.VM_EmpLogIn.EmployeeID)
                            If bMsgboxAfterEmail = True Then
                                MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & sAddress)
                            End If
                        End If
                    Else
                        ' The PDF is written to a fixed file name in the report path, so each send
                        ' overwrites the previous file of the same letter type.
                        Rpt.ExportToDisk(ExportFormatType.PortableDocFormat, AttachName)

                        ' The log entry and optional message follow only when EmailReport returns
                        ' True.
                        If Reports.EmailReport(AttachName, sAddress, Utility.GetHotelName() & " " & EndBodySubjectText(0) & ResConfNum, EndBodySubjectText(1), "Report") Then
                            Reservation.AddResModLog(ResID, ResActivityName, "", "", Business.Globals.VM_EmpLogIn.EmployeeID)
                            If bMsgboxAfterEmail = True Then
                                MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & sAddress)
                            End If
                        End If
                    End If
                ElseIf bInteractive And Not m_bBatchMode Then
                    ' Reached when both tables exist but at least one of them has no rows.
                    MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfForNameOnly") & vbCrLf & vbCrLf & Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
                End If
            ElseIf bInteractive And Not m_bBatchMode Then
                ' Reached when the header table or the rate table is Nothing.
                MsgBox(Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_NoConfForNameOnly") & vbCrLf & vbCrLf & Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
            End If

        Finally
            ' Runs even when a step above throws, detaching the data and closing the report. The
            ' exception itself is not caught here and passes to the caller.
            Rpt.SetDataSource(Nothing)
            Rpt.Close()
        End Try
    End Sub
#End Region

End Class
