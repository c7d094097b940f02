' Builds guest folio and checkout summary reports with Crystal Reports for reservation sub-folios,
' house accounts and group sub-folios, then prints them, exports them as PDF or e-mails them.
' Callers choose the target through ResSubFolioID, GroupSubFolioID or HouseAccountID, whose
' setters clear the other two, and set any preview filters. They then call a Print method, which
' fills the shared header, content and summary tables, binds them to the report and its
' subreports, and sets parameters. Italian properties may get a fiscal invoice or receipt instead,
' and Mexican ones a CFDI tax proof with a QR image. PrintBatchByRSF e-mails or prints a whole
' list.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web.Mail
Imports System.Runtime.InteropServices
Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Reports
Imports BelroVan.Business.Cashiering
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Container
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Models.Mexico
Imports BelroVan.Shared.Services

''' <summary>Business logic for creating folios for groups and individuals</summary>
Public Class CashieringFolio
    ''' <summary>
    ''' Reservation sub-folio that PrintCashieringFolio and PrintCashieringFolioSummary use when
    ''' their override argument is 0. Setting it through ResSubFolioID zeroes the group and house
    ''' account IDs, so after any of the three target setters at most one target is non-zero.
    ''' </summary>
    Private m_iResSubFolioID As Integer
    ''' <summary>
    ''' Group sub-folio used by PrintGroupCashieringFolio and PrintGroupCashieringFolioSummary when
    ''' pGSFoverride is 0. The GroupSubFolioID setter zeroes the other two targets.
    ''' </summary>
    Private m_iGroupSubFolioID As Integer
    ''' <summary>
    ''' House account used by PrintCashieringFolio when bIsHouseAccount is True and pRSFoverride is
    ''' 0, both for the language and payment lookups and for the header and charge queries.
    ''' </summary>
    Private m_iHouseAcctID As Integer
    ''' <summary>
    ''' Group filter that PrintBatchByRSF hands to CashieringFolioList together with the two include
    ''' flags.
    ''' </summary>
    Private m_GroupID As Integer
    ''' <summary>
    ''' The preview filters (this flag, posting code, posting type and the date range) reach the
    ''' reservation and group folio and summary queries only when this is True and the checkout-only
    ''' flag is False. Otherwise those queries get the default date and zeros.
    ''' </summary>
    Private m_bApplyFilters As Boolean
    Private m_iPostingCodeID As Integer
    Private m_iPostingTypeID As Integer
    ''' <summary>
    ''' Date range for filtered previews. The house account charge query always receives it,
    ''' whatever the filter flag, and so does the house account header when no ticket is given.
    ''' </summary>
    Private m_From As Date
    Private m_To As Date
    ''' <summary>
    ''' Checkout-only preview flag behind Preview_CheckoutONLY. It is separate from m_bCheckOut:
    ''' this one only decides whether filters apply, while m_bCheckOut drives copy counts and the
    ''' Italian fiscal branch.
    ''' </summary>
    Private m_bIsCheckout As Boolean
    ''' <summary>
    ''' Recipient for every e-mail route in EmailReport. AttemptEmail overwrites it with the guest's
    ''' address, and the value stays on the instance for later calls.
    ''' </summary>
    Private m_sMailTo As String
    ''' <summary>
    ''' Sender used only by the System.Web.Mail route. When it is blank, EmailReport writes a fixed
    ''' sender into this field, so later calls keep that sender.
    ''' </summary>
    Private m_sMailFrom As String
    ''' <summary>
    ''' Individual folio report. PrintCashieringFolio creates it from ReportFactory only while it is
    ''' Nothing, and the Italian branch can replace it. After printing it is closed but kept, so
    ''' later calls on the same instance reuse the same document. Close disposes it and sets it to
    ''' Nothing.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Individual summary report, created on the first PrintCashieringFolioSummary call and reused
    ''' afterwards. That method closes it after each run, and Close does not touch it.
    ''' </summary>
    Private m_rptSum As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Header row table for the current folio. The print methods refill it before binding, except
    ''' the individual summary for a house account. The Mexican path adds an ImageLogo column, and
    ''' PrintCompanyOnGuestForms and the billing-address fallback edit its first row in place.
    ''' </summary>
    Private m_dtHdr As New DataTable
    ''' <summary>
    ''' Charge lines for the current folio. HidePrivateRateFigures zeroes amounts in this table, so
    ''' it must be filled before that call and bound to the charges subreport after it.
    ''' </summary>
    Private m_dtContent As New DataTable
    ''' <summary>
    ''' Rows for the summary subreport. Both summary methods fill it from either the detail query or
    ''' the plain summary query, depending on IncludeDetails.
    ''' </summary>
    Private m_dtSummary As DataTable
    ''' <summary>
    ''' Header logo settings row from PropertyLogo. Besides the image it carries the flags read
    ''' here: PrintPropertyCountry, PrintGuestCountry, SuppressPrintingComanyName, DisplayLogo,
    ''' DisplayAddress and DisplayPhone. An empty table sends each of these checks to its default
    ''' branch.
    ''' </summary>
    Private dt_subLogo As DataTable
    ''' <summary>
    ''' Property details. The print methods reload this table when it is Nothing or empty, and every
    ''' lookup reads row 0 only. PrintBatchByRSF preloads it once for its whole loop.
    ''' </summary>
    Private m_dtPropertyInfo As New DataTable
    ''' <summary>
    ''' Batch scope flags passed to CashieringFolioList. Which rows each one adds is decided there.
    ''' </summary>
    Private m_bIncludeGroups As Boolean
    Private m_bIncludeIndividuals As Boolean
    ''' <summary>
    ''' Checkout mode, set through CheckOut. When True, the Italian fiscal branch starts without
    ''' asking and regenerates electronic documents, and the individual folio and summary use
    ''' FolioNumCopies for their copy count. PrintBatchByRSF and PrintGroupCashieringFolioSummary
    ''' reset it to False.
    ''' </summary>
    Private m_bCheckOut As Boolean
    ''' <summary>
    ''' Language of the last folio built. The print methods overwrite it from the sub-folio's
    ''' language preference before building a normal folio or a summary, so a value set through
    ''' LanguageID does not survive a print.
    ''' </summary>
    Private m_LanguageID As Integer
    ''' <summary>
    ''' Mexican tax service, used only where Country.IsMexicoLocal is True. It supplies the guest
    ''' RFC, CFDI data, certificate, property data, INE data and the QR image.
    ''' </summary>
    Private ReadOnly _mexTaxSrvc As IMexTaxService
    ''' <summary>
    ''' Text placed in the ItalyElectronicInvoice report parameter when the electronic invoice flag
    ''' is set on the normal layout path.
    ''' </summary>
    Private m_sItalyElectronicInvoice As String = "** Documento originale emesso elettronicamente **"
    ''' <summary>
    ''' Text for the ItalyElectronicReceipt parameter. Because it is empty, the receipt case sets
    ''' the same blank value as the no-document case.
    ''' </summary>
    Private m_sItalyElectronicReceipt As String = ""
    ''' <summary>
    ''' Letterhead choice. It starts as NOT_SET (0) and is loaded from ReportHeaderFormat on first
    ''' use. An e-mail print overwrites it with PRINT_HOTEL_ADDRESS, and the field keeps that value,
    ''' so later prints on the same instance also print the hotel address.
    ''' </summary>
    Private m_HeaderFormat As eHeaderFormat

    ''' <summary>
    ''' Resolves the Mexican tax service from the container once per instance. Every other field
    ''' starts empty and is filled by the properties and print methods.
    ''' </summary>
    Public Sub New()
        _mexTaxSrvc = FormsHelper.Create(Of IMexTaxService)()
    End Sub

    ''' <summary>
    ''' Setting this, True or False, resets the posting code, posting type and both dates to their
    ''' defaults. Setting any of those four afterwards turns the flag back to False, so filters must
    ''' be set after this property. For example, setting DateFrom and then CheckoutONLY = True
    ''' leaves no date filter.
    ''' </summary>
    Public Property Preview_CheckoutONLY() As Boolean
        Get
            Return m_bIsCheckout
        End Get
        Set(ByVal Value As Boolean)
            m_bIsCheckout = Value
            m_iPostingCodeID = 0
            m_iPostingTypeID = 0
            m_From = VM_Date.gdatDefaultDate
            m_To = VM_Date.gdatDefaultDate
        End Set
    End Property

    ''' <summary>
    ''' Has no effect on its own: the queries use the filters only when this is True and
    ''' Preview_CheckoutONLY is False.
    ''' </summary>
    Public Property Preview_ApplyFilters() As Boolean
        Get
            Return m_bApplyFilters
        End Get
        Set(ByVal Value As Boolean)
            m_bApplyFilters = Value
        End Set
    End Property

    ''' <summary>
    ''' Negative input is stored as 0, so -5 becomes 0, the same value the unfiltered queries pass.
    ''' Any assignment also turns Preview_CheckoutONLY off.
    ''' </summary>
    Public Property Preview_PostingCodeID() As Integer
        Get
            Return m_iPostingCodeID
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                m_iPostingCodeID = 0
            Else
                m_iPostingCodeID = Value
            End If
            m_bIsCheckout = False
        End Set
    End Property

    ''' <summary>
    ''' Same clamping as the posting code: values below 0 become 0, and any assignment turns
    ''' Preview_CheckoutONLY off.
    ''' </summary>
    Public Property Preview_PostingTypeID() As Integer
        Get
            Return m_iPostingTypeID
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                m_iPostingTypeID = 0
            Else
                m_iPostingTypeID = Value
            End If
            m_bIsCheckout = False
        End Set
    End Property

    ''' <summary>
    ''' Setting either date turns Preview_CheckoutONLY off. Nothing checks that the start comes
    ''' before the end.
    ''' </summary>
    Public Property Preview_DateFrom() As Date
        Get
            Return m_From
        End Get
        Set(ByVal Value As Date)
            m_From = Value
            m_bIsCheckout = False
        End Set
    End Property

    Public Property Preview_DateTo() As Date
        Get
            Return m_To
        End Get
        Set(ByVal Value As Date)
            m_To = Value
            m_bIsCheckout = False
        End Set
    End Property

    ''' <summary>
    ''' Checkout mode read by both folio print methods and the individual summary; m_bCheckOut lists
    ''' what it changes.
    ''' </summary>
    Public Property CheckOut() As Boolean
        Get
            Return m_bCheckOut
        End Get
        Set(ByVal value As Boolean)
            m_bCheckOut = value
        End Set
    End Property

    ''' <summary>
    ''' Only a starting value: each normal folio or summary build replaces it with the language
    ''' found for the sub-folio being printed.
    ''' </summary>
    Public Property LanguageID() As Integer
        Get
            Return m_LanguageID
        End Get
        Set(ByVal value As Integer)
            m_LanguageID = value
        End Set
    End Property

    ''' <summary>
    ''' Makes a reservation sub-folio the target by zeroing the group and house account IDs. Unlike
    ''' HouseAccountID, it leaves the checkout-only preview flag as it is.
    ''' </summary>
    Public Property ResSubFolioID() As Integer
        Get
            Return m_iResSubFolioID
        End Get
        Set(ByVal value As Integer)
            m_iResSubFolioID = value
            m_iGroupSubFolioID = 0
            m_iHouseAcctID = 0
        End Set
    End Property

    ''' <summary>
    ''' Makes a group sub-folio the target by zeroing the other two IDs. The checkout-only preview
    ''' flag is left as it is.
    ''' </summary>
    Public Property GroupSubFolioID() As Integer
        Get
            Return m_iGroupSubFolioID
        End Get
        Set(ByVal value As Integer)
            m_iResSubFolioID = 0
            m_iGroupSubFolioID = value
            m_iHouseAcctID = 0
        End Set
    End Property

    ''' <summary>
    ''' Makes a house account the target by zeroing the other two IDs. It also turns the
    ''' checkout-only preview flag off.
    ''' </summary>
    Public Property HouseAccountID() As Integer
        Get
            Return m_iHouseAcctID
        End Get
        Set(ByVal value As Integer)
            m_iResSubFolioID = 0
            m_iGroupSubFolioID = 0
            m_iHouseAcctID = value
            m_bIsCheckout = False
        End Set
    End Property

    Public Property GroupID() As Integer
        Get
            Return m_GroupID
        End Get
        Set(ByVal value As Integer)
            m_GroupID = value
        End Set
    End Property

    Public Property IncludeGroups() As Boolean
        Get
            Return m_bIncludeGroups
        End Get
        Set(ByVal value As Boolean)
            m_bIncludeGroups = value
        End Set
    End Property

    Public Property IncludeIndividuals() As Boolean
        Get
            Return m_bIncludeIndividuals
        End Get
        Set(ByVal value As Boolean)
            m_bIncludeIndividuals = value
        End Set
    End Property

    ''' <summary>
    ''' Recipient for EmailReport. AttemptEmail replaces it with the guest address it finds.
    ''' </summary>
    Public Property MailTo() As String
        Get
            Return m_sMailTo
        End Get
        Set(ByVal Value As String)
            m_sMailTo = Value
        End Set
    End Property

    ''' <summary>
    ''' Sender for the System.Web.Mail route only; the SMTP helper and Outlook routes do not read
    ''' it.
    ''' </summary>
    Public Property MailFrom() As String
        Get
            Return m_sMailFrom
        End Get
        Set(ByVal Value As String)
            m_sMailFrom = Value
        End Set
    End Property

    ''' <summary>
    ''' Each table is disposed and set to Nothing only when it holds rows; an empty table stays as
    ''' it is. The print methods reload the property table when it is Nothing or empty, and the
    ''' folio print methods refill the other two before use, so a print after Close still has data.
    ''' The summary report m_rptSum is not released here.
    ''' </summary>
    Public Sub Close()
        If Not m_dtHdr Is Nothing Then
            If m_dtHdr.Rows.Count > 0 Then
                m_dtHdr.Dispose()
                m_dtHdr = Nothing
            End If
        End If
        If Not m_dtPropertyInfo Is Nothing Then
            If m_dtPropertyInfo.Rows.Count > 0 Then
                m_dtPropertyInfo.Dispose()
                m_dtPropertyInfo = Nothing
            End If
        End If
        If Not m_dtContent Is Nothing Then
            If m_dtContent.Rows.Count > 0 Then
                m_dtContent.Dispose()
                m_dtContent = Nothing
            End If
        End If
        ' IsLoaded guards Close, so a report that was never loaded is only disposed.
        If Not m_rpt Is Nothing Then
            If m_rpt.IsLoaded Then m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Tries three routes in turn, each only after the previous one failed: the SMTP helper,
    ''' then Outlook through COM, then System.Web.Mail. Returns True when any of the three
    ''' routes sent the message. An empty export path sends the text with no attachment on
    ''' every route.
    ''' </summary>
    Public Function EmailReport(ByVal sExportPath As String, ByVal sSubject As String, ByVal sBody As String) As Boolean
        Dim bEmailSuccess As Boolean
        Dim sOutlookMsg As String = ""
        ' First route: the shared SMTP helper. A False return and an exception both leave
        ' bEmailSuccess False, so the Outlook route runs next.
        Try
            If Globals.UtilityEmail.SendEmail_Smtp(m_sMailTo, sSubject, sBody, sExportPath, False) = True Then
                bEmailSuccess = True
            Else
                bEmailSuccess = False
            End If
        Catch ex As System.Exception
            bEmailSuccess = False
        End Try
        If bEmailSuccess = False Then
            ' Second route: Outlook through COM. Logon passes no profile or password, hides the
            ' logon dialog and asks for a new session. Only ExternalException is caught here, and
            ' its message is kept for the final error box.
            Try
                Dim objApp As New Microsoft.Office.Interop.Outlook.Application
                Dim objMapi As Microsoft.Office.Interop.Outlook._NameSpace
                objMapi = objApp.GetNamespace("MAPI")
                objMapi.Logon(, , False, True)
                Dim eMail As Microsoft.Office.Interop.Outlook.MailItem
                eMail = objApp.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)
                eMail.To = m_sMailTo
                eMail.Subject = sSubject
                eMail.Body = sBody
                If Not String.IsNullOrEmpty(sExportPath) Then eMail.Attachments.Add(sExportPath)
                eMail.Send()
                bEmailSuccess = True
            Catch ex As ExternalException
                bEmailSuccess = False
                sOutlookMsg = ex.Message
            End Try
        End If
        ' Third route, run only when both earlier routes failed: a plain-text System.Web.Mail
        ' message. A blank or all-space sender is replaced with a fixed address that is stored
        ' back into m_sMailFrom, so later calls also use it.
        If bEmailSuccess = False Then
            Dim objMailMessage As New MailMessage
            If Len(Trim(m_sMailFrom)) = 0 Then
                m_sMailFrom = "reports@mailhost.example"
            End If
            objMailMessage.To = m_sMailTo
            objMailMessage.From = m_sMailFrom
            objMailMessage.Body = sBody
            objMailMessage.Subject = sSubject
            objMailMessage.BodyFormat = MailFormat.Text
            Dim attachment As MailAttachment
            If Not String.IsNullOrEmpty(sExportPath) Then
                attachment = New MailAttachment(sExportPath)
                objMailMessage.Attachments.Add(attachment)
            End If
            Try
                ' No SMTP server is set here, so SmtpMail uses its own default server setting.
                SmtpMail.Send(objMailMessage)        'Send Message
                bEmailSuccess = True
                objMailMessage = Nothing
                attachment = Nothing
            Catch ex As System.Exception
                ' On this last failure the user sees two boxes: the first gives the export path so
                ' the PDF can be mailed by hand, the second shows the Outlook and SMTP error texts
                ' joined by a line break. The function then returns False.
                MsgBox(Translate.Translate_sStr("Email feature requires local SMPT or MS Outlook Account.", False) & " " & vbCrLf & Translate.Translate_sStr("This report can be mailed (manually) from", False) & " " & vbCrLf & vbCrLf & sExportPath)
                sOutlookMsg = sOutlookMsg + vbCrLf + ex.Message
                MsgBox(sOutlookMsg)
            End Try
        End If
        Return bEmailSuccess
    End Function

    ''' <summary>
    ''' Prints or e-mails the folio of every sub-folio in the batch list. Checkout mode is switched
    ''' off first. The header format and property details are loaded once here, so each
    ''' PrintCashieringFolio call in the loop reuses them instead of looking them up again.
    ''' </summary>
    Public Sub PrintBatchByRSF()
        Dim dt_RSF As New DataTable
        Dim row As DataRow
        Dim iResSubFolioID As Integer
        Dim iCTLID As Integer
        Dim bIsHouseAccount As Boolean
        Dim bEmail As Boolean
        Dim bPrint As Boolean
        Dim bMsgboxAfterEmail As Boolean
        Dim bIncludeGuestFolioWithInvoice As Boolean
        Dim sFolioEmailExportFile As String

        m_bCheckOut = False
        m_HeaderFormat = ReportHeaderFormat()
        m_dtPropertyInfo = Globals.Tables.PropertyInfo("")

        ' The list depends on the group and include flags, and each row must carry a ResSubFolioID
        ' column.
        dt_RSF = CashieringFolioList(m_bIncludeGroups, m_bIncludeIndividuals, m_GroupID)
        For Each row In dt_RSF.Rows
            ' Sub-folios with a private rate are skipped entirely: the GoTo pair only jumps to
            ' Continue For, so these folios are neither e-mailed nor printed.
            If CType(IsRatePrivate(row.Item("ResSubFolioID")), Boolean) = True Then GoTo HERE Else GoTo THERE
HERE:           Continue For
THERE:
            ' AttemptEmail returns True when it found a valid guest address and built the folio
            ' for e-mail. Only when it returns False is the folio printed here, with iFromBatch =
            ' 1 and, since checkout mode is off, one copy on the normal route.
            If Not AttemptEmail(row.Item("ResSubFolioID")) Then
                iResSubFolioID = row.Item("ResSubFolioID")
                iCTLID = 0
                bIsHouseAccount = False
                bEmail = False
                bPrint = True
                bMsgboxAfterEmail = False
                bIncludeGuestFolioWithInvoice = False
                sFolioEmailExportFile = ""
                PrintCashieringFolio(iResSubFolioID, iCTLID, bIsHouseAccount, bEmail, bPrint, bMsgboxAfterEmail, bIncludeGuestFolioWithInvoice, sFolioEmailExportFile, "", 1, False, 0)
            End If
        Next

        ' The closing message appears once after the loop, whatever happened to each sub-folio.
        MsgBox(Translate.Translate_sStr("All Reg Cards have been Printed/Emailed!", False))
    End Sub

    ''' <summary>
    ''' Reads the IncludeSummary flag from the first FormText row whose trimmed Form is 'Cashiering
    ''' Folio'. The SQL ISNULL already turns a null into 0. No row, a Nothing result or a 0 gives
    ''' False; any non-zero value gives True. Both folio print methods consult this after printing
    ''' to decide whether the summary report follows.
    ''' </summary>
    Public Function IncludeFolioSummary() As Boolean
        Dim sSQL As String = ""
        Dim dt As DataTable
        Dim bSummary As Boolean

        sSQL = "SELECT ISNULL(IncludeSummary,0) AS IncludeSummary FROM FormText WHERE RTRIM(Form) = 'Cashiering Folio' "
        dt = SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        bSummary = False
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                If dt.Rows(0)("IncludeSummary") IsNot System.Convert.DBNull Then
                    If CInt(dt.Rows(0)("IncludeSummary")) <> 0 Then
                        bSummary = True
                        GoTo Done
                    Else
                        bSummary = False
                        GoTo Done
                    End If
                End If
            End If
        End If
Done:
        Return bSummary
    End Function

    ''' <summary>
    ''' Same lookup as IncludeFolioSummary, but for the IncludeDetails column, which the query
    ''' returns under the alias IncludeSummary, so the checks below read that alias. True makes both
    ''' summary methods use the detail query instead of the plain summary query.
    ''' </summary>
    Public Function IncludeDetails() As Boolean
        Dim sSQL As String = ""
        Dim dt As DataTable
        Dim bDetails As Boolean

        sSQL = "SELECT ISNULL(IncludeDetails,0) AS IncludeSummary FROM FormText WHERE RTRIM(Form) = 'Cashiering Folio' "
        dt = SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        bDetails = False
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                If dt.Rows(0)("IncludeSummary") IsNot System.Convert.DBNull Then
                    If CInt(dt.Rows(0)("IncludeSummary")) <> 0 Then
                        bDetails = True
                        GoTo Done
                    Else
                        bDetails = False
                        GoTo Done
                    End If
                End If
            End If
        End If
