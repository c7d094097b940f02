' Plain form that sends itself behind other windows every time it is activated, so it stays in the
' background.
#Region " Classes "
Imports System
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports BelroVan.Controls
Imports BelroVan.Business
#End Region

Public Class frmBackground
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmBackground_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.SendToBack()
    End Sub
End Class
