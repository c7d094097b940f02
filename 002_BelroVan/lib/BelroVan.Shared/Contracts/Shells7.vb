Namespace Contracts.Models.POS

    Public Class POS_Item
    End Class

    Public Class POS_Ticket
    End Class

    Public Class POS_RevenueCenter
    End Class

    Public Class POS_AcctCode
    End Class

    Public Class POS_AccountingCode
    End Class

    Public Class POS_PaymentMethod
    End Class

    Public Class POS_Config
    End Class

    Public Class POS_Location
    End Class

    Public Class POS_BillToFolio
    End Class

    Public Class POS_Payment
    End Class

    Public Class POS_Operator
    End Class

    Public Class POS_PayCode
    End Class

End Namespace
