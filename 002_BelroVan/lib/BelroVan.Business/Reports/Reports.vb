Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.Globals

''' <summary>
''' What the program's reports share: the parameter fields handed to a report, the letterhead
''' (logo, header format, footer and header texts by language), the form texts of the letters,
''' check numbers and the e-mailing of an exported report. The report data itself is in
''' ReportsData.vb.
''' </summary>
Partial Public Module Reports

    ''' <summary>The database connection with parameter support (new SQL takes its values as parameters).</summary>
    Private ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

#Region "Parameter fields"
    ''' <summary>
    ''' Gives the parameter sName the value oValue in the collection, for the main report or, when
    ''' sReportName is given, for that subreport. A parameter already in the collection for the same
    ''' report gets the new value instead of a second entry.
    ''' </summary>
    Public Sub SetParamFieldValue(ByVal oParamFields As ParameterFields, ByVal sName As String, ByVal oValue As Object, Optional ByVal sReportName As String = "")
        Dim oField As ParameterField = Nothing
        For Each f As ParameterField In oParamFields
            If String.Equals(f.ParameterFieldName, sName, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(f.ReportName, If(sReportName, ""), StringComparison.OrdinalIgnoreCase) Then
                oField = f
                Exit For
            End If
        Next
        If oField Is Nothing Then
            oField = New ParameterField With {.ParameterFieldName = sName, .ReportName = If(sReportName, "")}
            oParamFields.Add(oField)
        End If
        oField.CurrentValues.Clear()
        oField.CurrentValues.Add(New ParameterDiscreteValue With {.Value = oValue})
        oField.HasCurrentValue = True
    End Sub

    ''' <summary>
    ''' Hands the collected parameter values to the report: the fields of the main report (or of
    ''' sSubReport when given) to that report, the fields named for a subreport to that subreport.
    ''' </summary>
    Public Sub SetParametersForMainReport(ByVal rpt As ReportDocument, ByVal oParamFields As ParameterFields, Optional ByVal sSubReport As String = "")
        For Each f As ParameterField In oParamFields
            Dim oValue As Object = Nothing
            If f.CurrentValues.Count > 0 Then oValue = CType(f.CurrentValues(0), ParameterDiscreteValue).Value
            Dim sReport As String = If(f.ReportName <> "", f.ReportName, If(sSubReport, ""))
            If sReport = "" Then
                rpt.SetParameterValue(f.ParameterFieldName, oValue)
            Else
                rpt.SetParameterValue(f.ParameterFieldName, oValue, sReport)
            End If
        Next
    End Sub
#End Region

#Region "Header and footer texts"
    ''' <summary>
    ''' The column and title texts of the report sReportName in the language iLanguageID
    ''' (ReportHeaderText), falling back to language 1 for a text the language does not have.
    ''' </summary>
    Private Function HeaderTexts(ByVal iLanguageID As Integer, ByVal sReportName As String) As DataTable
        Return Db.ExecSQLReturnDT("SELECT h.ParamName, h.HeaderText FROM ReportHeaderText h WHERE h.ReportName = @Report AND " &
                                  "(h.LanguageID = @Lang OR (h.LanguageID = 1 AND NOT EXISTS (SELECT 1 FROM ReportHeaderText x " &
                                  "WHERE x.ReportName = h.ReportName AND x.ParamName = h.ParamName AND x.LanguageID = @Lang)))",
                                  {Param("@Report", sReportName), Param("@Lang", iLanguageID)}, "ReportHeaderText")
    End Function

    ''' <summary>Adds the header texts of the report sReportName in the language to the parameter fields of the main report.</summary>
    Public Sub SetHeaderParametersReport(ByVal oParamFields As ParameterFields, ByVal rpt As ReportDocument, ByVal iLanguageID As Integer, ByVal sReportName As String)
        For Each dr As DataRow In HeaderTexts(iLanguageID, sReportName).Rows
            SetParamFieldValue(oParamFields, CStr(dr("ParamName")), Convert.ToString(dr("HeaderText")), "")
        Next
    End Sub

    ''' <summary>Gives the main report the header texts of sReportName in the language.</summary>
    Public Sub SetHeaderParametersReport(ByVal rpt As ReportDocument, ByVal iLanguageID As Integer, ByVal sReportName As String)
        For Each dr As DataRow In HeaderTexts(iLanguageID, sReportName).Rows
            rpt.SetParameterValue(CStr(dr("ParamName")), Convert.ToString(dr("HeaderText")))
        Next
    End Sub

    ''' <summary>Gives the subreport sReportName (its file sReportName.rpt) its header texts in the language.</summary>
    Public Sub SetHeaderParametersSubReport(ByVal rpt As ReportDocument, ByVal iLanguageID As Integer, ByVal sReportName As String)
        For Each dr As DataRow In HeaderTexts(iLanguageID, sReportName).Rows
            rpt.SetParameterValue(CStr(dr("ParamName")), Convert.ToString(dr("HeaderText")), sReportName & ".rpt")
        Next
    End Sub

    ''' <summary>The footer text sForm (REGCARDFOOTER, FOLIOFOOTER, OTHERFOOTER) in the language; empty when none is set.</summary>
    Public Function GetFooter(ByVal sForm As String, ByVal iLanguageID As Integer) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT TOP 1 Text FROM FormText WHERE Form = @Form AND LanguageID = @Lang ORDER BY FormTextID",
                                                 {Param("@Form", sForm), Param("@Lang", iLanguageID)}, "FormText")
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)(0))
    End Function
