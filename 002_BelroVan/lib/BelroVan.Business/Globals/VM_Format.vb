Partial Public Module Globals

    ''' <summary>Money formatting settings.</summary>
    Public Class VM_Format

        ''' <summary>
        ''' The currency symbol: for reports (True) the SystemParam report symbol when one is set,
        ''' otherwise the home currency symbol.
        ''' </summary>
        Public Shared Function CurrSymb(Optional ByVal bReports As Boolean = False) As String
            If bReports AndAlso Culture.ReportsCurrencySymbol <> "" Then
                Return Culture.ReportsCurrencySymbol
            End If
            Return Culture.CurrencySymbol
        End Function

    End Class

End Module
