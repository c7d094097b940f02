' Prints or emails a range of invoices as Crystal Reports documents. A caller sets StartInvoiceID,
' EndInvoiceID and ShowPrintDialog, then calls ProcessInvoices. ProcessInvoices loads the property
' info and header format once and hands each invoice ID in turn to PrintInvoice. PrintInvoice
' either sends Italian-local invoices to a separate report generator and invoice printer, or fills
' CLRepInvoice and its subreports with invoice rows and header parameters. It then exports that
' report as a PDF and emails it, or prints it, optionally followed by the guest or group folios.
' The chosen printer name is kept in a field, so later invoices in the same run reuse it.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports BelroVan.Business

Public Class CLInvoice
    ''' <summary>
    ''' When True, PrintInvoice targets the stored m_sPrinterName, and the print dialog appears
    ''' until a printer has been picked. When False, the Windows default printer is used.
    ''' </summary>
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Printer chosen for this run. PrintInvoice compares it with the report's printer name to
    ''' decide whether to show the dialog, and writes the dialog's choice back so later invoices
    ''' skip it.
    ''' </summary>
    Private m_sPrinterName As String

    ''' <summary>
    ''' First invoice ID still to process. ProcessInvoices advances it as a loop counter, so after a
    ''' run it reads EndInvoiceID + 1.
    ''' </summary>
    Private m_iStartInvoiceID As Integer
    Private m_iEndInvoiceID As Integer
    ''' <summary>
    ''' Property row used for the hotel address header. It is loaded in ProcessInvoices and reloaded
    ''' by PrintInvoice if empty, and only row 0 is read.
    ''' </summary>
    Private m_dtPropertyInfo As New DataTable
    ''' <summary>
    ''' HEADER logo settings, re-read for every invoice. They drive logo, address, phone and country
    ''' display, and can hold zero rows.
    ''' </summary>
    Private dt_subLogo As DataTable

    ''' <summary>
    ''' Setting this while ProcessInvoices is idle restarts the range. ProcessInvoices itself
    ''' increments the backing field.
    ''' </summary>
    Public Property StartInvoiceID() As Integer
        Get
            StartInvoiceID = m_iStartInvoiceID
        End Get
        Set(ByVal Value As Integer)
            m_iStartInvoiceID = Value
        End Set
    End Property


    Public Property EndInvoiceID() As Integer
        Get
            EndInvoiceID = m_iEndInvoiceID
        End Get
        Set(ByVal Value As Integer)
            m_iEndInvoiceID = Value
        End Set
    End Property

    Public Property ShowPrintDialog() As Boolean
        Get
            ShowPrintDialog = m_bDisplayPrintDialog
        End Get
        Set(ByVal Value As Boolean)
            m_bDisplayPrintDialog = Value
        End Set
    End Property


    ''' <summary>
    ''' Read once per run from ReportHeaderFormat(). Only PRINT_HOTEL_ADDRESS makes PrintInvoice
    ''' fill the address, phone, email, web and country parameters; every other value sends them
    ''' empty.
    ''' </summary>
    Private m_HeaderFormat As eHeaderFormat
    Enum eHeaderFormat
        NOT_SET
        PREPRINTED
        USER_SELECTED_LOGO
        PRINT_HOTEL_ADDRESS
    End Enum


    ''' <summary>
    ''' Walks the invoice range in ascending order. Once PrintInvoice returns False, the remaining
    ''' IDs are still counted through but not printed. For example, with Start=100 and End=102, if
    ''' 101 fails then 102 is skipped and StartInvoiceID ends at 103.
    ''' </summary>
    Public Sub ProcessInvoices(Optional blnIncludeGuestFolio As Boolean = False)
        Dim iEmpID As Integer
        Dim bStatus As Boolean
        Dim sMsg As String
        Dim sTranslatedMsg As String

        iEmpID = Globals.VM_EmpLogIn.EmployeeID

        ' Refreshes the property row and header format before the loop, so every invoice in the
        ' run shares the same header data.
        m_dtPropertyInfo = Tables.PropertyInfo("")
        m_HeaderFormat = ReportHeaderFormat()


        bStatus = True
        While m_iStartInvoiceID <= m_iEndInvoiceID
            If bStatus Then
                ' bStatus is only called while still True, so a cancelled print dialog on one
                ' invoice stops printing for the rest of the range.
                bStatus = bStatus And PrintInvoice(m_iStartInvoiceID, blnIncludeGuestFolio)
            End If
            m_iStartInvoiceID = m_iStartInvoiceID + 1
        End While
        sTranslatedMsg = Globals.Translate.TranslatePhrase(Nothing, "sStr_All Invoices have been Printed/EMailed!")
        ' TranslatePhrase returning an empty string means there is no translation, and the English
        ' text is shown instead.
        If Len(sTranslatedMsg) = 0 Then
            sTranslatedMsg = "All Invoices have been Printed/EMailed!"
        End If
        MsgBox(sTranslatedMsg)
    End Sub

    ''' <summary>
    ''' Tries three mail routes in order and stops at the first that works: the utility SMTP sender,
    ''' then Outlook through interop, then System.Web.Mail. A failure in one route only moves on to
    ''' the next. Returns True if any route sent the mail.
    ''' </summary>
    Private Function EmailInvoice(ByVal sExportPath As String, ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String, ByVal sReportName As String) As Boolean

        Dim bStatus As Boolean
        Dim sStatusMessage As String

        Try

            '>>>>>>>>>>>>>>>>>>SMTP
            If BelroVan.Business.Globals.UtilityEmail.SendEmail_Smtp(sTo, sSubject, sBody, sExportPath, False) Then
                bStatus = True
            Else
                bStatus = False
            End If

        Catch ex As Exception
            bStatus = False
        End Try

        '---------Outlook Interop------------
        If Not bStatus Then
            ' Outlook fallback: logs on to MAPI with the default profile and no UI, then builds
            ' and sends a mail item with the exported file attached.
            Dim appOutlook As Microsoft.Office.Interop.Outlook.Application
            Dim nsOutlook As Microsoft.Office.Interop.Outlook.NameSpace
            Dim miItem As Microsoft.Office.Interop.Outlook.MailItem


            Try
                'set a reference to Outlook
                appOutlook = New Microsoft.Office.Interop.Outlook.Application
                'use MAPI
                nsOutlook = appOutlook.GetNamespace("MAPI")
                'log on if it isn't already.
                '(pass profile=Nothing, password=Nothing, show=False, and 
                'download = True)
                nsOutlook.Logon(Nothing, Nothing, False, True)
                'send the message
                miItem = appOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)
                miItem.To = sTo
                miItem.Subject = sSubject
                miItem.Body = sBody
                miItem.Attachments.Add(sExportPath, , , )
                miItem.Send()

                bStatus = True

            Catch ex As Exception
                bStatus = False
                ' Outlook's error text is kept so that, if the last route also fails, it can be
                ' shown together with that route's error.
                sStatusMessage = ex.Message
            End Try

        End If

        '------System.Web.Mail---------------
        If Not bStatus Then
            Try


                ' Last route: System.Web.Mail. The sender is the hotel email from GetHotelEmail,
                ' or a fixed fallback address when that is blank or whitespace.
                Dim mMessage As New System.Web.Mail.MailMessage
                Dim MailAttachment1 As System.Web.Mail.MailAttachment = New System.Web.Mail.MailAttachment(sExportPath)

                Dim sReportEmail As String

                sReportEmail = GetHotelEmail()
                If Len(Trim(sReportEmail)) = 0 Then sReportEmail = "Reports@hotelmail.example"
                mMessage.To = sTo
                mMessage.From = sReportEmail
                mMessage.Body = sBody
                mMessage.Subject = sSubject
                mMessage.BodyFormat = System.Web.Mail.MailFormat.Text
                mMessage.Attachments.Add(MailAttachment1)

                System.Web.Mail.SmtpMail.Send(mMessage)
                bStatus = True
                MailAttachment1 = Nothing
            Catch Ex As Exception
                Dim sMessage As String
                Dim sMessage2 As String
                ' Both messages fall back to English when no translation exists. The user is told
                ' where the exported file lies so it can be mailed by hand.
                sMessage = Globals.Translate.TranslatePhrase(Nothing, "sStr_Email feature requires local SMPT-MSO")
                If Len(sMessage) = 0 Then sMessage = "Email feature requires local SMPT or MS Outlook Account"

                sMessage2 = Globals.Translate.TranslatePhrase(Nothing, "sStr_This report can be mailed (manually) from")
                If Len(sMessage2) = 0 Then sMessage2 = "This report can be mailed (manually) from"

                MsgBox(sMessage & ". " & vbCrLf & sMessage2 & " " & vbCrLf & vbCrLf & sExportPath)
                sStatusMessage = sStatusMessage & vbCrLf & Ex.Message

                MsgBox(sStatusMessage)
            End Try
        End If

        Return bStatus
    End Function

    ''' <summary>
    ''' Builds and outputs one invoice and returns whether it was emailed or printed. False means
    ''' the print dialog was cancelled. An ID with no invoice rows does nothing and returns True.
    ''' </summary>
    Private Function PrintInvoice(ByVal iInvoiceID As Integer, Optional blnIncludeGuestFolio As Boolean = False) As Boolean
        'objects
        Dim RepODoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dsiCLInvoice As DataTable
        Dim dti_CLInvoiceDetail, dti_IncTaxInvSum As DataTable
        Dim pd As New PrintDialog
        Dim bStatus As Boolean

        'strings
        Dim sSQL As String
        Dim sReportHeaderText As String = ""
        Dim sPropertyName As String = ""
        Dim sPropertyAddress1 As String = ""

        Dim sPropertyAddress3 As String = ""
        Dim sPropertyAddress2 As String = ""
        Dim sPhone As String = ""
        Dim sEmailAddress As String = ""
        Dim sWebAddress As String = ""
        Dim dPaymentTotal As Double
        Dim sExportPath As String = ""

        'integers
        Dim iCLID, iTextLanguage As Integer
        Dim iLanguageID As Integer
        Dim ds_tblCashInvLogView As DataTable
        Dim iProion As Integer
        Dim iCountryID As Integer
        Dim sCountryNAme As String = String.Empty
        Dim sPropTaxID As String = String.Empty
        Dim sCountry, sGuestCountry, sGuestBillCountry, sPropertyCountry As String

        'crystal
        Dim pfNParamFieldObj As New ParameterFields

        Dim sPayTermHeadingText As String = String.Empty, sPayTermText As String




        ' Italian-local invoices bypass the report assembly below. The report comes ready-made
        ' from InvoiceReceiptReport and is printed through ItalyInvoicePrinter.
        If Country.IsItalyLocal Then
            ' for Italy
            Try
                RepODoc = New Business.InvoiceReceiptReport().GenerateCityLedgerInvoice(iInvoiceID)
                pd.Document = New PrintDocument
                pd.PrinterSettings = New PrinterSettings
                If m_bDisplayPrintDialog Then
                    RepODoc.PrintOptions.PrinterName = Trim(m_sPrinterName)

                Else
                    RepODoc.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                    m_sPrinterName = pd.PrinterSettings.PrinterName

                End If
                PrintToInvoicePrinter(RepODoc, pd)

            Catch ex As Exception
                ' On any failure the invoice is un-applied before the exception is re-raised, so a
                ' failed print does not leave it applied. The exception reaches ProcessInvoices'
                ' caller.
                CityLedger.UnApplyInvoice(iInvoiceID)
                Throw
            End Try
            Return True
        End If


        bStatus = True

        ' Invoice line rows feed the CLRepInvoiceDetail subreport. The tax-inclusive summary feeds
        ' FroCashIncTaxSumm.
        dsiCLInvoice = Reports.CLInvoicePrint(" WHERE CLInvoiceID = " & iInvoiceID)
        dti_IncTaxInvSum = Cashiering.GetIncTaxInvSum(iInvoiceID)

        If dsiCLInvoice.Rows.Count > 0 Then
            iCLID = dsiCLInvoice.Rows(0).Item("CLID")

            ' Account row for the invoice's CLID. It is the main report's data source and supplies
            ' language, email and guest countries, so row 0 is assumed to exist.
            dti_CLInvoiceDetail = Reports.CityLedgerAcctInfo(iCLID)

            ' A null or 0 CLLanguage falls back to the default language. The result picks the
            ' header text, footer, header parameters and address layout.
            If IsDBNull(dti_CLInvoiceDetail.Rows(0).Item("CLLanguage")) _
                    OrElse dti_CLInvoiceDetail.Rows(0).Item("CLLanguage") = 0 Then
                iTextLanguage = LanguagePreference.GetDefaultLanguageID
            Else
                iTextLanguage = dti_CLInvoiceDetail.Rows(0).Item("CLLanguage")
            End If

            ' Each address piece stays an empty string when its column is null, so missing parts
            ' simply drop out of the joined text.
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                    m_dtPropertyInfo = Tables.PropertyInfo("")
                End If
                If Not m_dtPropertyInfo.Rows(0).Item("PropertyName") Is System.Convert.DBNull Then
                    sPropertyName = m_dtPropertyInfo.Rows(0).Item("PropertyName")
                End If
                If Not m_dtPropertyInfo.Rows(0).Item("Addr1") Is System.Convert.DBNull Then
                    sPropertyAddress1 = m_dtPropertyInfo.Rows(0).Item("Addr1")
                End If

                If Not m_dtPropertyInfo.Rows(0).Item("Addr2") Is System.Convert.DBNull Then
                    sPropertyAddress2 = m_dtPropertyInfo.Rows(0).Item("Addr2")
                End If
                If Not m_dtPropertyInfo.Rows(0).Item("TaxID") Is System.Convert.DBNull Then
                    sPropTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
                End If


                ' With language 6, the zip has its spaces removed and is printed as first three
                ' plus last two characters, followed by the city. For example, "123 45" or "12345"
                ' becomes "123 45", and with City "Town" it becomes "123 45 Town".
                If iTextLanguage = 6 Then
                    If Not m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull Then
                        Dim sPropertyZip As String = CStr(m_dtPropertyInfo.Rows(0).Item("Zip")).Replace(" ", "")
                        sPropertyAddress3 = Left(sPropertyZip, 3) & " " & Right(sPropertyZip, 2)
                    End If

                    If Not m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull Then
                        sPropertyAddress3 = sPropertyAddress3 & " " & m_dtPropertyInfo.Rows(0).Item("City")
                    End If
                Else

                    ' Other languages produce "City, State  Zip", with two spaces before the zip,
                    ' for example "Springfield, IL  62701".
                    If Not m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull Then
                        sPropertyAddress3 = m_dtPropertyInfo.Rows(0).Item("City")
                    End If

                    If Not m_dtPropertyInfo.Rows(0).Item("State") Is System.Convert.DBNull Then
                        sPropertyAddress3 = sPropertyAddress3 & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                    End If

                    If Not m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull Then
                        sPropertyAddress3 = sPropertyAddress3 & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                    End If
                End If

                ' The phone is split at iTelephonePart2. For example, with AreaCode "555",
                ' Telephone "1234567" and a split of 3, it becomes "(555) 123-4567". The area code
                ' part is omitted when it is null.
                If Not m_dtPropertyInfo.Rows(0).Item("AreaCode") Is System.Convert.DBNull Then
                    sPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
                End If
                If Not m_dtPropertyInfo.Rows(0).Item("Telephone") Is System.Convert.DBNull Then
                    sPhone = sPhone & Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), Globals.VM_App.iTelephonePart2) & "-"
                    sPhone = sPhone & Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), Globals.VM_App.iTelephonePart2 + 1)
                End If

                If Not m_dtPropertyInfo.Rows(0).Item("Email") Is System.Convert.DBNull Then
                    sEmailAddress = m_dtPropertyInfo.Rows(0).Item("Email")
                End If
                If Not m_dtPropertyInfo.Rows(0).Item("WebAddress") Is System.Convert.DBNull Then
                    sWebAddress = m_dtPropertyInfo.Rows(0).Item("WebAddress")

                End If

                ' A null Country leaves the country name empty.
                If Not m_dtPropertyInfo.Rows(0).Item("Country") Is System.Convert.DBNull Then
                    iCountryID = m_dtPropertyInfo.Rows(0).Item("Country")

                    ' The numeric Country ID is turned into a name by a database function. An
                    ' empty result leaves sCountryNAme empty.
                    Dim dt As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountryID & ")", "NewTable")
                    If Not dt Is Nothing Then
                        If dt.Rows.Count > 0 Then
                            sCountryNAme = dt.Rows(0)(0)

                        End If
                    End If
                End If

            End If

            ' The header text goes into the FormText column of the data source, while the FormText
            ' parameter is set empty below.
            sReportHeaderText = Reports.CLInvoiceText(iTextLanguage)
            dti_CLInvoiceDetail.Rows(0).Item("FormText") = sReportHeaderText

            dPaymentTotal = Reports.CLTotalPaymentDist(iInvoiceID)
            'obtain the invoice date
            Dim InvoiceDate As DateTime = GetInvoiceDate(iInvoiceID)

            RepODoc = ReportFactory.Get("CLRepInvoice", False, False)


            RepODoc.SetDataSource(dti_CLInvoiceDetail)
            RepODoc.OpenSubreport("CLRepInvoiceDetail.rpt").SetDataSource(dsiCLInvoice)
            RepODoc.OpenSubreport("FroCashIncTaxSumm.rpt").SetDataSource(dti_IncTaxInvSum)
            SetParamFieldValue(pfNParamFieldObj, "HotelName", sPropertyName, "")
            SetParamFieldValue(pfNParamFieldObj, "InvoiceNum", iInvoiceID, "")
            SetParamFieldValue(pfNParamFieldObj, "StartDate", InvoiceDate, "")
            SetParamFieldValue(pfNParamFieldObj, "Clerk", Globals.VM_EmpLogIn.EmpLogIn, "")
            SetParamFieldValue(pfNParamFieldObj, "FormText", "", "")
            SetParamFieldValue(pfNParamFieldObj, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "")

            Dim sHeadingText, sPayText As String
            sHeadingText = String.Empty
            sPayText = String.Empty
            ' The payment terms heading and text are filled only when IsItalyLocal holds. For
            ' example, 30 days and end of month gives "30 Days End Of Month". Otherwise both
            ' parameters are empty.
            If Globals.Country.IsItalyLocal Then
                sHeadingText = "Payment Terms"

                sPayText = Utility.GetPaymentTermsByCLID(iCLID) & " Days"

                If Utility.IsEndOfMonth(iCLID) Then
                    sPayText = sPayText & " End Of Month"
                End If
            End If
            SetParamFieldValue(pfNParamFieldObj, "PayTerms", sPayText, "")
            SetParamFieldValue(pfNParamFieldObj, "hPayTerms", sHeadingText, "")
            SetHeaderParametersReport(pfNParamFieldObj, RepODoc, iTextLanguage, "CLRepInvoice")
            ' sCountry keeps the property country name before it may be blanked, so the
            ' guest-country comparison below still sees it.
            sCountry = sCountryNAme
            dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            ' The property country is printed only when a HEADER logo row exists and its
            ' PrintPropertyCountry is set.
            If dt_subLogo.Rows.Count = 0 OrElse Not CBool(dt_subLogo.Rows(0).Item("PrintPropertyCountry")) Then
                sCountryNAme = ""
            End If

            ' If PrintGuestCountry is set, both guest countries are always printed. Otherwise each
            ' is blanked when it equals the property country, compared case-insensitively under
            ' Option Compare Text. For example, a guest in the hotel's own country gets no country
            ' line.
            If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) Then
                sGuestCountry = dti_CLInvoiceDetail.Rows(0).Item("GuestCountry").ToString
                sGuestBillCountry = dti_CLInvoiceDetail.Rows(0).Item("GuestBillCountry").ToString
            Else
                If dti_CLInvoiceDetail.Rows(0).Item("GuestCountry").ToString = sCountry Then
                    sGuestCountry = ""
                Else
                    sGuestCountry = dti_CLInvoiceDetail.Rows(0).Item("GuestCountry").ToString
                End If
                If dti_CLInvoiceDetail.Rows(0).Item("GuestBillCountry").ToString = sCountry Then
                    sGuestBillCountry = ""
                Else

                    sGuestBillCountry = dti_CLInvoiceDetail.Rows(0).Item("GuestBillCountry").ToString
                End If
            End If


            SetParamFieldValue(pfNParamFieldObj, "GuestCountry", sGuestCountry, "")
            SetParamFieldValue(pfNParamFieldObj, "GuestBillCountry", sGuestBillCountry, "")
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                SetParamFieldValue(pfNParamFieldObj, "Address", sPropertyAddress1, "")
                SetParamFieldValue(pfNParamFieldObj, "CityStateZip", sPropertyAddress3, "")
                SetParamFieldValue(pfNParamFieldObj, "Email", sEmailAddress, "")
                SetParamFieldValue(pfNParamFieldObj, "Phone", sPhone, "")
                SetParamFieldValue(pfNParamFieldObj, "WebAddr", sWebAddress, "")
                SetParamFieldValue(pfNParamFieldObj, "Country", sCountryNAme, "")
                SetParamFieldValue(pfNParamFieldObj, "HotelAddr2", sPropertyAddress2, "")
            Else
                SetParamFieldValue(pfNParamFieldObj, "Address", "", "")
                SetParamFieldValue(pfNParamFieldObj, "CityStateZip", "", "")
                SetParamFieldValue(pfNParamFieldObj, "Email", "", "")
                SetParamFieldValue(pfNParamFieldObj, "Phone", "", "")
                SetParamFieldValue(pfNParamFieldObj, "WebAddr", "", "")
                SetParamFieldValue(pfNParamFieldObj, "Country", "", "")
                SetParamFieldValue(pfNParamFieldObj, "HotelAddr2", "", "")
            End If

            SetParamFieldValue(pfNParamFieldObj, "TaxID", sPropTaxID, "")
            SetParamFieldValue(pfNParamFieldObj, "Footer", Reports.GetFooter("OTHERFOOTER", iTextLanguage), "")

            ' With no HEADER logo row, the logo is hidden but address and phone are shown.
            SetUpLetterHeadLogo(dt_subLogo, RepODoc, "Business.PropertyLogo.rpt")
            If dt_subLogo.Rows.Count > 0 Then
                SetParamFieldValue(pfNParamFieldObj, "DisplayLogo", CBool(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                SetParamFieldValue(pfNParamFieldObj, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                SetParamFieldValue(pfNParamFieldObj, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
            Else
                SetParamFieldValue(pfNParamFieldObj, "DisplayLogo", False, "")
                SetParamFieldValue(pfNParamFieldObj, "DisplayAddress", True, "")
                SetParamFieldValue(pfNParamFieldObj, "DisplayPhone", True, "")
            End If
            ' The tax-inclusive summary subreport is switched on only for tax-inclusive revenue.
            ' Its TaxName comes from the system parameters, or "GST" when that column is null.
            If Cashiering.IsRevTaxInclusive Then


                SetParamFieldValue(pfNParamFieldObj, "RevIncTaxSumm", True, "")
                Dim sTaxName As String = ""
                If Not IsDBNull(Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxName")) Then
                    sTaxName = Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxName") & ""
                Else
                    sTaxName = "GST"
                End If
                RepODoc.SetParameterValue("TaxName", sTaxName, "FroCashIncTaxSumm.rpt")
            Else
                SetParamFieldValue(pfNParamFieldObj, "RevIncTaxSumm", False, "")
                RepODoc.SetParameterValue("TaxName", "", "FroCashIncTaxSumm.rpt")
            End If
            SetParamFieldValue(pfNParamFieldObj, "LanguageID", iTextLanguage, "")

            ' The collected parameter fields are applied to the main report only after every value
            ' above has been added.
            SetParametersForMainReport(RepODoc, pfNParamFieldObj, "")


            ' The detail subreport gets its own header parameters, date format, currency symbol
            ' and payment total directly, by subreport name.
            SetHeaderParametersSubReport(RepODoc, iTextLanguage, "CLRepInvoiceDetail")

            RepODoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "CLRepInvoiceDetail.rpt")
            RepODoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "CLRepInvoiceDetail.rpt")
            RepODoc.SetParameterValue("PaymentTotal", dPaymentTotal, "CLRepInvoiceDetail.rpt")
            pd.Document = New PrintDocument
            pd.PrinterSettings = New PrinterSettings


            ' With the dialog option on, the report targets the stored printer. Otherwise it
            ' targets the default printer, and that name is stored, which makes the check below
            ' match and print without a dialog.
            If m_bDisplayPrintDialog Then
                RepODoc.PrintOptions.PrinterName = Trim(m_sPrinterName)

            Else
                RepODoc.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                m_sPrinterName = pd.PrinterSettings.PrinterName

            End If



            ' Emailing happens instead of printing when the account has email invoices enabled and
            ' a non-empty EMail. The report is exported to the report path as Invoice_<ID>.pdf.
            If CityLedger.EMailInvoices(iCLID) AndAlso
                Not IsDBNull(dti_CLInvoiceDetail.Rows(0).Item("EMail")) AndAlso
                dti_CLInvoiceDetail.Rows(0).Item("EMail") <> "" Then
                sExportPath = Utility.VM_ReportPath() & "Invoice_" & iInvoiceID.ToString & ".pdf"
                RepODoc.ExportToDisk(ExportFormatType.PortableDocFormat, sExportPath)
                If Not blnIncludeGuestFolio Then
                    Globals.UtilityEmail.EmailDocument(sExportPath, dti_CLInvoiceDetail.Rows(0).Item("EMail"), Globals.Translate.Translate_sStr("Invoice", False), Globals.Translate.Translate_sStr("See invoice attached", False), "")
                Else

                    Dim dtFolios As New ArrayList
                    ' With folios included, the invoice PDF is put first in the folio file list
                    ' and sent in one mail. This mail is sent only when the folio list is
                    ' non-empty.
                    dtFolios = PrintGuestOrGroupFolioForInvoice(iInvoiceID, True, False, "")
                    If dtFolios IsNot Nothing AndAlso dtFolios.Count > 0 Then
                        dtFolios.Insert(0, sExportPath)
                        Globals.UtilityEmail.EmailMultipleDocument(dtFolios.ToArray(GetType(String)), dti_CLInvoiceDetail.Rows(0).Item("EMail"), Globals.Translate.Translate_sStr("Invoice", False), Globals.Translate.Translate_sStr("See invoice attached", False), "")
                    End If

                End If
                bStatus = True

            Else


                ' The dialog shows when the stored printer is blank or differs from the report's
                ' printer. With the dialog option on and no printer picked yet, the first invoice
                ' shows it and the later ones reuse the choice. Cancelling returns False, which
                ' stops the run.
                If RepODoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If pd.ShowDialog <> DialogResult.OK Then
                        bStatus = False
                    Else
                        Dim iNumberOfCopies As Integer
                        Dim sPrinterName As String
                        iNumberOfCopies = pd.PrinterSettings.Copies
                        sPrinterName = pd.PrinterSettings.PrinterName
                        m_sPrinterName = sPrinterName

                        RepODoc.PrintOptions.PrinterName = sPrinterName
                        ' Prints the copy count chosen in the dialog, collated, pages 1 to 999.
                        ' The folios then go to the same printer.
                        RepODoc.PrintToPrinter(iNumberOfCopies, True, 1, 999)
                        If blnIncludeGuestFolio Then
                            PrintGuestOrGroupFolioForInvoice(iInvoiceID, False, True, sPrinterName)
                        End If
                        bStatus = True

                    End If
                Else
                    ' No dialog: one collated copy to the current printer, followed by the folios
                    ' there if they were requested.
                    RepODoc.PrintToPrinter(1, True, 1, 999)
                    If blnIncludeGuestFolio Then
                        PrintGuestOrGroupFolioForInvoice(iInvoiceID, False, True, RepODoc.PrintOptions.PrinterName)
                    End If
                    bStatus = True
                End If
            End If


            ' The report is closed and its data source cleared after output, so the document does
            ' not keep holding the invoice tables.
            RepODoc.Close()
            RepODoc.SetDataSource(DirectCast(Nothing, DataTable))


        End If

        Return bStatus
    End Function

    ''' <summary>
    ''' Reads the invoice's PostingDate. If there is no row or the value is null, it returns
    ''' Nothing, which is the default DateTime value.
    ''' </summary>
    Private Function GetInvoiceDate(ByVal intInvoiceID As Integer) As DateTime
        Dim sSQL As String = ""
        Dim dt As DataTable
        sSQL = "Select PostingDate From CLInvoice Where CLInvoiceID = " & intInvoiceID
        dt = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item("PostingDate")) Then
            GetInvoiceDate = CDate(dt.Rows(0).Item("PostingDate"))
        Else
            GetInvoiceDate = Nothing
        End If
    End Function

    ''' <summary>
    ''' Prints or emails the guest or group folio behind each detail line of the invoice. When
    ''' bEmail is True, it returns one entry per detail row for attaching; otherwise the list stays
    ''' empty.
    ''' </summary>
    Private Function PrintGuestOrGroupFolioForInvoice(ByVal intInvoiceID As Integer, ByVal bEmail As Boolean, ByVal bPrint As Boolean, Optional ByVal sPrinterName As String = "") As ArrayList

        'Print the guest folios attached to the invoice.
        Dim dtFolios As New ArrayList
        Try


            Dim objCashFolio As New CashieringFolio
            Dim dtResultTable As DataTable
            Dim sSQL As String
            Dim intSubFolioId As Integer
            Dim intCashTransId As Integer
            ' Joins the invoice detail lines to their cashiering transactions to find the
            ' sub-folio each line was posted from.
            sSQL = "SELECT cld.CLInvoiceID, cld.CLID, cld.CashTransLogID, ctl.ResSubFolioID, ctl.GroupSubFolioID, ctl.HouseAcctID "
            sSQL = sSQL & " FROM CLInvoiceDetail cld INNER JOIN CashieringTransLog ctl on cld.CashTransLogID = ctl.CashTransLogID "
            sSQL = sSQL & " WHERE cld.CLInvoiceID=" & intInvoiceID

        dtResultTable = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        If dtResultTable IsNot Nothing Then
            For Each dr As DataRow In dtResultTable.Rows
                Dim dtFolio As String = ""

                ' A null CashTransLogID is passed on as 0.
                If dr("CashTransLogID") IsNot Nothing AndAlso dr("CashTransLogID") IsNot System.DBNull.Value Then
                    intCashTransId = CType(dr("CashTransLogID"), Int32)
                Else
                    intCashTransId = 0

                End If
                ' ResSubFolioID wins over GroupSubFolioID. A row with neither prints nothing.
                If dr("ResSubFolioID") IsNot Nothing AndAlso dr("ResSubFolioID") IsNot System.DBNull.Value Then
                    intSubFolioId = CType(dr("ResSubFolioID"), Int32)
                    objCashFolio.PrintCashieringFolio(intSubFolioId, intCashTransId, False, bEmail, bPrint, True, True, dtFolio, sPrinterName, 0, False, 0)
                ElseIf dr("GroupSubFolioID") IsNot Nothing AndAlso dr("GroupSubFolioID") IsNot System.DBNull.Value Then
                    intSubFolioId = CType(dr("GroupSubFolioID"), Int32)
                    objCashFolio.PrintGroupCashieringFolio(intSubFolioId, intCashTransId, bEmail, bPrint, True, True, dtFolio, sPrinterName, False)
                End If

                ' When emailing, every row adds dtFolio as it stands after the folio call, so a
                ' row with no folio adds an empty string.
                If bEmail Then
                    dtFolios.Add(dtFolio)

                End If

            Next
        End If

            objCashFolio.Close()
        Catch ex As Exception
            Throw
        End Try
        Return dtFolios

    End Function
    ''' <summary>
    ''' Sends an Italian-local invoice report to the printer through ItalyInvoicePrinter, using the
    ''' print dialog that PrintInvoice set up.
    ''' </summary>
    Public Sub PrintToInvoicePrinter(ByRef rd As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByRef pd As System.Windows.Forms.PrintDialog)

        Dim objItalyInvocePrinter As New ItalyInvoicePrinter

        objItalyInvocePrinter.PrintToInvoicePrinter(rd, pd)

    End Sub

End Class
