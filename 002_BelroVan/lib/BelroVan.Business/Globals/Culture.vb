Imports System.Globalization
Imports System.Threading

Partial Public Module Globals

    ''' <summary>
    ''' The currency symbols from SystemParam and the culture the screens run in: the machine's
    ''' culture with the program's currency symbol and date order.
    ''' </summary>
    Public Class Culture
        Public Shared CurrencySymbol As String = ""
        Public Shared ReportsCurrencySymbol As String = ""
        Public Shared LanguageID As Integer = 1

        ''' <summary>
        ''' Sets the current thread's culture for the language: dates follow VM_Date's formats
        ''' and money the SystemParam currency symbol.
        ''' </summary>
        Public Shared Sub Init(ByVal iLanguageID As Integer)
            LanguageID = iLanguageID
            Dim ci As CultureInfo = CType(Thread.CurrentThread.CurrentCulture.Clone(), CultureInfo)
            If CurrencySymbol <> "" Then ci.NumberFormat.CurrencySymbol = CurrencySymbol
            ci.DateTimeFormat.ShortDatePattern = VM_Date.VM_DateInfo.dtDateFormat
            ci.DateTimeFormat.LongDatePattern = VM_Date.VM_DateInfo.dtLongFormat
            Thread.CurrentThread.CurrentCulture = ci
        End Sub
    End Class

End Module
