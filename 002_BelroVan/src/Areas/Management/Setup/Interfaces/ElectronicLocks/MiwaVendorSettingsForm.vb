' Edits the MIWA lock settings held on the configuration passed to the constructor: the socket
' address, room mappings and encoder mappings. Each mapping grid is bound to a sortable binding
' list built from the model's list, and every ListChanged event writes a fresh list back to the
' model, while socket address keystrokes are copied straight into it. The test and show-encoders
' buttons resolve lock actions through the dependency helper and run inside the infrastructure's
' Execute wrapper.
Imports BelroVan.Business
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Helpers
Imports BelroVan.Shared.Services.Common.EntityFramework
Imports BelroVan.Shared.Services.UtilityServices.Grid
Imports BelroVan.Shared.Services.Common.EntityFramework.Entities
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks
Imports BelroVan.Container

Namespace Areas.Management.Setup.Interfaces.ElectronicLocks
Public Class MiwaVendorSettingsForm
    ReadOnly _miwaModel As MIWAModel
    ReadOnly _config As ElectronicLocksConfiguration

    Public Sub New(config As ElectronicLocksConfiguration)
        InitializeComponent()
        _config = config
        ' Edits are written to this model object taken from the configuration, not to a separate
        ' copy.
        _miwaModel = config.MIWA
    End Sub

    Private Sub MiwaVendorSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupRoomMappingsGrid()
        SetupEncoderMappingGrid()
        socketAddressTextBox.Text = _miwaModel.SocketAddress
    End Sub

    Private Sub SetupEncoderMappingGrid()
        Dim bindingList As SortableBindingList(Of MiwaEncoderMapping) = New SortableBindingList(Of MiwaEncoderMapping)(_miwaModel.EncoderMapping)
        encoderMappingGridView.DataSource = bindingList
        AddHandler bindingList.ListChanged, AddressOf OnEncoderMappingListChanged
    End Sub

    Private Sub SetupRoomMappingsGrid()

        ' Assigning the data source auto-generates a RoomId column, which is then swapped for the
        ' combo column so the user picks a room by number while the stored value stays the ID.
        Dim bindingList As SortableBindingList(Of MiwaRoomMapping) = New SortableBindingList(Of MiwaRoomMapping)(_miwaModel.RoomMappings)
        Dim roomSelectionComboBox As DataGridViewComboBoxColumn = GetRoomSelectionGridComboBox()
        With roomMappingGridView
            .DataSource = bindingList
            .Columns.Remove("RoomId")
            .Columns.Insert(0, roomSelectionComboBox)
            ' The header can only be set after the combo column named RoomId has been inserted.
            .Columns("RoomId").HeaderText = "Room"
            .Columns("RoomNumber").HeaderText = "Alternate ID"

        End With
        ' Attached after binding and column setup, so building the grid does not trigger a
        ' write-back.
        AddHandler bindingList.ListChanged, AddressOf OnRoomMappingListChanged
    End Sub

    Private Function GetRoomSelectionGridComboBox() As DataGridViewComboBoxColumn

        Dim rooms As List(Of Room)
        Dim roomSelectionGridComboBox As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
        FormsHelper.WithDependency(Of EntityFrameworkRepository(Of Room))(
            Sub(roomsRepository)
                ' Every room is loaded with no tracking, since the list is only read to fill the
                ' combo.
                rooms = roomsRepository.QueryableWithNoTracking.ToList
            End Sub)

        Dim roomComboList = (From x In rooms
                             Select New ComboArray(x.RoomNumber, x.RoomID)).ToList()
        ' A blank entry with value 0 leads the list, so a mapping whose RoomId is 0 shows an empty
        ' cell, not an unmatched value.
        roomComboList.Insert(0, New ComboArray("", 0))

        With roomSelectionGridComboBox
            .Name = "RoomId"
            .DataPropertyName = "RoomId"
            .DataSource = roomComboList
            .ValueMember = "ID"
            .DisplayMember = "Description"

        End With

        Return roomSelectionGridComboBox
    End Function
    Private Sub socketAddressTextBox_TextChanged(sender As Object, e As EventArgs) Handles socketAddressTextBox.TextChanged
        _miwaModel.SocketAddress = socketAddressTextBox.Text
    End Sub

    Private Sub OnRoomMappingListChanged(sender As Object, e As ComponentModel.ListChangedEventArgs)
        Dim bindingList As SortableBindingList(Of MiwaRoomMapping) = roomMappingGridView.DataSource
        ' The whole list is rebuilt on every add, delete or edit, so the model always matches the
        ' grid's current rows.
        _miwaModel.RoomMappings = bindingList.ToList()

    End Sub

    Private Sub OnEncoderMappingListChanged(sender As Object, e As ComponentModel.ListChangedEventArgs)
        Dim bindingList As SortableBindingList(Of MiwaEncoderMapping) = encoderMappingGridView.DataSource
        _miwaModel.EncoderMapping = bindingList.ToList()
    End Sub

    Private Sub showEncodersButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub testCommunicationButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub testCommunicationButton_Click_1(sender As Object, e As EventArgs) Handles testCommunicationButton.Click
        FormsHelper.WithDependency(Of ElectronicLockActions, FormsInfrastructure)(
            Sub(actions, infrastructure)
                infrastructure.Execute(
                    Sub()
                        ' The result of the communication test is shown as-is in a message box.
                        MsgBox(actions.TestMiwaCommunication(_miwaModel))
                    End Sub)
            End Sub)
    End Sub

    Private Sub showEncodersButton_Click_1(sender As Object, e As EventArgs) Handles showEncodersButton.Click
        FormsHelper.WithDependency(Of ElectronicLockActions, FormsInfrastructure)(
            Sub(actions, infrasctructure)
                infrasctructure.Execute(Sub()
                                            ' The encoder query is given the whole configuration,
                                            ' not just the MIWA model.
                                            Dim listOfEncoders As List(Of String) = actions.GetMiwaEncoders(_config)

                                            ' Bound as strings, the grid would show each one's Length.
                                            availableEncodersGridView.DataSource = New SortableBindingList(Of MiwaEncoderMapping)(listOfEncoders.Select(Function(x) New MiwaEncoderMapping With {.EncoderName = x}).ToList())

                                            availableEncodersGridView.Columns(0).HeaderText = "TerminalId"
                                        End Sub)

            End Sub)


    End Sub

    Private Sub roomMappingGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles roomMappingGridView.DataError
        ' Swallows binding failures, such as a RoomId with no match in the combo list, instead of
        ' letting the grid raise its default error dialog.
        e.Cancel = True
    End Sub
End Class
End Namespace
