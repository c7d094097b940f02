' Loads the internet-charge setup and shows the active provider's settings for editing, then saves
' the edits back. On load it fetches the setup configuration, binds the guest-charges combo to its
' posting codes, lists the providers in a checked list box, and loads the provider model. Populate
' copies the model into the controls, and SetValues copies the controls back into it before Save.
Imports BelroVan.Business
Imports BelroVan.Business.Managements.InternetCharge
Imports BelroVan.Shared.Services.Common.EntityFramework
Imports BelroVan.Business.Globals
Imports BelroVan.Container


''' <summary>
''' VM-728 05/31/2019
''' </summary>
''' <remarks></remarks>
Public Class frmSetIntAccIC
    Private Property InternetChargesConfig As InternetChargesSetupConfiguration
    Private Property InternetChargesModel As InternetChargesModel

    Private Sub frmSetIntAccIC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmIC = Me

        WithDependency(Of InternetChargesActions)(
                Sub(internetChargesActions)

                    InternetChargesConfig = internetChargesActions.GetSetupInformation()

                End Sub)
        ' Order matters: these steps read InternetChargesConfig, so the fetch must come first, and
        ' the combo must be bound before Populate sets its SelectedValue.
        SetPostingCodes()
        SetInternetProviders()
        ConfigureActiveProvider()
    End Sub

    Private Sub Populate()
        cboGstChrgs.SelectedValue = InternetChargesModel.GuestCharges
        chkAllowCash.Checked = InternetChargesModel.DeviceInternetCharges.AllowCash
        txtUsername.Text = InternetChargesModel.DeviceInternetCharges.Username
        txtPassword.Text = InternetChargesModel.DeviceInternetCharges.Password
    End Sub

    ''' <summary>
    ''' Load calls this with the default id 0; each call replaces the held model and then refreshes
    ''' the controls from it.
    ''' </summary>
    Private Sub ConfigureActiveProvider(Optional id As Integer = 0)
        WithDependency(Of InternetChargesActions)(
            Sub(internetChargesActions)
                InternetChargesModel = internetChargesActions.GetInternetChargesProviderModel(id)
                Populate()
            End Sub)
    End Sub

    Private Sub SetInternetProviders()
        ' Each provider appears under its AccountType, checked when IsUsed is true; SetValues does
        ' not read these check states back.
        InternetChargesConfig.InternetChargesList.ForEach(
            Sub(x)
                providerCheckedListBox.Items.Add(x.AccountType, x.IsUsed)
            End Sub)
    End Sub

    Private Sub SetPostingCodes()
        ' With no posting codes, no blank entry is added and the combo stays unbound.
        If InternetChargesConfig.GuestChargesPostingCodes.Count > 0 Then
            ''VM-735 06/10/2019 added option of "empty record" 
            InternetChargesConfig.GuestChargesPostingCodes.Insert(0, New ComboArray(String.Empty))
            cboGstChrgs.DataSource = InternetChargesConfig.GuestChargesPostingCodes
            cboGstChrgs.DisplayMember = "Description"
            cboGstChrgs.ValueMember = "ID"
        End If
    End Sub

    Private Sub SetValues()
        ' Convert.ToInt32(Nothing) gives 0, so with no selection GuestCharges becomes 0.
        InternetChargesModel.GuestCharges = Convert.ToInt32(cboGstChrgs.SelectedValue)
        InternetChargesModel.DeviceInternetCharges.Username = txtUsername.Text
        InternetChargesModel.DeviceInternetCharges.Password = txtPassword.Text
        InternetChargesModel.DeviceInternetCharges.AllowCash = chkAllowCash.Checked
    End Sub


    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        ' Must run before Save so the model carries the current edits.
        SetValues()

        WithDependency(Of InternetChargesActions)(
            Sub(internetChargesActions)
                internetChargesActions.Save(InternetChargesModel)
            End Sub)
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        ' Hover shows the "_C" image; leaving restores the "_G" image.
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub
End Class