Done:
        Return bDetails
    End Function

    ''' <summary>
    ''' Returns the FOLIOHEADING text for a language, or an empty string when no row matches or the
    ''' text is null. For language 6 the FormText filter becomes WHERE Form = 'FOLIOHEADING' AND
    ''' LanguageID=6, and only the first row is read.
    ''' </summary>
    Public Function GetFolioHeading(ByVal iLanguageID As Integer) As String
        Dim dt As DataTable
        Dim sFolioHeading As String
        dt = FormText("WHERE Form = 'FOLIOHEADING' AND LanguageID=" & iLanguageID)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            If IsDBNull(dt.Rows(0)("Text")) Then
                sFolioHeading = ""
                GoTo Done
            Else
                sFolioHeading = dt.Rows(0)("Text")
                GoTo Done
            End If
        Else
            sFolioHeading = ""
            GoTo Done
        End If
Done:
        Return sFolioHeading
    End Function

    ''' <summary>
    ''' Builds and outputs the folio of one group sub-folio; pGSFoverride 0 means the
    ''' GroupSubFolioID property. bPrint and bEmail pick the outputs. With
    ''' bIncludeGuestFolioWithInvoice the PDF is only exported, and its path comes back through
    ''' sFolioEmailExportFile for the caller to attach. sSelectedPrinterName chooses the printer on
    ''' the normal route, and forceNormal uses the standard layout and queries even on a Mexican
    ''' property.
    ''' </summary>
    Public Sub PrintGroupCashieringFolio(Optional ByVal pGSFoverride As Integer = 0,
                                  Optional ByVal pCTLID As Integer = 0,
                                  Optional ByVal bEmail As Boolean = False, Optional ByVal bPrint As Boolean = True, Optional ByVal bMsgboxAfterEmail As Boolean = False,
                                  Optional ByVal bIncludeGuestFolioWithInvoice As Boolean = False, Optional ByRef sFolioEmailExportFile As String = "",
                                  Optional ByVal sSelectedPrinterName As String = "", Optional forceNormal As Boolean = False)

        Dim rptFroCashieringGRP As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim sHotelname As String = ""
        Dim sHotelAddress As String = ""
        Dim sHotelCityStateZip As String = ""
        Dim sHotelPhone As String = ""
        Dim sHotelEmail As String = ""
        Dim sHotelWebAddr As String = ""
        Dim sCheckOutEmpName As String = ""
        Dim sCreditCardNum As String = ""
        Dim dt_CCAuthSignature As DataTable
        Dim dtTaxSum As DataTable
        Dim i_prop_country_id As Integer
        Dim sPropertyCountry As String = ""
        Dim sPropertycountry_name As String = ""
        Dim dt As DataTable
        Dim sHotelAddress2 As String = ""
        Dim sHotelTaxID As String = ""
        Dim sFolioHeading As String = ""
        Dim paramFields As New ParameterFields
        Dim sSerialNumber As String

        Dim IsItalyLocal = Country.IsItalyLocal()

        Dim bFoundReceipt As Boolean = False
        Dim bFoundInvoice As Boolean = False
        Dim printElectronicInvoice As Boolean = False
        Dim printElectronicReceipt As Boolean = False

        Dim bIsLocal As Boolean = Country.IsMexicoLocal
        Dim bFoxPro As Boolean = Country.IsDataExpress
        Dim bPrintCashInvoiceDetail As Boolean = Utility.IsMexicoPrintInvoiceDetail()
        Dim ResSubFolioIDOverride As Integer

        ' A non-zero override wins over the stored group sub-folio ID, and every query below uses
        ' the resolved ResSubFolioIDOverride.
        If pGSFoverride = 0 Then
            ResSubFolioIDOverride = m_iGroupSubFolioID
        Else
            ResSubFolioIDOverride = pGSFoverride
        End If

        ' Italian fiscal branch. At checkout it starts without a question; otherwise it runs only
        ' for a print-only call whose user answers Yes. Once it is entered, bFoundInvoice is True,
        ' so the normal folio below is skipped whatever happens. If the user declines to print a
        ' regenerated document, the report stays Nothing, and nothing is printed or e-mailed.
        If IsItalyLocal Then
            Dim msgboxresult As MsgBoxResult
            'check for reprint or pre/reprint
            If m_bCheckOut = True OrElse (bPrint = True AndAlso bEmail = False AndAlso MsgBox("Pre/Reprint Fiscal Invoice/Receipt?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                bFoundInvoice = True
                Dim oInvoice As New InvoiceReceiptReport
                Dim recreateElectronicInvoice As Boolean
                Dim recreateElectronicReceipt As Boolean
                ' Electronic invoice: checkout regenerates it, and other calls ask first. After
                ' regeneration a second question, defaulting to No, decides whether it is printed.
                ' Without regeneration the warning box is shown and the existing document is built
                ' for printing. The True argument marks the ID as a group sub-folio.
                If oInvoice.IsElectronicInvoice(ResSubFolioIDOverride, True) Then
                    If m_bCheckOut = True Then
                        recreateElectronicInvoice = True
                    Else
                        msgboxresult = MsgBox("Pre/Recreate Electronic Invoice?", MsgBoxStyle.YesNo)
                        If msgboxresult = MsgBoxResult.Yes Then
                            recreateElectronicInvoice = True
                        Else
                            recreateElectronicInvoice = False
                        End If
                    End If
                    If recreateElectronicInvoice = True Then
                        rptFroCashieringGRP = Nothing
                        oInvoice.GenerateElectronicInvoice(ResSubFolioIDOverride, True, m_bCheckOut, 0, 0)
                        msgboxresult = MsgBox("Print Electronic Invoice?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                        If msgboxresult = MsgBoxResult.Yes Then
                            rptFroCashieringGRP = oInvoice.GenerateInvoiceOrReceipt(ResSubFolioIDOverride, True, m_bCheckOut)
                            printElectronicInvoice = True
                        Else
                            printElectronicInvoice = False
                        End If
                    Else
                        msgboxresult = MsgBox("ATTENZIONE - NON STAMPARE SU XRF - NON E’ POSSIBILE ANNULLARE QUESTO DOCUMENTO", vbExclamation)
                        rptFroCashieringGRP = oInvoice.GenerateInvoiceOrReceipt(ResSubFolioIDOverride, True, m_bCheckOut)
                        printElectronicInvoice = True
                    End If
                ElseIf oInvoice.IsElectronicReceipt(ResSubFolioIDOverride, True) Then
                    If m_bCheckOut = True Then
                        recreateElectronicReceipt = True
                    Else
                        msgboxresult = MsgBox("Pre/Recreate Electronic Receipt?", MsgBoxStyle.YesNo)
                        If msgboxresult = MsgBoxResult.Yes Then
                            recreateElectronicReceipt = True
                        Else
                            recreateElectronicReceipt = False
                        End If
                    End If
                    If recreateElectronicReceipt = True Then
                        rptFroCashieringGRP = Nothing
                        oInvoice.GenerateElectronicReceipt(ResSubFolioIDOverride, True, m_bCheckOut, 0)
                        msgboxresult = MsgBox("Print Electronic Receipt?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                        If msgboxresult = MsgBoxResult.Yes Then
                            rptFroCashieringGRP = oInvoice.GenerateInvoiceOrReceipt(ResSubFolioIDOverride, True, m_bCheckOut)
                            printElectronicReceipt = True
                        Else
                            printElectronicReceipt = False
                        End If
                    Else
                        msgboxresult = MsgBox("ATTENZIONE - NON STAMPARE SU XRF - NON E’ POSSIBILE ANNULLARE QUESTO DOCUMENTO", vbExclamation)
                        rptFroCashieringGRP = oInvoice.GenerateInvoiceOrReceipt(ResSubFolioIDOverride, True, m_bCheckOut)
                        printElectronicReceipt = True
                    End If
                Else
                    If m_bCheckOut <> True Then 'we are already displaying a checkout relevant msgbox
                        msgboxresult = MsgBox("ATTENZIONE - NON STAMPARE SU XRF - NON E’ POSSIBILE ANNULLARE QUESTO DOCUMENTO", vbExclamation)
                    End If
                    ' Neither electronic document exists, so the fiscal document is built, and
                    ' bFoundReceipt sends it to the invoice printer route below.
                    rptFroCashieringGRP = oInvoice.GenerateInvoiceOrReceipt(ResSubFolioIDOverride, True, m_bCheckOut)
                    bFoundReceipt = True
                End If
            End If
        End If

        ' Normal group folio, built only when the Italian branch did not run.
        If Not bFoundInvoice Then
            ' Get Property Logo
            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
            ' The logo row loaded just above supplies the country and company flags used below; it
            ' is loaded again before the logo subreport is set up. The header format is read from
            ' settings only while it is still NOT_SET.
            If m_HeaderFormat = eHeaderFormat.NOT_SET Then
                m_HeaderFormat = ReportHeaderFormat()
            End If
            ' An e-mailed folio always gets the hotel address header, and because the field keeps
            ' this value, later prints on this instance do too.
            If bEmail Then m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS
            ' The group sub-folio's own language drives the heading, the footer and the language-6
            ' address format; a value set through LanguageID is replaced here.
            m_LanguageID = LanguagePreference.GetLanguageIDBySubFolioID(SubFolioTypePreference.GroupSubFolio, ResSubFolioIDOverride)

            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                ' The property table is reloaded when Close dropped it or it came back empty.
                ' Every read below assumes it has at least one row.
                If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                    m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("PropertyName") Is System.Convert.DBNull) Then
                    sHotelname = m_dtPropertyInfo.Rows(0).Item("PropertyName")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Addr1") Is System.Convert.DBNull) Then
                    sHotelAddress = m_dtPropertyInfo.Rows(0).Item("Addr1")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Addr2") Is System.Convert.DBNull) Then
                    sHotelAddress2 = m_dtPropertyInfo.Rows(0).Item("Addr2")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("TaxID") Is System.Convert.DBNull) Then
                    sHotelTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
                    ' On a Mexican property the tax ID gets an 'RFC: ' prefix unless forceNormal
                    ' is set. When the address header is not used, the tax ID stays empty.
                    sHotelTaxID = If((bIsLocal AndAlso Not forceNormal), "RFC: " & sHotelTaxID, sHotelTaxID)
                End If

                ' Language 6 uses a postcode-first layout: spaces are removed from Zip, and its
                ' first three and last two characters are joined with a space before City. Zip '00
                ' 186' with City 'X' becomes '00186', then '001 86 X'. Other languages build
                ' 'City, State  Zip' with two spaces before the postcode, and a null City leaves
                ' the string starting with ', '.
                If m_LanguageID = 6 Then   'Italy
                    If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                        Dim sCity As String = m_dtPropertyInfo.Rows(0).Item("Zip")
                        sCity = sCity.Replace(" ", "")
                        sHotelCityStateZip = Left(sCity, 3) & " " & Right(sCity, 2)
                    End If
                    If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = sHotelCityStateZip & " " & m_dtPropertyInfo.Rows(0).Item("City")
                    End If
                Else
                    If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = m_dtPropertyInfo.Rows(0).Item("City")
                    End If
                    If Not (m_dtPropertyInfo.Rows(0).Item("State") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = sHotelCityStateZip & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                    End If
                    If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = sHotelCityStateZip & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                    End If
                End If
                ' The phone is '(AreaCode) ' followed by Telephone split at
                ' VM_App.iTelephonePart2. If that value were 3, AreaCode '212' and Telephone
                ' '5551234' would give '(212) 555-1234'. A null AreaCode leaves just the split
                ' number.
                If Not (m_dtPropertyInfo.Rows(0).Item("AreaCode") Is System.Convert.DBNull) Then
                    sHotelPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Telephone") Is System.Convert.DBNull) Then
                    sHotelPhone = sHotelPhone & Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2) & "-"
                    sHotelPhone = sHotelPhone & Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2 + 1)
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Email") Is System.Convert.DBNull) Then
                    sHotelEmail = m_dtPropertyInfo.Rows(0).Item("Email")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("WebAddress") Is System.Convert.DBNull) Then
                    sHotelWebAddr = m_dtPropertyInfo.Rows(0).Item("WebAddress")
                End If
                ' A null Country, or the name lookup returning no row, leaves the name empty.
                If Not IsDBNull(m_dtPropertyInfo.Rows(0).Item("Country")) Then
                    i_prop_country_id = m_dtPropertyInfo.Rows(0).Item("Country")
                    dt = SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & i_prop_country_id & ")", "NewTable")
                    If Not dt Is Nothing Then
                        If dt.Rows.Count > 0 Then sPropertycountry_name = dt.Rows(0)(0)
                    End If
                End If
                ' The country line prints only when the logo row's PrintPropertyCountry flag is
                ' set. The looked-up name is kept either way for the guest country comparison
                ' further down.
                If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintPropertyCountry") Then
                    sPropertyCountry = sPropertycountry_name
                Else
                    sPropertyCountry = ""
                End If
            End If

            ' Layout: the Mexican tax proof unless forceNormal is set, otherwise the standard
            ' group folio.
            rptFroCashieringGRP = ReportFactory.Get(If(bIsLocal AndAlso Not forceNormal, "FroCashieringMexTaxProofGroup", "FroCashieringFolioGRP"), False, False)
            m_dtHdr = CashieringFolioHeaderGRP(ResSubFolioIDOverride)

            'content query
            If bIsLocal AndAlso Not forceNormal Then
                ' On the tax proof, the charges come from the detail or summary query according to
                ' the invoice-detail setting. The group calls pass 2 where the individual folio
                ' passes 1.
                If bPrintCashInvoiceDetail = True Then
                    m_dtContent = CashieringFolioMexDetail(ResSubFolioIDOverride, 2)
                Else
                    m_dtContent = CashieringFolioMexSummary(ResSubFolioIDOverride, 2)
                End If
            Else
                ' Filters apply only when they are enabled and checkout-only preview is off.
                ' Otherwise the default date is passed twice with zero code, type and CTL IDs, the
                ' same values the checkout-only setter writes.
                If (Preview_ApplyFilters = True And Preview_CheckoutONLY = False) Then
                    m_dtContent = CashieringFolioGSF(ResSubFolioIDOverride, Preview_DateFrom, Preview_DateTo, m_iPostingCodeID, m_iPostingTypeID, pCTLID)
                Else
                    m_dtContent = CashieringFolioGSF(ResSubFolioIDOverride, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
                End If
            End If

            sCheckOutEmpName = CashieringFolio_CheckOutByGRP(ResSubFolioIDOverride).ToString

            ' The newest card authorisation for this sub-folio and CTL ID. Its signature image, if
            ' there is one, is loaded after the data sources are bound.
            Dim iccAuthID As Integer = Reports.GetLatestCCAuthID(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio, pCTLID, 0)

            ' Tax summary source: the Mexican summary for the tax proof, the Italian one on
            ' Italian properties, and otherwise the generic inclusive-tax summary with a 0 third
            ' argument.
            If bIsLocal AndAlso Not forceNormal Then
                dtTaxSum = CashieringFolioMexTaxSummary(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
            ElseIf IsItalyLocal Then
                dtTaxSum = Cashiering.GetItalyIncTaxSum(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
            Else
                dtTaxSum = Cashiering.GetIncTaxSummary(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio, 0)
            End If

            ' May overwrite the header's company and billing fields with the sales source company.
            ' A True result blanks the bill-to heading at the end of this block.
            Dim isInvoced As Boolean = PrintCompanyOnGuestForms(m_dtHdr)
            Dim Qr As Byte()

            ' For the tax proof, the CFDI's UUID and the voucher produce a QR image, stored in a
            ' new ImageLogo column on row 0 before the header is bound. The column goes onto the
            ' table fetched above, which does not have it yet.
            If bIsLocal AndAlso Not forceNormal Then
                Dim comprobante As Comprobante = _mexTaxSrvc.RetrieveComprobante(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
                Dim cfdi As MexTaxCfdi = _mexTaxSrvc.GetCfdiFromSubFolio(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
                Qr = _mexTaxSrvc.CreateQr(comprobante, cfdi.Uuid)
                m_dtHdr.Columns.Add(New DataColumn("ImageLogo", GetType(Byte())))
                m_dtHdr.Rows(0)("ImageLogo") = Qr
            End If

            Dim paymentDescription

            ' Any Mexican property, even with forceNormal set, shows the last payment's
            ' description as the payment type when one exists. An empty description keeps the
            ' header's own value.
            If bIsLocal Then
                paymentDescription = GetLastPaymentMadeDescription(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio, False)
                If paymentDescription <> "" Then
                    m_dtHdr.Rows(0)("PaymentType") = paymentDescription
                End If
            End If

            ' The main report is bound first, then the two subreports by file name. These names
            ' must match the subreports inside the layout chosen above.
            rptFroCashieringGRP.SetDataSource(m_dtHdr)
            rptFroCashieringGRP.OpenSubreport("FroCashieringFolioChargesGRP.rpt").SetDataSource(m_dtContent)
            rptFroCashieringGRP.OpenSubreport("FroCashIncTaxSumm.rpt").SetDataSource(dtTaxSum)

            dt_CCAuthSignature = GetCCAuthSignature(iccAuthID)

            ' The card signature subreport is set up only when the property is not Mexican and
            ' forceNormal is off. The individual folio tests only the property.
            If Not bIsLocal AndAlso Not forceNormal Then
                SetUpSignatureImage(dt_CCAuthSignature, rptFroCashieringGRP, "CCAuthSignature.rpt")
            End If

            SetParamFieldValue(paramFields, "SystemDate", ServerTimeStamp, "")
            SetParamFieldValue(paramFields, "EventName", m_dtHdr.Rows(0).Item("EventName"), "")
            ' CheckOutBy is blank on pre-printed paper.
            SetParamFieldValue(paramFields, "CheckOutBy", If(IsPrePrintedPaper, "", sCheckOutEmpName), "")
            SetParamFieldValue(paramFields, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")

            ' The signature area is shown only when an authorisation row exists and its
            ' SignatureImage is not null.
            If dt_CCAuthSignature.Rows.Count > 0 AndAlso Not IsDBNull(dt_CCAuthSignature.Rows(0)("SignatureImage")) Then
                SetParamFieldValue(paramFields, "HideSign", False, "")
            Else
                SetParamFieldValue(paramFields, "HideSign", True, "")
            End If

            sFolioHeading = GetFolioHeading(m_LanguageID)
            SetParamFieldValue(paramFields, "FolioHeading", sFolioHeading, "")
            SetParamFieldValue(paramFields, "LanguageID", m_LanguageID, "")

            If IsRevTaxInclusive() Then
                SetParamFieldValue(paramFields, "RevIncTaxSumm", True, "")
            Else
                SetParamFieldValue(paramFields, "RevIncTaxSumm", False, "")
            End If

            SetParamFieldValue(paramFields, "Footer", GetFooter("FOLIOFOOTER", m_LanguageID), "")
            SetHeaderParametersReport(paramFields, rptFroCashieringGRP, m_LanguageID, "FroCashieringFolioGRP")

            ' The stored card number is decrypted and then masked by GetCCMask before it reaches
            ' the AcctNum parameter.
            If Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
                sCreditCardNum = m_dtHdr.Rows(0)("CreditCardNum")
                sCreditCardNum = GetCCMask(Crypto2011.DecryptData(sCreditCardNum), 4, "X", True, 0)
            End If

            ' When the header has no card, or the mask ends in four X characters, the digits of
            ' the last payment description are used, cut to the last four. Digits '98761234' give
            ' '1234', and fewer than four digits are used whole. Because Option Compare Text is
            ' set for the file, lower-case 'xxxx' also matches.
            If sCreditCardNum = "" OrElse Right(sCreditCardNum, 4) = "XXXX" Then
                sCreditCardNum = OnlyNumeric(GetLastPaymentMadeDescription(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio, True))
                If sCreditCardNum.Length >= 4 Then
                    sCreditCardNum = Right(sCreditCardNum, 4)
                End If
            End If
            SetParamFieldValue(paramFields, "AcctNum", sCreditCardNum, "")

            ' Any format other than PRINT_HOTEL_ADDRESS sends all eight hotel fields as empty
            ' strings.
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                SetParamFieldValue(paramFields, "HotelName", sHotelname, "")
                SetParamFieldValue(paramFields, "Address", sHotelAddress, "")
                SetParamFieldValue(paramFields, "CityStateZip", sHotelCityStateZip, "")
                SetParamFieldValue(paramFields, "Email", sHotelEmail, "")
                SetParamFieldValue(paramFields, "Phone", sHotelPhone, "")
                SetParamFieldValue(paramFields, "WebAddr", sHotelWebAddr, "")
                SetParamFieldValue(paramFields, "Country", sPropertyCountry, "")
                SetParamFieldValue(paramFields, "HotelAddr2", sHotelAddress2, "")
            Else
                SetParamFieldValue(paramFields, "HotelName", "", "")
                SetParamFieldValue(paramFields, "Address", "", "")
                SetParamFieldValue(paramFields, "CityStateZip", "", "")
                SetParamFieldValue(paramFields, "Email", "", "")
                SetParamFieldValue(paramFields, "Phone", "", "")
                SetParamFieldValue(paramFields, "WebAddr", "", "")
                SetParamFieldValue(paramFields, "Country", "", "")
                SetParamFieldValue(paramFields, "HotelAddr2", "", "")
            End If
            ' TaxID is always passed; it is empty unless the address header branch found a
            ' non-null tax ID.
            SetParamFieldValue(paramFields, "TaxID", sHotelTaxID, "")
            ' 071912 - Only pass the guest info if printing that info is activated within Property Setup (Print Tab)
            If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintGuestCountry") Then
                SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
                SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
            Else
                ' With PrintGuestCountry off, a guest or billing country is still printed when it
                ' differs from the property's country, and the comparison ignores case. With
                ' property 'Italy', guest 'ITALY' gives a blank and guest 'France' is printed.
                ' Outside the address header the property name stays empty, so every non-empty
                ' guest country prints.
                If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sPropertycountry_name) Then
                    SetParamFieldValue(paramFields, "GuestCountry", "", "")
                Else
                    SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
                End If

                If UCase(m_dtHdr.Rows(0)("BillCountry")) = UCase(sPropertycountry_name) Then
                    SetParamFieldValue(paramFields, "GuestBillCountry", "", "")
                Else
                    SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
                End If
            End If
            ' 071912 - Handle the Guest's Corporate Name as a separate print option.
            If (dt_subLogo.Rows.Count = 0 OrElse Not dt_subLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso
               (Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0).Item("Company")) AndAlso
               (m_dtHdr.Rows(0).Item("Company") <> "")) Then
                ' The company prints unless the logo row suppresses it, and only when the header
                ' holds a non-empty company, which may come from PrintCompanyOnGuestForms. With no
                ' logo row the company is not suppressed.
                SetParamFieldValue(paramFields, "GuestCompanyName", (m_dtHdr.Rows(0).Item("Company")), "")
            Else
                SetParamFieldValue(paramFields, "GuestCompanyName", "", "")
            End If

            ' The logo row is fetched again and handed to the logo subreport, and the display
            ' flags below come from this fresh row.
            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
            Reports.SetUpLetterHeadLogo(dt_subLogo, rptFroCashieringGRP, "Business.PropertyLogo.rpt")

            ' Without a logo row the defaults are: no logo, address shown, phone shown.
            If dt_subLogo.Rows.Count > 0 Then
                SetParamFieldValue(paramFields, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                SetParamFieldValue(paramFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                SetParamFieldValue(paramFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
            Else
                SetParamFieldValue(paramFields, "DisplayLogo", False, "")
                SetParamFieldValue(paramFields, "DisplayAddress", True, "")
                SetParamFieldValue(paramFields, "DisplayPhone", True, "")
            End If

            SetParamFieldValue(paramFields, "LanguageID", m_LanguageID, "")
            ' 052514 - Adding serial numbers to invoices.
            If AppendFolioToSerialNumber() Then
                SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", True, "")
            Else
                SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", False, "")
            End If
            sSerialNumber = ""
            ' The serial number is looked up only when serial numbers are enabled; otherwise an
            ' empty string is passed.
            If UseSerialNumbers() Then sSerialNumber = GetSerialNumBySubFolioID(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
            SetParamFieldValue(paramFields, "SerialNumber", sSerialNumber, "")

            ' Pushes every value collected in paramFields to the main report. The
            ' SetParameterValue calls after this point set values directly on the report or on a
            ' named subreport.
            SetParametersForMainReport(rptFroCashieringGRP, paramFields, "")
            SetHeaderParametersSubReport(rptFroCashieringGRP, m_LanguageID, "FroCashieringFolioChargesGRP")

            Dim SupressCodeClerk As Boolean = False
            SupressCodeClerk = GetSupressCodeClerk()

            ' These three go straight to the charges subreport, named by its file name.
            rptFroCashieringGRP.SetParameterValue("SupressCodeClerk", SupressCodeClerk, "FroCashieringFolioChargesGRP.rpt")
            rptFroCashieringGRP.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "FroCashieringFolioChargesGRP.rpt")
            rptFroCashieringGRP.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashieringFolioChargesGRP.rpt")

            If bIsLocal AndAlso Not forceNormal Then
                rptFroCashieringGRP.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashIncTaxSumm.rpt")
            End If

            ' GuestRfc gets a blank default so the parameter has a value outside Mexico; the
            ' Mexican block replaces it.
            rptFroCashieringGRP.SetParameterValue("GuestRfc", "")

            Dim subTotal As Decimal = 0
            Dim invoiceTotal As Decimal = 0
            Dim noTaxTotal As Decimal = 0
            If bIsLocal Then
                ' The guest's RFC is set on any Mexican property, with or without forceNormal. The
                ' CFDI fields below are set only for the tax proof.
                Dim folioInfo As MexFolioInfo = _mexTaxSrvc.GuestInfo(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)

                rptFroCashieringGRP.SetParameterValue("GuestRfc", folioInfo.Rfc)

                If Not forceNormal Then
                    Dim cfdi As MexTaxCfdi = _mexTaxSrvc.GetCfdiFromSubFolio(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
                    Dim cert As MexCertInfo = _mexTaxSrvc.RetrieveCertificateInfo()
                    Dim pa As MexPropertyInformation = _mexTaxSrvc.PropertyInformation()
                    Dim Ine As MexIneInfo = _mexTaxSrvc.IneInfo(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)

                    ' Rows with a TaxableTypeID other than 0 add their Total to subTotal, and rows
                    ' with 0 add to noTaxTotal. invoiceTotal starts at subTotal and adds every
                    ' TaxTotal in the tax summary. Taxable charges of 100 and 50 plus an untaxed
                    ' 20, with taxes of 16 and 8, give 150, 20 and 174, and a GrandTotal of 194.
                    subTotal = m_dtContent.Rows.Cast(Of DataRow).Aggregate(0D, Function(current, row) CDec(IIf(CInt(row("TaxableTypeID")) <> 0, current + CDec(row("Total")), current)))
                    noTaxTotal = m_dtContent.Rows.Cast(Of DataRow).Aggregate(0D, Function(current, row) CDec(IIf(CInt(row("TaxableTypeID")) = 0, current + CDec(row("Total")), current)))
                    invoiceTotal = dtTaxSum.Rows.Cast(Of DataRow).Aggregate(subTotal, Function(current, row) current + CDec(row("TaxTotal")))

                    rptFroCashieringGRP.SetParameterValue("TaxableSubTotal", subTotal, "FroCashieringFolioChargesGRP.rpt")
                    rptFroCashieringGRP.SetParameterValue("InvoiceTotal", invoiceTotal)
                    ' ToSpanish renders the invoice total in words for the MonetaryWords
                    ' parameter.
                    rptFroCashieringGRP.SetParameterValue("MonetaryWords", (invoiceTotal.ToSpanish))
                    rptFroCashieringGRP.SetParameterValue("NonTaxableTotal", noTaxTotal)
                    rptFroCashieringGRP.SetParameterValue("GrandTotal", invoiceTotal + noTaxTotal)

                    rptFroCashieringGRP.SetParameterValue("TaxName", "", "FroCashIncTaxSumm.rpt")
                    rptFroCashieringGRP.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
                    ' Stamp times use the pattern yyyy-MM-ddTHH:mm:ss. The group folio shows the
                    ' send time alone, while the individual folio puts the property city and state
                    ' in front of it.
                    rptFroCashieringGRP.SetParameterValue("DateSent", cfdi.Sent.ToString("yyyy-MM-ddTHH:mm:ss"))
                    rptFroCashieringGRP.SetParameterValue("FolioFiscal", cfdi.Uuid)

                    rptFroCashieringGRP.SetParameterValue("SerieCertificate", cert.CertificateNumber)
                    rptFroCashieringGRP.SetParameterValue("SerieSat", cfdi.CertificateNumber)
                    rptFroCashieringGRP.SetParameterValue("DigitalSeal", cfdi.SatSeal)
                    rptFroCashieringGRP.SetParameterValue("CfdiDigitalSeal", cfdi.CfdiSeal)
                    rptFroCashieringGRP.SetParameterValue("DateStamped", cfdi.Created.ToString("yyyy-MM-ddTHH:mm:ss"))
                    rptFroCashieringGRP.SetParameterValue("InvoiceNum", folioInfo.SerialNumber)
                    rptFroCashieringGRP.SetParameterValue("RegimenFiscal", pa.RegimenFiscal)

                    ' Built as ||1.0|UUID|creation time|CFDI seal|certificate number|| from the
                    ' stored CFDI values, in that order.
                    Dim cadenaOriginal As String = "||1.0|" & cfdi.Uuid & "|" & cfdi.Created.ToString("yyyy-MM-ddTHH:mm:ss") & "|" & cfdi.CfdiSeal & "|" & cfdi.CertificateNumber & "||"
                    rptFroCashieringGRP.SetParameterValue("CadenaOriginal", cadenaOriginal)

                    ' The defaults are an income voucher with no heading. CFDI use G02 switches to
                    ' an expense voucher with the credit-note heading, and any code not listed
                    ' falls back to the G03 text.
                    rptFroCashieringGRP.SetParameterValue("TipoComprobante", "I - Ingreso")
                    rptFroCashieringGRP.SetParameterValue("FolioHeading", "")

                    Select Case cfdi.CfdiUse
                        Case "G01"
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "G01 - Adquisición de Mercancías")
                        Case "G02"
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "G02 - Devoluciones, descuentos o bonificaciones")
                            rptFroCashieringGRP.SetParameterValue("TipoComprobante", "E - Egreso")
                            rptFroCashieringGRP.SetParameterValue("FolioHeading", "Nota de Crédito")
                        Case "G03"
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "G03 - Gastos en General")
                        Case "I03"
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "I03 - Equipo de Transporte")
                        Case "I04"
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "I04 - Equipo de cómputo y accesorios")
                        Case "P01"
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "P01 - Por Definir")
                        Case Else
                            rptFroCashieringGRP.SetParameterValue("UsoCFDI", "G03 - Gastos en General")
                    End Select

                    ' With serial numbers on, the group number label becomes the invoice number
                    ' label.
                    If UseSerialNumbers() Then
                        rptFroCashieringGRP.SetParameterValue("hGroupID", "# Factura")
                    End If

                    rptFroCashieringGRP.SetParameterValue("hBillTo", "Receptor:")

                    ' INE fields: ComiteAmbito and IdContabilidad take the Ine value first, then
                    ' the first entity's value, else a blank. TipoProceso comes only from Ine and
                    ' EntidadFederativa only from the first entity. With no Ine data, all four are
                    ' blank.
                    If Ine IsNot Nothing Then
                        If Not String.IsNullOrWhiteSpace(Ine.TipoProceso) Then
                            rptFroCashieringGRP.SetParameterValue("TipoProceso", Ine.TipoProceso)
                        Else
                            rptFroCashieringGRP.SetParameterValue("TipoProceso", "")
                        End If
                        If Not String.IsNullOrWhiteSpace(Ine.TipoComite) Then
                            rptFroCashieringGRP.SetParameterValue("ComiteAmbito", Ine.TipoComite)
                        Else
                            If Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0 AndAlso Not String.IsNullOrWhiteSpace(Ine.Entidades(0).Ambito) Then
                                rptFroCashieringGRP.SetParameterValue("ComiteAmbito", Ine.Entidades(0).Ambito)
                            Else
                                rptFroCashieringGRP.SetParameterValue("ComiteAmbito", "")
                            End If
                        End If
                        If Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0 AndAlso Not String.IsNullOrWhiteSpace(Ine.Entidades(0).ClaveEntidad) Then
                            rptFroCashieringGRP.SetParameterValue("EntidadFederativa", Ine.Entidades(0).ClaveEntidad)
                        Else
                            rptFroCashieringGRP.SetParameterValue("EntidadFederativa", "")
                        End If
                        If Ine.IdContabilidad.HasValue Then
                            rptFroCashieringGRP.SetParameterValue("IdContabilidad", Ine.IdContabilidad)
                        Else
                            If Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0 AndAlso Ine.Entidades(0).IdContabilidad.HasValue Then
                                rptFroCashieringGRP.SetParameterValue("IdContabilidad", Ine.Entidades(0).IdContabilidad)
                            Else
                                rptFroCashieringGRP.SetParameterValue("IdContabilidad", "")
                            End If
                        End If
                    Else
                        rptFroCashieringGRP.SetParameterValue("TipoProceso", "")
                        rptFroCashieringGRP.SetParameterValue("ComiteAmbito", "")
                        rptFroCashieringGRP.SetParameterValue("EntidadFederativa", "")
                        rptFroCashieringGRP.SetParameterValue("IdContabilidad", "")
                    End If

                    rptFroCashieringGRP.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
                    rptFroCashieringGRP.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashIncTaxSumm.rpt")
                End If
            ElseIf IsRevTaxInclusive() Then
                Dim sTaxName As String
                If Not IsDBNull(Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxName")) Then
                    sTaxName = Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxName")
                Else
                    sTaxName = "GST"
                End If
                rptFroCashieringGRP.SetParameterValue("TaxName", sTaxName, "FroCashIncTaxSumm.rpt")
            Else
                rptFroCashieringGRP.SetParameterValue("TaxName", "", "FroCashIncTaxSumm.rpt")
            End If

            ' Converted-total line for the standard layout, blank by default. With currency
            ' conversion on, a global factor other than 0 or 1 divides the folio charge total:
            ' 1000 with a factor of 20 prints 'Total USD $50.00'. When conversion is off but local
            ' conversion is on, the total is multiplied by LocalFactor and labelled with
            ' LocalCode. A zero total prints nothing.
            If Not bIsLocal OrElse forceNormal Then
                rptFroCashieringGRP.SetParameterValue("TotalInCRSInterfaceCurrency", "", "FroCashieringFolioChargesGRP.rpt")
                If VM_TW.ConvertCurrency Then
                    If VM_TW.CurrencyFactor <> 0 AndAlso VM_TW.CurrencyFactor <> 1 Then
                        invoiceTotal = GetFolioChargeTotal(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
                        If invoiceTotal <> 0 Then
                            rptFroCashieringGRP.SetParameterValue("TotalInCRSInterfaceCurrency", "Total USD $" & Cashiering.VM_Round(invoiceTotal / VM_TW.CurrencyFactor, 2).ToString("N2"), "FroCashieringFolioChargesGRP.rpt")
                        End If
                    End If
                ElseIf LocalConvert() Then
                    invoiceTotal = GetFolioChargeTotal(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
                    If invoiceTotal <> 0 Then
                        rptFroCashieringGRP.SetParameterValue("TotalInCRSInterfaceCurrency", "Total " & LocalCode() & " " & modUtilities.VM_Round(invoiceTotal * LocalFactor(), 2).ToString("N2"), "FroCashieringFolioChargesGRP.rpt")
                    End If
                End If

                If printElectronicInvoice Then
                    rptFroCashieringGRP.SetParameterValue("ItalyElectronicInvoice", m_sItalyElectronicInvoice)
                    rptFroCashieringGRP.SetParameterValue("ItalyElectronicReceipt", "")
                ElseIf printElectronicReceipt Then
                    rptFroCashieringGRP.SetParameterValue("ItalyElectronicInvoice", "")
                    rptFroCashieringGRP.SetParameterValue("ItalyElectronicReceipt", m_sItalyElectronicReceipt)
                Else
                    rptFroCashieringGRP.SetParameterValue("ItalyElectronicInvoice", "")
                    rptFroCashieringGRP.SetParameterValue("ItalyElectronicReceipt", "")
                End If
            End If

            ' When the company replaced the billing details, the bill-to heading is blanked. This
            ' runs after the Mexican 'Receptor:' label is set, so the blank wins.
            If isInvoced Then rptFroCashieringGRP.SetParameterValue("hBillTo", "")
        End If

        ' Nothing is output when no report exists, for instance when the Italian branch ran but
        ' produced no document.
        If Not rptFroCashieringGRP Is Nothing Then
            ' Show print dialog
            Dim M_printDialog As New PrintDialog

            ' A new PrintDialog's settings name the system default printer.
            ' sSelectedPrinterName replaces it here only when no default printer exists.
            rptFroCashieringGRP.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName

            If sSelectedPrinterName.Trim.Length > 0 Then
                If rptFroCashieringGRP.PrintOptions.PrinterName Is Nothing OrElse rptFroCashieringGRP.PrintOptions.PrinterName.Trim.Length = 0 Then
                    rptFroCashieringGRP.PrintOptions.PrinterName = sSelectedPrinterName
                End If
            End If

            ' Three routes. An Italian fiscal receipt goes to the invoice printer. An Italian
            ' electronic document asks for a printer, and Cancel prints nothing. Everything
            ' else prints one copy to the selected printer, or the default one, without a dialog.
            If bPrint Then
                If IsItalyLocal AndAlso bFoundReceipt = True Then
                    Call PrintToInvoicePrinter(rptFroCashieringGRP, M_printDialog)
                Else
                    If IsItalyLocal AndAlso (printElectronicInvoice OrElse printElectronicReceipt) Then
                        If M_printDialog.ShowDialog() = DialogResult.OK Then
                            rptFroCashieringGRP.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                            rptFroCashieringGRP.PrintToPrinter(1, True, 0, 0)
                        End If
                    Else
                        If sSelectedPrinterName.Trim.Length > 0 Then
                            rptFroCashieringGRP.PrintOptions.PrinterName = sSelectedPrinterName
                        Else
                            rptFroCashieringGRP.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                        End If
                        ' One collated copy; the 0, 0 page bounds print the whole report.
                        rptFroCashieringGRP.PrintToPrinter(1, True, 0, 0)
                    End If
                End If
            End If

            ' A plain e-mail export always writes GuestFolio.pdf in the report folder, so every
            ' group e-mail uses the same file name. The confirmation box appears only when it was
            ' asked for and the message was sent.
            If bEmail AndAlso bIncludeGuestFolioWithInvoice = False Then
                Dim exportpath As String = VM_ReportPath() & "GuestFolio" & ".pdf"
                rptFroCashieringGRP.ExportToDisk(ExportFormatType.PortableDocFormat, exportpath)
                Dim bSent As Boolean = EmailReport(exportpath, GetHotelName() & " statement ", "Please review the attached PDF hotel statement.")
                If bMsgboxAfterEmail = True AndAlso bSent Then
                    MsgBox("The Email was sent to " & m_sMailTo)
                End If
            ElseIf bEmail Then
                ' For inclusion with an invoice, the PDF is named after the group sub-folio, for
                ' example GuestFolio_Group57.pdf for ID 57. Nothing is sent here, and the path
                ' goes back through the ByRef argument.
                If bIncludeGuestFolioWithInvoice Then
                    Dim msExportPath As String = VM_ReportPath() & "GuestFolio_Group" & ResSubFolioIDOverride & ".pdf"
                    rptFroCashieringGRP.ExportToDisk(ExportFormatType.PortableDocFormat, msExportPath)
                    sFolioEmailExportFile = msExportPath
                End If
            End If

            ' The report is local to this call, so here it is closed and detached from its data.
            rptFroCashieringGRP.Close()
            rptFroCashieringGRP.SetDataSource(CType(Nothing, DataTable))

            ' The summary follows only for printed folios when the FormText flag asks for it, and
            ' it reuses the same group sub-folio and CTL ID.
            If bPrint = True AndAlso IncludeFolioSummary() = True Then
                PrintGroupCashieringFolioSummary(ResSubFolioIDOverride, pCTLID, bEmail, bPrint)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the checkout summary for a group sub-folio: the header plus summary or detail rows,
    ''' with the same hotel, guest and logo parameters as the full folio. It sets m_bCheckOut to
    ''' False, so later prints on this instance run outside checkout mode until CheckOut is set
    ''' again. bEmail only forces the address header here; nothing is exported or sent.
    ''' </summary>
    Public Sub PrintGroupCashieringFolioSummary(Optional ByVal pGSFoverride As Integer = 0, Optional ByVal pCTLID As Integer = 0, Optional ByVal bEmail As Boolean = False, Optional ByVal bPrint As Boolean = True)
        Dim M_printDialog As New PrintDialog
        Dim rptFroCashieringGRPSummary As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim iccAuthID As Integer
        Dim sHotelname As String = ""
        Dim sHotelAddress As String = ""
        Dim sHotelCityStateZip As String = ""
        Dim sHotelPhone As String = ""
        Dim sHotelEmail As String = ""
        Dim sHotelWebAddr As String = ""
        Dim sCreditCardNum As String
        Dim i_prop_country_id As Integer
        Dim sPropertyCountry As String = ""
        Dim sPropertycountry_name As String = ""
        Dim dt As DataTable
        Dim sHotelAddress2 As String = ""
        Dim sHotelTaxID As String = ""
        Dim sFolioHeading As String = ""
        Dim paramFields As New ParameterFields
        Dim sSerialNumber As String

        Dim ResSubFolioIDOverride As Integer

        ' Override resolution matches PrintGroupCashieringFolio.
        If pGSFoverride = 0 Then
            ResSubFolioIDOverride = m_iGroupSubFolioID
        Else
            ResSubFolioIDOverride = pGSFoverride
        End If

        m_bCheckOut = False
        ' Get Property Logo
        dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")
        If m_HeaderFormat = eHeaderFormat.NOT_SET Then
            m_HeaderFormat = ReportHeaderFormat()
        End If
        If bEmail = True Then m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS
        ' The language again comes from the group sub-folio, replacing any earlier value.
        m_LanguageID = LanguagePreference.GetLanguageIDBySubFolioID(SubFolioTypePreference.GroupSubFolio, ResSubFolioIDOverride)
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("PropertyName") Is System.Convert.DBNull) Then
                sHotelname = m_dtPropertyInfo.Rows(0).Item("PropertyName")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Addr1") Is System.Convert.DBNull) Then
                sHotelAddress = m_dtPropertyInfo.Rows(0).Item("Addr1")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Addr2") Is System.Convert.DBNull) Then
                sHotelAddress2 = m_dtPropertyInfo.Rows(0).Item("Addr2")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("TaxID") Is System.Convert.DBNull) Then
                ' The summary shows the tax ID without the 'RFC: ' prefix that the full folio adds
                ' on Mexican properties.
                sHotelTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
            End If
            If m_LanguageID = 6 Then   'Italy
                If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                    Dim sCity As String = m_dtPropertyInfo.Rows(0).Item("Zip")
                    sCity = sCity.Replace(" ", "")
                    sHotelCityStateZip = Left(sCity, 3) & " " & Right(sCity, 2)
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = sHotelCityStateZip & " " & m_dtPropertyInfo.Rows(0).Item("City")
                End If
            Else
                If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = m_dtPropertyInfo.Rows(0).Item("City")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("State") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = sHotelCityStateZip & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = sHotelCityStateZip & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                End If
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("AreaCode") Is System.Convert.DBNull) Then
                sHotelPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Telephone") Is System.Convert.DBNull) Then
                sHotelPhone = sHotelPhone & Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2) & "-"
                sHotelPhone = sHotelPhone & Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2 + 1)
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Email") Is System.Convert.DBNull) Then
                sHotelEmail = m_dtPropertyInfo.Rows(0).Item("Email")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("WebAddress") Is System.Convert.DBNull) Then
                sHotelWebAddr = m_dtPropertyInfo.Rows(0).Item("WebAddress")
            End If
            If Not IsDBNull(m_dtPropertyInfo.Rows(0).Item("Country")) Then
                i_prop_country_id = m_dtPropertyInfo.Rows(0).Item("Country")
                dt = SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & i_prop_country_id & ")", "NewTable")
                If Not dt Is Nothing Then
                    If dt.Rows.Count > 0 Then sPropertycountry_name = dt.Rows(0)(0)
                End If
            End If

            If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintPropertyCountry") Then
                sPropertyCountry = sPropertycountry_name
            Else
                sPropertyCountry = ""
            End If

        End If

        ' The summary report is created for each call and is not kept on the instance.
        rptFroCashieringGRPSummary = ReportFactory.Get("FroCashieringFolioGRP_COSummary", False, False)
        'content query
        If (Preview_ApplyFilters = True And Preview_CheckoutONLY = False) Then
            ' Both branches fetch the same header; only the summary query's filters differ, and
            ' IncludeDetails picks the detail variant.
            m_dtHdr = CashieringFolioHeaderGRP(ResSubFolioIDOverride)
            If IncludeDetails() = True Then
                m_dtSummary = CashieringFolioGSFSummaryDetail(ResSubFolioIDOverride, Preview_DateFrom, Preview_DateTo, m_iPostingCodeID, m_iPostingTypeID, pCTLID)
            Else
                m_dtSummary = CashieringFolioGSFSummary(ResSubFolioIDOverride, Preview_DateFrom, Preview_DateTo, m_iPostingCodeID, m_iPostingTypeID, pCTLID)
            End If
        Else
            m_dtHdr = CashieringFolioHeaderGRP(ResSubFolioIDOverride)
            If IncludeDetails() = True Then
                m_dtSummary = CashieringFolioGSFSummaryDetail(ResSubFolioIDOverride, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
            Else
                m_dtSummary = CashieringFolioGSFSummary(ResSubFolioIDOverride, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
            End If
        End If

        ' send to the report
        rptFroCashieringGRPSummary.SetDataSource(m_dtHdr)
        rptFroCashieringGRPSummary.OpenSubreport("FroCashieringFolioSummary.rpt").SetDataSource(m_dtSummary)

        ' The logo row loaded at the top feeds the logo subreport; it is not fetched again here.
        SetUpLetterHeadLogo(dt_subLogo, rptFroCashieringGRPSummary, "Business.PropertyLogo.rpt")
        SetParamFieldValue(paramFields, "SystemDate", ServerTimeStamp, "")
        SetParamFieldValue(paramFields, "EventName", m_dtHdr.Rows(0).Item("EventName"), "")
        SetParamFieldValue(paramFields, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")
        SetHeaderParametersReport(paramFields, rptFroCashieringGRPSummary, m_LanguageID, "FroCashieringFolioGRP_COSummary")
        If dt_subLogo.Rows.Count > 0 Then
            SetParamFieldValue(paramFields, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
            SetParamFieldValue(paramFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
            SetParamFieldValue(paramFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
        Else
            SetParamFieldValue(paramFields, "DisplayLogo", False, "")
            SetParamFieldValue(paramFields, "DisplayAddress", True, "")
            SetParamFieldValue(paramFields, "DisplayPhone", True, "")
        End If

        ' Unlike the full folio, there is no fallback to the last payment: without a stored card,
        ' AcctNum is empty.
        If Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
            sCreditCardNum = m_dtHdr.Rows(0)("CreditCardNum")
            If Not IsDBNull(m_dtHdr.Rows(0)("CCAuthID")) Then
                iccAuthID = m_dtHdr.Rows(0)("CCAuthID")
            End If
            sCreditCardNum = GetCCMask(Crypto2011.DecryptData(sCreditCardNum), 4, "X", True, 0)
        Else
            sCreditCardNum = ""
        End If

        SetParamFieldValue(paramFields, "AcctNum", sCreditCardNum, "")

        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            SetParamFieldValue(paramFields, "HotelName", sHotelname, "")
            SetParamFieldValue(paramFields, "Address", sHotelAddress, "")
            SetParamFieldValue(paramFields, "CityStateZip", sHotelCityStateZip, "")
            SetParamFieldValue(paramFields, "Email", sHotelEmail, "")
            SetParamFieldValue(paramFields, "Phone", sHotelPhone, "")
            SetParamFieldValue(paramFields, "WebAddr", sHotelWebAddr, "")
            SetParamFieldValue(paramFields, "Country", sPropertyCountry, "")
            SetParamFieldValue(paramFields, "HotelAddr2", sHotelAddress2, "")
        Else
            SetParamFieldValue(paramFields, "HotelName", "", "")
            SetParamFieldValue(paramFields, "Address", "", "")
            SetParamFieldValue(paramFields, "CityStateZip", "", "")
            SetParamFieldValue(paramFields, "Email", "", "")
            SetParamFieldValue(paramFields, "Phone", "", "")
            SetParamFieldValue(paramFields, "WebAddr", "", "")
            SetParamFieldValue(paramFields, "Country", "", "")
            SetParamFieldValue(paramFields, "HotelAddr2", "", "")
        End If
        SetParamFieldValue(paramFields, "TaxID", sHotelTaxID, "")

        ' 071912 - Only pass the guest info if printing that info is activated within Property Setup (Print Tab)
        If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintGuestCountry") Then
            SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
            SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
        Else
            If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sPropertycountry_name) Then
                SetParamFieldValue(paramFields, "GuestCountry", "", "")
            Else
                SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
            End If

            If UCase(m_dtHdr.Rows(0)("BillCountry")) = UCase(sPropertycountry_name) Then
                SetParamFieldValue(paramFields, "GuestBillCountry", "", "")
            Else
                SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
            End If
        End If
        ' 071912 - Handle the Guest's Corporate Name as a separate print option.
        If (dt_subLogo.Rows.Count = 0 OrElse Not dt_subLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso
           (Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0).Item("Company")) AndAlso
           (m_dtHdr.Rows(0).Item("Company") <> "")) Then
            SetParamFieldValue(paramFields, "GuestCompanyName", (m_dtHdr.Rows(0).Item("Company")), "")
        Else
            SetParamFieldValue(paramFields, "GuestCompanyName", "", "")
        End If

        SetParamFieldValue(paramFields, "LanguageID", m_LanguageID, "")
        ' RevIncTaxSumm is set directly on the report as 1 or 0, before the collected parameters
        ' are applied, while the other methods pass True or False through paramFields.
        If IsRevTaxInclusive() Then
            rptFroCashieringGRPSummary.SetParameterValue("RevIncTaxSumm", 1)
        Else
            rptFroCashieringGRPSummary.SetParameterValue("RevIncTaxSumm", 0)
        End If

        sFolioHeading = GetFolioHeading(m_LanguageID)
        SetParamFieldValue(paramFields, "FolioHeading", sFolioHeading, "")
        SetParamFieldValue(paramFields, "Footer", GetFooter("FOLIOFOOTER", m_LanguageID), "")
        ' 052514 - Adding serial numbers to invoices.
        If AppendFolioToSerialNumber() Then
            SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", True, "")
        Else
            SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", False, "")
        End If
        sSerialNumber = ""
        If UseSerialNumbers() Then sSerialNumber = GetSerialNumBySubFolioID(ResSubFolioIDOverride, SubFolioTypePreference.GroupSubFolio)
        SetParamFieldValue(paramFields, "SerialNumber", sSerialNumber, "")

        SetParametersForMainReport(rptFroCashieringGRPSummary, paramFields, "")     'Set parameter values from the Parameters collection
        SetHeaderParametersSubReport(rptFroCashieringGRPSummary, m_LanguageID, "FroCashieringFolioSummary")

        rptFroCashieringGRPSummary.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashieringFolioSummary.rpt")

        ' When the default printer name is empty, the user picks a printer in the dialog, and its
        ' copy count is used to print pages 1 to 999 collated. Otherwise one copy of pages 1 to
        ' 999 goes to the default printer. Nothing prints when bPrint is False or the dialog is
        ' cancelled.
        M_printDialog.Document = New Printing.PrintDocument()
        M_printDialog.PrinterSettings = New Printing.PrinterSettings()
        rptFroCashieringGRPSummary.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
        If bPrint Then
            If rptFroCashieringGRPSummary.PrintOptions.PrinterName = "" Then
                If M_printDialog.PrinterSettings.PrinterName = String.Empty Then
                    Dim dr As DialogResult = M_printDialog.ShowDialog()
                    M_printDialog.PrinterSettings.Collate = True
                    If dr = DialogResult.OK Then
                        rptFroCashieringGRPSummary.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                        rptFroCashieringGRPSummary.PrintToPrinter(M_printDialog.PrinterSettings.Copies, True, 1, 999)
                    End If
                Else
                    rptFroCashieringGRPSummary.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                    rptFroCashieringGRPSummary.PrintToPrinter(1, True, 1, 999)
                End If
            Else
                rptFroCashieringGRPSummary.PrintToPrinter(1, True, 1, 999)
            End If
        End If
        ' Closing and detaching the data ends the use of this local report.
        rptFroCashieringGRPSummary.Close()
        rptFroCashieringGRPSummary.SetDataSource(CType(Nothing, DataTable))
    End Sub

    ''' <summary>
    ''' Builds and outputs the folio of one reservation sub-folio or house account; pRSFoverride
    ''' replaces the stored ID for either kind. A non-zero pTicketID skips the Italian fiscal
    ''' branch. For a house account, a pTicketID above 0 selects one ticket's header, charges and
    ''' tax summary and becomes the serial number. iFromBatch = 1 hides private rate figures outside
    ''' Mexico, bForceNormal uses the standard layout on a Mexican property, and the e-mail
    ''' arguments work as in the group folio.
    ''' </summary>
    Public Sub PrintCashieringFolio(Optional ByVal pRSFoverride As Integer = 0,
                             Optional ByVal pCTLID As Integer = 0,
                             Optional ByVal bIsHouseAccount As Boolean = False,
                             Optional ByVal bEmail As Boolean = False, Optional ByVal bPrint As Boolean = True, Optional ByVal bMsgboxAfterEmail As Boolean = False,
                             Optional ByVal bIncludeGuestFolioWithInvoice As Boolean = False, Optional ByRef sFolioEmailExportFile As String = "",
                             Optional ByVal sSelectedPrinterName As String = "", Optional iFromBatch As Integer = 0, Optional bForceNormal As Boolean = False,
                             Optional ByVal pTicketID As Integer = 0)
        Dim iReportCount As Integer
        Dim sCreditCardNum As String
        Dim sHotelname As String = ""
        Dim sHotelAddress As String = ""
        Dim sHotelCityStateZip As String = ""
        Dim sHotelPhone As String = ""
        Dim sHotelEmail As String = ""
        Dim sHotelWebAddr As String = ""
        Dim sCheckOutEmpName As String = ""
        Dim iccAuthID As Integer
        Dim dt_CCAuthSignature As DataTable
        Dim dtTaxSum As DataTable
        Dim sPropertyCountry As String = ""
        Dim sPropertycountry_name As String = ""
        Dim sHotelAddress2 As String = ""
        Dim sHotelTaxID As String = ""
        Dim sFolioHeading As String = ""

        Dim IsItalyLocal = Country.IsItalyLocal()

        Dim bFoundReceipt As Boolean = False
        Dim bFoundInvoice As Boolean = False
        Dim printElectronicInvoice As Boolean = False
        Dim printElectronicReceipt As Boolean = False

        Dim bIsLocal As Boolean = Country.IsMexicoLocal
        Dim bFoxPro As Boolean = Country.IsDataExpress

        Dim iResSubFolioID As Integer

        ' For a house account the same override is used as the house account ID further down.
        If pRSFoverride = 0 Then
            iResSubFolioID = m_iResSubFolioID
        Else
            iResSubFolioID = pRSFoverride
        End If

        ' Italian fiscal branch, skipped for ticket prints. It follows the group version with the
        ' group flag False, and it sets iReportCount to 1 when it produces an electronic document.
        If pTicketID = 0 AndAlso IsItalyLocal Then

            Dim msgboxresult As MsgBoxResult
            'check for reprint or pre/reprint
            If m_bCheckOut = True OrElse (bPrint = True AndAlso bEmail = False AndAlso MsgBox("Pre/Reprint Fiscal Invoice/Receipt?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                bFoundInvoice = True
                Dim oInvoice As New InvoiceReceiptReport
                Dim recreateElectronicInvoice As Boolean
                Dim recreateElectronicReceipt As Boolean
                ' False marks the ID as a reservation sub-folio for the electronic document checks
                ' and generators.
                If oInvoice.IsElectronicInvoice(iResSubFolioID, False) Then
                    If m_bCheckOut = True Then
                        recreateElectronicInvoice = True
                    Else
                        msgboxresult = MsgBox("Pre/Recreate Electronic Invoice?", MsgBoxStyle.YesNo)
                        If msgboxresult = MsgBoxResult.Yes Then
                            recreateElectronicInvoice = True
                        Else
                            recreateElectronicInvoice = False
                        End If
                    End If
                    If recreateElectronicInvoice = True Then
                        m_rpt = Nothing
                        oInvoice.GenerateElectronicInvoice(iResSubFolioID, False, m_bCheckOut, 0, 0)
                        msgboxresult = MsgBox("Print Electronic Invoice?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                        If msgboxresult = MsgBoxResult.Yes Then
                            m_rpt = oInvoice.GenerateInvoiceOrReceipt(iResSubFolioID, False, m_bCheckOut)
                            iReportCount = 1
                            printElectronicInvoice = True
                        Else
                            printElectronicInvoice = False
                        End If
                    Else
                        msgboxresult = MsgBox("ATTENZIONE - NON STAMPARE SU XRF - NON E’ POSSIBILE ANNULLARE QUESTO DOCUMENTO", vbExclamation)
                        m_rpt = oInvoice.GenerateInvoiceOrReceipt(iResSubFolioID, False, m_bCheckOut)
                        iReportCount = 1
                        printElectronicInvoice = True
                    End If
                ElseIf oInvoice.IsElectronicReceipt(iResSubFolioID, False) Then
                    If m_bCheckOut = True Then
                        recreateElectronicReceipt = True
                    Else
                        msgboxresult = MsgBox("Pre/Recreate Electronic Receipt?", MsgBoxStyle.YesNo)
                        If msgboxresult = MsgBoxResult.Yes Then
                            recreateElectronicReceipt = True
                        Else
                            recreateElectronicReceipt = False
                        End If
                    End If
                    If recreateElectronicReceipt = True Then
                        m_rpt = Nothing
                        oInvoice.GenerateElectronicReceipt(iResSubFolioID, False, m_bCheckOut, 0)
                        msgboxresult = MsgBox("Print Electronic Receipt?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                        If msgboxresult = MsgBoxResult.Yes Then
                            m_rpt = oInvoice.GenerateInvoiceOrReceipt(iResSubFolioID, False, m_bCheckOut)
                            iReportCount = 1
                            printElectronicReceipt = True
                        Else
                            printElectronicReceipt = False
                        End If
                    Else
                        msgboxresult = MsgBox("ATTENZIONE - NON STAMPARE SU XRF - NON E’ POSSIBILE ANNULLARE QUESTO DOCUMENTO", vbExclamation)
                        m_rpt = oInvoice.GenerateInvoiceOrReceipt(iResSubFolioID, False, m_bCheckOut)
                        iReportCount = 1
                        printElectronicReceipt = True
                    End If
                Else
                    If m_bCheckOut <> True Then 'we are already displaying a checkout relevant msgbox
                        msgboxresult = MsgBox("ATTENZIONE - NON STAMPARE SU XRF - NON E’ POSSIBILE ANNULLARE QUESTO DOCUMENTO", vbExclamation)
                    End If
                    m_rpt = oInvoice.GenerateInvoiceOrReceipt(iResSubFolioID, False, m_bCheckOut)
                    bFoundReceipt = True
                End If
            End If
        End If

        ' Normal folio, built only when the Italian branch did not run.
        If Not bFoundInvoice Then
            ' Get Property Logo
            dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            ' At checkout the configured copy count applies; otherwise one copy. A count of 0 or
            ' less still builds the report and can e-mail it; only the printing steps are skipped.
            If m_bCheckOut = True AndAlso printElectronicInvoice = False AndAlso printElectronicReceipt = False Then
                iReportCount = FolioNumCopies()
            Else
                iReportCount = 1
            End If

            If m_HeaderFormat = eHeaderFormat.NOT_SET Then
                m_HeaderFormat = ReportHeaderFormat()
            End If
            If bEmail = True Then m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS
            ' ID for the language and payment lookups: the stored house account when printing a
            ' house account without an override, otherwise the resolved sub-folio ID. House
            ' account 42 with no override gives 42, and an override of 17 gives 17 for either
            ' kind.
            Dim iFolioLookupID As Integer = If(bIsHouseAccount AndAlso pRSFoverride = 0, m_iHouseAcctID, iResSubFolioID)
            m_LanguageID = LanguagePreference.GetLanguageIDBySubFolioID(If(bIsHouseAccount, SubFolioTypePreference.HouseAccount, SubFolioTypePreference.ResSubFolio), iFolioLookupID)

            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                    m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("PropertyName") Is System.Convert.DBNull) Then
                    sHotelname = m_dtPropertyInfo.Rows(0).Item("PropertyName")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Addr1") Is System.Convert.DBNull) Then
                    sHotelAddress = m_dtPropertyInfo.Rows(0).Item("Addr1")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Addr2") Is System.Convert.DBNull) Then
                    sHotelAddress2 = m_dtPropertyInfo.Rows(0).Item("Addr2")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("TaxID") Is System.Convert.DBNull) Then
                    sHotelTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
                    ' Same RFC prefix rule as the group folio, controlled here by bForceNormal.
                    sHotelTaxID = If(bIsLocal AndAlso Not bForceNormal, "RFC: " & sHotelTaxID, sHotelTaxID)
                End If

                If m_LanguageID = 6 Then   'Italy
                    If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                        Dim sCity As String = m_dtPropertyInfo.Rows(0).Item("Zip")
                        sCity = sCity.Replace(" ", "")
                        sHotelCityStateZip = Left(sCity, 3) & " " & Right(sCity, 2)
                    End If
                    If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = sHotelCityStateZip & " " & m_dtPropertyInfo.Rows(0).Item("City")
                    End If
                Else
                    If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = m_dtPropertyInfo.Rows(0).Item("City")
                    End If
                    If Not (m_dtPropertyInfo.Rows(0).Item("State") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = sHotelCityStateZip & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                    End If
                    If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                        sHotelCityStateZip = sHotelCityStateZip & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                    End If
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("AreaCode") Is System.Convert.DBNull) Then
                    sHotelPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Telephone") Is System.Convert.DBNull) Then
                    sHotelPhone = sHotelPhone & Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2) & "-"
                    sHotelPhone = sHotelPhone & Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2 + 1)
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Email") Is System.Convert.DBNull) Then
                    sHotelEmail = m_dtPropertyInfo.Rows(0).Item("Email")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("WebAddress") Is System.Convert.DBNull) Then
                    sHotelWebAddr = m_dtPropertyInfo.Rows(0).Item("WebAddress")
                End If
                If Not IsDBNull(m_dtPropertyInfo.Rows(0).Item("Country")) Then
                    Dim i_prop_country_id As Integer = m_dtPropertyInfo.Rows(0).Item("Country")
                    Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & i_prop_country_id & ")", "NewTable")
                    If Not dt Is Nothing Then
                        If dt.Rows.Count > 0 Then sPropertycountry_name = dt.Rows(0)(0)
                    End If
                End If
                If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintPropertyCountry") Then
                    sPropertyCountry = sPropertycountry_name
                Else
                    sPropertyCountry = ""
                End If
            End If

            ' Reservation sub-folio data: the header, then charges by the same layout and filter
            ' rules as the group folio, the check-out clerk, the card authorisation and the
            ' country-specific tax summary.
            If Not bIsHouseAccount Then
                m_dtHdr = CashieringFolioHeader(iResSubFolioID)
                'content query
                If bIsLocal AndAlso Not bForceNormal Then
                    If Utility.IsMexicoPrintInvoiceDetail() Then
                        m_dtContent = CashieringFolioMexDetail(iResSubFolioID, 1)
                    Else
                        m_dtContent = CashieringFolioMexSummary(iResSubFolioID, 1)
                    End If
                Else
                    If (Preview_ApplyFilters = True And Preview_CheckoutONLY = False) Then
                        m_dtContent = CashieringFolioRSF(iResSubFolioID, Preview_DateFrom, Preview_DateTo, m_iPostingCodeID, m_iPostingTypeID, pCTLID)
                    Else
                        m_dtContent = CashieringFolioRSF(iResSubFolioID, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
                    End If
                End If

                sCheckOutEmpName = CashieringFolio_CheckOutBy(iResSubFolioID).ToString
                iccAuthID = Reports.GetLatestCCAuthID(iResSubFolioID, SubFolioTypePreference.ResSubFolio, pCTLID, 0)
                If bIsLocal AndAlso Not bForceNormal Then
                    dtTaxSum = CashieringFolioMexTaxSummary(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                ElseIf IsItalyLocal Then
                    dtTaxSum = Cashiering.GetItalyIncTaxSum(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                Else
                    dtTaxSum = Cashiering.GetIncTaxSummary(iResSubFolioID, SubFolioTypePreference.ResSubFolio, 0)
                End If
            Else
                ' House account data. The charge query always receives the preview dates, posting
                ' code and type, whatever the filter flags say. The tax summary is always the
                ' generic one, also on Mexican and Italian properties.
                Dim iHouseAcctID As Integer
                If pRSFoverride = 0 Then
                    iHouseAcctID = m_iHouseAcctID
                Else
                    iHouseAcctID = pRSFoverride
                End If

                ' A ticket ID selects the ticket header; otherwise the house account header for
                ' the preview date range is used.
                If pTicketID > 0 Then
                    m_dtHdr = CashFolioHeaderTicket(pTicketID)
                Else
                    m_dtHdr = CashieringFolioHeaderHouseAcct(iHouseAcctID, Preview_DateFrom, Preview_DateTo)
                End If
                m_dtContent = CashieringFolioHouseAcct(iHouseAcctID, _
                                                       Preview_DateFrom, Preview_DateTo, _
                                                       m_iPostingCodeID, m_iPostingTypeID, pCTLID, pTicketID)

                iccAuthID = Reports.GetLatestCCAuthID(iHouseAcctID, SubFolioTypePreference.HouseAccount, pCTLID, pTicketID)
                dtTaxSum = Cashiering.GetIncTaxSummary(iHouseAcctID, SubFolioTypePreference.HouseAccount, pTicketID)
            End If
            ' The report is created only when none is held. After a print it is closed but kept,
            ' so later calls on this instance reuse the same document and the layout chosen first,
            ' until Close disposes it.
            If m_rpt Is Nothing Then
                m_rpt = ReportFactory.Get(If(bIsLocal AndAlso Not bForceNormal, "FroCashieringMexTaxProof", "FroCashieringFolio"), False, False)
            End If
            ' When BillAddr1 and BillCity are both null or empty, all six billing fields are
            ' copied from the CO columns. BillAddr1 null with BillCity '' copies them; a filled
            ' BillAddr1 keeps the billing address even when the city is empty.
            If Len(IIf(m_dtHdr.Rows(0).Item("BillAddr1") Is System.DBNull.Value, "", m_dtHdr.Rows(0).Item("BillAddr1"))) = 0 And Len(IIf(m_dtHdr.Rows(0).Item("BillCity") Is System.DBNull.Value, "", m_dtHdr.Rows(0).Item("BillCity"))) = 0 Then
                m_dtHdr.Rows(0).Item("BillAddr1") = m_dtHdr.Rows(0).Item("COAddr1")
                m_dtHdr.Rows(0).Item("BillAddr2") = m_dtHdr.Rows(0).Item("COAddr2")
                m_dtHdr.Rows(0).Item("BillCity") = m_dtHdr.Rows(0).Item("COCity")
                m_dtHdr.Rows(0).Item("BillState") = m_dtHdr.Rows(0).Item("COState")
                m_dtHdr.Rows(0).Item("BillZip") = m_dtHdr.Rows(0).Item("COZip")
                m_dtHdr.Rows(0).Item("BillCountry") = m_dtHdr.Rows(0).Item("COCountry")
            End If

            Dim paymentDescription

            ' On Mexican properties, the last payment's description replaces PaymentType when it
            ' is not empty.
            If bIsLocal Then
                paymentDescription = GetLastPaymentMadeDescription(iFolioLookupID, If(bIsHouseAccount, SubFolioTypePreference.HouseAccount, SubFolioTypePreference.ResSubFolio), False)
                If paymentDescription <> "" Then
                    m_dtHdr.Rows(0)("PaymentType") = paymentDescription
                End If
            End If

            ' Batch calls hide private rate amounts before binding, outside Mexico only. The call
            ' receives pRSFoverride, which both batch callers set to the sub-folio ID.
            If iFromBatch = 1 AndAlso Not bIsLocal Then
                HidePrivateRateFigures(pRSFoverride, dtTaxSum)
            End If

            ' This runs after the billing fallback above, so a sales source company replaces even
            ' a copied CO address.
            Dim isInvoiced As Boolean = PrintCompanyOnGuestForms(m_dtHdr)

            Dim Qr As Byte()
            ' QR image for the tax proof, as in the group folio, keyed by iResSubFolioID as a
            ' reservation sub-folio.
            If bIsLocal AndAlso Not bForceNormal Then
                Dim comprobante As Comprobante = _mexTaxSrvc.RetrieveComprobante(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                Dim cfdi As MexTaxCfdi = _mexTaxSrvc.GetCfdiFromSubFolio(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                Qr = _mexTaxSrvc.CreateQr(comprobante, cfdi.Uuid)
                m_dtHdr.Columns.Add(New DataColumn("ImageLogo", GetType(Byte())))
                m_dtHdr.Rows(0)("ImageLogo") = Qr
            End If

            m_rpt.SetDataSource(m_dtHdr)
            m_rpt.OpenSubreport("FroCashieringFolioCharges.rpt").SetDataSource(m_dtContent)
            m_rpt.OpenSubreport("FroCashIncTaxSumm.rpt").SetDataSource(dtTaxSum)

            dt_CCAuthSignature = GetCCAuthSignature(iccAuthID)

            ' The signature subreport is skipped on Mexican properties only; bForceNormal does not
            ' matter here.
            If Not bIsLocal Then
                SetUpSignatureImage(dt_CCAuthSignature, m_rpt, "CCAuthSignature.rpt")
            End If

            Dim paramFields As New ParameterFields

            SetParamFieldValue(paramFields, "SystemDate", ServerTimeStamp, "")
            SetParamFieldValue(paramFields, "CheckOutBy", If(IsPrePrintedPaper, String.Empty, sCheckOutEmpName), "")
            SetParamFieldValue(paramFields, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")

            If dt_CCAuthSignature.Rows.Count > 0 AndAlso Not IsDBNull(dt_CCAuthSignature.Rows(0)("SignatureImage")) Then
                SetParamFieldValue(paramFields, "HideSign", False, "")
            Else
                SetParamFieldValue(paramFields, "HideSign", True, "")
            End If

            ' sCreditCardNum has no starting value, so with a null card it stays Nothing. VB
            ' compares Nothing as equal to an empty string, so the last-payment fallback below
            ' runs.
            If Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
                sCreditCardNum = m_dtHdr.Rows(0)("CreditCardNum")
                sCreditCardNum = GetCCMask(Crypto2011.DecryptData(sCreditCardNum), 4, "X", True, 0)
            End If

            ' Same fallback as the group folio: the last four digits of the last payment
            ' description when the card is missing or fully masked.
            If sCreditCardNum = "" OrElse Right(sCreditCardNum, 4) = "XXXX" Then
                sCreditCardNum = OnlyNumeric(GetLastPaymentMadeDescription(iFolioLookupID, If(bIsHouseAccount, SubFolioTypePreference.HouseAccount, SubFolioTypePreference.ResSubFolio), True))
                If sCreditCardNum.Length >= 4 Then
                    sCreditCardNum = Right(sCreditCardNum, 4)
                End If
            End If

            SetParamFieldValue(paramFields, "AcctNum", sCreditCardNum, "")
            SetHeaderParametersReport(paramFields, m_rpt, m_LanguageID, "FroCashieringFolio")
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                SetParamFieldValue(paramFields, "HotelName", sHotelname, "")
                SetParamFieldValue(paramFields, "Address", sHotelAddress, "")
                SetParamFieldValue(paramFields, "CityStateZip", sHotelCityStateZip, "")
                SetParamFieldValue(paramFields, "Email", sHotelEmail, "")
                SetParamFieldValue(paramFields, "Phone", sHotelPhone, "")
                SetParamFieldValue(paramFields, "WebAddr", sHotelWebAddr, "")
                SetParamFieldValue(paramFields, "Country", sPropertyCountry, "")
                SetParamFieldValue(paramFields, "HotelAddr2", sHotelAddress2, "")
            Else
                SetParamFieldValue(paramFields, "HotelName", "", "")
                SetParamFieldValue(paramFields, "Address", "", "")
                SetParamFieldValue(paramFields, "CityStateZip", "", "")
                SetParamFieldValue(paramFields, "Email", "", "")
                SetParamFieldValue(paramFields, "Phone", "", "")
                SetParamFieldValue(paramFields, "WebAddr", "", "")
                SetParamFieldValue(paramFields, "Country", "", "")
                SetParamFieldValue(paramFields, "HotelAddr2", "", "")
            End If
            SetParamFieldValue(paramFields, "LanguageID", m_LanguageID, "")
            SetParamFieldValue(paramFields, "TaxID", sHotelTaxID, "")
            sFolioHeading = GetFolioHeading(m_LanguageID)
            SetParamFieldValue(paramFields, "FolioHeading", sFolioHeading, "")
            ' 071912 - Only pass the guest info if printing that info is activated within Property Setup (Print Tab)
            If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintGuestCountry") Then
                SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
                SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
            Else
                If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sPropertycountry_name) Then
                    SetParamFieldValue(paramFields, "GuestCountry", "", "")
                Else
                    SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
                End If

                If UCase(m_dtHdr.Rows(0)("BillCountry")) = UCase(sPropertycountry_name) Then
                    SetParamFieldValue(paramFields, "GuestBillCountry", "", "")
                Else
                    SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
                End If
            End If
            ' 071912 - Handle the Guest's Corporate Name as a separate print option.
            If (dt_subLogo.Rows.Count = 0 OrElse Not dt_subLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso
               (Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0).Item("Company")) AndAlso
               (m_dtHdr.Rows(0).Item("Company") <> "")) Then
                SetParamFieldValue(paramFields, "GuestCompanyName", (m_dtHdr.Rows(0).Item("Company")), "")
            Else
                SetParamFieldValue(paramFields, "GuestCompanyName", "", "")
            End If
            If IsRevTaxInclusive() Then
                SetParamFieldValue(paramFields, "RevIncTaxSumm", True, "")
            Else
                SetParamFieldValue(paramFields, "RevIncTaxSumm", False, "")
            End If
            SetParamFieldValue(paramFields, "Footer", GetFooter("FOLIOFOOTER", m_LanguageID), "")
            dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")
            If dt_subLogo.Rows.Count > 0 Then
                SetParamFieldValue(paramFields, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                SetParamFieldValue(paramFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                SetParamFieldValue(paramFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
                ' DisplayLogo 0 clears LogoImage on every logo row, so the subreport binds no
                ' picture while the row still supplies the display flags.
                If Not IsDBNull(dt_subLogo.Rows(0).Item("DisplayLogo")) AndAlso CInt(dt_subLogo.Rows(0).Item("DisplayLogo")) = 0 Then
                    For Each row As DataRow In dt_subLogo.Rows
                        row.Item("LogoImage") = System.DBNull.Value
                    Next
                End If
                ' Unlike the other reports, this one binds the logo subreport directly and resizes
                ' the image object instead of calling SetUpLetterHeadLogo.
                m_rpt.OpenSubreport("Business.PropertyLogo.rpt").SetDataSource(dt_subLogo)
                Dim oBlobFieldObject As BlobFieldObject = m_rpt.OpenSubreport("Business.PropertyLogo.rpt").ReportDefinition.ReportObjects("LogoImage")
                ' A logo smaller than the design limit is centred in the image object: when
                ' LogoHeight * 10 is below 2157, that becomes the new Height, and Top becomes half
                ' the leftover space. LogoHeight 150 gives 1500, and with a current object height
                ' of 2000, Top becomes (2000 - 1500) \ 2 = 250. Larger logos keep the design size.
                If CInt(dt_subLogo.Rows(0).Item("LogoHeight")) * 10 < 2157 Then
                    oBlobFieldObject.Top = (oBlobFieldObject.Height - CInt(dt_subLogo.Rows(0).Item("LogoHeight")) * 10) \ 2
                    oBlobFieldObject.Height = CInt(dt_subLogo.Rows(0).Item("LogoHeight")) * 10
                End If
                ' Width follows the same rule against 5033: LogoWidth 300 gives 3000, and a
                ' current width of 4000 gives Left = (4000 - 3000) \ 2 = 500.
                If CInt(dt_subLogo.Rows(0).Item("LogoWidth")) * 10 < 5033 Then
                    oBlobFieldObject.Left = (oBlobFieldObject.Width - CInt(dt_subLogo.Rows(0).Item("LogoWidth")) * 10) \ 2
                    oBlobFieldObject.Width = CInt(dt_subLogo.Rows(0).Item("LogoWidth")) * 10
                End If
                oBlobFieldObject.ObjectFormat.HorizontalAlignment = Alignment.HorizontalCenterAlign
            Else
                SetParamFieldValue(paramFields, "DisplayLogo", False, "")
                SetParamFieldValue(paramFields, "DisplayAddress", True, "")
                SetParamFieldValue(paramFields, "DisplayPhone", True, "")
            End If
            ' 072814 - paramFields wasn't being updated with Pay Terms.
            SetParamFieldValue(paramFields, "PayTerms", "", "")
            ' The charges subreport's paid heading is always blanked on this layout.
            m_rpt.SetParameterValue("hPaid", "", "FroCashieringFolioCharges.rpt")
            ' The bill-to heading is blanked when the company replaced the billing details; on the
            ' Mexican tax proof the 'Receptor:' label set later takes its place.
            If isInvoiced Then
                m_rpt.SetParameterValue("hBillTo", "")
            End If
            If bIsLocal AndAlso Not bForceNormal Then
                m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashIncTaxSumm.rpt")
            End If

            ' 052514 - Adding serial numbers to invoices.
            If AppendFolioToSerialNumber() Then
                SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", True, "")
            Else
                SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", False, "")
            End If

            Dim sSerialNumber As String = ""

            ' A house account ticket print uses the ticket number as its serial number even when
            ' serial numbers are off. Otherwise the sub-folio's serial number is used only when
            ' serial numbers are enabled.
            If bIsHouseAccount AndAlso pTicketID > 0 Then
                sSerialNumber = pTicketID.ToString
            ElseIf UseSerialNumbers() Then
                sSerialNumber = GetSerialNumBySubFolioID(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
            End If
            SetParamFieldValue(paramFields, "SerialNumber", sSerialNumber, "")

            SetParametersForMainReport(m_rpt, paramFields, "")

            SetHeaderParametersSubReport(m_rpt, m_LanguageID, "FroCashieringFolioCharges")

            Dim SupressCodeClerk As Boolean = False
            SupressCodeClerk = GetSupressCodeClerk()

            m_rpt.SetParameterValue("SupressCodeClerk", SupressCodeClerk, "FroCashieringFolioCharges.rpt")
            m_rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "FroCashieringFolioCharges.rpt")
            m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashieringFolioCharges.rpt")
            m_rpt.SetParameterValue("GuestRfc", "")

            Dim subTotal As Decimal = 0
            Dim invoiceTotal As Decimal = 0
            Dim noTaxTotal As Decimal = 0
            ' Mexican block: the RFC is always set, and the CFDI fields only for the tax proof.
            If bIsLocal Then
                Dim folioInfo As MexFolioInfo = _mexTaxSrvc.GuestInfo(iResSubFolioID, SubFolioTypePreference.ResSubFolio)

                m_rpt.SetParameterValue("GuestRfc", folioInfo.Rfc)

                If Not bForceNormal Then
                    Dim cfdi As MexTaxCfdi = _mexTaxSrvc.GetCfdiFromSubFolio(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                    Dim cert As MexCertInfo = _mexTaxSrvc.RetrieveCertificateInfo()
                    Dim pa As MexPropertyInformation = _mexTaxSrvc.PropertyInformation()
                    Dim Ine As MexIneInfo = _mexTaxSrvc.IneInfo(iResSubFolioID, SubFolioTypePreference.ResSubFolio)

                    ' Totals follow the group folio: taxable charges, untaxed charges, and the
                    ' taxable charges plus every TaxTotal.
                    subTotal = m_dtContent.Rows.Cast(Of DataRow).Aggregate(0D, Function(current, row) CDec(IIf(CInt(row("TaxableTypeID")) <> 0, current + CDec(row("Total")), current)))

                    noTaxTotal = m_dtContent.Rows.Cast(Of DataRow).Aggregate(0D, Function(current, row) CDec(IIf(CInt(row("TaxableTypeID")) = 0, current + CDec(row("Total")), current)))

                    invoiceTotal = dtTaxSum.Rows.Cast(Of DataRow).Aggregate(subTotal, Function(current, row) current + CDec(row("TaxTotal")))

                    m_rpt.SetParameterValue("TaxableSubTotal", subTotal, "FroCashieringFolioCharges.rpt")
                    m_rpt.SetParameterValue("InvoiceTotal", invoiceTotal)
                    m_rpt.SetParameterValue("MonetaryWords", (invoiceTotal.ToSpanish))
                    m_rpt.SetParameterValue("NonTaxableTotal", noTaxTotal)
                    m_rpt.SetParameterValue("GrandTotal", invoiceTotal + noTaxTotal)

                    m_rpt.SetParameterValue("SerieCertificate", cert.CertificateNumber)
                    m_rpt.SetParameterValue("SerieSat", cfdi.CertificateNumber)
                    m_rpt.SetParameterValue("DigitalSeal", cfdi.SatSeal)
                    m_rpt.SetParameterValue("CfdiDigitalSeal", cfdi.CfdiSeal)
                    m_rpt.SetParameterValue("DateStamped", cfdi.Created.ToString("yyyy-MM-ddTHH:mm:ss"))
                    ' Here DateSent carries the trimmed property city and state before the send
                    ' time, separated by single spaces.
                    m_rpt.SetParameterValue("DateSent", Trim(pa.City) & " " & Trim(pa.State) & " " & cfdi.Sent.ToString("yyyy-MM-ddTHH:mm:ss"))
                    m_rpt.SetParameterValue("InvoiceNum", folioInfo.SerialNumber)
                    m_rpt.SetParameterValue("FolioFiscal", cfdi.Uuid)
                    m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
                    m_rpt.SetParameterValue("RegimenFiscal", pa.RegimenFiscal)
                    ' Localizador is set only on the individual tax proof.
                    m_rpt.SetParameterValue("Localizador", folioInfo.Localizador)

                    Dim cadenaOriginal As String = "||1.0|" & cfdi.Uuid & "|" & cfdi.Created.ToString("yyyy-MM-ddTHH:mm:ss") & "|" & cfdi.CfdiSeal & "|" & cfdi.CertificateNumber & "||"
                    m_rpt.SetParameterValue("CadenaOriginal", cadenaOriginal)
                    ' As in the group folio, G02 turns this into an expense voucher with the
                    ' credit-note heading.
                    m_rpt.SetParameterValue("TipoComprobante", "I - Ingreso")
                    m_rpt.SetParameterValue("FolioHeading", "")

                    Select Case cfdi.CfdiUse
                        Case "G01"
                            m_rpt.SetParameterValue("UsoCFDI", "G01 - Adquisición de Mercancías")
                        Case "G02"
                            m_rpt.SetParameterValue("UsoCFDI", "G02 - Devoluciones, descuentos o bonificaciones")
                            m_rpt.SetParameterValue("TipoComprobante", "E - Egreso")
                            m_rpt.SetParameterValue("FolioHeading", "Nota de Crédito")
                        Case "G03"
                            m_rpt.SetParameterValue("UsoCFDI", "G03 - Gastos en General")
                        Case "I03"
                            m_rpt.SetParameterValue("UsoCFDI", "I03 - Equipo de Transporte")
                        Case "I04"
                            m_rpt.SetParameterValue("UsoCFDI", "I04 - Equipo de cómputo y accesorios")
                        Case "P01"
                            m_rpt.SetParameterValue("UsoCFDI", "P01 - Por Definir")
                        Case Else
                            m_rpt.SetParameterValue("UsoCFDI", "G03 - Gastos en General")
                    End Select

                    If UseSerialNumbers() Then
                        ' With serial numbers on, the confirmation label becomes the invoice
                        ' number label; the payment label is replaced on every tax proof.
                        m_rpt.SetParameterValue("hConf", "# Factura")
                    End If
                    m_rpt.SetParameterValue("hPayment", "Forma de Pago")

                    m_rpt.SetParameterValue("hBillTo", "Receptor:")

                    ' INE fields use the same fallback order as the group folio.
                    If Ine IsNot Nothing Then
                        If Not String.IsNullOrWhiteSpace(Ine.TipoProceso) Then
                            m_rpt.SetParameterValue("TipoProceso", Ine.TipoProceso)
                        Else
                            m_rpt.SetParameterValue("TipoProceso", "")
                        End If
                        If Not String.IsNullOrWhiteSpace(Ine.TipoComite) Then
                            m_rpt.SetParameterValue("ComiteAmbito", Ine.TipoComite)
                        Else
                            If Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0 AndAlso Not String.IsNullOrWhiteSpace(Ine.Entidades(0).Ambito) Then
                                m_rpt.SetParameterValue("ComiteAmbito", Ine.Entidades(0).Ambito)
                            Else
                                m_rpt.SetParameterValue("ComiteAmbito", "")
                            End If
                        End If
                        If Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0 AndAlso Not String.IsNullOrWhiteSpace(Ine.Entidades(0).ClaveEntidad) Then
                            m_rpt.SetParameterValue("EntidadFederativa", Ine.Entidades(0).ClaveEntidad)
                        Else
                            m_rpt.SetParameterValue("EntidadFederativa", "")
                        End If
                        If Ine.IdContabilidad.HasValue Then
                            m_rpt.SetParameterValue("IdContabilidad", Ine.IdContabilidad)
                        Else
                            If Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0 AndAlso Ine.Entidades(0).IdContabilidad.HasValue Then
                                m_rpt.SetParameterValue("IdContabilidad", Ine.Entidades(0).IdContabilidad)
                            Else
                                m_rpt.SetParameterValue("IdContabilidad", "")
                            End If
                        End If
                    Else
                        m_rpt.SetParameterValue("TipoProceso", "")
                        m_rpt.SetParameterValue("ComiteAmbito", "")
                        m_rpt.SetParameterValue("EntidadFederativa", "")
                        m_rpt.SetParameterValue("IdContabilidad", "")
                    End If
                End If
            End If

            If Not bIsLocal OrElse bForceNormal Then
                ' The tax name rule matches the group folio, but here it also covers a Mexican
                ' property printed with bForceNormal.
                If IsRevTaxInclusive() Then
                    Dim sTaxName As String
                    If Not IsDBNull(Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxName")) Then
                        sTaxName = Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxName")
                    Else
                        sTaxName = "GST"
                    End If
                    m_rpt.SetParameterValue("TaxName", sTaxName, "FroCashIncTaxSumm.rpt")
                Else
                    m_rpt.SetParameterValue("TaxName", "", "FroCashIncTaxSumm.rpt")
                End If

                m_rpt.SetParameterValue("TotalInCRSInterfaceCurrency", "", "FroCashieringFolioCharges.rpt")
                ' Here the conversion factor comes from the reservation behind the sub-folio, not
                ' from the global setting the group folio uses. A total of 1000 with a reservation
                ' factor of 20 prints 'Total USD $50.00'. A null, 0 or 1 factor, or a zero total,
                ' prints nothing.
                If VM_TW.ConvertCurrency Then
                    invoiceTotal = GetFolioChargeTotal(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                    If invoiceTotal <> 0 Then
                        Dim dtRes As DataTable = Reservation.GetReservationByID(Reservation.GetResIDFromResSubFolioID(iResSubFolioID))
                        If Not IsDBNull(dtRes.Rows(0).Item("CurrencyFactor")) Then
                            If CDec(dtRes.Rows(0).Item("CurrencyFactor")) <> 0 AndAlso
                                CDec(dtRes.Rows(0).Item("CurrencyFactor")) <> 1 Then
                                m_rpt.SetParameterValue("TotalInCRSInterfaceCurrency", "Total USD $" & Cashiering.VM_Round(invoiceTotal / CDec(dtRes.Rows(0).Item("CurrencyFactor")), 2).ToString("N2"), "FroCashieringFolioCharges.rpt")
                            End If
                        End If
                    End If
                ElseIf LocalConvert() Then
                    invoiceTotal = GetFolioChargeTotal(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                    If invoiceTotal <> 0 Then
                        m_rpt.SetParameterValue("TotalInCRSInterfaceCurrency", "Total " & LocalCode() & " " & modUtilities.VM_Round(invoiceTotal * LocalFactor(), 2).ToString("N2"), "FroCashieringFolioCharges.rpt")
                    End If
                End If

                If printElectronicInvoice Then
                    m_rpt.SetParameterValue("ItalyElectronicInvoice", m_sItalyElectronicInvoice)
                    m_rpt.SetParameterValue("ItalyElectronicReceipt", "")
                ElseIf printElectronicReceipt Then
                    m_rpt.SetParameterValue("ItalyElectronicInvoice", "")
                    m_rpt.SetParameterValue("ItalyElectronicReceipt", m_sItalyElectronicReceipt)
                Else
                    m_rpt.SetParameterValue("ItalyElectronicInvoice", "")
                    m_rpt.SetParameterValue("ItalyElectronicReceipt", "")
                End If
            End If
        End If

        ' Output runs whenever a report exists, whether it came from the Italian branch or from
        ' the normal build above.
        If Not m_rpt Is Nothing Then
            ' Show print dialog
            Dim M_printDialog As New PrintDialog
            ' Same printer choice as the group folio: the system default, and
            ' sSelectedPrinterName only when no default printer exists; the normal route prefers it.
            m_rpt.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName

            If sSelectedPrinterName.Trim.Length > 0 Then
                If m_rpt.PrintOptions.PrinterName Is Nothing OrElse m_rpt.PrintOptions.PrinterName.Trim.Length = 0 Then
                    m_rpt.PrintOptions.PrinterName = sSelectedPrinterName
                End If
            End If

            ' 072213 - Printing cashiering folio when emailing cashiering folio.
            If bPrint Then
                If IsItalyLocal AndAlso bFoundReceipt = True Then
                    Call PrintToInvoicePrinter(m_rpt, M_printDialog)
                Else
                    If IsItalyLocal AndAlso (printElectronicInvoice = True OrElse printElectronicReceipt = True) Then
                        If iReportCount > 0 AndAlso M_printDialog.ShowDialog() = DialogResult.OK Then
                            m_rpt.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                            m_rpt.PrintToPrinter(iReportCount, True, 0, 0)
                        End If
                    Else
                        If sSelectedPrinterName.Trim.Length > 0 Then
                            m_rpt.PrintOptions.PrinterName = sSelectedPrinterName
                        Else
                            m_rpt.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                        End If
                        If iReportCount > 0 Then
                            m_rpt.PrintToPrinter(iReportCount, True, 0, 0)
                        End If
                    End If
                End If
            End If

            If bEmail = True Then
                ' The PDF name is GuestFolio_ followed by ResID and FolioNumber joined without a
                ' separator, so ResID 1234 with folio 2 gives GuestFolio_12342.pdf. When the
                ' sub-folio lookup finds no row, the sub-folio ID is used instead.
                Dim sResID As String = iResSubFolioID
                Dim dt As DataTable = Cashiering.GetSubFolioByID(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    sResID = dt.Rows(0).Item("ResID").ToString & dt.Rows(0).Item("FolioNumber")
                End If

                Dim exportpath As String = VM_ReportPath() & "GuestFolio_" & sResID & ".pdf"
                m_rpt.ExportToDisk(ExportFormatType.PortableDocFormat, exportpath)

                ' The PDF is written for every e-mail call. It is sent here only when it is not
                ' meant for inclusion with an invoice; in that case the path goes back to the
                ' caller instead.
                If Not bIncludeGuestFolioWithInvoice Then

                    Dim subject As String = GetHotelName()
                    Dim body As String = ""
                    Dim alert As String = ""

                    ' Mexican properties get a Spanish subject, body and confirmation text.
                    If bIsLocal Then
                        subject = "Factura de " & subject
                        body = "Favor de encontrar adjunta su factura en forma PDF"
                        alert = "Se ha enviado el correo a "
                    Else
                        subject = subject & " statement "
                        body = "Please review the attached PDF hotel statement."
                        alert = "The Email was sent to "
                    End If

                    Dim bSent As Boolean = EmailReport(exportpath, subject, body)
                    If bMsgboxAfterEmail = True AndAlso bSent Then
                        MsgBox(alert & m_sMailTo)
                    End If
                Else
                    sFolioEmailExportFile = exportpath
                End If

            End If

            ' The report is closed and detached but kept in m_rpt for reuse by later calls.
            m_rpt.Close()
            m_rpt.SetDataSource(CType(Nothing, DataTable))

            ' The summary follows only for printed non-house folios when the FormText flag asks
            ' for it.
            If bPrint = True AndAlso IncludeFolioSummary() = True AndAlso bIsHouseAccount = False Then
                ' runs if the summary option is toggled
                PrintCashieringFolioSummary(iResSubFolioID, pCTLID, bIsHouseAccount, bEmail, bPrint)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the folio by e-mail when the guest has an address and an e-mail confirmation
    ''' preference. The query returns a row only when the trimmed address is non-empty and ConPref
    ''' is 'E', and the address must also pass IsValidEMail. It becomes MailTo, which stays on the
    ''' instance. True means the folio went to the e-mail path, not that delivery succeeded. An
    ''' exception, or a missing or invalid address, gives False, which makes PrintBatchByRSF print
    ''' the folio.
    ''' </summary>
    Public Function AttemptEmail(ByVal resSubFolioID As Integer) As Boolean
        Dim sSQL
        Dim dt
        Dim e As Object
        Dim bEmailed As Boolean = False

        Try
            sSQL = "SELECT RSF.ResSubFolioID, GH.Email, R.ConPrefID, CP.ConPref " &
                   "FROM ReservationSubFolio RSF " &
                   "JOIN Reservation R ON R.ResID = RSF.ResID " &
                   "JOIN GuestHistory GH ON GH.GuestHistoryID = RSF.GuestHistoryID " &
                   "JOIN ConfirmationPref CP ON CP.ConPrefID = R.ConPrefID " &
                   "WHERE LEN(RTRIM(Email)) > 0 AND ConPref = 'E' AND ResSubFolioID = " & resSubFolioID
            dt = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0).Item("Email").ToString.Length > 0 Then
                        e = dt.Rows(0).Item("Email").ToString
                        If Utility.IsValidEMail(e) Then
                            MailTo = e
                            Dim iCTLID As Integer = 0
                            Dim bIsHouseAccount As Boolean = False
                            Dim bEmail As Boolean = True
                            Dim bPrint As Boolean = False
                            Dim bMsgboxAfterEmail As Boolean = False
                            Dim bIncludeGuestFolioWithInvoice As Boolean = False
                            Dim sFolioEmailExportFile As String = ""
                            ' Print off and e-mail on; the folio goes through
                            ' PrintCashieringFolio's export with iFromBatch = 1, as in the printed
                            ' batch.
                            PrintCashieringFolio(resSubFolioID, iCTLID, bIsHouseAccount, bEmail, bPrint, bMsgboxAfterEmail, bIncludeGuestFolioWithInvoice, sFolioEmailExportFile, "", 1, False, 0)
                            bEmailed = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            bEmailed = False
        Finally
            ' The Finally block assigns the result on every path, including after a caught
            ' exception.
            AttemptEmail = bEmailed
        End Try
    End Function

    ''' <summary>
    ''' Zeroes revenue figures on a private-rate folio before binding. Charge lines whose AcctCode
    ''' MaskRevAmt marks get PostedAmt 0, and tax summary rows with TaxType 1 get Total, Net and Tax
    ''' set to 0. It reads m_dtContent, so it must run after the charges are loaded and before they
    ''' are bound. A non-private rate leaves both tables untouched.
    ''' </summary>
    Public Sub HidePrivateRateFigures(ByVal pRSFoverride As Integer, ByRef dtIncTaxSummary As DataTable)
        If IsRatePrivate(pRSFoverride) Then
            Dim iCntr As Integer
            If Not m_dtContent Is Nothing Then
                For iCntr = 0 To m_dtContent.Rows.Count - 1
                    If MaskRevAmt(m_dtContent.Rows(iCntr)("AcctCode")) = True Then
                        m_dtContent.Rows(iCntr)("PostedAmt") = 0
                        ' AcceptChanges commits each edit, so the table reports no pending changes
                        ' afterwards.
                        m_dtContent.AcceptChanges()
                    End If
                Next
            End If
            If Not dtIncTaxSummary Is Nothing Then
                For iCntr = 0 To dtIncTaxSummary.Rows.Count - 1
                    If dtIncTaxSummary.Rows(iCntr)("TaxType") = 1 Then
                        dtIncTaxSummary.Rows(iCntr)("Total") = 0
                        dtIncTaxSummary.Rows(iCntr)("Net") = 0
                        dtIncTaxSummary.Rows(iCntr)("Tax") = 0
                        dtIncTaxSummary.AcceptChanges()
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the checkout summary for a reservation sub-folio. It mirrors the group summary but
    ''' keeps its report, uses checkout copy counts and does not reset checkout mode. For a house
    ''' account no header or summary is fetched, so the tables keep whatever the previous print
    ''' left; PrintCashieringFolio calls this only for non-house folios.
    ''' </summary>
    Public Sub PrintCashieringFolioSummary(Optional ByVal pRSFoverride As Integer = 0, Optional ByVal pCTLID As Integer = 0, Optional bIsHouseAccount As Boolean = False, Optional ByVal bEmail As Boolean = False, Optional ByVal bPrint As Boolean = True)
        Dim M_printDialog As New PrintDialog
        Dim sHotelname As String = ""
        Dim sHotelAddress As String = ""
        Dim sHotelCityStateZip As String = ""
        Dim sHotelPhone As String = ""
        Dim sHotelEmail As String = ""
        Dim sHotelWebAddr As String = ""
        Dim sCreditCardNum As String
        Dim i_prop_country_id As Integer
        Dim sPropertyCountry As String = ""
        Dim sPropertycountry_name As String = ""
        Dim dt As DataTable
        Dim sHotelTaxID As String = ""
        Dim paramFields As New ParameterFields

        Dim iResSubFolioID As Integer

        If pRSFoverride = 0 Then
            iResSubFolioID = m_iResSubFolioID
        Else
            iResSubFolioID = pRSFoverride
        End If

        ' Copies are FolioNumCopies at checkout, else 1. A count of 0 or less ends the method
        ' without printing, except on Italian properties, where one copy is forced. So
        ' FolioNumCopies 0 at checkout prints nothing outside Italy.
        Dim iReportCount As Integer
        If m_bCheckOut = True Then
            iReportCount = FolioNumCopies()
        Else
            iReportCount = 1
        End If
        If iReportCount <= 0 Then
            If Not Country.IsItalyLocal Then Exit Sub
            iReportCount = 1
        End If

        ' Get Property Logo
        dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        If m_HeaderFormat = eHeaderFormat.NOT_SET Then
            m_HeaderFormat = ReportHeaderFormat()
        End If
        If bEmail = True Then m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS
        ' The language lookup here always uses the reservation sub-folio type.
        m_LanguageID = LanguagePreference.GetLanguageIDBySubFolioID(SubFolioTypePreference.ResSubFolio, iResSubFolioID)
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("PropertyName") Is System.Convert.DBNull) Then
                sHotelname = m_dtPropertyInfo.Rows(0).Item("PropertyName")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Addr1") Is System.Convert.DBNull) Then
                sHotelAddress = m_dtPropertyInfo.Rows(0).Item("Addr1")
            End If
            If m_LanguageID = 6 Then   'Italy
                If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                    Dim sCity As String = m_dtPropertyInfo.Rows(0).Item("Zip")
                    sCity = sCity.Replace(" ", "")
                    sHotelCityStateZip = Left(sCity, 3) & " " & Right(sCity, 2)
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = sHotelCityStateZip & " " & m_dtPropertyInfo.Rows(0).Item("City")
                End If
            Else
                If Not (m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = m_dtPropertyInfo.Rows(0).Item("City")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("State") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = sHotelCityStateZip & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                End If
                If Not (m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull) Then
                    sHotelCityStateZip = sHotelCityStateZip & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                End If
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("AreaCode") Is System.Convert.DBNull) Then
                sHotelPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Telephone") Is System.Convert.DBNull) Then
                sHotelPhone = sHotelPhone & Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2) & "-"
                sHotelPhone = sHotelPhone & Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), VM_App.iTelephonePart2 + 1)
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("Email") Is System.Convert.DBNull) Then
                sHotelEmail = m_dtPropertyInfo.Rows(0).Item("Email")
            End If
            If Not (m_dtPropertyInfo.Rows(0).Item("WebAddress") Is System.Convert.DBNull) Then
                sHotelWebAddr = m_dtPropertyInfo.Rows(0).Item("WebAddress")
            End If
            If Not IsDBNull(m_dtPropertyInfo.Rows(0).Item("Country")) Then
                i_prop_country_id = m_dtPropertyInfo.Rows(0).Item("Country")
                dt = SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & i_prop_country_id & ")", "NewTable")
                If Not dt Is Nothing Then
                    If dt.Rows.Count > 0 Then sPropertycountry_name = dt.Rows(0)(0)
                End If
            End If

            If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintPropertyCountry") Then
                sPropertyCountry = sPropertycountry_name
            Else
                sPropertyCountry = ""
            End If

            If Not (m_dtPropertyInfo.Rows(0).Item("TaxID") Is System.Convert.DBNull) Then
                sHotelTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
            End If

        End If

        'content query
        If bIsHouseAccount = False Then
            ' Filters follow the same rule as the folio queries. The header is fetched in both
            ' branches, and IncludeDetails picks the detail variant.
            If (Preview_ApplyFilters = True And Preview_CheckoutONLY = False) Then
                m_dtHdr = CashieringFolioHeader(iResSubFolioID)
                If IncludeDetails() = True Then
                    m_dtSummary = CashieringFolioRSFSummaryDetail(iResSubFolioID, Preview_DateFrom, Preview_DateTo, m_iPostingCodeID, m_iPostingTypeID, pCTLID)
                Else
                    m_dtSummary = CashieringFolioRSFSummary(iResSubFolioID, Preview_DateFrom, Preview_DateTo, m_iPostingCodeID, m_iPostingTypeID, pCTLID)
                End If
            Else
                m_dtHdr = CashieringFolioHeader(iResSubFolioID)
                If IncludeDetails() = True Then
                    m_dtSummary = CashieringFolioRSFSummaryDetail(iResSubFolioID, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
                Else
                    m_dtSummary = CashieringFolioRSFSummary(iResSubFolioID, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
                End If
            End If

        End If

        ' Created on first use and kept; Close does not release it.
        If m_rptSum Is Nothing Then
            m_rptSum = ReportFactory.Get("FroCashieringCOSummary", False, False)
        End If
        m_rptSum.SetDataSource(m_dtHdr)
        m_rptSum.OpenSubreport("FroCashieringFolioSummary.rpt").SetDataSource(m_dtSummary)

        SetParamFieldValue(paramFields, "SystemDate", ServerTimeStamp, "")
        SetParamFieldValue(paramFields, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")
        SetParamFieldValue(paramFields, "LanguageID", m_LanguageID, "")
        If IsRevTaxInclusive() Then
            SetParamFieldValue(paramFields, "RevIncTaxSumm", True, "")
        Else
            SetParamFieldValue(paramFields, "RevIncTaxSumm", False, "")
        End If

        SetHeaderParametersReport(paramFields, m_rptSum, m_LanguageID, "FroCashieringCOSummary")
        ' As in the group summary, there is no last-payment fallback: without a stored card,
        ' AcctNum is empty.
        If Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0)("CreditCardNum")) Then
            sCreditCardNum = m_dtHdr.Rows(0)("CreditCardNum")
            If Not IsDBNull(m_dtHdr.Rows(0)("CCAuthID")) Then
                Dim iccAuthID As Integer = CInt(IsDBNull(m_dtHdr.Rows(0)("CCAuthID")))
            End If
            sCreditCardNum = GetCCMask(Crypto2011.DecryptData(sCreditCardNum), 4, "X", True, 0)
        Else
            sCreditCardNum = ""
        End If
        SetParamFieldValue(paramFields, "AcctNum", sCreditCardNum, "")

        ' This summary has no second address line parameter.
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
            SetParamFieldValue(paramFields, "HotelName", sHotelname, "")
            SetParamFieldValue(paramFields, "Address", sHotelAddress, "")
            SetParamFieldValue(paramFields, "CityStateZip", sHotelCityStateZip, "")
            SetParamFieldValue(paramFields, "Email", sHotelEmail, "")
            SetParamFieldValue(paramFields, "Phone", sHotelPhone, "")
            SetParamFieldValue(paramFields, "WebAddr", sHotelWebAddr, "")
            SetParamFieldValue(paramFields, "Country", sPropertyCountry, "")
        Else
            SetParamFieldValue(paramFields, "HotelName", "", "")
            SetParamFieldValue(paramFields, "Address", "", "")
            SetParamFieldValue(paramFields, "CityStateZip", "", "")
            SetParamFieldValue(paramFields, "Email", "", "")
            SetParamFieldValue(paramFields, "Phone", "", "")
            SetParamFieldValue(paramFields, "WebAddr", "", "")
            SetParamFieldValue(paramFields, "Country", "", "")
        End If

        ' 071912 - Only pass the guest info if printing that info is activated within Property Setup (Print Tab)
        If dt_subLogo.Rows.Count > 0 AndAlso dt_subLogo.Rows(0)("PrintGuestCountry") Then
            SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
            SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
        Else
            If UCase(m_dtHdr.Rows(0)("GuestCountry")) = UCase(sPropertycountry_name) Then
                SetParamFieldValue(paramFields, "GuestCountry", "", "")
            Else
                SetParamFieldValue(paramFields, "GuestCountry", m_dtHdr.Rows(0)("GuestCountry"), "")
            End If

            If UCase(m_dtHdr.Rows(0)("BillCountry")) = UCase(sPropertycountry_name) Then
                SetParamFieldValue(paramFields, "GuestBillCountry", "", "")
            Else
                SetParamFieldValue(paramFields, "GuestBillCountry", m_dtHdr.Rows(0)("BillCountry"), "")
            End If
        End If
        ' TaxID here is empty unless the address header branch read it, and it has no Mexican
        ' prefix.
        SetParamFieldValue(paramFields, "TaxID", sHotelTaxID, "")
        ' 071912 - Handle the Guest's Corporate Name as a separate print option.
        If (dt_subLogo.Rows.Count = 0 OrElse Not dt_subLogo.Rows(0)("SuppressPrintingComanyName")) AndAlso
           (Not m_dtHdr Is Nothing AndAlso m_dtHdr.Rows.Count > 0 AndAlso Not IsDBNull(m_dtHdr.Rows(0).Item("Company")) AndAlso
           (m_dtHdr.Rows(0).Item("Company") <> "")) Then
            SetParamFieldValue(paramFields, "GuestCompanyName", (m_dtHdr.Rows(0).Item("Company")), "")
        Else
            SetParamFieldValue(paramFields, "GuestCompanyName", "", "")
        End If
        Dim sFolioHeading As String = GetFolioHeading(m_LanguageID)
        SetParamFieldValue(paramFields, "FolioHeading", sFolioHeading, "")
        SetParamFieldValue(paramFields, "Footer", GetFooter("FOLIOFOOTER", m_LanguageID), "")

        ' 072213 - Property Logo changes
        SetUpLetterHeadLogo(dt_subLogo, m_rptSum, "Business.PropertyLogo.rpt")

        If dt_subLogo.Rows.Count > 0 Then
            SetParamFieldValue(paramFields, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
            SetParamFieldValue(paramFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
            SetParamFieldValue(paramFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
        Else
            SetParamFieldValue(paramFields, "DisplayLogo", False, "")
            SetParamFieldValue(paramFields, "DisplayAddress", True, "")
            SetParamFieldValue(paramFields, "DisplayPhone", True, "")
        End If

        ' 052514 - Adding serial numbers to invoices.
        If AppendFolioToSerialNumber() Then
            SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", True, "")
        Else
            SetParamFieldValue(paramFields, "AppendFolioToSerialNumber", False, "")
        End If

        Dim sSerialNumber As String = ""
        If UseSerialNumbers() Then sSerialNumber = GetSerialNumBySubFolioID(iResSubFolioID, SubFolioTypePreference.ResSubFolio)
        SetParamFieldValue(paramFields, "SerialNumber", sSerialNumber, "")

        SetParametersForMainReport(m_rptSum, paramFields, "")     'Set parameter values from the Parameters collection
        SetHeaderParametersSubReport(m_rptSum, m_LanguageID, "FroCashieringFolioSummary")

        m_rptSum.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashieringFolioSummary.rpt")

        ' Printer handling matches the group summary, except that copies come from iReportCount
        ' and the page bounds 0, 0 cover the whole report. The dialog route still uses the
        ' dialog's own copy count.
        M_printDialog.Document = New Printing.PrintDocument()
        M_printDialog.PrinterSettings = New Printing.PrinterSettings()
        m_rptSum.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
        If bPrint = True Then
            If m_rptSum.PrintOptions.PrinterName = "" Then
                If M_printDialog.PrinterSettings.PrinterName = String.Empty Then
                    Dim dr As DialogResult = M_printDialog.ShowDialog()
                    M_printDialog.PrinterSettings.Collate = True
                    If dr = DialogResult.OK Then
                        m_rptSum.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                        m_rptSum.PrintToPrinter(M_printDialog.PrinterSettings.Copies, True, 0, 0)
                    End If
                Else
                    m_rptSum.PrintOptions.PrinterName = M_printDialog.PrinterSettings.PrinterName
                    If iReportCount > 0 Then m_rptSum.PrintToPrinter(iReportCount, True, 0, 0)
                End If
            Else
                If iReportCount > 0 Then m_rptSum.PrintToPrinter(iReportCount, True, 0, 0)
            End If
        End If
        ' Closed but kept, and unlike the other reports its data source is not cleared.
        m_rptSum.Close()

    End Sub

    ''' <summary>
    ''' Replaces the guest's company and billing details with those of the sales source company. It
    ''' acts only when SystemParam has PrintCompanyOnGuestForms = 1, the header's SourceCodeID is
    ''' above 0, and CityLegerAcct is null or not above 0. SourceCodeID 12 with CityLegerAcct 0
    ''' copies the company, address and phone and returns True; CityLegerAcct 5 leaves the row alone
    ''' and returns False. The parameter shadows the field of the same name.
    ''' </summary>
    Private Function PrintCompanyOnGuestForms(m_dtHdr As DataTable) As Boolean
        Dim RetVal As Boolean = False
        Dim foundSourceCodeID As Boolean = False
        Dim SourceCodeID As Integer
        Dim isCC As Boolean = False
        Dim row As DataRow

        row = m_dtHdr.Rows(0)

        If Not IsDBNull(row("SourceCodeID")) Then
            SourceCodeID = row("SourceCodeID")
            foundSourceCodeID = SourceCodeID > 0
        End If

        If Not IsDBNull(row("CityLegerAcct")) Then
            isCC = row("CityLegerAcct") > 0
        End If

        If SQLServer.ExecSQLReturnDT("SELECT 1 FROM SystemParam WHERE PrintCompanyOnGuestForms = 1", "NewTable").Rows.Count > 0 AndAlso foundSourceCodeID = True AndAlso isCC = False Then
            Dim sSQL As String = String.Format("Select * from SalesSourceCode WHERE SourceCodeID = {0}", SourceCodeID)
            Dim dtSource As DataRow = SQLServer.ExecSQLReturnDT(sSQL, "NewTable").Rows(0)

            row("Company") = dtSource("CompanyName")
            row("BillAddr1") = dtSource("Addr1")
            row("BillAddr2") = dtSource("Addr2")
            row("BillCity") = dtSource("City")
            row("BillState") = dtSource("State")
            row("BillZip") = dtSource("Zip")
            ' Appending an empty string turns a null area code or telephone into an empty string
            ' before formatting.
            row("BusinessPhone") = FormattedPhoneWithAreaCode(dtSource("AreaCode") & "", dtSource("Telephone") & "")
            ' With CityLegerAcct set to 1, a second call on the same row finds isCC True and
            ' changes nothing.
            row("CityLegerAcct") = 1
            RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Hands the report and dialog to a new ItalyInvoicePrinter on each call.
    ''' </summary>
    Public Sub PrintToInvoicePrinter(ByRef rd As ReportDocument, ByRef pd As PrintDialog)
        Dim IP As New ItalyInvoicePrinter
        IP.PrintToInvoicePrinter(rd, pd)
    End Sub

    ''' <summary>
    ''' NOT_SET is 0, the default value of m_HeaderFormat, which makes the print methods load the
    ''' real format on first use.
    ''' </summary>
    Public Enum eHeaderFormat As Integer
        NOT_SET = 0
        PREPRINTED = 1
        USER_SELECTED_LOGO = 2
        ''' <summary>
        ''' Only this value fills the hotel name, address, contact and country parameters; every
        ''' other value sends them blank.
        ''' </summary>
        PRINT_HOTEL_ADDRESS = 3
    End Enum
End Class
