' Runs a UI action under a wait cursor and turns its exceptions into message boxes. Both features
' are on by default and can be switched off per instance.
Imports BelroVan.Shared.Contracts.Forms

Namespace Helpers
    Public Class FormsInfrastructure

        Public Property EnableExceptionHandling As Boolean
        Public Property EnableLoadingIndicator As Boolean

        Public Sub New()
            EnableExceptionHandling = True
            EnableLoadingIndicator = True
        End Sub

        Public Sub Execute(action As Action)
            If EnableLoadingIndicator Then
                Cursor.Current = Cursors.WaitCursor
            End If
            ' The Finally restores the arrow cursor even when an exception escapes with handling
            ' disabled.
            Try
                If EnableExceptionHandling Then
                    Try
                        ' Catch order matters: each specific exception must come before the
                        ' general Exception clause. An abort exception ends the action silently.
                        action.Invoke()
                    Catch ex As CommonAbortException
                    Catch ex As CommonNotificationException
                        MsgBox(ex.Message, MsgBoxStyle.Information, "Notification")
                    Catch ex As CommonValidationException
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Validation")
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Unhandled Exception")
                    End Try
                Else
                    action.Invoke()
                End If
            Finally
                If EnableLoadingIndicator Then
                    Cursor.Current = Cursors.Arrow
                End If
            End Try
        End Sub

    End Class
End Namespace
