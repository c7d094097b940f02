' Builds city-ledger account statements with Crystal Reports and either emails each one as a PDF
' or sends it to a printer. PrintStatements loads the property row and the header format once, and
' builds the hotel address strings when the format asks for them. It then walks the account list
' for the given code range. For each account it loads the invoice lines, skips accounts with no
' nonzero amount, and picks the statement language. Next it fills the InvStatements report and its
' InvStatementsDetails subreport and delivers the result. The chosen printer is kept in
' m_sPrinterName from one account to the next, and one parameter collection is reused throughout.
Option Compare Text

Imports BelroVan.Business

Public Class CLStatement

    Dim m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Printer remembered across accounts and across calls on the same instance; it stays blank
    ''' until the default printer is taken or a printer is picked in the dialog.
    ''' </summary>
    Dim m_sPrinterName As String
    Dim m_iStartCLID As Integer
    Dim m_iEndCLID As Integer
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    ''' <summary>
    ''' Property row; only Rows(0) is read, both for the header strings and for the language-6
    ''' zip/city line.
    ''' </summary>
    Dim m_dtPropertyInfo As DataTable = New DataTable
    ''' <summary>
    ''' HEADER logo settings, fetched again for each printed account; its PrintPropertyCountry,
    ''' PrintGuestCountry and Display* columns decide which header fields appear.
    ''' </summary>
    Dim dt_subLogo As DataTable
    Dim m_HeaderFormat As eHeaderFormat
    ''' <summary>
    ''' Invoice lines for the account being processed; replaced on every pass and bound to the
    ''' InvStatementsDetails subreport.
    ''' </summary>
    Dim m_dtInvoices As DataTable = New DataTable("usp_VM_AcctListing")
    ''' <summary>
    ''' Only PRINT_HOTEL_ADDRESS changes behaviour in PrintStatements; any other value sends blank
    ''' hotel name, address, phone, email, web and country parameters.
    ''' </summary>
    Enum eHeaderFormat
        NOT_SET = 0
        PREPRINTED = 1
        USER_SELECTED_LOGO = 2
        PRINT_HOTEL_ADDRESS = 3
    End Enum

    Public Property StartCLID() As Integer
        Get
            Return m_iStartCLID
        End Get
        Set(ByVal Value As Integer)

            m_iStartCLID = Value
        End Set
    End Property

    Public Property EndCLID() As Integer
        Get
            Return m_iEndCLID
        End Get
        Set(ByVal Value As Integer)

            m_iEndCLID = Value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)

            m_StartDate = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get

            Return m_EndDate
        End Get
        Set(ByVal Value As Date)

            m_EndDate = Value
        End Set
    End Property


    ''' <summary>
    ''' When True, PrintStatements starts from the remembered m_sPrinterName instead of the system
    ''' default printer.
    ''' </summary>
    Public Property ShowPrintDialog() As Boolean
        Get
            Return m_bDisplayPrintDialog
        End Get
        Set(ByVal Value As Boolean)

            m_bDisplayPrintDialog = Value
        End Set
    End Property


    ''' <summary>
    ''' Processes every account returned for the member code, account-code range and dates.
    ''' blnExc0Bals drops accounts whose summary balance is zero, and blnDetails goes both to the
    ''' invoice listing and to the subreport's Details parameter. Returns the outcome for the last
    ''' account only: True unless its print dialog was cancelled, and False when no account is
    ''' returned at all.
    ''' </summary>
    Public Function PrintStatements(ByVal pStartAcctCode As String, _
                               ByVal pEndAcctCode As String, _
                               ByVal pStartDate As Date, _
                               ByVal pEndDate As Date, _
                               Optional ByVal pMemberCodeID As Integer = 0, _
                               Optional ByVal blnExc0Bals As Boolean = False, _
                               Optional ByVal blnDetails As Boolean = False) As Boolean
        Dim rptInvoice As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dtCLAccounts As DataTable = New DataTable
        Dim rowCL As DataRow
        Dim sPropertyAddress1 As String = ""
        Dim sPropertyAddress2 As String = ""
        Dim sPropertyAddress3 As String = ""
        Dim sPropertyTelephone As String = ""
        Dim sPropertyEmailAddress As String = ""
        Dim sPropertyWebAddress As String = ""
        Dim iPropertyCountryID As Integer
        Dim sPropertyCountry As String = ""
        Dim sPropertyCountryGuest As String = ""
        Dim sPropertyCountryGuestBILL As String = ""
        Dim dtCountryNames As DataTable
        Dim dtDefaultSettings As DataTable
        Dim iLanguageID As Integer
        Dim bBalancesExist As Boolean
        Dim rPrintStatements As Boolean

        ' Created once before the loop and filled again for each printed account; every parameter
        ' is set on each pass, in both branches of the header and logo choices.
        Dim paramFields As New CrystalDecisions.Shared.ParameterFields
        Dim sPropertyName As String = ""
        Dim sPropertyAddress1B As String = ""
        Dim sPropertyAddress2B As String = ""
        Dim sPropertyTaxID As String = ""

        ' Loaded whatever the header format, because the language-6 address line below also reads
        ' Rows(0).
        m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
        ' Decides whether the hotel name and address come from the property row or are sent blank.
        m_HeaderFormat = Reports.ReportHeaderFormat()
        dtCLAccounts = BelroVan.Business.CityLedger.GetCLPriSta_AccList(pMemberCodeID, pStartAcctCode, pEndAcctCode, pStartDate, pEndDate)

        ' Each column is checked against DBNull, so a missing value leaves its string empty
        ' instead of failing the String cast.
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = BelroVan.Business.Globals.Tables.PropertyInfo("")
            End If
            If m_dtPropertyInfo.Rows(0)("PropertyName") IsNot Convert.DBNull Then
                sPropertyName = CType(m_dtPropertyInfo.Rows(0)("PropertyName"), String)
            End If
            If m_dtPropertyInfo.Rows(0)("Addr1") IsNot Convert.DBNull Then
                sPropertyAddress1 = CType(m_dtPropertyInfo.Rows(0)("Addr1"), String)
            End If
            If m_dtPropertyInfo.Rows(0)("Addr2") IsNot Convert.DBNull Then
                sPropertyAddress1B = CType(m_dtPropertyInfo.Rows(0)("Addr2"), String)
            End If
            If m_dtPropertyInfo.Rows(0)("TaxID") IsNot Convert.DBNull Then
                sPropertyTaxID = CType(m_dtPropertyInfo.Rows(0)("TaxID"), String)
            End If
            ' The city line is built by appending. For example, City "Springfield", State "IL" and
            ' Zip "62701" give "Springfield, IL  62701", with a comma after the city and two
            ' spaces before the zip.
            If m_dtPropertyInfo.Rows(0)("City") IsNot Convert.DBNull Then
                sPropertyAddress2 = CType(m_dtPropertyInfo.Rows(0)("City"), String)
            End If
            If m_dtPropertyInfo.Rows(0)("State") IsNot Convert.DBNull Then
                sPropertyAddress2 = sPropertyAddress2 & ", " & CType(m_dtPropertyInfo.Rows(0)("State"), String)
            End If
            If m_dtPropertyInfo.Rows(0)("Zip") IsNot Convert.DBNull Then
                sPropertyAddress2 = sPropertyAddress2 & "  " & CType(m_dtPropertyInfo.Rows(0)("Zip"), String)
            End If
            ' For example, with iTelephonePart2 = 3, AreaCode "555" and Telephone "1234567", the
            ' phone becomes "(555) " & "123" & "-" & "4567" = "(555) 123-4567".
            If m_dtPropertyInfo.Rows(0)("AreaCode") IsNot Convert.DBNull Then
                sPropertyTelephone = "(" & CType(m_dtPropertyInfo.Rows(0)("AreaCode"), String) & ") "
            End If
            If m_dtPropertyInfo.Rows(0)("Telephone") IsNot Convert.DBNull Then
                sPropertyTelephone = sPropertyTelephone & Left(CType(m_dtPropertyInfo.Rows(0)("Telephone"), String), Globals.VM_App.iTelephonePart2) & "-"
                sPropertyTelephone = sPropertyTelephone & Mid(CType(m_dtPropertyInfo.Rows(0)("Telephone"), String), Globals.VM_App.iTelephonePart2 + 1)
            End If
            If m_dtPropertyInfo.Rows(0)("Email") IsNot Convert.DBNull Then
                sPropertyEmailAddress = CType(m_dtPropertyInfo.Rows(0)("Email"), String)
            End If
            If m_dtPropertyInfo.Rows(0)("WebAddress") IsNot Convert.DBNull Then
                sPropertyWebAddress = CType(m_dtPropertyInfo.Rows(0)("WebAddress"), String)
            End If
            'country from propertyinfo

            If m_dtPropertyInfo.Rows(0)("Country") IsNot Convert.DBNull Then
                iPropertyCountryID = CType(m_dtPropertyInfo.Rows(0)("Country"), Integer)
                ' Gets the country name from a scalar SQL function, with the numeric ID
                ' concatenated into the query text; an empty result leaves sPropertyCountry blank.
                dtCountryNames = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iPropertyCountryID.ToString & ")", "NewTable")

                If dtCountryNames IsNot Nothing AndAlso dtCountryNames.Rows.Count > 0 Then
                    sPropertyCountry = CType(dtCountryNames.Rows(0)(0), String)
                End If
            End If
        End If

        ' One pass per account row; each pass creates its own tables and print dialog.
        For Each rowCL In dtCLAccounts.Rows
            Dim dtInvoice As DataTable = New DataTable
            Dim dtInvoiceDetails As DataTable = New DataTable
            Dim dlgPrintDialog As New PrintDialog
            Dim sFormText As String
            Dim dtSummary As DataTable = New DataTable
            Dim iCLID As Integer
            Dim sPDFFilePath As String = ""
            Dim iNumCopies As Integer
            ' Reset on every pass, so only the last account decides the returned value.
            rPrintStatements = True

            iCLID = CType(rowCL("CLID"), Integer)
            m_dtInvoices.Clear()

            m_dtInvoices = Reports.CityLedgerInvoiceListing(iCLID, pStartDate,
                                                             pEndDate, blnDetails)

            'Print only if there are transactions
            bBalancesExist = False
            Dim rowInvoices As DataRow                                                                            'VM-361
            ' One row with a non-null, nonzero Amount is enough. A listing that holds only nulls
            ' and zeros leaves bBalancesExist False, and the account gets no language lookup,
            ' report, email or dialog.
            For Each rowInvoices In m_dtInvoices.Rows                                   'VM-361
                If Not (IsDBNull(rowInvoices("Amount"))) AndAlso CDec(rowInvoices("Amount")) <> 0 Then 'VM-361
                    bBalancesExist = True                                                           'VM-361
                    Exit For                                                                        'VM-361
                End If                                                                              'VM-361
            Next                                                                                    'VM-361

            If bBalancesExist Then

                'VM-385
                dtDefaultSettings = Globals.SQLServer.ExecSQLReturnDT("SELECT CLLanguage FROM CITYLEDGER WHERE CLID=" & CType(rowCL("CLID"), Integer).ToString, "NewTable")
                ' The account's CLLanguage is used when it is positive. A null, zero or negative
                ' value, or a missing CITYLEDGER row, falls back to the default language.
                If dtDefaultSettings.Rows.Count > 0 Then
                    If Not IsDBNull(dtDefaultSettings.Rows(0).Item(0)) AndAlso dtDefaultSettings.Rows(0).Item(0) > 0 Then
                        iLanguageID = CType(dtDefaultSettings.Rows(0).Item(0), Integer)
                    Else
                        iLanguageID = LanguagePreference.GetDefaultLanguageID
                    End If
                Else
                    iLanguageID = LanguagePreference.GetDefaultLanguageID
                End If
                'VM-385

                Dim sCityStateZip As String = sPropertyAddress2
                'Special for Norway for Zip City country concatenation address format
                If iLanguageID = 6 Then
                    ' For language 6 the line becomes zip then city, with no state. For example,
                    ' Zip "123 45" is stripped to "12345", rebuilt as "123" & " " & "45", and then
                    ' the city is appended after a space.
                    If m_dtPropertyInfo.Rows(0)("Zip") IsNot Convert.DBNull Then
                        Dim tempZip As String = CType(m_dtPropertyInfo.Rows(0)("Zip"), String).Replace(" ", "")
                        sCityStateZip = Left(tempZip, 3) & " " & Right(tempZip, 2)
                    End If
                    If m_dtPropertyInfo.Rows(0)("City") IsNot Convert.DBNull Then
                        sCityStateZip = sCityStateZip & " " & CType(m_dtPropertyInfo.Rows(0)("City"), String)
                    End If
                End If

                ' The wording for the chosen language is written into the account row's FormText
                ' column below, so the main report reads it as data.
                sFormText = Reports.CLStatementText(iLanguageID)
                dtInvoice.Clear()
                dtInvoiceDetails.Clear()

                ' The account info and the aging summary must each return at least one row, or the
                ' account is not printed.
                dtInvoice = Reports.CityLedgerAcctInfo(iCLID)
                dtSummary = Reports.CityLedgerInvoiceSummary(iCLID, pStartDate,
                                                              pEndDate, 0)

                If m_dtInvoices.Rows.Count > 0 Then
                    If bBalancesExist AndAlso (dtInvoice.Rows.Count > 0) AndAlso (dtSummary.Rows.Count > 0) Then
                        ' With blnExc0Bals set, an account that has transactions but a zero
                        ' overall Balance is still skipped; otherwise the balance is not checked.
                        If blnExc0Bals = False OrElse CDec(dtSummary.Rows(0)("Balance")) <> 0 Then

                            dtInvoice.Rows(0)("FormText") = sFormText
                            ' The main report gets the account row, and the InvStatementsDetails
                            ' subreport gets the invoice lines.
                            rptInvoice = ReportFactory.Get("InvStatements", False, False)
                            rptInvoice.SetDataSource(dtInvoice)
                            rptInvoice.OpenSubreport("InvStatementsDetails.rpt").SetDataSource(m_dtInvoices)

                            Reports.SetParamFieldValue(paramFields, "SystemDate", Utility.ServerTimeStamp, "")
                            Reports.SetParamFieldValue(paramFields, "StartDate", pStartDate.ToShortDateString, "")
                            Reports.SetParamFieldValue(paramFields, "EndDate", pEndDate.ToShortDateString, "")
                            Reports.SetParamFieldValue(paramFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "")

                            Reports.SetHeaderParametersReport(paramFields, rptInvoice, iLanguageID, "InvStatements")

                            Dim sPropertyCountry1 As String = sPropertyCountry
                            Dim sPrintCountry As String = sPropertyCountry
                            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
                            ' The property country prints only when a HEADER logo row exists and
                            ' its PrintPropertyCountry flag is True.
                            If dt_subLogo.Rows.Count = 0 OrElse CBool(dt_subLogo.Rows(0)("PrintPropertyCountry")) = False Then
                                sPrintCountry = ""
                            End If

                            ' Guest and bill-to countries always print when PrintGuestCountry is
                            ' set; otherwise each is blanked when it equals the property country.
                            ' Under Option Compare Text this = test ignores case, so "canada"
                            ' matches "Canada".
                            If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0)("PrintGuestCountry")) Then
                                sPropertyCountryGuest = dtInvoice.Rows(0)("GuestCountry").ToString
                                sPropertyCountryGuestBILL = dtInvoice.Rows(0)("GuestBillCountry").ToString
                            Else
                                'Hide country here if both matches
                                If dtInvoice.Rows(0)("GuestCountry").ToString = sPropertyCountry1 Then
                                    sPropertyCountryGuest = ""
                                Else
                                    sPropertyCountryGuest = dtInvoice.Rows(0)("GuestCountry").ToString
                                End If
                                'Hide bill to country here if both matches
                                If dtInvoice.Rows(0)("GuestBillCountry").ToString = sPropertyCountry1 Then
                                    sPropertyCountryGuestBILL = ""
                                Else
                                    sPropertyCountryGuestBILL = dtInvoice.Rows(0)("GuestBillCountry").ToString
                                End If
                            End If

                            Reports.SetParamFieldValue(paramFields, "GuestCountry", sPropertyCountryGuest, "")
                            Reports.SetParamFieldValue(paramFields, "GuestBillCountry", sPropertyCountryGuestBILL, "")

                            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                                Reports.SetParamFieldValue(paramFields, "HotelName", sPropertyName, "")
                                Reports.SetParamFieldValue(paramFields, "Address", sPropertyAddress1, "")
                                Reports.SetParamFieldValue(paramFields, "CityStateZip", sCityStateZip, "")
                                Reports.SetParamFieldValue(paramFields, "Email", sPropertyEmailAddress, "")
                                Reports.SetParamFieldValue(paramFields, "Phone", sPropertyTelephone, "")
                                Reports.SetParamFieldValue(paramFields, "WebAddr", sPropertyWebAddress, "")
                                Reports.SetParamFieldValue(paramFields, "Country", sPrintCountry, "")
                                Reports.SetParamFieldValue(paramFields, "HotelAddr2", sPropertyAddress1B, "")
                            Else
                                Reports.SetParamFieldValue(paramFields, "HotelName", "", "")
                                Reports.SetParamFieldValue(paramFields, "Address", "", "")
                                Reports.SetParamFieldValue(paramFields, "CityStateZip", "", "")
                                Reports.SetParamFieldValue(paramFields, "Email", "", "")
                                Reports.SetParamFieldValue(paramFields, "Phone", "", "")
                                Reports.SetParamFieldValue(paramFields, "WebAddr", "", "")
                                Reports.SetParamFieldValue(paramFields, "Country", "", "")
                                Reports.SetParamFieldValue(paramFields, "HotelAddr2", "", "")
                            End If

                            Reports.SetParamFieldValue(paramFields, "TaxID", sPropertyTaxID, "")

                            Reports.SetParamFieldValue(paramFields, "Footer", Reports.GetFooter("OTHERFOOTER", iLanguageID), "")

                            Reports.SetUpLetterHeadLogo(dt_subLogo, rptInvoice, "Business.PropertyLogo.rpt")
                            ' Without a HEADER logo row, the header falls back to no logo, with
                            ' address and phone shown.
                            If dt_subLogo.Rows.Count > 0 Then
                                Reports.SetParamFieldValue(paramFields, "DisplayLogo", CType(dt_subLogo.Rows(0)("DisplayLogo"), Integer), "")

                                Reports.SetParamFieldValue(paramFields, "DisplayAddress", CType(dt_subLogo.Rows(0)("DisplayAddress"), Boolean), "")
                                Reports.SetParamFieldValue(paramFields, "DisplayPhone", CType(dt_subLogo.Rows(0)("DisplayPhone"), Boolean), "")
                            Else
                                Reports.SetParamFieldValue(paramFields, "DisplayLogo", False, "")
                                Reports.SetParamFieldValue(paramFields, "DisplayAddress", True, "")
                                Reports.SetParamFieldValue(paramFields, "DisplayPhone", True, "")
                            End If

                            Reports.SetParamFieldValue(paramFields, "LanguageID", iLanguageID, "")

                            ' Pushes the collected parameters into the main report, so every
                            ' SetParamFieldValue for it must come before this line; the subreport
                            ' values below are set directly on the report.
                            Reports.SetParametersForMainReport(rptInvoice, paramFields, "")

                            ' The aging buckets and unapplied credits come from the first summary
                            ' row and go only to the subreport; the subreport's FormText is blank
                            ' because the main report carries the wording.
                            rptInvoice.SetParameterValue("CurrentTo30", CType(dtSummary.Rows(0)("CurrentTo30"), Decimal), "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("ThirtyToSixty", CType(dtSummary.Rows(0)("ThirtyToSixty"), Decimal), "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("SixtyToNinety", CType(dtSummary.Rows(0)("SixtyToNinety"), Decimal), "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("NinetyPlus", CType(dtSummary.Rows(0)("NinetyPlus"), Decimal), "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("UnappliedCredits", CType(dtSummary.Rows(0)("UnappliedCredits"), Decimal), "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("FormText", "", "InvStatementsDetails.rpt")

                            rptInvoice.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("Details", blnDetails, "InvStatementsDetails.rpt")
                            rptInvoice.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "InvStatementsDetails.rpt")

                            Reports.SetHeaderParametersSubReport(rptInvoice, iLanguageID, "InvStatementsDetails")

                            ' A new PrinterSettings starts on the system default printer, which is
                            ' the printer the non-dialog branch takes.
                            dlgPrintDialog.Document = New System.Drawing.Printing.PrintDocument
                            dlgPrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings

                            ' With ShowPrintDialog on, the remembered name is used, and on the
                            ' first run it is blank, which forces the dialog below. Otherwise the
                            ' default printer is used and remembered.
                            If m_bDisplayPrintDialog Then
                                rptInvoice.PrintOptions.PrinterName = Trim(m_sPrinterName)
                            Else
                                rptInvoice.PrintOptions.PrinterName = dlgPrintDialog.PrinterSettings.PrinterName
                                m_sPrinterName = dlgPrintDialog.PrinterSettings.PrinterName
                            End If

                            ' Accounts flagged for emailed invoices that have a non-blank EMail
                            ' are exported to the report folder as a PDF and mailed instead of
                            ' printed. For example, CLID 42 writes Statement_42.pdf.
                            If (BelroVan.Business.CityLedger.EMailInvoices(iCLID) AndAlso Not IsDBNull(dtInvoice.Rows(0).Item("EMail")) AndAlso CType(dtInvoice.Rows(0).Item("EMail"), String) <> "") Then
                                'vm-381
                                'It works so don't fix it non-cs-webdev team depends on it
                                sPDFFilePath = BelroVan.Business.Utility.VM_ReportPath & "Statement_" & iCLID.ToString & ".pdf"
                                rptInvoice.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat,
                                                        sPDFFilePath)

                                Globals.UtilityEmail.EmailDocument(sPDFFilePath, CType(dtInvoice.Rows(0).Item("EMail"), String), "Statement", "See statement attached", "")

                            ElseIf (rptInvoice.PrintOptions.PrinterName <> m_sPrinterName) Or (Trim(m_sPrinterName) = String.Empty) Then
                                ' Reached when the report's printer differs from the remembered
                                ' one or none is remembered. After OK, m_sPrinterName holds the
                                ' choice, so later accounts print directly. Cancel skips only this
                                ' account.
                                If dlgPrintDialog.ShowDialog() = DialogResult.OK Then

                                    iNumCopies = dlgPrintDialog.PrinterSettings.Copies
                                    m_sPrinterName = dlgPrintDialog.PrinterSettings.PrinterName
                                    rptInvoice.PrintOptions.PrinterName = m_sPrinterName
                                    ' Prints the number of copies picked in the dialog, collated,
                                    ' pages 1 to 999; the direct branch below prints a single
                                    ' copy.
                                    rptInvoice.PrintToPrinter(iNumCopies, True, 1, 999)
                                    rPrintStatements = True

                                Else
                                    rPrintStatements = False
                                End If
                            Else
                                rptInvoice.PrintToPrinter(1, True, 1, 999)
                                rPrintStatements = True
                            End If
                            ' Closes the report and detaches its data before the next account's
                            ' report is loaded.
                            rptInvoice.Close()
                            rptInvoice.SetDataSource(CType(Nothing, DataTable))
                        End If
                    End If
                End If
            End If
        Next
        ' Shown once after the loop in every case, including when no account qualified or a dialog
        ' was cancelled.
        MsgBox("All Statements have been Printed/EMailed!")

        Return rPrintStatements
    End Function

End Class
