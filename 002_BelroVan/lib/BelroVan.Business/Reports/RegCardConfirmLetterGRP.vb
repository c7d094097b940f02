Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.Globals

''' <summary>
''' The confirmation letter of a group: the group's header (the program's table function
''' udf_VM_RegConfirmHdrGRP of the group's first sub-folio) with the letter text chosen by
''' status, language and deposit, on the property's letterhead; printed or e-mailed as PDF.
''' </summary>
Public Class RegCardConfirmLetterGRP

    ''' <summary>The letter for the status, language and deposit (see Reports.GetConfLetterID).</summary>
    Public Function GetConfLetterID(ByVal iResStatusID As Integer, ByVal iLanguageID As Integer, ByVal dAdvDeposit As Decimal) As Integer
        Return Reports.GetConfLetterID(iResStatusID, iLanguageID, dAdvDeposit)
    End Function

    ''' <summary>
    ''' The letter of the group as a report; Nothing when the group has no header row. The deposit
    ''' comes back negative, so only a negative amount counts as a deposit held.
    ''' </summary>
    Private Function BuildLetter(ByVal iLanguageID As Integer, ByVal iGroupAllocationID As Integer) As ReportDocument
        Dim iGroupSubFolioID As Integer = Reports.FirstGroupSubFolioID(iGroupAllocationID)
        Dim dtHdr As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT *, '' AS Text FROM dbo.udf_VM_RegConfirmHdrGRP(@GSFID)",
                                                                                    {New SqlParameter("@GSFID", iGroupSubFolioID)}, "RegConfirmHdrGRP")
        If dtHdr.Rows.Count = 0 Then Return Nothing
        Dim dr As DataRow = dtHdr.Rows(0)
        Dim dDeposit As Decimal = 0
        If Not IsDBNull(dr("AdvDeposit")) AndAlso CDec(dr("AdvDeposit")) < 0 Then dDeposit = -CDec(dr("AdvDeposit"))
        Dim iStatus As Integer = If(IsDBNull(dr("ResStatusID")), 0, CInt(dr("ResStatusID")))
        Dim dtText As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT Text FROM FormText WHERE FormTextID = @ID",
                                                                                     {New SqlParameter("@ID", GetConfLetterID(iStatus, iLanguageID, dDeposit))}, "FormText")
        If dtText.Rows.Count > 0 Then dr("Text") = Convert.ToString(dtText.Rows(0)("Text"))

        Dim rpt As ReportDocument = ReportFactory.Get("FroRegConfirmLetterGRP", False, False)
        rpt.SetDataSource(dtHdr)
        Dim params As New ParameterFields
        Reports.SetHeaderParametersReport(params, rpt, iLanguageID, "FroRegConfirmLetterGRP")
        Reports.SetParamFieldValue(params, "SystemDate", Utility.ServerTimeStamp(), "")
        Reports.SetParamFieldValue(params, "DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "")
        Reports.SetParamFieldValue(params, "CurrSymb", VM_Format.CurrSymb(True), "")
        Reports.SetParamFieldValue(params, "LanguageID", iLanguageID, "")
        Reports.SetParamFieldValue(params, "Footer", Reports.GetFooter("FOLIOFOOTER", iLanguageID), "")
        Reports.SetParamFieldValue(params, "Cancellation", Translate.Translate_sStr(If(iStatus = Reservation.enResStatus.Canceled, "YES", "NO"), False), "")

        ' The hotel's address prints when the header format asks for it (3); a pre-printed paper
        ' (1) shows no logo.
        Dim iHeaderFormat As Integer = Reports.ReportHeaderFormat()
        Dim dtInfo As DataTable = SQLServer.ExecSQLReturnDT("SELECT TOP 1 * FROM PropertyInfo ORDER BY PropertyInfoID", "PropertyInfo")
        For Each sParam As String In New String() {"HotelName", "Address", "CityStateZip", "Email", "Phone", "WebAddr", "TaxID"}
            Dim sValue As String = ""
            If iHeaderFormat = 3 AndAlso dtInfo.Rows.Count > 0 Then
                Dim ri As DataRow = dtInfo.Rows(0)
                Select Case sParam
                    Case "HotelName" : sValue = Convert.ToString(ri("PropertyName"))
                    Case "Address" : sValue = Convert.ToString(ri("Addr1"))
                    Case "CityStateZip" : sValue = Trim(Convert.ToString(ri("City")) & ", " & Convert.ToString(ri("State")) & "  " & Convert.ToString(ri("Zip")))
                    Case "Email" : sValue = Convert.ToString(ri("Email"))
                    Case "Phone" : sValue = Utility.FormattedPhoneWithAreaCode(Convert.ToString(ri("AreaCode")), Convert.ToString(ri("Telephone")))
                    Case "WebAddr" : sValue = Convert.ToString(ri("WebAddress"))
                    Case "TaxID" : sValue = Convert.ToString(ri("TaxID"))
                End Select
            End If
            Reports.SetParamFieldValue(params, sParam, sValue, "")
        Next

        Dim dtLogo As DataTable = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")
        Reports.SetUpLetterHeadLogo(dtLogo, rpt, "Business.PropertyLogo.rpt")
        If dtLogo.Rows.Count > 0 AndAlso iHeaderFormat <> 1 Then
            Reports.SetParamFieldValue(params, "DisplayLogo", If(IsDBNull(dtLogo.Rows(0)("DisplayLogo")), 0, CInt(dtLogo.Rows(0)("DisplayLogo"))), "")
            Reports.SetParamFieldValue(params, "DisplayAddress", If(IsDBNull(dtLogo.Rows(0)("DisplayAddress")), True, CBool(dtLogo.Rows(0)("DisplayAddress"))), "")
            Reports.SetParamFieldValue(params, "DisplayPhone", If(IsDBNull(dtLogo.Rows(0)("DisplayPhone")), True, CBool(dtLogo.Rows(0)("DisplayPhone"))), "")
        Else
            Reports.SetParamFieldValue(params, "DisplayLogo", 0, "")
            Reports.SetParamFieldValue(params, "DisplayAddress", True, "")
            Reports.SetParamFieldValue(params, "DisplayPhone", True, "")
        End If
        Reports.SetParametersForMainReport(rpt, params, "")
        Return rpt
    End Function

    ''' <summary>Prints the group's letter on the printer chosen; nothing when the group has no header or the dialog is cancelled.</summary>
    Public Sub PrintRegCardConfirmLetterGRP(ByVal iLanguageID As Integer, ByVal iGroupAllocationID As Integer)
        Using rpt As ReportDocument = BuildLetter(iLanguageID, iGroupAllocationID)
            If rpt Is Nothing Then Exit Sub
            Dim dlgPrint As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = New PrinterSettings}
            If dlgPrint.ShowDialog() <> DialogResult.OK Then Exit Sub
            rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
            rpt.PrintToPrinter(dlgPrint.PrinterSettings.Copies, True, 1, 999)
        End Using
    End Sub

    ''' <summary>
    ''' E-mails the group's letter as a PDF to sAddress, with the subject and text of the
    ''' confirmation mail (bCancel: of the cancellation mail) in the language. With bShowResult
    ''' the user is told whether it was sent. False when nothing was sent.
    ''' </summary>
    Public Function EmailConfirmLetterGRP(ByVal iLanguageID As Integer, ByVal sAddress As String, ByVal bCancel As Boolean, ByVal iGroupAllocationID As Integer, ByVal bShowResult As Boolean) As Boolean
        Dim bSent As Boolean = False
        Using rpt As ReportDocument = BuildLetter(iLanguageID, iGroupAllocationID)
            If rpt IsNot Nothing Then
                Dim sFile As String = Utility.VM_ReportPath() & "ConfirmLetterGRP_" & iGroupAllocationID.ToString & ".pdf"
                rpt.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Dim arrText As ArrayList = Utility.GetSubjectEndBody(iLanguageID, If(bCancel, "MailCancel", "MailConfirm"))
                bSent = Reports.EmailReport(sFile, sAddress, Utility.GetHotelName() & " " & CStr(arrText(0)), CStr(arrText(1)), Utility.GetHotelName())
            End If
        End Using
        If bShowResult Then
            If bSent Then
                MsgBox(Translate.Translate_sStr("The Email was sent to", False) & " " & sAddress)
            Else
                MsgBox(Translate.Translate_sStr("The Email could not be sent to", False) & " " & sAddress, MsgBoxStyle.Exclamation)
            End If
        End If
        Return bSent
    End Function

End Class
