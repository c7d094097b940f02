Namespace Contracts.Forms

    Public Class CommonAbortException
        Inherits Exception
    End Class

    Public Class CommonNotificationException
        Inherits Exception
    End Class

    Public Class CommonValidationException
        Inherits Exception
    End Class

End Namespace