#End Region

#Region "Form texts and letters"
    ''' <summary>The form texts (letters, footers) that the caller's WHERE clause selects; the table is named FormText for saving.</summary>
    Public Function FormText(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM FormText " & sWhere, "FormText")
    End Function

    Private Function FormTextLetter(ByVal sForm As String, ByVal iLanguageID As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT * FROM FormText WHERE Form = @Form AND LanguageID = @Lang", {Param("@Form", sForm), Param("@Lang", iLanguageID)}, "FormText")
    End Function

    Public Function FormTextLetterGTD(ByVal iLanguageID As Integer) As DataTable
        Return FormTextLetter("GTD", iLanguageID)
    End Function

    Public Function FormTextLetterNONGTD(ByVal iLanguageID As Integer) As DataTable
        Return FormTextLetter("Non-GTD", iLanguageID)
    End Function

    Public Function FormTextLetterCXL(ByVal iLanguageID As Integer) As DataTable
        Return FormTextLetter("CXL", iLanguageID)
    End Function

    Public Function FormTextLetterADVDEP(ByVal iLanguageID As Integer) As DataTable
        Return FormTextLetter("ADV", iLanguageID)
    End Function

    Public Function FormTextLetterNOSHOW(ByVal iLanguageID As Integer) As DataTable
        Return FormTextLetter("NOSHOW", iLanguageID)
    End Function

    ''' <summary>
    ''' The confirmation letter (FormTextID) for a reservation: the cancellation letter for a
    ''' cancelled one (status 5), the advance-deposit letter when a deposit is held, the guaranteed
    ''' letter for status 3, else the non-guaranteed letter; 0 when the language has no such letter.
    ''' </summary>
    Public Function GetConfLetterID(ByVal iResStatusID As Integer, ByVal iLanguageID As Integer, ByVal dAdvDeposit As Decimal, Optional ByVal iResID As Integer = 0) As Integer
        Dim sForm As String
        If iResStatusID = Reservation.enResStatus.Canceled Then
            sForm = "CXL"
        ElseIf dAdvDeposit > 0 Then
            sForm = "ADV"
        ElseIf iResStatusID = Reservation.enResStatus.Guaranteed Then
            sForm = "GTD"
        Else
            sForm = "Non-GTD"
        End If
        Dim dt As DataTable = FormTextLetter(sForm, iLanguageID)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)("FormTextID"))
    End Function

    ''' <summary>The header format of the printed forms (FormText.ReportFormatID, the same on every row): 0 when not set.</summary>
    Public Function ReportHeaderFormat() As Integer
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT TOP 1 ReportFormatID FROM FormText WHERE ReportFormatID IS NOT NULL ORDER BY FormTextID", "FormText")
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The number of registration cards printed for each reservation (FormText "Registration Card"); 1 when not set.</summary>
    Public Function RegCardNumCopies() As Integer
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT TOP 1 DefNumCopies FROM FormText WHERE Form = 'Registration Card' AND DefNumCopies IS NOT NULL ORDER BY FormTextID", "FormText")
        If dt.Rows.Count = 0 OrElse CInt(dt.Rows(0)(0)) < 1 Then Return 1
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "Logo and signature"
    ''' <summary>The logos of the printed forms (HEADER, FOOTER rows) that the caller's WHERE clause selects.</summary>
    Public Function PropertyLogo(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM PropertyLogo " & sWhere, "PropertyLogo")
    End Function

    ''' <summary>
    ''' Puts the letterhead logo of dtLogo on the report: the display switches as parameters (a null
    ''' DisplayLogo counts as 0, a null DisplayAddress or DisplayPhone as True), the logo row as the
    ''' data of the subreport sSubReportTitle, and the logo box shrunk to the logo's size and centred.
    ''' An empty table changes nothing.
    ''' </summary>
    Public Sub SetUpLetterHeadLogo(ByVal dtLogo As DataTable, ByVal rpt As ReportDocument, Optional ByVal sSubReportTitle As String = "CompanyLogo")
        If dtLogo Is Nothing OrElse dtLogo.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dtLogo.Rows(0)
        rpt.SetParameterValue("DisplayLogo", If(IsDBNull(dr("DisplayLogo")), 0, CInt(dr("DisplayLogo"))))
        rpt.SetParameterValue("DisplayAddress", If(IsDBNull(dr("DisplayAddress")), True, CBool(dr("DisplayAddress"))))
        rpt.SetParameterValue("DisplayPhone", If(IsDBNull(dr("DisplayPhone")), True, CBool(dr("DisplayPhone"))))

        Dim oSub As ReportDocument = rpt.OpenSubreport(sSubReportTitle)
        oSub.SetDataSource(dtLogo)

        If Not IsDBNull(dr("DisplayLogo")) AndAlso CBool(dr("DisplayLogo")) Then
            Dim oLogo As BlobFieldObject = CType(oSub.ReportDefinition.ReportObjects("LogoImage"), BlobFieldObject)
            If Not IsDBNull(dr("LogoHeight")) AndAlso CInt(dr("LogoHeight")) * 10 < 2157 Then
                oLogo.Top = (oLogo.Height - CInt(dr("LogoHeight")) * 10) \ 2
                oLogo.Height = CInt(dr("LogoHeight")) * 10
            End If
            If Not IsDBNull(dr("LogoWidth")) AndAlso CInt(dr("LogoWidth")) * 10 < 5033 Then
                oLogo.Left = (oLogo.Width - CInt(dr("LogoWidth")) * 10) \ 2
                oLogo.Width = CInt(dr("LogoWidth")) * 10
            End If
            oLogo.ObjectFormat.HorizontalAlignment = Alignment.HorizontalCenterAlign
        End If
    End Sub

    ''' <summary>The guest's signature captured for a reservation sub-folio (FolioSignature; no row when none was captured).</summary>
    Public Function GetFolioSignature(ByVal iResSubFolioID As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT TOP 1 * FROM FolioSignature WHERE ResSubFolioID = @ID ORDER BY FolioSignatureID DESC",
                                  {Param("@ID", iResSubFolioID)}, "FolioSignature")
    End Function

    ''' <summary>Shows the signature of dtSignature in the report's Signature subreport; without one the signature box is hidden.</summary>
    Public Sub SetUpSignatureImage(ByVal dtSignature As DataTable, ByVal rpt As ReportDocument, Optional ByVal sSubreportName As String = "Signature")
        Dim bHasSignature As Boolean = dtSignature IsNot Nothing AndAlso dtSignature.Rows.Count > 0
        rpt.SetParameterValue("DisplaySignature", bHasSignature)
        If bHasSignature Then rpt.OpenSubreport(sSubreportName).SetDataSource(dtSignature)
    End Sub
#End Region

#Region "E-mail"
    ''' <summary>
    ''' E-mails the exported report file sFileName to sAddress with the subject and text, through
    ''' the program's e-mail settings; False when it could not be sent.
    ''' </summary>
    Public Function EmailReport(ByVal sFileName As String, ByVal sAddress As String, ByVal sSubject As String, ByVal sText As String, ByVal sSenderName As String) As Boolean
        If Not File.Exists(sFileName) Then Return False
        Return UtilityEmail.EmailDocument(sFileName, sAddress, sSubject, sText, sSenderName)
    End Function
#End Region

End Module
