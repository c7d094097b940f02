' Collects key-creation choices for one reservation and passes them to a modal key session form.
' The constructor binds a fixed range of key counts, then loads a view model for the reservation
' and fills the room number, encoder list, default key count and departure date from it. The
' shared encoder cache links separate instances: the create button writes it before opening the
' session, and each new instance reapplies it once the encoder list is bound. The form closes when
' the session returns OK or when cancel is clicked.
Imports System.ComponentModel
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Business.Globals
Imports BelroVan.Container
Imports BelroVan.Helpers

Namespace Areas.FrontOffice.ElectronicLocks
Public Class KeyCreationForm
#Region " Class Instance Fields / Properties "
    Public ReadOnly Property ResId As Integer
    Private Property ViewModel As KeyCreationViewModel

    ''' <summary>
    ''' Required to reapply the selected value in the combo box when selecting on tab / enter between
    ''' form show dialogs. Otherwise value is reset when the form is reinitialized
    ''' </summary>
    Public Shared EncoderSelectionCache As String

    Private Property SelectableNumberOfKeys As List(Of Integer)

#End Region

#Region " Class Constructors "
    Public Sub New(resId As Integer)
        Me._ResId = resId
        InitializeComponent()
        ' Range(1, 7) yields 1 through 7, the only key counts the validating handler accepts.
        Me.SelectableNumberOfKeys = Enumerable.Range(1, 7).ToList()
        Me.numberOfKeysComboBox.DataSource = SelectableNumberOfKeys

        FormsHelper.WithDependency(Of ElectronicLockActions, FormsInfrastructure)(Sub(actions, infrastructure)
                                                                                      infrastructure.Execute(
                                                                                          Sub()
                                                                                              ' ViewModel is set only inside this callback, and
                                                                                              ' the validating and create handlers read it, so
                                                                                              ' they rely on this load having run.
                                                                                              ViewModel = actions.GetKeyCreateionFormViewModel(resId)
                                                                                              numberOfKeysComboBox.SelectedItem = ViewModel.DefaultNumberOfKeys
                                                                                              roomNumberTextBox.Text = ViewModel.RoomNumber
                                                                                              encoderComboBox.DataSource = ViewModel.EncoderListing
                                                                                              ' Runs after the DataSource is set so the cached
                                                                                              ' name can be matched against the bound items.
                                                                                              SetEncoderSelection(ViewModel.EncoderListing)
                                                                                              departureDateTextBox.Text = ViewModel.DepartureDate.ToString(VM_Date.VM_DateInfo.dtShortFormat)
                                                                                          End Sub)
                                                                                  End Sub)

    End Sub

    Private Sub SetEncoderSelection(encoderListing As List(Of String))
        ' If the cached name is absent from the current listing, or nothing is cached, the combo
        ' box keeps whatever the binding selected.
        If encoderListing.Any(Function(x) x.Equals(EncoderSelectionCache)) Then
            encoderComboBox.SelectedItem = EncoderSelectionCache
        End If
    End Sub

    Private Sub numberOfKeysComboBox_Validating(sender As Object, e As CancelEventArgs) Handles numberOfKeysComboBox.Validating
        ' For example, a typed 9 is not in 1 to 7, so the default is restored and Cancel keeps
        ' focus on the combo box.
        If SelectableNumberOfKeys.Contains(numberOfKeysComboBox.SelectedItem) = False Then
            numberOfKeysComboBox.SelectedItem = ViewModel.DefaultNumberOfKeys
            e.Cancel = True
        End If
    End Sub

#End Region

    Private Sub createKeysButton_Click_1(sender As Object, e As EventArgs) Handles createKeysButton.Click
        'this will store the encoder selection between tab / enter or if the form is reinitialized via dialog exit
        EncoderSelectionCache = encoderComboBox.SelectedItem
        Using keyCreationSession = New KeyCreationSessionForm(New KeyCreationSessionArgs With {
            .RoomNumber = ViewModel.RoomNumber,
            .NumberOfKeys = numberOfKeysComboBox.SelectedValue,
            .DepartureDate = ViewModel.DepartureDate,
            .ResId = ResId,
            .IsDuplicate = Not _keyTypeNewRadioButton.Checked,
            .SelectedEncoder = encoderComboBox.SelectedValue
         })

            ' Any result other than OK leaves this form open for another attempt, and the Using
            ' block disposes the session form either way.
            If keyCreationSession.ShowDialog(Me) = DialogResult.OK Then
                Me.Close()
            End If
        End Using
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

End Class
End Namespace
