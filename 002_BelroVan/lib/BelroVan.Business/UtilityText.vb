Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports BelroVan.Business.Globals

Partial Public Module Utility

#Region "Key checks"
    ''' <summary>The kind of text a box takes, for ValKey.</summary>
    Public Enum vKey
        vkNumeric = 1
        Integers = 2
        CurrDec = 3
        Money = 4
        Letters = 5
    End Enum

    ''' <summary>The range of a number, for ValKey.</summary>
    Public Enum vRange
        vrAll = 0
        vrPositive = 1
    End Enum

    ''' <summary>
    ''' Checks a key typed into txt. Returns 0 to reject it, 13 for Enter, else the key. Digits
    ''' pass for numbers; vkNumeric takes one decimal point and, unless iOption is vrPositive, a
    ''' leading minus; CurrDec and Money take a decimal point with at most iOption decimals;
    ''' Letters takes letters and spaces. Backspace always passes.
    ''' </summary>
    Public Function ValKey(ByVal eKey As vKey, ByVal iKeyAscii As Integer, ByVal iOption As Integer, ByVal txt As TextBox) As Integer
        If iKeyAscii = 13 Then Return 13
        If iKeyAscii = 8 Then Return iKeyAscii
        Dim c As Char = ChrW(iKeyAscii)
        ' The text as it would be after the key replaces the selection.
        Dim sText As String = txt.Text.Remove(txt.SelectionStart, txt.SelectionLength).Insert(txt.SelectionStart, c)
        Select Case eKey
            Case vKey.Letters
                If Char.IsLetter(c) OrElse c = " "c Then Return iKeyAscii
            Case vKey.Integers
                If Char.IsDigit(c) Then Return iKeyAscii
            Case vKey.vkNumeric
                If Char.IsDigit(c) Then Return iKeyAscii
                If c = "."c AndAlso txt.Text.IndexOf("."c) < 0 Then Return iKeyAscii
                If c = "-"c AndAlso iOption <> vRange.vrPositive AndAlso sText.IndexOf("-"c) = 0 AndAlso sText.LastIndexOf("-"c) = 0 Then Return iKeyAscii
            Case vKey.CurrDec, vKey.Money
                If Char.IsDigit(c) OrElse (c = "."c AndAlso txt.Text.IndexOf("."c) < 0) Then
                    Dim iDot As Integer = sText.IndexOf("."c)
                    If iDot < 0 OrElse sText.Length - iDot - 1 <= iOption Then Return iKeyAscii
                End If
        End Select
        Return 0
    End Function
#End Region

