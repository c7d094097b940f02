' Shows an embedded custom-elements grid for one city ledger. The grid is loaded for the
' download-invoice section when it loads, and it is saved when the save box is clicked. The ledger
' id and element service come in through the constructor, so they are in place before the grid's
' Load handler passes them to LoadGrid. The form closes after a save only if Save throws nothing;
' otherwise the error and stack trace are shown and the form stays open.
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Enums
Imports BelroVan.Business.Globals

Public Class frmAccCL_DI_Custom


#Region "Sub Form Constructor"

    Private ReadOnly _clElementService As BelroVan.Shared.Contracts.Interfaces.IItaly_EI_CLConfigElementService
    Private ReadOnly _cityLedgerId As Integer

    Public Sub New(cityLedgerId As Integer, ByVal clElementService As BelroVan.Shared.Contracts.Interfaces.IItaly_EI_CLConfigElementService)
        InitializeComponent()
        _clElementService = clElementService
        _cityLedgerId = cityLedgerId
    End Sub


#End Region

#Region "Controls"


    Private Sub FrmItaly_EI_CustomElements1_Load(sender As Object, e As EventArgs) Handles FrmItaly_EI_CustomElements1.Load
        ' This runs on the embedded grid's own Load event, not the form's, and pairs the stored
        ' ledger id with the DownloadInvoice section.
        FrmItaly_EI_CustomElements1.LoadGrid(_cityLedgerId, ElementSection.DownloadInvoice, _clElementService)
    End Sub

    Private Sub pbSaveBox_G_Click(sender As Object, e As EventArgs) Handles pbSaveBox_G.Click
        Try
            FrmItaly_EI_CustomElements1.Save()
            ' Reached only when Save raised no exception, so a failed save keeps the user's edits
            ' on screen.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message + Environment.NewLine _
                   + ex.StackTrace + Environment.NewLine, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub pbSaveBox_G_MouseEnter(sender As Object, e As EventArgs) Handles pbSaveBox_G.MouseEnter
        pbSaveBox_G.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub pbSaveBox_G_MouseLeave(sender As Object, e As EventArgs) Handles pbSaveBox_G.MouseLeave
        pbSaveBox_G.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

#End Region

End Class
