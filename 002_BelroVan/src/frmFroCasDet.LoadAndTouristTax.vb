' Adds load-time setup and tourist-tax editing to the folio cashiering form. On load, the charges
' grid's marquee is turned off, its selection is cleared and the tourist-tax button is hidden.
' Clicking that button opens a modal editor for the grid's current charge, then reloads the form's
' folio data if the editor returns OK.
Option Strict Off
Option Explicit On
Imports BelroVan.Business
Imports BelroVan.Business.GuestText
Imports BelroVan.Container.Core
Imports Autofac

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    Public Delegate Sub LoadMDIChildEventHandler(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    Private Sub frmFroCasDet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.grdCharges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
        Me.grdCharges.SelectedRows.Clear()
        btnTTSetup.Visible = False
    End Sub

    Private Sub btnTTSetup_Click(sender As Object, e As EventArgs) Handles btnTTSetup.Click
        Dim frmAccomTT As New FrmFroCasTouristTaxEdit
        ' Takes the current row's CashTransLogID; with Option Strict Off, CType converts whatever
        ' value the grid holds.
        Dim selectedLogID As Integer = CType(Me.grdCharges.Columns("CashTransLogID").Value, Integer)
        frmAccomTT.CashTransLogId = selectedLogID
        frmAccomTT.ShowDialog()

        If frmAccomTT.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Runs only on OK, so a cancelled edit skips the reload.
            LoadFormData(mintFolioID, mintFolioType, "")
        End If
        frmAccomTT.Dispose()
    End Sub
End Class
