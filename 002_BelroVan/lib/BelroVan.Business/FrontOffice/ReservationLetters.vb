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
            Dim dt As DataTable = QueryDT("SELECT ResStatusID, IFNULL(ResLanguage, 1) AS ResLanguage FROM Reservation WHERE ResID = @R", "Reservation", P("@R", iID))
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
        Dim sSubj As String = Trim(Convert.ToString(sSubject))
        If sSubj = "" Then
            Dim iLang As Integer = If(iLanguageID Is Nothing OrElse IsDBNull(iLanguageID) OrElse Not IsNumeric(iLanguageID), 1, CInt(iLanguageID))
            sSubj = CStr(Utility.GetSubjectEndBody(iLang, "MailConfirm")(0))
            If iType = 1 Then sSubj = Trim(sSubj & " " & ConfirmationNumberFromRes(iID))
        End If
        Return UtilityEmail.SendEmail_Smtp(sTo, sSubj, sBody, "", True)
    End Function

End Class
