' Pins down DataColumnBox's rules under a fixed en-US culture: how Value and Text convert each way
' for the currency, null, time and date formats, which keystrokes each data type accepts, and when
' typed text counts as valid. NewBox builds every box with AllowNull set to No, and each test then
' sets Text or Value and reads the other side back.
Imports System.Globalization
Imports System.Threading
Imports BelroVan.Controls
Imports Xunit

''' <summary>The rules of DataColumnBox: the value kept apart from its display format, the keys a data type takes, what reads as the type.</summary>
Public Class DataColumnBoxTests

    Public Sub New()
        ' The currency symbol, the separators and AM/PM in the expected strings depend on this
        ' culture, and another culture would change "$1,234.50".
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub

    Private Shared Function NewBox(ByVal eType As DataColumnBox.DataTypes, ByVal eFormat As DataColumnBox.FormatTypes) As DataColumnBox
        Return New DataColumnBox With {.DataType = eType, .Format = eFormat, .AllowNull = DataColumnBox.YesNo.No}
    End Function

    <Fact>
    Public Sub CurrencyValueShowsFormattedAndTypedTextGivesThePlainValue()
        ' As the night audit's cash-out boxes are set up: the designer sets Text, then Value.
        Dim box As DataColumnBox = NewBox(DataColumnBox.DataTypes.Numeric, DataColumnBox.FormatTypes.Currency)
        ' Text is set first and Value after it; Value still wins and is shown formatted.
        box.Text = "$0.00"
        box.Value = 1234.5D
        Assert.Equal("$1,234.50", box.Text)
        ' Value is the plain number text, with no symbol or thousands separator: 1234.5 rather
        ' than $1,234.50.
        Assert.Equal("1234.5", box.Value)

        box.Text = "$2,000.25"
        ' Formatted typed text is stripped back, so $2,000.25 gives 2000.25.
        Assert.Equal("2000.25", box.Value)
        Assert.Equal(2000.25D, CDec(box.Value))

        ' An empty value clears the display instead of showing $0.00.
        box.Value = ""
        Assert.Equal("", box.Text)
        Assert.True(box.Value = "")
    End Sub

    <Fact>
    Public Sub DatabaseNullStaysUntilSomethingIsTyped()
        Dim box As DataColumnBox = NewBox(DataColumnBox.DataTypes.tinyint, DataColumnBox.FormatTypes.NoFormat)
        ' DBNull is kept as it is and shows as empty text until something is typed.
        box.Value = DBNull.Value
        Assert.True(box.Value Is DBNull.Value)
        Assert.Equal("", box.Text)
        box.Text = "7"
        Assert.Equal("7", box.Value)
    End Sub

    <Fact>
    Public Sub KeysAndTextMustSuitTheDataType()
        Dim whole As DataColumnBox = NewBox(DataColumnBox.DataTypes.Integer, DataColumnBox.FormatTypes.None)
        Assert.True(whole.AcceptsChar("5"c))
        ' ChrW(8) is backspace, which is accepted even where only digits are allowed.
        Assert.True(whole.AcceptsChar(ChrW(8)))
        Assert.False(whole.AcceptsChar("a"c))
        ' Integer refuses the decimal point that Money accepts below.
        Assert.False(whole.AcceptsChar("."c))
        ' Text set directly is not blocked by the key filter, so IsValidText is what rejects 12.5.
        whole.Text = "12.5"
        Assert.False(whole.IsValidText())
        whole.Text = "12"
        Assert.True(whole.IsValidText())

        Dim money As DataColumnBox = NewBox(DataColumnBox.DataTypes.Money, DataColumnBox.FormatTypes.Empty)
        Assert.True(money.AcceptsChar("."c))
        Assert.False(money.AcceptsChar("x"c))

        Dim digits As DataColumnBox = NewBox(DataColumnBox.DataTypes.NumericString, DataColumnBox.FormatTypes.None)
        ' NumericString takes digits only, so the minus sign is refused.
        Assert.False(digits.AcceptsChar("-"c))

        Dim day As DataColumnBox = NewBox(DataColumnBox.DataTypes.Varchar, DataColumnBox.FormatTypes.Date)
        ' A Varchar box with the Date format accepts any text, so validity here follows the data
        ' type, not the format.
        day.Text = "anything"
        Assert.True(day.IsValidText())

        Dim time As DataColumnBox = NewBox(DataColumnBox.DataTypes.datetime, DataColumnBox.FormatTypes.Time)
        time.Text = "10:00 am"
        ' Typed time is normalized to upper-case AM.
        Assert.Equal("10:00 AM", time.Value)
        time.Text = "25:99"
        ' 25:99 is out of range for both hours and minutes.
        Assert.False(time.IsValidText())

        Dim stamp As DataColumnBox = NewBox(DataColumnBox.DataTypes.DateTimeValue, DataColumnBox.FormatTypes.yyyyMMdd)
        stamp.Value = New Date(2024, 3, 9)
        ' yyyyMMdd shows a date as eight digits with no separators.
        Assert.Equal("20240309", stamp.Text)
    End Sub

End Class
