Imports System.Globalization
Imports BelroVan.Business.Globals

''' <summary>
''' Reads values out of the XML texts the interfaces answer with, by scanning the text, and
''' writes the dates the OTA messages carry. A section is a marker the search starts after;
''' "^" joins markers found one after the other ("&lt;Address^&lt;StateProv"). A field is either an
''' element ("&lt;Surname", read up to ">" and then its text) or an attribute ("Code", read
''' between its quotes).
''' </summary>
Public NotInheritable Class VM_Xml
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The iOccurrence-th (1-based) value of sField after sSection: the text of an element when
    ''' sField starts with "&lt;" (sDelim ">"), otherwise the value of an attribute (sDelim the
    ''' quote). "" when the section or the field is not there. bCaseSensitive False matches names
    ''' in any case.
    ''' </summary>
    Public Shared Function GetXML(ByVal sXML As String, ByVal sSection As String, ByVal sField As String, ByVal sDelim As String,
                                  ByVal iOccurrence As Integer, ByVal bCaseSensitive As Boolean) As String
        If String.IsNullOrEmpty(sXML) OrElse String.IsNullOrEmpty(sField) OrElse iOccurrence < 1 Then Return ""
        Dim cmp As StringComparison = If(bCaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim iPos As Integer = SectionStart(sXML, sSection, cmp)
        If iPos < 0 Then Return ""
        If sField.StartsWith("<") Then
            Dim iTag As Integer = -1
            For i As Integer = 1 To iOccurrence
                iTag = FindName(sXML, sField, iPos, cmp)
                If iTag < 0 Then Return ""
                iPos = iTag + sField.Length
            Next
            Dim iEnd As Integer = sXML.IndexOf(If(String.IsNullOrEmpty(sDelim), ">", sDelim), iPos, StringComparison.Ordinal)
            If iEnd < 0 Then Return ""
            ' An empty element (<Tag/>) has no text.
            If sXML(iEnd - 1) = "/"c Then Return ""
            Dim iClose As Integer = sXML.IndexOf("<", iEnd + 1, StringComparison.Ordinal)
            If iClose < 0 Then iClose = sXML.Length
            Return XmlDecode(sXML.Substring(iEnd + 1, iClose - iEnd - 1).Trim)
        Else
            Dim iAttr As Integer = -1
            For i As Integer = 1 To iOccurrence
                iAttr = FindAttribute(sXML, sField, iPos, cmp)
                If iAttr < 0 Then Return ""
                iPos = iAttr + sField.Length
            Next
            ' After the name: optional blanks, "=", optional blanks, then the quoted value.
            Dim j As Integer = iPos
            While j < sXML.Length AndAlso Char.IsWhiteSpace(sXML(j)) : j += 1 : End While
            If j >= sXML.Length OrElse sXML(j) <> "="c Then Return ""
            j += 1
            While j < sXML.Length AndAlso Char.IsWhiteSpace(sXML(j)) : j += 1 : End While
            If j >= sXML.Length Then Return ""
            Dim cQuote As Char = sXML(j)
            If cQuote <> "'"c AndAlso cQuote <> """"c Then cQuote = If(String.IsNullOrEmpty(sDelim), """"c, sDelim(0))
            Dim iEnd As Integer = sXML.IndexOf(cQuote, j + 1)
            If iEnd < 0 Then Return ""
            Return XmlDecode(sXML.Substring(j + 1, iEnd - j - 1))
        End If
    End Function

    ''' <summary>
    ''' How often sItem occurs after sStart and before sEnd ("" for the start or the end of the
    ''' text). An element name ("&lt;Warning") counts only whole names, not "&lt;Warnings>".
    ''' </summary>
    Public Shared Function CountXML(ByVal sXML As String, ByVal sStart As String, ByVal sEnd As String, ByVal sItem As String) As Integer
        If String.IsNullOrEmpty(sXML) OrElse String.IsNullOrEmpty(sItem) Then Return 0
        Dim cmp As StringComparison = StringComparison.OrdinalIgnoreCase
        Dim iPos As Integer = SectionStart(sXML, sStart, cmp)
        If iPos < 0 Then Return 0
        Dim iLimit As Integer = sXML.Length
        If Not String.IsNullOrEmpty(sEnd) Then
            Dim i As Integer = sXML.IndexOf(sEnd, iPos, cmp)
            If i >= 0 Then iLimit = i
        End If
        Dim iCount As Integer = 0
        Do
            Dim iFound As Integer = FindName(sXML, sItem, iPos, cmp)
            If iFound < 0 OrElse iFound >= iLimit Then Exit Do
            iCount += 1
            iPos = iFound + sItem.Length
        Loop
        Return iCount
    End Function

    ''' <summary>
    ''' The iOccurrence-th whole element from sStartTag to its sEndTag (both included) after
    ''' sSection; "" when there is none.
    ''' </summary>
    Public Shared Function GetElement(ByVal sXML As String, ByVal sSection As String, ByVal sStartTag As String, ByVal sEndTag As String,
                                      ByVal iOccurrence As Integer) As String
        If String.IsNullOrEmpty(sXML) OrElse iOccurrence < 1 Then Return ""
        Dim cmp As StringComparison = StringComparison.OrdinalIgnoreCase
        Dim iPos As Integer = SectionStart(sXML, sSection, cmp)
        If iPos < 0 Then Return ""
        Dim iTag As Integer = -1
        For i As Integer = 1 To iOccurrence
            iTag = FindName(sXML, sStartTag, iPos, cmp)
            If iTag < 0 Then Return ""
            iPos = iTag + sStartTag.Length
        Next
        Dim iEnd As Integer = sXML.IndexOf(sEndTag, iPos, cmp)
        If iEnd < 0 Then Return ""
        Return sXML.Substring(iTag, iEnd + sEndTag.Length - iTag)
    End Function

    ''' <summary>A date and time as the OTA messages write it: 2013-03-12T14:05:00-05:00.</summary>
    Public Shared Function VB2OTADate(ByVal dDate As Date) As String
        Return dDate.ToString("yyyy-MM-dd'T'HH:mm:sszzz", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>An OTA date (2013-03-12, with or without its time) as a Date.</summary>
    Public Shared Function OTA_Date2VM(ByVal sDate As String) As Date
        Dim s As String = Trim(sDate & "")
        Dim d As DateTimeOffset
        If DateTimeOffset.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal, d) AndAlso s.Length > 10 Then Return d.DateTime
        Return Date.ParseExact(Left(s, 10), "yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The text with the five XML special characters written as entities.</summary>
    Public Shared Function XmlEncode(ByVal sText As String) As String
        If sText Is Nothing Then Return ""
        Return sText.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function

    ''' <summary>The time stamp of a message to the RateTiger channel: the audit day at the clock's time.</summary>
    Public Shared Function VM_XMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    Public Shared Function SynXisXMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    Public Shared Function SiteMinderXMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    Public Shared Function PegasusXMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    Public Shared Function InnLinkXMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    Public Shared Function GenaResXMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    Public Shared Function EZ_YieldXMLAuditDate() As String
        Return AuditTimeStamp()
    End Function

    ''' <summary>The accounting date (the day after the last audit) with the server's time of day, as an OTA time stamp.</summary>
    Private Shared Function AuditTimeStamp() As String
        Return VB2OTADate(Utility.AccountingTimeStamp())
    End Function

    Private Shared Function XmlDecode(ByVal sText As String) As String
        Return sText.Replace("&lt;", "<").Replace("&gt;", ">").Replace("&quot;", """").Replace("&apos;", "'").Replace("&amp;", "&")
    End Function

    ''' <summary>Where the search starts after the markers of sSection ("^" between them); -1 when one is missing.</summary>
    Private Shared Function SectionStart(ByVal sXML As String, ByVal sSection As String, ByVal cmp As StringComparison) As Integer
        Dim iPos As Integer = 0
        If String.IsNullOrEmpty(sSection) Then Return 0
        For Each sMark As String In sSection.Split("^"c)
            If sMark = "" Then Continue For
            Dim i As Integer = FindName(sXML, sMark, iPos, cmp)
            If i < 0 Then Return -1
            iPos = i + sMark.Length
        Next
        Return iPos
    End Function

    ''' <summary>
    ''' The next place of sName from iStart. A name that starts with "&lt;" and ends in a letter or
    ''' digit must be followed by a blank, "/" or ">", so "&lt;Error" does not find "&lt;Errors>".
    ''' </summary>
    Private Shared Function FindName(ByVal sXML As String, ByVal sName As String, ByVal iStart As Integer, ByVal cmp As StringComparison) As Integer
        Dim bWhole As Boolean = sName.StartsWith("<") AndAlso Char.IsLetterOrDigit(sName(sName.Length - 1))
        Dim i As Integer = sXML.IndexOf(sName, iStart, cmp)
        While i >= 0 AndAlso bWhole
            Dim j As Integer = i + sName.Length
            If j >= sXML.Length OrElse Char.IsWhiteSpace(sXML(j)) OrElse sXML(j) = ">"c OrElse sXML(j) = "/"c Then Exit While
            i = sXML.IndexOf(sName, i + 1, cmp)
        End While
        Return i
    End Function

    ''' <summary>The next attribute sName (preceded by a blank and followed by "=") from iStart.</summary>
    Private Shared Function FindAttribute(ByVal sXML As String, ByVal sName As String, ByVal iStart As Integer, ByVal cmp As StringComparison) As Integer
        Dim i As Integer = sXML.IndexOf(sName, iStart, cmp)
        While i >= 0
            Dim j As Integer = i + sName.Length
            While j < sXML.Length AndAlso Char.IsWhiteSpace(sXML(j)) : j += 1 : End While
            If i > 0 AndAlso Char.IsWhiteSpace(sXML(i - 1)) AndAlso j < sXML.Length AndAlso sXML(j) = "="c Then Return i
            i = sXML.IndexOf(sName, i + 1, cmp)
        End While
        Return -1
    End Function
End Class
