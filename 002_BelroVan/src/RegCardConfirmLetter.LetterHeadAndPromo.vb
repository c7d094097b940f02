' Builds the promotional letter from a Crystal report and either emails it to each guest or prints
' it as one batch. Both delivery paths fetch guest rows by arrival, departure or booking date
' range and split them on ConPrefID: email keeps only preference 2, print keeps every other row,
' including rows with no preference. Each path then fills the letterhead parameters through
' SetupLetterHead, applies the logo settings and pushes the collected ParameterFields into the
' report. SetupLetterHead writes class-level fields (sProperty, sPhone, dt_subLogo and others)
' that the callers read afterwards, so it must run before any code that reads dt_subLogo. Option
' Compare Text makes string comparisons in the file ignore case.
Option Compare Text
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports BelroVan.Business
Partial Public Class RegCardConfirmLetter

#Region "Module Level Variables"
#End Region
    ''' <summary>
    ''' Fills the letterhead parameters in ParamFields from the first PropertyInfo row when
    ''' m_HeaderFormat is PRINT_HOTEL_ADDRESS, and blanks them for any other format.
    ''' sCountryProperty is ByRef, so the country name looked up here is handed back to the caller,
    ''' which passes it in again on the next call. CountryProperty and TaxID are set in every case.
    ''' </summary>
    Private Sub SetupLetterHead(ByRef ParamFields As ParameterFields, ByRef ReportForm As Object, Optional ByRef sCountryProperty As String = "")
        Dim sCountry As String = ""
        Dim sSQL As String
        Dim iCountry As Integer
        Dim dtTempCountry As DataTable
        Dim sAddr2 As String = ""
        Dim TaxID As String
        'Add tax id to letter head

        TaxID = ""
        ' The property row is loaded on every call. A second fetch is tried if the first is empty.
        ' Only row 0 is read below, so at least one row is required.
        m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
            End If
            ' Only sCityStateZip and sPhone are cleared before being rebuilt. A null PropertyName,
            ' Addr1, Email or WebAddress therefore leaves the value from a previous call in the
            ' class field.
            If m_dtPropertyInfo.Rows(0)("PropertyName") IsNot System.Convert.DBNull Then
                sProperty = CStr(m_dtPropertyInfo.Rows(0)("PropertyName"))
            End If
            If m_dtPropertyInfo.Rows(0)("Addr1") IsNot System.Convert.DBNull Then
                sAddr = CStr(m_dtPropertyInfo.Rows(0)("Addr1"))
            End If
            If m_dtPropertyInfo.Rows(0)("Addr2") IsNot System.Convert.DBNull Then
                sAddr2 = CStr(m_dtPropertyInfo.Rows(0)("Addr2"))
            End If

            'Add tax id to letter head
            If m_dtPropertyInfo.Rows(0)("TaxID") IsNot System.Convert.DBNull Then
                TaxID = CStr(m_dtPropertyInfo.Rows(0)("TaxID"))
            End If

            ' Pieces are appended only when present. For example, City "Springfield", State "IL",
            ' Zip "62701" gives "Springfield, IL  62701", while a null City with State "IL" gives
            ' ", IL".
            sCityStateZip = ""
            If m_dtPropertyInfo.Rows(0)("City") IsNot System.Convert.DBNull Then
                sCityStateZip = CStr(m_dtPropertyInfo.Rows(0)("City"))
            End If
            If m_dtPropertyInfo.Rows(0)("State") IsNot System.Convert.DBNull Then
                sCityStateZip = sCityStateZip & ", " & CStr(m_dtPropertyInfo.Rows(0)("State"))
            End If
            If m_dtPropertyInfo.Rows(0)("Zip") IsNot System.Convert.DBNull Then
                sCityStateZip = sCityStateZip & "  " & CStr(m_dtPropertyInfo.Rows(0)("Zip"))
            End If
            'phone
            sPhone = ""
            If m_dtPropertyInfo.Rows(0)("AreaCode") IsNot System.Convert.DBNull Then
                sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0)("AreaCode")) & ") "
            End If
            If m_dtPropertyInfo.Rows(0)("Telephone") IsNot System.Convert.DBNull Then
                ' The number is split after the first iTelephonePart2 characters. With area code
                ' "312", Telephone "5551234" and a split of 3, sPhone becomes "(312) 555-1234".
                sPhone &= Left(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), Globals.VM_App.iTelephonePart2) & "-"
                sPhone &= Mid(CStr(m_dtPropertyInfo.Rows(0)("Telephone")), (Globals.VM_App.iTelephonePart2 + 1))
            End If

            If m_dtPropertyInfo.Rows(0)("Email") IsNot System.Convert.DBNull Then
                sEmail = CStr(m_dtPropertyInfo.Rows(0)("Email"))
            End If
            If m_dtPropertyInfo.Rows(0)("WebAddress") IsNot System.Convert.DBNull Then
                sWeb = CStr(m_dtPropertyInfo.Rows(0)("WebAddress"))
            End If
            ' Loads the HEADER logo settings into the shared dt_subLogo. The PrintPropertyCountry
            ' check below reads this table, and so do the callers after this method returns.
            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
            ' A null Country leaves sCountryProperty as the caller passed it.
            If m_dtPropertyInfo.Rows(0)("Country") IsNot System.Convert.DBNull Then
                iCountry = CType(m_dtPropertyInfo.Rows(0)("Country"), Integer)
                ' iCountry is an Integer, so only digits reach the SQL text. The first cell of the
                ' first result row is taken as the country name.
                sSQL = "Select dbo.udf_VM_GetCountryNameByID (" & CStr(iCountry) & ")"
                dtTempCountry = BelroVan.Business.Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
                If Not (dtTempCountry Is Nothing) Then
                    If dtTempCountry.Rows.Count > 0 Then
                        sCountryProperty = CStr(dtTempCountry.Rows(0).Item(0))
                    End If
                End If
            End If
            ' The country is shown in the address block only when a logo settings row exists and
            ' its PrintPropertyCountry is true. It still goes out separately as CountryProperty.
            If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0)("PrintPropertyCountry")) = True Then   'country is printed
                sCountry = sCountryProperty
            Else
                sCountry = ""
            End If
        End If  'If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
        ' Both branches give every address parameter a value, so the report receives the same set
        ' of parameters in either header format.
        Select Case m_HeaderFormat
            Case eHeaderFormat.PRINT_HOTEL_ADDRESS
                Reports.SetParamFieldValue(ParamFields, "HotelName", sProperty, "")
                Reports.SetParamFieldValue(ParamFields, "Address", sAddr, "")
                Reports.SetParamFieldValue(ParamFields, "CityStateZip", sCityStateZip, "")
                Reports.SetParamFieldValue(ParamFields, "Email", sEmail, "")
                Reports.SetParamFieldValue(ParamFields, "Phone", sPhone, "")
                Reports.SetParamFieldValue(ParamFields, "WebAddress", sWeb, "")
                Reports.SetParamFieldValue(ParamFields, "Country", sCountry, "")
                Reports.SetParamFieldValue(ParamFields, "HotelAddr2", sAddr2, "")
            Case Else
                Reports.SetParamFieldValue(ParamFields, "HotelName", "", "")
                Reports.SetParamFieldValue(ParamFields, "Address", "", "")
                Reports.SetParamFieldValue(ParamFields, "CityStateZip", "", "")
                Reports.SetParamFieldValue(ParamFields, "Email", "", "")
                Reports.SetParamFieldValue(ParamFields, "Phone", "", "")
                Reports.SetParamFieldValue(ParamFields, "WebAddress", "", "")
                Reports.SetParamFieldValue(ParamFields, "Country", "", "")
                Reports.SetParamFieldValue(ParamFields, "HotelAddr2", "", "")
        End Select
        ' Sent whatever the header format. For formats other than hotel address, TaxID is empty
        ' and CountryProperty is whatever the caller passed in.
        Reports.SetParamFieldValue(ParamFields, "CountryProperty", sCountryProperty, "")
        Reports.SetParamFieldValue(ParamFields, "TaxID", TaxID, "")
    End Sub

    ''' <summary>
    ''' Emails the promo letter to each guest whose contact preference is 2 and whose Email is
    ''' non-blank, one report instance per guest. SearchOption 1, 2 and 3 select arrival, departure
    ''' and date-made searches. bMsgboxAfterEmail shows a confirmation only for sends that report
    ''' success.
    ''' </summary>
    Public Sub BatchProcess_EmailPromo(ByVal BeginDate As Date, _
                                           ByVal EndDate As Date, _
                                           ByVal PromoLetterID As Integer, _
                                           ByVal SearchOption As Integer, _
                                           ByVal OptInOnly As Integer, _
                                           Optional ByVal sSubjectHTML As String = "", _
                                           Optional ByVal bMsgboxAfterEmail As Boolean = False)
        Dim dtDataForBatchEmail As DataTable
        Dim dv As DataView
        Dim drow As DataRow
        Dim iRow As Integer
        Dim sFilename As String
        Dim sToAddress As String
        Dim sSubject As String
        Dim sText As String
        Dim sCountryProperty As String = Nothing
        Dim sEmailSender As String
        Dim prm As ParameterFields = New ParameterFields()
        Dim sHTMLFileName As String


        ' Set here and not cleared by this method.
        m_bBatchMode = True
        'Get data
        Select Case SearchOption
            Case 1
                dtDataForBatchEmail = Reports.PromoLetters_Arrival(BeginDate, EndDate, PromoLetterID, OptInOnly, True)
            Case 2
                dtDataForBatchEmail = Reports.PromoLetters_Departure(BeginDate, EndDate, PromoLetterID, OptInOnly, True)
            Case 3
                dtDataForBatchEmail = Reports.PromoLetters_DateMade(BeginDate, EndDate, PromoLetterID, OptInOnly, True)
        End Select
        'Keep only records with conpref 2
        dv = New DataView(dtDataForBatchEmail)
        ' For example, rows with ConPrefID 1, 2 and null leave only the 2 row in dv.
        dv.RowFilter = "ConPrefID = " & CStr(2)
        ' Email letters always carry the hotel address, unlike the print path, which reads the
        ' format from Reports.ReportHeaderFormat.
        m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS
        ' Resolved once for the whole batch. A non-empty name sends every guest the HTML email; an
        ' empty one sends the PDF attachment.
        sHTMLFileName = Reservation.GetHTMLFileName(0, False, PromoLetterID)
        For iRow = 0 To dv.Count - 1
            drow = dv.Item(iRow).Row
            ' Rows with a null or whitespace-only Email are skipped without a message.
            If Not IsDBNull(drow("Email")) Then
                If Trim(CStr(drow("Email"))) <> "" Then
                    'Setup Report
                    If m_rpt_Promo Is Nothing Then
                        ' The report is created here on each guest because the end of the loop
                        ' closes it and sets it to Nothing.
                        m_rpt_Promo = ReportFactory.Get("FroPromoLetter", False, False)
                    End If
                    ' Clone copies the schema without rows, and ImportRow adds just this guest, so
                    ' the report renders exactly one letter.
                    Dim dtBatchEmail As DataTable = dtDataForBatchEmail.Clone
                    dtBatchEmail.ImportRow(drow)
                    m_rpt_Promo.SetDataSource(dtBatchEmail)

                    ' Reloaded per guest. PrintGuestCountry is passed as the string "1" or "0".
                    dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
                    If dtBatchEmail.Rows.Count > 0 Then
                        If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0)("PrintGuestCountry")) = True Then   'country is printed
                            Reports.SetParamFieldValue(prm, "PrintGuestCountry", "1", "")
                        Else
                            Reports.SetParamFieldValue(prm, "PrintGuestCountry", "0", "")
                        End If
                    End If
                    ' prm is shared across all guests. Each pass overwrites the same parameter
                    ' names, and SetupLetterHead reloads dt_subLogo again.
                    SetupLetterHead(prm, m_rpt_Promo, sCountryProperty)
                    Reports.SetUpLetterHeadLogo(dt_subLogo, m_rpt_Promo, "CompanyLogo")

                    ' With no logo settings row, the letter shows address and phone but no logo.
                    If dt_subLogo.Rows.Count > 0 Then
                        Reports.SetParamFieldValue(prm, "DisplayLogo", CInt(dt_subLogo.Rows(0)("DisplayLogo")), "")
                        Reports.SetParamFieldValue(prm, "DisplayAddress", CBool(dt_subLogo.Rows(0)("DisplayAddress")), "")
                        Reports.SetParamFieldValue(prm, "DisplayPhone", CBool(dt_subLogo.Rows(0)("DisplayPhone")), "")
                    Else
                        Reports.SetParamFieldValue(prm, "DisplayLogo", False, "")
                        Reports.SetParamFieldValue(prm, "DisplayAddress", True, "")
                        Reports.SetParamFieldValue(prm, "DisplayPhone", True, "")
                    End If

                    Reports.SetParametersForMainReport(m_rpt_Promo, prm, "")
                    ' The PDF name comes from the row's Description. Two guests with the same
                    ' Description write to the same file, and the file is exported even when the
                    ' HTML branch sends the email.
                    sFilename = Utility.VM_ReportPath() & Trim(CStr(drow("Description"))) & ".pdf"
                    sToAddress = Trim(CStr(drow("Email")))
                    sSubject = Utility.GetHotelName()
                    sText = Globals.Translate.Translate_sStr("Please review the attached courtesy letter.", False)
                    sEmailSender = Utility.GetHotelName()
                    m_rpt_Promo.ExportToDisk(ExportFormatType.PortableDocFormat, sFilename)


                    'Email HTML



                    If Len(sHTMLFileName) > 0 Then
                        ' The subject is sSubjectHTML when given, otherwise the hotel name. The
                        ' language is looked up from the reservation.
                        Dim bSent As Boolean = Reservation.EmailHTML(sHTMLFileName, Trim(CStr(drow("Email"))), CInt(drow("ResID")), LanguagePreference.GetLanguageIDByResID(CInt(drow("ResID"))), 1, IIf(Len(sSubjectHTML) = 0, sSubject, sSubjectHTML))
                        If bMsgboxAfterEmail = True AndAlso bSent Then
                            MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & drow("Email"))
                        End If
                    Else
                        'Else send a generic letter if no HTML
                        Dim bSent As Boolean = Globals.UtilityEmail.EmailDocument(sFilename, sToAddress, IIf(Len(sSubjectHTML) = 0, sSubject, sSubjectHTML), sText, sEmailSender)
                        If bMsgboxAfterEmail = True AndAlso bSent Then
                            MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & drow("Email"))
                        End If
                    End If
                    ' Unbinding, closing and dropping the report after each guest keeps one
                    ' guest's data out of the next letter, which loads the report again.
                    m_rpt_Promo.SetDataSource(Nothing)
                    m_rpt_Promo.Close()   'Clean up report
                    m_rpt_Promo = Nothing
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Prints one letter run for every guest whose contact preference is not 2, after the user
    ''' confirms a printer and page range. When the filtered set is empty, it shows a message and
    ''' returns before printing.
    ''' </summary>
    Public Sub PrintLetter_Promo(ByVal BeginDate As Date, _
                                 ByVal EndDate As Date, _
                                 ByVal PromoLetterID As Integer, _
                                 ByVal SearchOption As SearchByOption, _
                                 ByVal OptInOnly As Integer)
        ' A fresh dialog defaults to pages 1 through 999 and allows page-range and selection
        ' choices.
        Dim PrintDialogForm As PrintDialog = New PrintDialog
        PrintDialogForm.Document = New PrintDocument
        PrintDialogForm.PrinterSettings = New PrinterSettings
        PrintDialogForm.AllowSomePages = True
        PrintDialogForm.AllowSelection = True
        PrintDialogForm.PrinterSettings.FromPage = 1
        PrintDialogForm.PrinterSettings.ToPage = 999

        If m_rpt_Promo Is Nothing Then
            m_rpt_Promo = ReportFactory.Get("FroPromoLetter", False, False)
        End If

        'Setup Report
        m_HeaderFormat = Reports.ReportHeaderFormat()

        Dim dtDataForPrint As DataTable
        Dim dvDataView As DataView


        'Get data

        Select Case SearchOption
            Case SearchByOption.ArrivalDate
                dtDataForPrint = Reports.PromoLetters_Arrival(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
            Case SearchByOption.DepartureDate
                dtDataForPrint = Reports.PromoLetters_Departure(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
            Case SearchByOption.DateMade
                dtDataForPrint = Reports.PromoLetters_DateMade(BeginDate, EndDate, PromoLetterID, OptInOnly, False)
        End Select
        'Delete all records with conpref 2
        dvDataView = New DataView(dtDataForPrint)
        ' The explicit Is Null test keeps rows with no preference. For example, ConPrefID values
        ' 1, 2 and null keep the 1 and null rows.
        dvDataView.RowFilter = "ConPrefID Is Null Or ConPrefID <> " & CStr(2)

        Dim prm As ParameterFields = New ParameterFields()
        Dim sCountryProperty As String = Nothing
        ' The filtered view rows are copied into an empty clone so the report binds to a plain
        ' table holding only those rows.
        Dim dt As DataTable = dtDataForPrint.Clone

        For i As Integer = 0 To dvDataView.Count - 1
            dt.ImportRow(dvDataView(i).Row)
        Next

        With m_rpt_Promo
            ' The empty case returns here, before any printing.
            If (dt IsNot Nothing) AndAlso dt.Rows.Count > 0 Then
                .SetDataSource(dt)
            Else
                MsgBox(Globals.Translate.TranslatePhrase(Nothing, "sStr_NoRecordsToPrint"), vbInformation, "0 " & Globals.Translate.TranslatePhrase(Nothing, "sStr_RecordsFoundForCriteria"))
                Exit Sub
            End If
            ' The PrintGuestCountry check that follows reads dt_subLogo as SetupLetterHead loaded
            ' it, which happens only under the hotel-address format.
            SetupLetterHead(prm, m_rpt_Promo, sCountryProperty)
            If dt.Rows.Count > 0 Then
                If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0)("PrintGuestCountry")) = True Then   'country is printed
                    Reports.SetParamFieldValue(prm, "PrintGuestCountry", "1", "")
                Else
                    Reports.SetParamFieldValue(prm, "PrintGuestCountry", "0", "")
                End If
            End If

            ' Reloaded so the logo settings used below do not depend on the header format.
            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
            Reports.SetUpLetterHeadLogo(dt_subLogo, m_rpt_Promo, "CompanyLogo")

            ' Same defaults as the email path: no logo, address and phone shown.
            If dt_subLogo.Rows.Count > 0 Then
                Reports.SetParamFieldValue(prm, "DisplayLogo", CInt(dt_subLogo.Rows(0)("DisplayLogo")), "")
                Reports.SetParamFieldValue(prm, "DisplayAddress", CBool(dt_subLogo.Rows(0)("DisplayAddress")), "")
                Reports.SetParamFieldValue(prm, "DisplayPhone", CBool(dt_subLogo.Rows(0)("DisplayPhone")), "")
            Else
                Reports.SetParamFieldValue(prm, "DisplayLogo", False, "")
                Reports.SetParamFieldValue(prm, "DisplayAddress", True, "")
                Reports.SetParamFieldValue(prm, "DisplayPhone", True, "")
            End If

            Reports.SetParametersForMainReport(m_rpt_Promo, prm, "")
            ' Printing happens only on OK. A cancelled dialog still falls through to the close
            ' below.
            If PrintDialogForm.ShowDialog = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                Dim sPrinterName As String = PrintDialogForm.PrinterSettings.PrinterName
                .PrintOptions.PrinterName = sPrinterName
                ' Prints one collated copy of the chosen page range.
                .PrintToPrinter(1, True, PrintDialogForm.PrinterSettings.FromPage, PrintDialogForm.PrinterSettings.ToPage)
            End If
            ' The report is closed, unbound and dropped, so the next call creates a new instance.
            .Close()
            .SetDataSource(Nothing)

            m_rpt_Promo = Nothing
            Cursor.Current = Cursors.Default
        End With
    End Sub


    ''' <summary>
    ''' Reads the whole file at LogoFilename into the LogoImage column of the table's first row. The
    ''' table must already have a row and that column, and the file must exist. sCompanyName is not
    ''' read. Closing the reader also closes the underlying FileStream.
    ''' </summary>
    Public Sub AddImageRow(ByRef tbl As DataTable, ByVal sCompanyName As String, ByVal LogoFilename As String)
        Dim logoFile As New FileStream(LogoFilename, FileMode.Open)
        Dim logoReader As New BinaryReader(logoFile)
        tbl.Rows(0).Item("LogoImage") = logoReader.ReadBytes(CInt(logoReader.BaseStream.Length))
        logoReader.Close()
        logoReader = Nothing
        logoFile = Nothing
    End Sub
    ''' <summary>
    ''' Applies the logo settings row to a late-bound report. It sets the three display parameters,
    ''' defaulting to no logo with address and phone shown when a value is null. It then binds the
    ''' settings table to the named subreport and to CompanyLogo, and sizes the LogoImage field when
    ''' a logo is shown. Nothing happens when the table has no rows.
    ''' </summary>
    Public Sub SetUpLetterHeadLogo(ByRef dtTableLogo As DataTable, ByRef crReport As Object, Optional ByVal sSubReportTitle As String = "CompanyLogo")
        If dtTableLogo.Rows.Count > 0 Then
            'Set logo attributes
            If Not IsDBNull(dtTableLogo.Rows(0)("DisplayLogo")) Then
                crReport.SetParameterValue("DisplayLogo", CInt(dtTableLogo.Rows(0)("DisplayLogo")))
            Else
                crReport.SetParameterValue("DisplayLogo", 0)
            End If

            If Not IsDBNull(dtTableLogo.Rows(0)("DisplayAddress")) Then
                crReport.SetParameterValue("DisplayAddress", CBool(dtTableLogo.Rows(0)("DisplayAddress")))
            Else
                crReport.SetParameterValue("DisplayAddress", True)
            End If

            If Not IsDBNull(dtTableLogo.Rows(0)("DisplayPhone")) Then
                crReport.SetParameterValue("DisplayPhone", CBool(dtTableLogo.Rows(0)("DisplayPhone")))
            Else
                crReport.SetParameterValue("DisplayPhone", True)
            End If

            'add the logo image as a blob
            With crReport.OpenSubreport(sSubReportTitle) : .SetDataSource(dtTableLogo) : End With
            ' CompanyLogo is bound even when sSubReportTitle names another subreport. With the
            ' default title, the same subreport is bound twice.
            With crReport.OpenSubreport("CompanyLogo") : .SetDataSource(dtTableLogo) : End With
            ' Resizing happens only when DisplayLogo is non-null and converts to true.
            If Not (dtTableLogo.Rows(0)("DisplayLogo") Is System.DBNull.Value) AndAlso CBool(dtTableLogo.Rows(0)("DisplayLogo")) = True Then
                With crReport.OpenSubreport(sSubReportTitle)
                    Dim oField As BlobFieldObject = .ReportDefinition.ReportObjects.Item("LogoImage")
                    ' A stored height times ten that is below the limit shrinks the field and
                    ' centres it within the old height. For example, LogoHeight 150 and a field
                    ' Height of 2000 give Height 1500 and Top (2000 - 1500) / 2 = 250. At or above
                    ' the limit, the field keeps its designed size.
                    If (dtTableLogo.Rows(0)("LogoHeight") * 10) < 2157 Then
                        oField.Top = (oField.Height - (dtTableLogo.Rows(0)("LogoHeight") * 10)) / 2
                        oField.Height = CInt(dtTableLogo.Rows(0)("LogoHeight") * 10)
                    End If

                    ' Width follows the same rule. For example, LogoWidth 300 and a field Width of
                    ' 4000 give Width 3000 and Left 500.
                    If (dtTableLogo.Rows(0)("LogoWidth") * 10) < 5033 Then
                        oField.Left = (oField.Width - (dtTableLogo.Rows(0)("LogoWidth") * 10)) / 2
                        oField.Width = CInt(dtTableLogo.Rows(0)("LogoWidth") * 10)
                    End If

                    oField.ObjectFormat.HorizontalAlignment = Alignment.HorizontalCenterAlign
                End With
            End If
        End If
    End Sub
End Class
