' Edits the AssaAbloyModel handed in by the caller, working on that same object. Load copies the
' model's values into the controls, and each control's change handler writes its value straight
' back, so edits reach the model as they are typed, with no separate save step. The test button
' sends the model as it currently stands to a communication test and shows the result in a message
' box.
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Container.FormsHelper
Imports BelroVan.Helpers
Imports BelroVan.Shared.Contracts.Forms
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks

Namespace Areas.Management.Setup.Interfaces.ElectronicLocks
Public Class AssaAbloyVendorSettingsForm

    Private ReadOnly _assaAbloyModel As AssaAbloyModel

    Public Sub New(assaAbloyModel As AssaAbloyModel)

        InitializeComponent()

        _assaAbloyModel = assaAbloyModel

    End Sub

    Private Sub AssaAbloyVendorSettingsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim encodingFormats = GetEncodingFormats()
        ' The encoding-format enum is converted to Integer so it can be compared with the Ids
        ' built in GetEncodingFormats. For example, TLCode becomes 1 and selects the second entry.
        ComboBoxModel.Configure(encodingFormatComboBox, encodingFormats, CInt(_assaAbloyModel.EncodingFormat))

        ' Setting these Text properties can raise the TextChanged handlers below, which write the
        ' same values back to the model.
        httpAddressTextBox.Text = _assaAbloyModel.HttpAddress
        userNameTextBox.Text = _assaAbloyModel.Username
        passwordTextBox.Text = _assaAbloyModel.Password

    End Sub

    Private Function GetEncodingFormats() As List(Of ComboBoxModel)

        ' Each Id must equal the enum's underlying value, because the SelectedIndexChanged handler
        ' casts Id straight to EncodingFormat.
        Return New List(Of ComboBoxModel) From {
            New ComboBoxModel() With {
                .Id = 0,
                .Description = "RFID48"
            },
            New ComboBoxModel() With {
                .Id = 1,
                .Description = "TLCode"
            }
            }

    End Function

    Private Sub testCommunicationButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub httpAddressTextBox_TextChanged(sender As Object, e As EventArgs) Handles httpAddressTextBox.TextChanged

        _assaAbloyModel.HttpAddress = httpAddressTextBox.Text

    End Sub

    Private Sub userNameTextBox_TextChanged(sender As Object, e As EventArgs) Handles userNameTextBox.TextChanged

        _assaAbloyModel.Username = userNameTextBox.Text

    End Sub

    Private Sub passwordTextBox_TextChanged(sender As Object, e As EventArgs) Handles passwordTextBox.TextChanged

        _assaAbloyModel.Password = passwordTextBox.Text

    End Sub

    Private Sub encodingFormatComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles encodingFormatComboBox.SelectedIndexChanged

        Dim selectedModel As ComboBoxModel = encodingFormatComboBox.SelectedItem
        ' Selecting "RFID48" stores EncodingFormat 0, and selecting "TLCode" stores 1.
        _assaAbloyModel.EncodingFormat = CType(selectedModel.Id, Global.ElectronicLocks.Common.Cli.AssaAbloy.EncodingFormat)

    End Sub

    Private Sub testCommunicationButton_Click_1(sender As Object, e As EventArgs) Handles testCommunicationButton.Click

        WithDependency(Of ElectronicLockActions, FormsInfrastructure)(Sub(actions, infrastructure)

                                                                          ' The test uses the model with every edit made so
                                                                          ' far, whether or not the caller has kept them.
                                                                          infrastructure.Execute(Sub() MsgBox(actions.TestAssaAbloyCommunication(_assaAbloyModel)))

                                                                      End Sub)

    End Sub

End Class
End Namespace
