Partial Public Module Globals

    ''' <summary>
    ''' How the night-audit statistics show variances (SystemParam.VarFmt, set in the property
    ''' parameters: 0 as a percentage, 1 as a currency amount).
    ''' </summary>
    Public ReadOnly Property CurrencySetting As Integer
        Get
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM SystemParam", "SystemParam")
            If dt.Rows.Count = 0 OrElse Not dt.Columns.Contains("VarFmt") OrElse IsDBNull(dt.Rows(0)("VarFmt")) Then Return 0
            Return If(CBool(dt.Rows(0)("VarFmt")), 1, 0)
        End Get
    End Property

End Module
