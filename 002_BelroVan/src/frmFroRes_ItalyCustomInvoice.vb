' Opens a dialog for editing the custom elements of one reservation. The constructor keeps the
' reservation id and the element service, and Load passes both to the embedded grid for the
' Reservation section. Saving asks the grid to save and then closes the dialog. The save and
' cancel images swap to their _G variants when the pointer leaves them.
Imports FluentValidation
Imports BelroVan.Business

Public Class frmFroRes_ItalyCustomInvoice
    Private ReadOnly _clElementService As [Shared].Contracts.Interfaces.IItaly_EI_CLConfigElementService
    Private ReadOnly _resId As Integer

    Public Sub New(resId As Integer, clElementService As [Shared].Contracts.Interfaces.IItaly_EI_CLConfigElementService)

        ' This call is required by the designer.
        InitializeComponent()

        _clElementService = clElementService
        _resId = resId

    End Sub

    Private Sub frmFroRes_ItalyCustomInvoice_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Part of VM-1838
        FrmItaly_EI_CustomElements1.LoadGrid(_resId, [Shared].Contracts.Enums.ElementSection.Reservation, _clElementService)

    End Sub

    Private Sub pbSaveBox_G_Click(sender As Object, e As EventArgs) Handles pbSaveBox_G.Click
        Try
            ' Part of VM-1838
            FrmItaly_EI_CustomElements1.Save()
            ' Close is reached only if Save returns without throwing, so a failed save keeps the
            ' dialog open for correction.
            Me.Close()

        Catch ex As ValidationException
            ' Aggregate starts from an empty string and appends each failure message followed by a
            ' newline, so two failures A and B show as "A", newline, "B", newline.
            MsgBox(ex.Errors.Aggregate(String.Empty, Function(current, failure) current + failure.ErrorMessage + Environment.NewLine), MsgBoxStyle.Information)

        Catch ex As Exception
            ' Any other exception shows both its message and its stack trace.
            MsgBox(ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub pbSaveBox_G_MouseEnter(sender As Object, e As EventArgs) Handles pbSaveBox_G.MouseEnter
        pbSaveBox_G.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub pbSaveBox_G_MouseLeave(sender As Object, e As EventArgs) Handles pbSaveBox_G.MouseLeave
        pbSaveBox_G.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

End Class
