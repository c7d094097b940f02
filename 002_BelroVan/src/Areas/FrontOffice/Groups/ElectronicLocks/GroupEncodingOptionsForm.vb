' Shows a dialog where the user picks an encoder and a number of keys (1 to 7) for a group. Both
' choices come from the view model that ElectronicLockActions supplies, with the encoder last
' cached on KeyCreationForm preselected when it is still offered. OK and Cancel close the dialog
' with the matching DialogResult for the caller to read.
Imports BelroVan.Areas.FrontOffice.ElectronicLocks
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Container

Namespace Areas.FrontOffice.Groups.ElectronicLocks
Public Class GroupEncodingOptionsForm

    ''' <summary>
    ''' Holds the fixed choices 1 through 7. They are built in the constructor and bound as the
    ''' key-count combo box's data source.
    ''' </summary>
    Private Property SelectableNumberOfKeys As List(Of Int32)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        FormsHelper.WithDependency(Of ElectronicLockActions)(Sub(actions As ElectronicLockActions)

                                                                 Dim viewModel = actions.GetGroupEncodingOptionsViewModel()

                                                                 encoderComboBox.DataSource = viewModel.Encoders
                                                                 ' Must run after the DataSource assignment, so the
                                                                 ' cached encoder can be matched against the bound
                                                                 ' items.
                                                                 SetEncoderSelection(viewModel.Encoders)

                                                                 ' Range(start 1, count 7) yields 1, 2, 3, 4, 5, 6,
                                                                 ' 7.
                                                                 SelectableNumberOfKeys = Enumerable.Range(start:=1, count:=7).ToList

                                                                 numberOfKeysComboBox.DataSource = SelectableNumberOfKeys
                                                                 numberOfKeysComboBox.SelectedItem = viewModel.DefaultNumberOfKeys

                                                             End Sub)


    End Sub
    Private Sub SetEncoderSelection(encoderListing As List(Of String))

        ' The cached encoder is applied only when it appears in the current listing. Otherwise the
        ' combo box keeps the selection it got from data binding.
        If encoderListing.Any(Function(x) x.Equals(KeyCreationForm.EncoderSelectionCache)) Then
            encoderComboBox.SelectedItem = KeyCreationForm.EncoderSelectionCache
        End If
    End Sub


    Private Sub cancelButton_Click_1(sender As Object, e As EventArgs) Handles cancelButton.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub okButton_Click_1(sender As Object, e As EventArgs) Handles okButton.Click
        ' Setting DialogResult before Close lets the code that showed the dialog tell OK from
        ' Cancel.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
