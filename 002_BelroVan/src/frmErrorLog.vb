Public Class frmErrorLog

    ''' <summary>
    ''' Shared, because Main and FatalErrorHandler set it on the class before they show a new
    ''' instance.
    ''' </summary>
    Public Shared mException As Exception

    Private Sub frmErrorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsNothing(mException) Then
            txtError.Text = mException.ToString()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
