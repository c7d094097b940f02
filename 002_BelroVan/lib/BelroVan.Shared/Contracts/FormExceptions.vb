Namespace Contracts.Forms

    ''' <summary>Ends a form action without a message.</summary>
    Public Class CommonAbortException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Ends a form action with an information message.</summary>
    Public Class CommonNotificationException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Ends a form action with a validation message.</summary>
    Public Class CommonValidationException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