#Region "Validation"
    ''' <summary>The countries (CountryID) whose states and postal codes the loyalty enrolment checks.</summary>
    Public Enum enCountryCode
        USA = 1
        AUS = 10
        CAN = 31
    End Enum

    ''' <summary>Whether the loyalty enrolment needs the member's state: in the countries whose states it checks (enCountryCode).</summary>
    Public Function IsLORDATIXStateRequired(ByVal iCountryID As Integer) As Boolean
        Return [Enum].IsDefined(GetType(enCountryCode), iCountryID)
    End Function

    ''' <summary>
    ''' Whether the loyalty enrolment needs the member's title: in every country but those whose
    ''' states it checks (enCountryCode), whose members enrol without one.
    ''' </summary>
    Public Function IsLORDATIXTitleRequired(ByVal iCountryID As Integer) As Boolean
        Return iCountryID > 0 AndAlso Not IsLORDATIXStateRequired(iCountryID)
    End Function

    Private ReadOnly msUSStates() As String = {"AL", "AK", "AZ", "AR", "CA", "CO", "CT", "DE", "DC", "FL", "GA", "HI", "ID", "IL", "IN", "IA", "KS", "KY", "LA", "ME",
        "MD", "MA", "MI", "MN", "MS", "MO", "MT", "NE", "NV", "NH", "NJ", "NM", "NY", "NC", "ND", "OH", "OK", "OR", "PA", "RI", "SC", "SD", "TN", "TX", "UT", "VT",
        "VA", "WA", "WV", "WI", "WY", "AS", "GU", "MP", "PR", "VI", "AA", "AE", "AP"}
    Private ReadOnly msCanadianStates() As String = {"AB", "BC", "MB", "NB", "NL", "NS", "NT", "NU", "ON", "PE", "QC", "SK", "YT"}
    Private ReadOnly msAustralianStates() As String = {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"}

    ''' <summary>A US state's postal abbreviation.</summary>
    Public Function IsValidUSState(ByVal sState As String) As Boolean
        Return Array.IndexOf(msUSStates, UCase(Trim(sState))) >= 0
    End Function

    ''' <summary>A Canadian province's or territory's postal abbreviation.</summary>
    Public Function IsValidCanadianState(ByVal sState As String) As Boolean
        Return Array.IndexOf(msCanadianStates, UCase(Trim(sState))) >= 0
    End Function

    ''' <summary>An Australian state's or territory's abbreviation.</summary>
    Public Function IsValidAustralianState(ByVal sState As String) As Boolean
        Return Array.IndexOf(msAustralianStates, UCase(Trim(sState))) >= 0
    End Function

    ''' <summary>A Canadian postal code, "A1A 1A1" (the space may be left out).</summary>
    Public Function IsValidCanadianZip(ByVal sZip As String) As Boolean
        Return Regex.IsMatch(UCase(Trim(If(sZip, ""))), "^[ABCEGHJ-NPRSTVXY][0-9][ABCEGHJ-NPRSTV-Z] ?[0-9][ABCEGHJ-NPRSTV-Z][0-9]$")
    End Function

    ''' <summary>A UK postcode, e.g. "SW1A 1AA" (the space may be left out).</summary>
    Public Function IsValidUKZip(ByVal sZip As String) As Boolean
        Return Regex.IsMatch(UCase(Trim(If(sZip, ""))), "^([A-Z]{1,2}[0-9][A-Z0-9]?) ?([0-9][A-Z]{2})$")
    End Function
#End Region

#Region "Formatting"
    ''' <summary>
    ''' Shows a card number with all but its last iShowLast digits (when bShowLast) and its first
    ''' iShowFirst digits replaced by sMaskChar.
    ''' </summary>
    Public Function GetCCMask(ByVal sNumber As String, Optional ByVal iShowLast As Integer = 4, Optional ByVal sMaskChar As String = "X", Optional ByVal bShowLast As Boolean = True, Optional ByVal iShowFirst As Integer = 0) As String
        sNumber = Trim(If(sNumber, ""))
        Dim iLast As Integer = If(bShowLast, Math.Min(iShowLast, sNumber.Length), 0)
        Dim iFirst As Integer = Math.Min(iShowFirst, sNumber.Length - iLast)
        Return sNumber.Substring(0, iFirst) & New String(CChar(Left(sMaskChar & "X", 1)), sNumber.Length - iFirst - iLast) & sNumber.Substring(sNumber.Length - iLast)
    End Function

    ''' <summary>
    ''' Puts a dash after the first VM_App.iTelephonePart2 characters ("5551234" gives "555-1234");
    ''' a number that already holds a dash is left as it is.
    ''' </summary>
    Public Function FormatPhone(ByVal sValue As String) As String
        sValue = If(sValue, "")
        If InStr(sValue, "-") > 0 OrElse sValue.Length <= VM_App.iTelephonePart2 Then Return sValue
        Return Mid(sValue, 1, VM_App.iTelephonePart2) & "-" & Mid(sValue, VM_App.iTelephonePart2 + 1)
    End Function

    ''' <summary>Takes out the dash that FormatPhone puts in ("555-1234" gives "5551234").</summary>
    Public Function UnformatPhone(ByVal sValue As String) As String
        sValue = If(sValue, "")
        If InStr(sValue, "-") <= 0 Then Return sValue
        Return Mid(sValue, 1, VM_App.iTelephonePart2) & Mid(sValue, VM_App.iTelephonePart2 + 2, VM_App.iTelephonePart3)
    End Function

    ''' <summary>"(area) number", or the number alone when there is no area code.</summary>
    Public Function FormattedPhoneWithAreaCode(ByVal sAreaCode As String, ByVal sTelephone As String) As String
        Dim sPhone As String = FormatPhone(Trim(If(sTelephone, "")))
        If Trim(If(sAreaCode, "")) = "" Then Return sPhone
        Return "(" & Trim(sAreaCode) & ") " & sPhone
    End Function

    ''' <summary>The currency symbol and the amount; a whole amount gets ".00" (12 gives "$12.00").</summary>
    Public Function DecimalToCurrency(ByVal dValue As Decimal) As String
        Dim s As String = CStr(dValue)
        If InStr(s, ".") <= 0 Then s &= ".00"
        Return VM_Format.CurrSymb(False) & s
    End Function

    ''' <summary>Binding Format handler: a decimal shown as an amount with two decimals.</summary>
    Public Sub DecimalToCurrencyString(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If e.DesiredType IsNot GetType(String) OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub
        e.Value = CDec(e.Value).ToString("N2")
    End Sub

    ''' <summary>Binding Format handler: a date shown as a short date.</summary>
    Public Sub FormatDateTimeToShortDate(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If e.DesiredType IsNot GetType(String) OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub
        e.Value = CDate(e.Value).ToShortDateString()
    End Sub
#End Region

#Region "Combo lists"
    ''' <summary>The description of the entry whose ID equals oID ("" when none does).</summary>
    Public Function GetComboArrayDescByID(ByVal oID As Object, ByVal arr As ArrayList) As String
        If arr Is Nothing OrElse oID Is Nothing OrElse IsDBNull(oID) Then Return ""
        For Each o As ComboArray In arr
            If o.ID IsNot Nothing AndAlso Not IsDBNull(o.ID) AndAlso o.ID.ToString() = oID.ToString() Then Return o.Description
        Next
        Return ""
    End Function

    ''' <summary>A combo list from the rows of a data table.</summary>
    Public Function BuildComboArray_FromDT(ByVal dt As DataTable, ByVal sDescField As String, ByVal sIDField As String) As ArrayList
        Dim arr As New ArrayList
        For Each dr As DataRow In dt.Rows
            arr.Add(New ComboArray(Convert.ToString(dr(sDescField)), If(sIDField = "", CObj(Convert.ToString(dr(sDescField))), dr(sIDField))))
        Next
        Return arr
    End Function

    ''' <summary>
    ''' A combo list from the result of a stored procedure (which belongs to the SQL Server
    ''' database); the code fields are joined before the description as in BuildComboArray.
    ''' </summary>
    Public Function BuildComboArray_From_SP(ByVal sProcedure As String, ByVal sDescField As String, ByVal sIDField As String,
                                            Optional ByVal sCodeField As String = "", Optional ByVal sCode2Field As String = "",
                                            Optional ByVal sWhere As String = "", Optional ByVal sOrderBy As String = "") As ArrayList
        Dim dv As New DataView(SQLServer.ExecSPReturnDT(sProcedure, Nothing, "Table"), sWhere, sOrderBy, DataViewRowState.CurrentRows)
        Dim arr As New ArrayList
        For Each drv As DataRowView In dv
            Dim sDesc As String = Convert.ToString(drv(sDescField))
            If sCode2Field <> "" Then sDesc = Convert.ToString(drv(sCode2Field)) & " - " & sDesc
            If sCodeField <> "" Then sDesc = Convert.ToString(drv(sCodeField)) & " - " & sDesc
            arr.Add(New ComboArray(sDesc, If(sIDField = "", CObj(sDesc), drv(sIDField))))
        Next
        Return arr
    End Function
#End Region

#Region "Binding"
    ''' <summary>Ends the pending edit of every binding in the context, so typed values reach their rows.</summary>
    Public Sub sbSaveUnsaved(ByVal oContext As BindingContext)
        For Each o As Object In CType(oContext, ICollection)
            If TypeOf o Is DictionaryEntry Then o = CType(o, DictionaryEntry).Value
            If TypeOf o Is WeakReference Then o = CType(o, WeakReference).Target
            Dim bm As BindingManagerBase = TryCast(o, BindingManagerBase)
            If bm IsNot Nothing Then bm.EndCurrentEdit()
        Next
    End Sub
#End Region

#Region "Colours"
    Public ReadOnly RedColor As Color = Color.FromArgb(255, 128, 128)
    Public ReadOnly GreenColor As Color = Color.FromArgb(128, 255, 128)
    Public ReadOnly ColorRed As Color = Color.Red
    Public ReadOnly ColorGreen As Color = Color.LightGreen
    Public ReadOnly ColorYellow As Color = Color.Yellow
    Public ReadOnly ColorPink As Color = Color.Pink
    Public ReadOnly ColorBlack As Color = Color.Black
    Public ReadOnly ColorWhite As Color = Color.White
    Public ReadOnly StatusDirtyBackColor As Color = Color.FromArgb(255, 255, 192)
#End Region
End Module
