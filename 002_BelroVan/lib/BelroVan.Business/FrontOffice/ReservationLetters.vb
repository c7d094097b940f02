Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' The HTML letters the hotel keeps in its share's HTML folder (FormText.HTMLFileName) and their
''' sending by e-mail.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The full name of the HTML file of the letter iLetterID (a FormText row); for iLetterID 0,
    ''' of the confirmation letter that fits the reservation iID (its status and language). ""
    ''' when the letter has no HTML file or the file is not in the share's HTML folder.
    ''' </summary>
    Public Shared Function GetHTMLFileName(ByVal iID As Integer, ByVal bGroup As Boolean, ByVal iLetterID As Object) As String
        Dim iLetter As Integer = If(iLetterID Is Nothing OrElse IsDBNull(iLetterID) OrElse Trim(CStr(iLetterID)) = "", 0, CInt(iLetterID))
        If iLetter = 0 AndAlso Not bGroup AndAlso iID > 0 Then
            Dim dt As DataTable = QueryDT("SELECT ResStatusID, ISNULL(ResLanguage, 1) AS ResLanguage FROM Reservation WHERE ResID = @R", "Reservation", P("@R", iID))
            If dt.Rows.Count = 0 Then Return ""
            iLetter = Reports.GetConfLetterID(CInt(dt.Rows(0)("ResStatusID")), CInt(dt.Rows(0)("ResLanguage")), 0, iID)
        End If
        If iLetter = 0 Then Return ""
        Dim sFile As String = Trim(ScalarStr("SELECT HTMLFileName FROM FormText WHERE FormTextID = @ID", P("@ID", iLetter)))
        If sFile = "" Then Return ""
        Dim sPath As String = Path.Combine(Utility.VM_SharePath() & "HTML", sFile)
        Return If(File.Exists(sPath), sPath, "")
    End Function

    ''' <summary>
    ''' Sends the HTML letter file as the body of an e-mail to sAddress. iType tells whose letter it
    ''' is (0 a group, 1 a reservation, 2 a guest); without a subject, the language's confirmation
    ''' subject (MailText) is used. False when the file cannot be read or the mail is not sent.
    ''' </summary>
    Public Shared Function EmailHTML(ByVal sFileName As String, ByVal sAddress As Object, ByVal iID As Object, ByVal iLanguageID As Object,
                                     Optional ByVal iType As Integer = 0, Optional ByVal sSubject As Object = "") As Boolean
        Dim sTo As String = Trim(Convert.ToString(sAddress))
        If sTo = "" OrElse Not File.Exists(sFileName) Then Return False
        Dim sBody As String = File.ReadAllText(sFileName)
        If iType = 1 AndAlso IsNumeric(iID) Then ReplaceHTMLFile(sBody, CInt(iID))
        Dim sSubj As String = Trim(Convert.ToString(sSubject))
        If sSubj = "" Then
            Dim iLang As Integer = If(iLanguageID Is Nothing OrElse IsDBNull(iLanguageID) OrElse Not IsNumeric(iLanguageID), 1, CInt(iLanguageID))
            sSubj = CStr(Utility.GetSubjectEndBody(iLang, "MailConfirm")(0))
            If iType = 1 Then sSubj = Trim(sSubj & " " & ConfirmationNumberFromRes(iID))
        End If
        Return UtilityEmail.SendEmail_Smtp(sTo, sSubj, sBody, "", True)
    End Function

    ''' <summary>
    ''' Fills the merge fields of an HTML letter (sBody) with the reservation iResID's data, the
    ''' fields the letters screen lists (frmSetHTMLCodes): the guest's @@fname@@, @@lname@@,
    ''' @@Address1@@, @@Address2@@, @@City@@, @@State@@, @@Zip_5Dig@@ and @@Zip_4Dig@@ (the two parts
    ''' of a ZIP+4 code), @@Country@@, @@Telephone@@, @@CCLast4Digits@@ (the card of folio A),
    ''' @@CompanyName@@, @@GuestProfile@@ (the guest's profile number), @@LoyaltyClubNum@@, and the
    ''' stay's @@check_in@@, @@check_out@@, @@EventName@@ (its group) and @@CRSGroupID@@ (the group's
    ''' code at the CRS). A field the reservation has no value for becomes empty.
    ''' </summary>
    Public Shared Sub ReplaceHTMLFile(ByRef sBody As String, ByVal iResID As Integer)
        If sBody Is Nothing Then Return
        Dim dt As DataTable = QueryDT("SELECT R.ArrivalDate, R.DepartureDate, GH.GuestHistoryID, GH.FirstName, GH.LastName, COALESCE(GH.Address1, GH.Addr1) AS Address1, GH.Addr2, " &
                                      "GH.City, GH.State, GH.Zip, COALESCE(C.CountryName, GH.Country) AS Country, GH.Telephone, GH.Company, GH.FMNum, GA.GroupName, " &
                                      "(SELECT PC.PlanCode FROM TW_GroupPlanCode PC WHERE PC.TW_GroupPlanCodeID = (SELECT MAX(X.TW_GroupPlanCodeID) FROM TW_GroupPlanCode X WHERE X.GroupID = R.GroupID)) AS CRSGroupID, " &
                                      "(SELECT A.AccountNumber FROM ReservationSubFolio F JOIN CCAuth A ON A.CCAuthID = F.CurrentCCAuthID WHERE F.ResID = R.ResID AND F.FolioNumber = 'A') AS CardNumber " &
                                      "FROM Reservation R LEFT JOIN GuestHistory GH ON GH.GuestHistoryID = R.GuestHistoryID LEFT JOIN Country C ON C.CountryID = GH.CountryID " &
                                      "LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID WHERE R.ResID = @ResID", "Reservation", P("@ResID", iResID))
        Dim dr As DataRow = If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
        Dim sValue As Func(Of String, String) = Function(sCol) If(dr Is Nothing OrElse IsDBNull(dr(sCol)), "", Trim(CStr(dr(sCol))))
        Dim sDate As Func(Of String, String) = Function(sCol) If(dr Is Nothing OrElse IsDBNull(dr(sCol)), "", Format(CDate(dr(sCol)), VM_Date.VM_DateInfo.dtShortFormat))
        Dim aZip() As String = Split(sValue("Zip"), "-")
        Dim sCard As String = sValue("CardNumber")
        If sCard <> "" Then sCard = Crypto2011.DecryptData(sCard)
        Dim aFields(,) As String = {{"fname", sValue("FirstName")}, {"lname", sValue("LastName")}, {"Address1", sValue("Address1")}, {"Address2", sValue("Addr2")},
                                    {"City", sValue("City")}, {"State", sValue("State")}, {"Zip_5Dig", Left(Trim(aZip(0)), 5)}, {"Zip_4Dig", If(aZip.Length > 1, Left(Trim(aZip(1)), 4), "")},
                                    {"Country", sValue("Country")}, {"Telephone", sValue("Telephone")}, {"CCLast4Digits", Right(sCard, 4)}, {"CompanyName", sValue("Company")},
                                    {"GuestProfile", sValue("GuestHistoryID")}, {"LoyaltyClubNum", sValue("FMNum")}, {"check_in", sDate("ArrivalDate")}, {"check_out", sDate("DepartureDate")},
                                    {"EventName", sValue("GroupName")}, {"CRSGroupID", sValue("CRSGroupID")}}
        For i As Integer = 0 To aFields.GetUpperBound(0)
            sBody = Replace(sBody, "@@" & aFields(i, 0) & "@@", aFields(i, 1), 1, -1, CompareMethod.Text)
        Next
    End Sub

End Class
