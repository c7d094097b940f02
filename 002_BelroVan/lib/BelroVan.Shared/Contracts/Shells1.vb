Namespace Contracts

    Public Class BlackListCountry
    End Class

    Public Class SplitPaymentConfigInfo
    End Class

End Namespace
