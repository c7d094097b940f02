' Prints a card-payment receipt for one authorization detail record through a Crystal report.
' PrintReceipt reads the property's name, address, phone, email and web address from the first
' PropertyInfo row, looks up the language for the authorization, and calls GetReceipt to run the
' receipt procedure in that language. When rows come back, it binds them to the report in m_rpt
' and fills the header, masked card, currency and logo parameters. It then prints to the default
' printer or one chosen in a dialog, and finally detaches the data and closes the document.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals

Public Class CCReceipt

    ''' <summary>
    ''' Only PrintReceipt assigns, prints and closes this report, and it keeps the reference between
    ''' calls.
    ''' </summary>
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' The authorization detail ID selects both the receipt rows and the receipt language. No
    ''' report or dialog appears when the procedure returns no rows.
    ''' </summary>
    Public Sub PrintReceipt(ByVal intCCAuthDtlID As Integer)

        Dim PrintDlg As New System.Windows.Forms.PrintDialog

        Dim sHotelName As String = ""
        Dim sAddress As String = ""
        Dim sCityStateZip As String = ""
        Dim sPhone As String = ""
        Dim sEmail As String = ""
        Dim sWebAddr As String = ""
        Dim sAltCCNum As String = ""

        Dim iRpts As Integer
        Dim iLangaugeID As Integer

        Dim dtReceipt As DataTable
        Dim dtHotel As DataTable = Nothing
        Dim dtPropLogo As DataTable


        Dim rptParams As New ParameterFields

        ' This copy count applies only when a default printer exists. The dialog path uses the
        ' copies the user chose.
        iRpts = 1

        ' The property table is always loaded from PropertyInfo with an empty filter. Only its
        ' first row is read, so that call must return at least one row.
        If dtHotel Is Nothing OrElse dtHotel.Rows.Count = 0 Then
            dtHotel = Tables.PropertyInfo("")
        End If
        If dtHotel.Rows(0).Item("PropertyName") IsNot DBNull.Value Then
            sHotelName = dtHotel.Rows(0).Item("PropertyName")
        End If
        If dtHotel.Rows(0).Item("Addr1") IsNot DBNull.Value Then
            sAddress = dtHotel.Rows(0).Item("Addr1")
        End If
        ' City, state and zip join as City, then ", " and State, then two spaces and Zip. A
        ' missing part is omitted, but a missing City still leaves ", " before the state.
        If dtHotel.Rows(0).Item("City") IsNot DBNull.Value Then
            sCityStateZip = dtHotel.Rows(0).Item("City")
        End If
        If dtHotel.Rows(0).Item("State") IsNot DBNull.Value Then
            sCityStateZip = sCityStateZip & ", " & dtHotel.Rows(0).Item("State")
        End If
        If dtHotel.Rows(0).Item("Zip") IsNot DBNull.Value Then
            sCityStateZip = sCityStateZip & "  " & dtHotel.Rows(0).Item("Zip")
        End If
        ' The phone is "(area) " plus the number split with a hyphen after VM_App.iTelephonePart2
        ' characters. With a split of 3, area 555 and number 1234567, the result is "(555)
        ' 123-4567".
        If dtHotel.Rows(0).Item("AreaCode") IsNot DBNull.Value Then
            sPhone = "(" & dtHotel.Rows(0).Item("AreaCode") & ") "
        End If
        If dtHotel.Rows(0).Item("Telephone") IsNot DBNull.Value Then
            sPhone = sPhone & Left(dtHotel.Rows(0).Item("Telephone"), VM_App.iTelephonePart2) & "-"
            sPhone = sPhone & Mid(dtHotel.Rows(0).Item("Telephone"), VM_App.iTelephonePart2 + 1)
        End If
        If dtHotel.Rows(0).Item("Email") IsNot DBNull.Value Then
            sEmail = dtHotel.Rows(0).Item("Email")
        End If
        If dtHotel.Rows(0).Item("WebAddress") IsNot DBNull.Value Then
            sWebAddr = dtHotel.Rows(0).Item("WebAddress")
        End If

        ' This language ID drives both the receipt query and the header text set later.
        iLangaugeID = BelroVan.Business.LanguagePreference.GetLanguageIDByCCAuthDtlID(1, intCCAuthDtlID)

        dtReceipt = GetReceipt(intCCAuthDtlID, iLangaugeID)

        If dtReceipt IsNot Nothing AndAlso dtReceipt.Rows.Count > 0 Then
            ' The report is loaded when this instance has none open, since each print closes it.
            If m_rpt Is Nothing OrElse Not m_rpt.IsLoaded Then
                m_rpt = BelroVan.Business.ReportFactory.Get("FroCCReceiptMoneris", False, False)
            End If

            m_rpt.SetDataSource(dtReceipt)
            ' Only HEADER logo rows are fetched, and the first one decides logo, address and phone
            ' visibility.
            dtPropLogo = BelroVan.Business.Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            ' A stored card number is decrypted and passed through GetCCMask before it becomes
            ' AltCCNum. A null column gives an empty string.
            If Not IsDBNull(dtReceipt.Rows(0).Item("CCNum")) Then
                sAltCCNum = dtReceipt.Rows(0).Item("CCNum")
                sAltCCNum = BelroVan.Business.Utility.GetCCMask(Crypto2011.DecryptData(sAltCCNum), 4, "X", True, 0)
            Else
                sAltCCNum = ""
            End If
            ' Values are only collected in rptParams here. They reach the report in
            ' SetParametersForMainReport, so any new parameter must be added before that call.
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "HotelName", sHotelName, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "Address", sAddress, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "CityStateZip", sCityStateZip, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "Email", sEmail, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "Phone", sPhone, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "WebAddr", sWebAddr, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "AltCCNum", sAltCCNum, "")
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "CurrSymb", VM_Format.CurrSymb(True), "")
            BelroVan.Business.Reports.SetHeaderParametersReport(rptParams, m_rpt, iLangaugeID, "FroCCReceiptMoneris")
            BelroVan.Business.Reports.SetUpLetterHeadLogo(dtPropLogo, m_rpt, "Business.PropertyLogo.rpt")
            ' Without a HEADER logo row, the receipt hides the logo and shows address and phone.
            If dtPropLogo.Rows.Count > 0 Then
                BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DisplayLogo", CInt(dtPropLogo.Rows(0)("DisplayLogo")), "")
                BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DisplayAddress", CBool(dtPropLogo.Rows(0)("DisplayAddress")), "")
                BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DisplayPhone", CBool(dtPropLogo.Rows(0)("DisplayPhone")), "")
            Else
                BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DisplayLogo", False, "")
                BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DisplayAddress", True, "")
                BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DisplayPhone", True, "")
            End If
            BelroVan.Business.Reports.SetParametersForMainReport(m_rpt, rptParams, "")

            PrintDlg.Document = New System.Drawing.Printing.PrintDocument
            PrintDlg.PrinterSettings = New System.Drawing.Printing.PrinterSettings

            m_rpt.PrintOptions.PrinterName = PrintDlg.PrinterSettings.PrinterName

            ' A blank name means there is no default printer, so the dialog opens. Cancelling it
            ' prints nothing.
            If m_rpt.PrintOptions.PrinterName = "" Then
                If PrintDlg.PrinterSettings.PrinterName = String.Empty Then
                    Dim dlgResult As System.Windows.Forms.DialogResult = PrintDlg.ShowDialog
                    PrintDlg.PrinterSettings.Collate = True
                    If dlgResult = System.Windows.Forms.DialogResult.OK Then
                        Dim sPrinter As String = PrintDlg.PrinterSettings.PrinterName
                        m_rpt.PrintOptions.PrinterName = sPrinter
                        m_rpt.PrintToPrinter(CInt(PrintDlg.PrinterSettings.Copies), True, 0, 0)
                    End If
                Else
                    m_rpt.PrintOptions.PrinterName = PrintDlg.PrinterSettings.PrinterName
                    If iRpts > 0 Then

                        m_rpt.PrintToPrinter(iRpts, True, 0, 0)

                    End If
                End If
            Else

                If iRpts > 0 Then
                    m_rpt.PrintToPrinter(iRpts, True, 0, 0)
                End If
            End If

            ' The data is detached and the document closed after each print, but the m_rpt
            ' reference is kept.
            m_rpt.SetDataSource(Nothing)
            m_rpt.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs usp_VM_CC_GetReceipt with both IDs and returns the table named Table. PrintReceipt
    ''' treats a Nothing or empty result as nothing to print.
    ''' </summary>
    Public Function GetReceipt(ByVal intCCAuthDtlID As Integer, ByVal intLanguageID As Integer) As DataTable

        Dim dt As DataTable
        Dim sSPName As String = ""
        Dim sqlParam(1) As SqlParameter

        sSPName = "usp_VM_CC_GetReceipt"

        sqlParam(0) = New SqlParameter("@intCCAuthDtlID", intCCAuthDtlID)
        sqlParam(1) = New SqlParameter("@intLanguageID", intLanguageID)

        dt = BelroVan.Business.Globals.SQLServer.ExecSPReturnDT(sSPName, sqlParam, "Table")

        Return dt

    End Function


End Class
