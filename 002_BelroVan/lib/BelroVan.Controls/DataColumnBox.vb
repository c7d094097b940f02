Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows.Forms

''' <summary>
''' A text box for one column of a table. DataType says what the column holds (a number, a
''' date or text) and Format how its value is shown. Value is the column's value without the
''' display format (bind it with DataBindings.Add(New Binding("Value", ...))); Text is what
''' the box shows. A number shows unformatted while the box has the focus and formatted when it
''' leaves; keys that cannot belong to the data type are refused, and text that does not read
''' as the data type keeps the focus in the box.
''' </summary>
Public Class DataColumnBox
    Inherits TextBox

    Public Enum YesNo
        No = 0
        Yes = 1
    End Enum

    ''' <summary>The column's type. The first three are numbered: 0 a date, 1 money, 2 a whole number.</summary>
    Public Enum DataTypes
        Datetime = 0
        Money = 1
        [Integer] = 2
        int
        tinyint
        Int64
        Numeric
        NumericType
        NumericAmount
        NumericDecimal
        [Decimal]
        smallmoney
        Currency
        NumericString
        [Date]
        DateTimeValue
        Text
        [String]
        System_String
        Varchar
        Censored
    End Enum

    ''' <summary>How the value is shown. 0 none, 4 currency, 6 short date.</summary>
    Public Enum FormatTypes
        None = 0
        NoFormat = 1
        Numeric = 2
        Amount = 3
        Currency = 4
        Time = 5
        ShortDate = 6
        Date_Short = 7
        SystemShortDateFormat = 8
        [Date] = 9
        dd_MMM_yy = 10
        yyyyMMdd = 11
        Undefined = 12
        Empty = 13
    End Enum

    Private Enum Kind
        Whole
        Number
        Digits
        DateTime
        Text
    End Enum

    Private meAllowNull As YesNo = YesNo.Yes
    Private meDataType As DataTypes = DataTypes.Text
    Private meFormat As FormatTypes = FormatTypes.None
    Private moValue As Object = ""
    Private mbShowing As Boolean = False
    Private mbEditing As Boolean = False

    ''' <summary>Raised when Value changes; a binding on Value listens to it.</summary>
    Public Event ValueChanged As EventHandler

    <DefaultValue(GetType(YesNo), "Yes")>
    Public Property AllowNull As YesNo
        Get
            Return meAllowNull
        End Get
        Set(ByVal value As YesNo)
            meAllowNull = value
        End Set
    End Property

    <DefaultValue(GetType(DataTypes), "Text")>
    Public Property DataType As DataTypes
        Get
            Return meDataType
        End Get
        Set(ByVal value As DataTypes)
            meDataType = value
            ShowValue()
        End Set
    End Property

    <DefaultValue(GetType(FormatTypes), "None")>
    Public Property Format As FormatTypes
        Get
            Return meFormat
        End Get
        Set(ByVal value As FormatTypes)
            meFormat = value
            ShowValue()
        End Set
    End Property

    ''' <summary>
    ''' The value as a string without the display format ("" when empty), or DBNull when a
    ''' binding gave DBNull and nothing was typed since. Set it to a number, a date, a string,
    ''' Nothing or DBNull.
    ''' </summary>
    <Bindable(True), Browsable(True), DefaultValue("")>
    Public Property Value As Object
        Get
            Return moValue
        End Get
        Set(ByVal value As Object)
            Dim oNew As Object
            If value Is Nothing Then
                oNew = ""
            ElseIf TypeOf value Is DBNull Then
                oNew = DBNull.Value
            ElseIf TypeOf value Is Date Then
                oNew = FormatDate(CDate(value))
            ElseIf TypeOf value Is String Then
                oNew = Unformat(CStr(value))
            Else
                oNew = Unformat(Convert.ToString(value, CultureInfo.CurrentCulture))
            End If
            SetValue(oNew)
            ShowValue()
        End Set
    End Property

    ''' <summary>True when the text is empty or reads as the data type.</summary>
    Public Function IsValidText() As Boolean
        Return IsValidText(MyBase.Text)
    End Function

    Private Function IsValidText(ByVal sText As String) As Boolean
        Dim s As String = If(sText, "").Trim()
        If s = "" Then Return True
        Select Case KindOf(meDataType)
            Case Kind.Whole
                Dim d As Decimal
                Return TryNumber(s, d) AndAlso d = Decimal.Truncate(d)
            Case Kind.Number
                Dim d As Decimal
                Return TryNumber(s, d)
            Case Kind.Digits
                For Each c As Char In s
                    If Not Char.IsDigit(c) Then Return False
                Next
                Return True
            Case Kind.DateTime
                Dim dt As Date
                Return TryDate(s, dt)
            Case Else
                Return True
        End Select
    End Function

    Private Shared Function KindOf(ByVal eType As DataTypes) As Kind
        Select Case eType
            Case DataTypes.Integer, DataTypes.int, DataTypes.tinyint, DataTypes.Int64
                Return Kind.Whole
            Case DataTypes.Money, DataTypes.Numeric, DataTypes.NumericType, DataTypes.NumericAmount, DataTypes.NumericDecimal,
                 DataTypes.Decimal, DataTypes.smallmoney, DataTypes.Currency
                Return Kind.Number
            Case DataTypes.NumericString
                Return Kind.Digits
            Case DataTypes.Datetime, DataTypes.Date, DataTypes.DateTimeValue
                Return Kind.DateTime
            Case Else
                Return Kind.Text
        End Select
    End Function

    Private Shared Function TryNumber(ByVal s As String, ByRef d As Decimal) As Boolean
        Return Decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d)
    End Function

    Private Function TryDate(ByVal s As String, ByRef dt As Date) As Boolean
        Select Case meFormat
            Case FormatTypes.yyyyMMdd
                If Date.TryParseExact(s, "yyyyMMdd", CultureInfo.CurrentCulture, DateTimeStyles.None, dt) Then Return True
            Case FormatTypes.dd_MMM_yy
                If Date.TryParseExact(s, "dd-MMM-yy", CultureInfo.CurrentCulture, DateTimeStyles.None, dt) Then Return True
        End Select
        Return Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, dt)
    End Function

    ''' <summary>The value of a text as this box keeps it: a number without symbols or grouping, a date in the display format, text as typed.</summary>
    Private Function Unformat(ByVal sText As String) As String
        Dim s As String = If(sText, "").Trim()
        If s = "" Then Return ""
        Select Case KindOf(meDataType)
            Case Kind.Whole, Kind.Number
                Dim d As Decimal
                If TryNumber(s, d) Then Return d.ToString(CultureInfo.CurrentCulture)
                Return s
            Case Kind.DateTime
                Dim dt As Date
                If TryDate(s, dt) Then Return FormatDate(dt)
                Return s
            Case Else
                Return sText
        End Select
    End Function

    Private Function FormatDate(ByVal dt As Date) As String
        Select Case meFormat
            Case FormatTypes.Time
                Return dt.ToString("h:mm tt", CultureInfo.CurrentCulture)
            Case FormatTypes.dd_MMM_yy
                Return dt.ToString("dd-MMM-yy", CultureInfo.CurrentCulture)
            Case FormatTypes.yyyyMMdd
                Return dt.ToString("yyyyMMdd", CultureInfo.CurrentCulture)
            Case FormatTypes.ShortDate, FormatTypes.Date_Short, FormatTypes.SystemShortDateFormat, FormatTypes.Date
                Return dt.ToString("d", CultureInfo.CurrentCulture)
            Case Else
                If KindOf(meDataType) = Kind.DateTime AndAlso dt.TimeOfDay = TimeSpan.Zero Then Return dt.ToString("d", CultureInfo.CurrentCulture)
                Return dt.ToString(CultureInfo.CurrentCulture)
        End Select
    End Function

    ''' <summary>The text shown for a value: numbers in the display format, all else as kept.</summary>
    Public Function FormatValue(ByVal oValue As Object) As String
        If oValue Is Nothing OrElse TypeOf oValue Is DBNull Then Return ""
        Dim s As String = CStr(oValue)
        If s = "" Then Return ""
        Dim eKind As Kind = KindOf(meDataType)
        If eKind <> Kind.Whole AndAlso eKind <> Kind.Number Then Return s
        Dim d As Decimal
        If Not TryNumber(s, d) Then Return s
        Select Case meFormat
            Case FormatTypes.Currency
                Return d.ToString("C", CultureInfo.CurrentCulture)
            Case FormatTypes.Amount
                Return d.ToString("#,##0.00", CultureInfo.CurrentCulture)
            Case FormatTypes.Numeric
                Return d.ToString(If(eKind = Kind.Whole, "0", "0.00"), CultureInfo.CurrentCulture)
            Case Else
                Return s
        End Select
    End Function

    Private Sub SetValue(ByVal oNew As Object)
        Dim bChanged As Boolean = Not Object.Equals(oNew, moValue)
        moValue = oNew
        If bChanged Then OnValueChanged(EventArgs.Empty)
    End Sub

    Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
        RaiseEvent ValueChanged(Me, e)
    End Sub

    ''' <summary>Shows the value: unformatted while it is being edited, formatted otherwise.</summary>
    Private Sub ShowValue()
        Dim sShow As String
        If mbEditing AndAlso Not TypeOf moValue Is DBNull Then
            sShow = CStr(moValue)
        Else
            sShow = FormatValue(moValue)
        End If
        If MyBase.Text = sShow Then Return
        mbShowing = True
        Try
            MyBase.Text = sShow
        Finally
            mbShowing = False
        End Try
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        If Not mbShowing Then
            Dim sValue As String = Unformat(MyBase.Text)
            If Not (sValue = "" AndAlso TypeOf moValue Is DBNull) Then SetValue(sValue)
        End If
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        mbEditing = Not [ReadOnly]
        ShowValue()
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        mbEditing = False
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
        If Not [ReadOnly] AndAlso Not IsValidText() Then
            e.Cancel = True
            SelectAll()
        End If
        MyBase.OnValidating(e)
    End Sub

    Protected Overrides Sub OnValidated(ByVal e As EventArgs)
        MyBase.OnValidated(e)
        ShowValue()
    End Sub

    ''' <summary>True when a typed character may stand in a value of the data type.</summary>
    Public Function AcceptsChar(ByVal c As Char) As Boolean
        If Char.IsControl(c) Then Return True
        Dim nfi As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
        Select Case KindOf(meDataType)
            Case Kind.Whole
                Return Char.IsDigit(c) OrElse nfi.NegativeSign.Contains(c)
            Case Kind.Number
                Return Char.IsDigit(c) OrElse nfi.NegativeSign.Contains(c) OrElse nfi.NumberDecimalSeparator.Contains(c) OrElse
                    nfi.CurrencyDecimalSeparator.Contains(c) OrElse nfi.NumberGroupSeparator.Contains(c) OrElse nfi.CurrencySymbol.Contains(c)
            Case Kind.Digits
                Return Char.IsDigit(c)
            Case Else
                Return True
        End Select
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not AcceptsChar(e.KeyChar) Then
            e.Handled = True
            Return
        End If
        MyBase.OnKeyPress(e)
    End Sub

End Class
