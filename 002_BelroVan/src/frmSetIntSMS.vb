' Edits the stored SMS provider configuration and message templates. Load fetches one settings
' object by provider name and copies its values into the controls. Closing copies the controls
' back into that same object and sends it for update under the selected provider name. The shared
' clientSettings field links the two handlers, so Closing saves only if Load finished without
' error. Option Compare Text makes every = string comparison here case-insensitive, which matters
' when list item text is matched against the stored Format.
Option Compare Text

Imports BelroVan.Shared.Services.Common.EntityFramework.Entities
Imports BelroVan.Business.Managements.SmsInterface
Imports BelroVan.Container

''' <summary>
''' Reads and writes the same model instance, so values the form has no control for are sent back to
''' the update call as they were loaded.
''' </summary>
Public Class frmSetIntSMS
    ''' <summary>
    ''' Holds what Load read, and Closing saves from it. It stays Nothing until a load completes
    ''' without error.
    ''' </summary>
    Dim clientSettings As SmsConfigurationSettingModel

    ''' <summary>
    ''' Fills the provider list, reads the settings for the checked provider (or the "Twilio"
    ''' default), and copies them into the controls.
    ''' </summary>
    Private Sub frmSetIntSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Adding the item here ensures the list has at least one entry, so SetSelected(0, ...)
        ' below and the Items(0) fallback in Closing have an index 0 to use.
        lstAccType.Items.Add("Twilio")
        ' All reading happens inside the callback passed to WithDependency, which receives the
        ' SmsCommunicationActions used for the lookup.
        FormsHelper.WithDependency(Of SmsCommunicationActions)(Sub(smsAction As SmsCommunicationActions)
                                                                   ' Any exception ends the load with a message. Fields set
                                                                   ' before the failure keep their values and the rest
                                                                   ' stay blank.
                                                                   Try
                                                                       ' When no item is checked, the name used for the
                                                                       ' lookup falls back to the literal "Twilio".
                                                                       If lstAccType.CheckedItems.Count > 0 Then
                                                                           clientSettings = smsAction.GetSmsConfigurationSettings(lstAccType.CheckedItems(0).ToString())
                                                                       Else
                                                                           clientSettings = smsAction.GetSmsConfigurationSettings("Twilio")
                                                                       End If

                                                                       ' Creating an empty configuration lets the reads
                                                                       ' below run without a null check on
                                                                       ' ActiveConfiguration. Every field read from it then
                                                                       ' starts blank.
                                                                       If clientSettings.ActiveConfiguration Is Nothing Then
                                                                           clientSettings.ActiveConfiguration = New SmsConfigurationModel()
                                                                       End If
                                                                       ' A blank Format means no provider is stored, so
                                                                       ' item 0 is deselected and no item is checked.
                                                                       If [String].IsNullOrWhiteSpace(clientSettings.ActiveConfiguration.Format) Then
                                                                           lstAccType.SetSelected(0, False)
                                                                       Else
                                                                           ' The match ignores case, so a stored Format of
                                                                           ' "TWILIO" matches the item "Twilio". An item is
                                                                           ' checked only when Active is True. Nothing counts
                                                                           ' as False through GetValueOrDefault. Because Exit
                                                                           ' For sits inside the Active test, an inactive match
                                                                           ' lets the loop go on to later items with the same
                                                                           ' text.
                                                                           For x As Integer = 0 To lstAccType.Items.Count - 1
                                                                               If lstAccType.Items(x).ToString() = clientSettings.ActiveConfiguration.Format Then
                                                                                   If clientSettings.ActiveConfiguration.Active.GetValueOrDefault() Then
                                                                                       lstAccType.SetItemChecked(x, True)
                                                                                       Exit For
                                                                                   End If
                                                                               End If
                                                                           Next
                                                                       End If

                                                                       ' SmsTemplateSettings is read without a guard. Any
                                                                       ' exception from it or from the control assignments
                                                                       ' goes to the Catch, where clientSettings is
                                                                       ' discarded.
                                                                       txtToken.Text = clientSettings.ActiveConfiguration.AuthToken
                                                                       txtSID.Text = clientSettings.ActiveConfiguration.Sid
                                                                       txtPhoneNumber.Text = clientSettings.ActiveConfiguration.PhoneNumber
                                                                       chkGuestText.Checked = clientSettings.SmsTemplateSettings.AllowGuestTextRequests
                                                                       chkSendWelcomeText.Checked = clientSettings.SmsTemplateSettings.IsSendWelcomeTextEnabled
                                                                       txtWelcomeText.Text = clientSettings.SmsTemplateSettings.WelcomeTextTemplate
                                                                       txtUnsubscribeText.Text = clientSettings.SmsTemplateSettings.UnSubscribeTextTemplate
                                                                       txtResubscribeText.Text = clientSettings.SmsTemplateSettings.ReSubscribeTextTemplate
                                                                       txtGuestRequestText.Text = clientSettings.SmsTemplateSettings.GuestTextRequestTemplate
                                                                       txtGuestRequestFilledText.Text =
                                                                           clientSettings.SmsTemplateSettings.GuestTextRequestFilledTextTemplate
                                                                       chkSendRoomReadyText.Checked = clientSettings.SmsTemplateSettings.IsSendRoomReadyTextEnabled
                                                                       txtRoomReadyText.Text = clientSettings.SmsTemplateSettings.RoomReadyTextTemplate
                                                                       chkSendCheckOutText.Checked = clientSettings.SmsTemplateSettings.IsSendRoomCheckOutTextEnabled
                                                                       txtCheckOutText.Text = clientSettings.SmsTemplateSettings.RoomCheckOutTextTemplate
                                                                       txtDefaultReplyText.Text = clientSettings.SmsTemplateSettings.DefaultReplayTextTemplate

                                                                   Catch ex As Exception
                                                                       ' Clearing the field makes Closing skip the save.
                                                                       ' This keeps blank or half-filled controls from
                                                                       ' overwriting the stored settings.
                                                                       clientSettings = Nothing
                                                                       MsgBox("SMS settings could not be loaded; changes on this screen will not be saved." & vbCrLf & ex.Message)
                                                                   End Try
                                                               End Sub)
    End Sub


    ''' <summary>
    ''' Writes the control values into the settings loaded earlier and saves them under the selected
    ''' provider name. A failed save can cancel the close.
    ''' </summary>
    Private Sub frmSetIntSMS_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        FormsHelper.WithDependency(Of SmsCommunicationActions)(Sub(smsAction As SmsCommunicationActions)
                                                                   ' Any failure while saving is shown, and the form
                                                                   ' stays open unless the user chooses to close anyway.
                                                                   Try
                                                                       ' This Return exits only the callback. The form
                                                                       ' closes normally and nothing is saved.
                                                                       If clientSettings Is Nothing Then
                                                                           Return
                                                                       End If
                                                                       If clientSettings.ActiveConfiguration Is Nothing Then
                                                                           clientSettings.ActiveConfiguration = New SmsConfigurationModel()
                                                                       End If
                                                                       ' Format comes from the highlighted (selected) item,
                                                                       ' not from the checked one. If nothing is
                                                                       ' highlighted, item 0 is used. For example, with
                                                                       ' only "Twilio" in the list and nothing highlighted,
                                                                       ' Format becomes "Twilio".
                                                                       If lstAccType.SelectedItems.Count > 0 Then
                                                                           clientSettings.ActiveConfiguration.Format = lstAccType.SelectedItems(0).ToString()
                                                                       Else
                                                                           clientSettings.ActiveConfiguration.Format = lstAccType.Items(0).ToString()
                                                                       End If

                                                                       ' Format was just taken from a list item's text, so
                                                                       ' a match is always found. Active then takes that
                                                                       ' item's checkbox state: an unchecked "Twilio" saves
                                                                       ' Active as False.
                                                                       For x As Integer = 0 To lstAccType.Items.Count - 1
                                                                           If lstAccType.Items(x).ToString() = clientSettings.ActiveConfiguration.Format Then
                                                                               clientSettings.ActiveConfiguration.Active = lstAccType.GetItemChecked(x)
                                                                               Exit For
                                                                           End If
                                                                       Next
                                                                       ' The text boxes are copied as they are, so a
                                                                       ' cleared box saves an empty string.
                                                                       clientSettings.ActiveConfiguration.AuthToken = txtToken.Text
                                                                       clientSettings.ActiveConfiguration.Sid = txtSID.Text
                                                                       clientSettings.ActiveConfiguration.PhoneNumber = txtPhoneNumber.Text
                                                                       clientSettings.SmsTemplateSettings.AllowGuestTextRequests = chkGuestText.Checked
                                                                       clientSettings.SmsTemplateSettings.IsSendWelcomeTextEnabled = chkSendWelcomeText.Checked
                                                                       clientSettings.SmsTemplateSettings.WelcomeTextTemplate = txtWelcomeText.Text
                                                                       clientSettings.SmsTemplateSettings.UnSubscribeTextTemplate = txtUnsubscribeText.Text
                                                                       clientSettings.SmsTemplateSettings.ReSubscribeTextTemplate = txtResubscribeText.Text
                                                                       clientSettings.SmsTemplateSettings.GuestTextRequestTemplate = txtGuestRequestText.Text
                                                                       clientSettings.SmsTemplateSettings.GuestTextRequestFilledTextTemplate =
                                                                           txtGuestRequestFilledText.Text
                                                                       clientSettings.SmsTemplateSettings.IsSendRoomReadyTextEnabled = chkSendRoomReadyText.Checked
                                                                       clientSettings.SmsTemplateSettings.RoomReadyTextTemplate = txtRoomReadyText.Text
                                                                       clientSettings.SmsTemplateSettings.IsSendRoomCheckOutTextEnabled = chkSendCheckOutText.Checked
                                                                       clientSettings.SmsTemplateSettings.RoomCheckOutTextTemplate = txtCheckOutText.Text
                                                                       clientSettings.SmsTemplateSettings.DefaultReplayTextTemplate = txtDefaultReplyText.Text
                                                                       ' The provider name passed here is the Format chosen
                                                                       ' above. If the user highlighted a different item,
                                                                       ' this can differ from the name used for the lookup
                                                                       ' in Load.
                                                                       smsAction.UpdateSmsConfigurationSettings(clientSettings.ActiveConfiguration.Format,
                                                                                                                clientSettings)

                                                                   Catch ex As Exception
                                                                       ' Answering No sets e.Cancel so the form stays open.
                                                                       ' Yes lets it close, and the values already copied
                                                                       ' into clientSettings are not sent again.
                                                                       If MsgBox("SMS settings could not be saved." & vbCrLf & ex.Message & vbCrLf & "Close without saving?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                                                           e.Cancel = True
                                                                       End If
                                                                   End Try
                                                               End Sub)
    End Sub


    ''' <summary>
    ''' Shows a fixed list of placeholder tokens and what each one means, for use in the template
    ''' text boxes. Nothing is inserted into any control.
    ''' </summary>
    Private Sub btnShowFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowFields.Click
        MsgBox("@@FName@@     - Guest First Name" & vbCrLf &
               "@@LName@@     - Guest Last Name" & vbCrLf &
               "@@ConfNum@@   - Reservation Confirmation Number" & vbCrLf &
               "@@RoomNum@@   - Guest Room Number assigned for reservation" & vbCrLf &
               "@@HotelName@@ - Hotel Name")
    End Sub

End Class
