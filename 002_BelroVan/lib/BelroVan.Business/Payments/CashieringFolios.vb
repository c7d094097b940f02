' Builds a cashiering folio for a reservation or group sub-folio as an unprinted Crystal report,
' and puts a folio's uninvoiced city ledger lines on new invoices. The two folio classes keep the
' tax service and sub-folio ID, and their Generate calls pass these to the shared Build with the
' sub-folio type. Build chooses the Mexican tax proof or the standard folio, loads the header,
' content and tax-summary tables, binds them, then sets parameters. For the tax proof it calls
' SetMexicoParameters last, reusing the CFDI record it fetched for the QR.
' CityLedgerInvoiceGenerator groups the open lines by account and calls CityLedger's invoice
' methods.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Interfaces
Imports CashieringBL = BelroVan.Business.Cashiering

Namespace Front_Office.Cashiering.Reports

    ''' <summary>
    ''' A reservation sub-folio's cashiering folio as a report document, not printed: the Mexican
    ''' tax proof (FroCashieringMexTaxProof with its CFDI stamp, QR and totals), or the standard
    ''' folio (FroCashieringFolio) when bForceNormal is set. Same data and parameters as the
    ''' program's CashieringFolio.PrintCashieringFolio.
    ''' </summary>
    Public Class CashieringFolioForReservation
        ''' <summary>
        ''' Used only when Build produces Mexican output, for the CFDI record, QR, guest RFC and the
        ''' proof's blocks.
        ''' </summary>
        Private ReadOnly _mexTaxSrvc As IMexTaxService
        Private ReadOnly _subFolioID As Integer

        ''' <summary>
        ''' Both values are fixed at construction, so one instance always reports on the same
        ''' sub-folio.
        ''' </summary>
        Public Sub New(mexTaxService As IMexTaxService, resSubFolioID As Integer)
            _mexTaxSrvc = mexTaxService
            _subFolioID = resSubFolioID
        End Sub

        ''' <summary>bIsHouseAccount and bCheckOut are taken as the print call takes them; a tax proof is never a house account.</summary>
        Public Function Generate(ByVal bEmail As Boolean, ByVal bIsHouseAccount As Boolean, ByVal bCheckOut As Boolean, ByVal bApplyFilters As Boolean, ByVal bCheckoutOnly As Boolean,
                                 ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCTLID As Integer,
                                 ByVal bForceNormal As Boolean) As ReportDocument
            ' Filters apply only when requested and not checkout-only; for example bApplyFilters
            ' True with bCheckoutOnly True passes False, and Build then clears the dates and IDs.
            Return CashieringFolioBuilder.Build(_mexTaxSrvc, _subFolioID, SubFolioTypePreference.ResSubFolio, bEmail, bApplyFilters AndAlso Not bCheckoutOnly,
                                                dFrom, dTo, iPostingCodeID, iPostingTypeID, iCTLID, bForceNormal)
        End Function
    End Class

    ''' <summary>As CashieringFolioForReservation, for a group sub-folio (FroCashieringMexTaxProofGroup / FroCashieringFolioGRP).</summary>
    Public Class CashieringFolioForGroup
        Private ReadOnly _mexTaxSrvc As IMexTaxService
        Private ReadOnly _subFolioID As Integer

        Public Sub New(mexTaxService As IMexTaxService, groupSubFolioID As Integer)
            _mexTaxSrvc = mexTaxService
            _subFolioID = groupSubFolioID
        End Sub

        ''' <summary>
        ''' Takes the same arguments as the reservation version except for the house-account flag.
        ''' </summary>
        Public Function Generate(ByVal bEmail As Boolean, ByVal bCheckOut As Boolean, ByVal bApplyFilters As Boolean, ByVal bCheckoutOnly As Boolean,
                                 ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer, ByVal iCTLID As Integer,
                                 ByVal bForceNormal As Boolean) As ReportDocument
            Return CashieringFolioBuilder.Build(_mexTaxSrvc, _subFolioID, SubFolioTypePreference.GroupSubFolio, bEmail, bApplyFilters AndAlso Not bCheckoutOnly,
                                                dFrom, dTo, iPostingCodeID, iPostingTypeID, iCTLID, bForceNormal)
        End Function
    End Class

    ''' <summary>The report build the two folio classes share (CashieringFolio's data, parameters and Mexico block).</summary>
    Friend NotInheritable Class CashieringFolioBuilder

        ''' <summary>
        ''' The private constructor keeps the builder shared-only.
        ''' </summary>
        Private Sub New()
        End Sub

        Friend Shared Function Build(ByVal mexTaxSrvc As IMexTaxService, ByVal iSubFolioID As Integer, ByVal eType As SubFolioTypePreference, ByVal bEmail As Boolean,
                                     ByVal bFilters As Boolean, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPostingCodeID As Integer, ByVal iPostingTypeID As Integer,
                                     ByVal iCTLID As Integer, ByVal bForceNormal As Boolean) As ReportDocument
            Dim bGroup As Boolean = (eType = SubFolioTypePreference.GroupSubFolio)
            ' Country and mode differ here: bMex is the tax-proof mode, while later IsMexicoLocal
            ' checks still set the payment description and guest RFC when bForceNormal asks for
            ' the standard folio.
            Dim bMex As Boolean = Country.IsMexicoLocal() AndAlso Not bForceNormal
            ' This name must match the subreport inside the chosen main report, because it is used
            ' both to open the subreport and to target its parameters.
            Dim sCharges As String = If(bGroup, "FroCashieringFolioChargesGRP.rpt", "FroCashieringFolioCharges.rpt")
            ' Labels, header and footer use the language stored for this sub-folio, not the user's
            ' language.
            Dim iLanguageID As Integer = LanguagePreference.GetLanguageIDBySubFolioID(eType, iSubFolioID)

            Dim rpt As ReportDocument
            Dim dtHdr As DataTable
            Dim dtContent As DataTable
            Dim dtTaxSum As DataTable
            If bGroup Then
                rpt = ReportFactory.Get(If(bMex, "FroCashieringMexTaxProofGroup", "FroCashieringFolioGRP"), False, False)
                dtHdr = CashieringFolioHeaderGRP(iSubFolioID)
            Else
                rpt = ReportFactory.Get(If(bMex, "FroCashieringMexTaxProof", "FroCashieringFolio"), False, False)
                dtHdr = CashieringFolioHeader(iSubFolioID)
            End If
            If bMex Then
                ' The Mexico content is either line detail or a summary, depending on the
                ' print-invoice-detail setting. SetMexicoParameters later totals whichever table
                ' is chosen.
                dtContent = If(Utility.IsMexicoPrintInvoiceDetail(), CashieringFolioMexDetail(iSubFolioID, eType), CashieringFolioMexSummary(iSubFolioID, eType))
                dtTaxSum = CashieringFolioMexTaxSummary(iSubFolioID, eType)
            Else
                If Not bFilters Then
                    ' Without filters, every criterion is reset to the default date and zero IDs,
                    ' so the content query receives no date range or code restrictions.
                    dFrom = VM_Date.gdatDefaultDate : dTo = VM_Date.gdatDefaultDate : iPostingCodeID = 0 : iPostingTypeID = 0 : iCTLID = 0
                End If
                dtContent = If(bGroup, CashieringFolioGSF(iSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCTLID),
                                       CashieringFolioRSF(iSubFolioID, dFrom, dTo, iPostingCodeID, iPostingTypeID, iCTLID))
                dtTaxSum = CashieringBL.GetIncTaxSummary(iSubFolioID, eType, 0)
            End If
            Dim sCheckOutEmpName As String = If(bGroup, CashieringFolio_CheckOutByGRP(iSubFolioID), CashieringFolio_CheckOutBy(iSubFolioID)).ToString

            If Country.IsMexicoLocal() Then
                Dim paymentDescription As String = CashieringBL.GetLastPaymentMadeDescription(iSubFolioID, eType, False)
                ' Row 0 of the header table must exist here. An empty description keeps the
                ' header's own PaymentType.
                If paymentDescription <> "" Then dtHdr.Rows(0)("PaymentType") = paymentDescription
            End If
            Dim cfdi As MexTaxCfdi = Nothing
            If bMex Then
                cfdi = mexTaxSrvc.GetCfdiFromSubFolio(iSubFolioID, eType)
                ' The column is added to the freshly loaded header table, so it exists only in the
                ' tax-proof data. The QR bytes go into the report's image field.
                dtHdr.Columns.Add(New DataColumn("ImageLogo", GetType(Byte())))
                dtHdr.Rows(0)("ImageLogo") = mexTaxSrvc.CreateQr(mexTaxSrvc.RetrieveComprobante(iSubFolioID, eType), cfdi.Uuid)
            End If

            ' Data sources are bound before any parameters are set on the main report or its two
            ' subreports.
            rpt.SetDataSource(dtHdr)
            rpt.OpenSubreport(sCharges).SetDataSource(dtContent)
            rpt.OpenSubreport("FroCashIncTaxSumm.rpt").SetDataSource(dtTaxSum)

            Dim paramFields As New ParameterFields
            SetParamFieldValue(paramFields, "SystemDate", Utility.ServerTimeStamp, "")
            SetParamFieldValue(paramFields, "CheckOutBy", If(Utility.IsPrePrintedPaper, String.Empty, sCheckOutEmpName), "")
            SetParamFieldValue(paramFields, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")
            SetHeaderParametersReport(paramFields, rpt, iLanguageID, If(bGroup, "FroCashieringFolioGRP", "FroCashieringFolio"))
            SetParamFieldValue(paramFields, "LanguageID", iLanguageID, "")
            ' The hotel's address block prints with header format 3 (PRINT_HOTEL_ADDRESS) and on every e-mailed folio.
            Dim dtProp As DataTable = Tables.PropertyInfo("")
            ' The address block prints only when the folio is e-mailed or the header format is 3,
            ' and only if a property row exists. Otherwise every address parameter is still set,
            ' to an empty string.
            Dim bAddress As Boolean = (bEmail OrElse ReportHeaderFormat() = 3) AndAlso dtProp.Rows.Count > 0
            ' Each pair maps a report parameter to a property column; appending "" turns a null
            ' column into an empty string.
            For Each sField As String() In {({"HotelName", "PropertyName"}), ({"Address", "Addr1"}), ({"HotelAddr2", "Addr2"}), ({"Email", "Email"}), ({"WebAddr", "WebAddress"})}
                SetParamFieldValue(paramFields, sField(0), If(bAddress, dtProp.Rows(0)(sField(1)) & "", ""), "")
            Next
            ' Empty city, state and zip give ",   ", which Trim reduces to ",".
            SetParamFieldValue(paramFields, "CityStateZip", If(bAddress, Trim(dtProp.Rows(0)("City") & ", " & dtProp.Rows(0)("State") & "  " & dtProp.Rows(0)("Zip")), ""), "")
            ' Only the tax proof labels the property's tax ID with the RFC prefix.
            SetParamFieldValue(paramFields, "TaxID", If(bAddress, If(bMex, "RFC: ", "") & dtProp.Rows(0)("TaxID"), ""), "")
            SetParamFieldValue(paramFields, "Footer", GetFooter("FOLIOFOOTER", iLanguageID), "")
            SetParamFieldValue(paramFields, "SerialNumber", If(CashieringBL.UseSerialNumbers(), CashieringBL.GetSerialNumBySubFolioID(iSubFolioID, eType), ""), "")
            ' The collected fields are applied to the main report before the subreport header and
            ' the subreport-specific values are set.
            SetParametersForMainReport(rpt, paramFields, "")
            SetHeaderParametersSubReport(rpt, iLanguageID, If(bGroup, "FroCashieringFolioChargesGRP", "FroCashieringFolioCharges"))
            rpt.SetParameterValue("SupressCodeClerk", CashieringBL.GetSupressCodeClerk(), sCharges)
            rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, sCharges)
            rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), sCharges)
            ' GuestRfc gets an empty value first so the parameter is always filled, then Mexico
            ' overwrites it with the guest's RFC.
            rpt.SetParameterValue("GuestRfc", "")
            If Country.IsMexicoLocal() Then
                rpt.SetParameterValue("GuestRfc", mexTaxSrvc.GuestInfo(iSubFolioID, eType).Rfc)
            End If
            ' Runs only in tax-proof mode, after the common parameters, so its CurrSymb and other
            ' values are set after the shared ones.
            If bMex Then SetMexicoParameters(rpt, mexTaxSrvc, iSubFolioID, eType, sCharges, dtContent, dtTaxSum, cfdi)
            Return rpt
        End Function

        ''' <summary>The CFDI block of the tax proof: totals, seals, stamp dates, use of CFDI and the INE complement.</summary>
        Private Shared Sub SetMexicoParameters(ByVal rpt As ReportDocument, ByVal mexTaxSrvc As IMexTaxService, ByVal iSubFolioID As Integer, ByVal eType As SubFolioTypePreference,
                                               ByVal sCharges As String, ByVal dtContent As DataTable, ByVal dtTaxSum As DataTable, ByVal cfdi As MexTaxCfdi)
            ' Guest info supplies the invoice serial number and, for individual folios, the
            ' Localizador.
            Dim folioInfo As MexFolioInfo = mexTaxSrvc.GuestInfo(iSubFolioID, eType)
            Dim cert As MexCertInfo = mexTaxSrvc.RetrieveCertificateInfo()
            Dim pa As MexPropertyInformation = mexTaxSrvc.PropertyInformation()
            Dim Ine As MexIneInfo = mexTaxSrvc.IneInfo(iSubFolioID, eType)

            ' Rows with a non-zero TaxableTypeID form the taxable subtotal; TaxableTypeID and
            ' Total must not be null, or the conversion fails.
            Dim subTotal As Decimal = dtContent.Rows.Cast(Of DataRow).Where(Function(row) CInt(row("TaxableTypeID")) <> 0).Sum(Function(row) CDec(row("Total")))
            Dim noTaxTotal As Decimal = dtContent.Rows.Cast(Of DataRow).Where(Function(row) CInt(row("TaxableTypeID")) = 0).Sum(Function(row) CDec(row("Total")))
            ' For example, taxable rows of 100, non-taxable rows of 20 and tax totals of 16 give
            ' subTotal 100, invoiceTotal 116 and GrandTotal 136. MonetaryWords spells out 116, not
            ' 136.
            Dim invoiceTotal As Decimal = subTotal + dtTaxSum.Rows.Cast(Of DataRow).Sum(Function(row) CDec(row("TaxTotal")))

            rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroCashIncTaxSumm.rpt")
            rpt.SetParameterValue("TaxableSubTotal", subTotal, sCharges)
            rpt.SetParameterValue("InvoiceTotal", invoiceTotal)
            rpt.SetParameterValue("MonetaryWords", invoiceTotal.ToSpanish)
            rpt.SetParameterValue("NonTaxableTotal", noTaxTotal)
            rpt.SetParameterValue("GrandTotal", invoiceTotal + noTaxTotal)
            rpt.SetParameterValue("SerieCertificate", cert.CertificateNumber)
            rpt.SetParameterValue("SerieSat", cfdi.CertificateNumber)
            rpt.SetParameterValue("DigitalSeal", cfdi.SatSeal)
            rpt.SetParameterValue("CfdiDigitalSeal", cfdi.CfdiSeal)
            ' In this format string the T is copied literally between the date and the time.
            rpt.SetParameterValue("DateStamped", cfdi.Created.ToString("yyyy-MM-ddTHH:mm:ss"))
            If eType = SubFolioTypePreference.GroupSubFolio Then
                ' The group proof blanks the tax-summary TaxName and prints the sent date without
                ' the property's city and state.
                rpt.SetParameterValue("TaxName", "", "FroCashIncTaxSumm.rpt")
                rpt.SetParameterValue("DateSent", cfdi.Sent.ToString("yyyy-MM-ddTHH:mm:ss"))
            Else
                ' Only the individual folio prefixes the property's city and state, and carries the Localizador.
                rpt.SetParameterValue("DateSent", Trim(pa.City) & " " & Trim(pa.State) & " " & cfdi.Sent.ToString("yyyy-MM-ddTHH:mm:ss"))
                rpt.SetParameterValue("Localizador", folioInfo.Localizador)
            End If
            rpt.SetParameterValue("InvoiceNum", folioInfo.SerialNumber)
            rpt.SetParameterValue("FolioFiscal", cfdi.Uuid)
            rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
            rpt.SetParameterValue("RegimenFiscal", pa.RegimenFiscal)
            ' The value is assembled from the UUID, stamp date, CFDI seal and certificate number,
            ' joined by pipes.
            rpt.SetParameterValue("CadenaOriginal", " + 1.0|" & cfdi.Uuid & "|" & cfdi.Created.ToString("yyyy-MM-ddTHH:mm:ss") & "|" & cfdi.CfdiSeal & "|" & cfdi.CertificateNumber & " + ")
            ' The income type and an empty heading are defaults; only use G02 turns the proof into
            ' an egreso credit note.
            rpt.SetParameterValue("TipoComprobante", "I - Ingreso")
            rpt.SetParameterValue("FolioHeading", "")
            Select Case cfdi.CfdiUse
                Case "G01" : rpt.SetParameterValue("UsoCFDI", "G01 - Adquisición de Mercancías")
                Case "G02"
                    rpt.SetParameterValue("UsoCFDI", "G02 - Devoluciones, descuentos o bonificaciones")
                    rpt.SetParameterValue("TipoComprobante", "E - Egreso")
                    rpt.SetParameterValue("FolioHeading", "Nota de Crédito")
                Case "I03" : rpt.SetParameterValue("UsoCFDI", "I03 - Equipo de Transporte")
                Case "I04" : rpt.SetParameterValue("UsoCFDI", "I04 - Equipo de cómputo y accesorios")
                Case "P01" : rpt.SetParameterValue("UsoCFDI", "P01 - Por Definir")
                ' Any other use code, including an empty one, prints as G03.
                Case Else : rpt.SetParameterValue("UsoCFDI", "G03 - Gastos en General")
            End Select
            ' Without serial numbers, hConf keeps whatever value the report already holds.
            If CashieringBL.UseSerialNumbers() Then rpt.SetParameterValue("hConf", "# Factura")
            rpt.SetParameterValue("hPayment", "Forma de Pago")
            rpt.SetParameterValue("hBillTo", "Receptor:")

            ' Only the first entidad is used; a missing INE record or an empty list leaves entidad
            ' as Nothing, and the fields below fall back to empty strings.
            Dim entidad As MexIneEntidad = If(Ine IsNot Nothing AndAlso Ine.Entidades IsNot Nothing AndAlso Ine.Entidades.Count > 0, Ine.Entidades(0), Nothing)
            rpt.SetParameterValue("TipoProceso", If(Ine IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(Ine.TipoProceso), Ine.TipoProceso, ""))
            ' The committee prefers the INE record's TipoComite and falls back to the entidad's
            ' Ambito.
            If Ine IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(Ine.TipoComite) Then
                rpt.SetParameterValue("ComiteAmbito", Ine.TipoComite)
            Else
                rpt.SetParameterValue("ComiteAmbito", If(entidad IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(entidad.Ambito), entidad.Ambito, ""))
            End If
            rpt.SetParameterValue("EntidadFederativa", If(entidad IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(entidad.ClaveEntidad), entidad.ClaveEntidad, ""))
            ' The accounting ID comes from the INE record first, then the entidad, and otherwise
            ' is empty.
            If Ine IsNot Nothing AndAlso Ine.IdContabilidad.HasValue Then
                rpt.SetParameterValue("IdContabilidad", Ine.IdContabilidad)
            ElseIf entidad IsNot Nothing AndAlso entidad.IdContabilidad.HasValue Then
                rpt.SetParameterValue("IdContabilidad", entidad.IdContabilidad)
            Else
                rpt.SetParameterValue("IdContabilidad", "")
            End If
        End Sub

    End Class

End Namespace

''' <summary>
''' Italy: after checkout, the folio's transfers to the city ledger that are not on an invoice yet
''' (CLInvoiceDetail rows of the account postings its transfers made) are put on a new invoice, one for each
''' city ledger account, through CityLedger's own invoice calls.
''' </summary>
Public Class CityLedgerInvoiceGenerator

    ''' <summary>
    ''' Any folio type other than the group value is treated as a reservation sub-folio.
    ''' </summary>
    Public Sub InvoiceFolioTransaction(ByVal iFolioID As Integer, ByVal iFolioType As Integer)
        ' The column name is one of two fixed names; the folio ID is passed as a SQL parameter.
        Dim sFolioColumn As String = If(iFolioType = SubFolioTypePreference.GroupSubFolio, "GroupSubFolioID", "ResSubFolioID")
        ' Finds invoice lines with no invoice whose account posting was billed from a non-void
        ' posting of this folio. Ordering by CLID creates the invoices account by account.
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT D.CLInvoiceDetailID, D.CLID FROM CLInvoiceDetail D JOIN CashieringTransLog A ON A.CashTransLogID = D.CashTransLogID JOIN CashieringTransLog T ON T.CashTransLogID = A.BillFromTransLogID " &
            "WHERE D.CLInvoiceID IS NULL AND T.Void = 0 AND T." & sFolioColumn & " = @FolioID ORDER BY D.CLID, D.CLInvoiceDetailID",
            {New SqlClient.SqlParameter("@FolioID", iFolioID)}, "CLInvoiceDetail")
        ' Maps each account to the invoice created for it in this call. For example, lines for
        ' accounts 5, 5 and 8 create two invoices, and the first holds two lines. An empty result
        ' creates no invoice.
        Dim invoiceByCL As New Dictionary(Of Integer, Integer)
        For Each dr As DataRow In dt.Rows
            Dim iCLID As Integer = CInt(dr("CLID"))
            ' AddANewToCLInvoiceTbl inserts the invoice with CLID 0, and UpdateDetailWithInvoiceID
            ' gives it the account of the first line placed on it.
            If Not invoiceByCL.ContainsKey(iCLID) Then invoiceByCL(iCLID) = CityLedger.AddANewToCLInvoiceTbl()
            CityLedger.UpdateDetailWithInvoiceID(CInt(dr("CLInvoiceDetailID")), invoiceByCL(iCLID))
        Next
    End Sub

End Class
