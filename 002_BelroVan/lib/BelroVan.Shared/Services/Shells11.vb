Namespace Services.POS

    Public Class POS_Service
    End Class

End Namespace
