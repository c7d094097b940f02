' Switches the activity form's inputs between enabled and disabled, resets them to blank, and
' swaps the Save and Cancel picture images on mouse hover. EnableControls flips every pricing,
' time-slot, code, date and weekday input, plus the two calendar buttons, with one flag. The two
' clear routines split those same inputs into a pricing and time-slot group and a code, date and
' weekday group, so a full reset needs both calls. The hover handlers load images from one
' translated image set.
#Region " Imports "
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Shared.Services.ExceptionService
Imports BelroVan.Shared.Services.ExceptionService.Exceptions
#End Region

Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies one flag to every input listed here. pbSave and pbCancel are not touched, so their
    ''' state does not depend on this call.
    ''' </summary>
    Private Sub EnableControls(bEnabled As Boolean)

        cboChargeType.Enabled = bEnabled
        txtItemCharge.Enabled = bEnabled
        txtCostPerAdult.Enabled = bEnabled
        txtCostPerChild.Enabled = bEnabled
        cboRevDuration.Enabled = bEnabled
        cboMinRentalPeriod.Enabled = bEnabled
        txtMinRentalPeriod.Enabled = bEnabled
        cboAddlIncrement.Enabled = bEnabled
        txtMinRentalCharge.Enabled = bEnabled
        txtAddlIncrement.Enabled = bEnabled
        txtAddlIncrementCharge.Enabled = bEnabled
        cboStartTime.Enabled = bEnabled
        cboStartTime2.Enabled = bEnabled
        cboStartTime3.Enabled = bEnabled
        cboStartTime4.Enabled = bEnabled
        cboStartTime5.Enabled = bEnabled
        cboEndTime.Enabled = bEnabled
        cboEndTime2.Enabled = bEnabled
        cboEndTime3.Enabled = bEnabled
        cboEndTime4.Enabled = bEnabled
        cboEndTime5.Enabled = bEnabled
        cboAccountingCode.Enabled = bEnabled
        cboAccountingCode.Enabled = bEnabled
        txtDescription.Enabled = bEnabled
        txtActvCode.Enabled = bEnabled
        cboFrequency.Enabled = bEnabled
        txtTotalItems.Enabled = bEnabled
        txtStartDate.Enabled = bEnabled
        txtEndDate.Enabled = bEnabled
        txtInternalComments.Enabled = bEnabled
        chkSunday.Enabled = bEnabled
        chkMonday.Enabled = bEnabled
        chkTuesday.Enabled = bEnabled
        chkWednesday.Enabled = bEnabled
        chkThrusday.Enabled = bEnabled
        chkFriday.Enabled = bEnabled
        chkSaturday.Enabled = bEnabled
        btnCal1.Enabled = bEnabled
        btnCal2.Enabled = bEnabled


    End Sub

    ''' <summary>
    ''' A SelectedIndex of -1 leaves each combo with no selection rather than its first item. Any
    ''' exception is caught and dropped, so if one control throws, the controls after it keep their
    ''' old values and the caller is not told.
    ''' </summary>
    Private Sub ClearFrequencyFields()

        Try
            cboChargeType.SelectedIndex = -1
            txtItemCharge.Clear()
            txtCostPerAdult.Clear()
            txtCostPerChild.Clear()
            cboRevDuration.SelectedIndex = -1
            cboMinRentalPeriod.SelectedIndex = -1
            cboAddlIncrement.SelectedIndex = -1
            txtMinRentalPeriod.Clear()
            txtMinRentalCharge.Clear()
            txtAddlIncrement.Clear()
            txtAddlIncrementCharge.Clear()
            cboStartTime.SelectedIndex = -1
            cboStartTime2.SelectedIndex = -1
            cboStartTime3.SelectedIndex = -1
            cboStartTime4.SelectedIndex = -1
            cboStartTime5.SelectedIndex = -1
            cboEndTime.SelectedIndex = -1
            cboEndTime2.SelectedIndex = -1
            cboEndTime3.SelectedIndex = -1
            cboEndTime4.SelectedIndex = -1
            cboEndTime5.SelectedIndex = -1
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Unlike ClearFrequencyFields, this has no handler, so an exception here reaches the caller.
    ''' The pricing and time-slot fields are left as they are.
    ''' </summary>
    Private Sub ClearCode()

        cboAccountingCode.SelectedValue = -1
        ' Text is emptied as well as the value, so the combo shows no entry afterwards.
        cboAccountingCode.Text = ""
        txtDescription.Clear()
        txtActvCode.Clear()
        cboFrequency.SelectedValue = -1
        txtTotalItems.Clear()
        txtStartDate.Clear()
        txtEndDate.Clear()
        txtInternalComments.Clear()
        chkSunday.Checked = False
        chkMonday.Checked = False
        chkTuesday.Checked = False
        chkWednesday.Checked = False
        chkThrusday.Checked = False
        chkFriday.Checked = False
        chkSaturday.Checked = False

    End Sub

#Region " Mouse - Buttons & Pictures "
    ''' <summary>
    ''' Each pair swaps the picture from the "frmSAM_pics" set: the _B image on enter and the _G
    ''' image on leave, so the picture goes back to _G once the pointer exits.
    ''' </summary>
    Private Sub pbSave_MouseEnter(sender As Object, e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub
    Private Sub pbSave_MouseLeave(sender As Object, e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub
    Private Sub pbCancel_MouseEnter(sender As Object, e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    Private Sub pbCancel_MouseLeave(sender As Object, e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

#End Region


End Class
