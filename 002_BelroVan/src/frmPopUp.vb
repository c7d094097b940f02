''' <summary>
''' A popup window that closes itself after a delay taken from its Tag, or sooner when it is
''' clicked.
''' </summary>
Public Class frmPopUp

#Region " Windows Form Designer generated code "

#End Region
    Delegate Sub SafeSetMessageCallback(ByVal strMsg As String)
    Delegate Sub SafeSetTitleCallback(ByVal strTitle As String)

    Private Sub frmPopUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tag must convert with CInt to milliseconds, so "3000" closes the popup after three
        ' seconds.
        tmrHide.Interval = CInt(Tag)
        tmrHide.Enabled = True
        Refresh()
    End Sub

    Private Sub tmrHide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHide.Tick
        Me.Close()
    End Sub

    Private Sub frmPopUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub
End Class
