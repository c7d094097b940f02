' Lets the user pick guests from a group's rooming list and create electronic room keys for them,
' one room at a time. On load, the group's key items are fetched through ElectronicLockActions
' into a sortable list that is bound to the grid, and the columns are then arranged. The create
' button takes the selected rows and asks for an encoder and a key count in an options dialog. It
' then opens a key session dialog for each room in room-number order and reloads the grid
' afterwards. Two toggle fields record whether each selection button's next click selects rows or
' clears them.
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Shared.Services.UtilityServices.Grid
Imports BelroVan.Areas.FrontOffice.ElectronicLocks

Namespace Areas.FrontOffice.Groups.ElectronicLocks
Public Class GroupKeyCreationForm

    Public ReadOnly Property GroupId As Integer

    ''' <summary>
    ''' Replaced with a new list on every refresh, which drops the grid's current selection and sort
    ''' order.
    ''' </summary>
    Private Property ViewModel As SortableBindingList(Of GroupRoomingListKeyItem)
    ''' <summary>
    ''' False means the next select-all click selects every row; true means it clears the selection.
    ''' </summary>
    Private Property SelectAllToggle As Boolean
    ''' <summary>
    ''' Kept separate from SelectAllToggle, so one button's state never changes the other's.
    ''' </summary>
    Private Property SelectRemainingToggle As Boolean

    Sub New(groupId As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _GroupId = groupId
    End Sub

    Private Sub GroupKeyCreationForm_Load(sender As Object,
                                          e As EventArgs) Handles MyBase.Load

        BelroVan.Container.FormsHelper.WithDependency(Of ElectronicLockActions, Helpers.FormsInfrastructure)(
            Sub(actions As ElectronicLockActions, infrasctructure As Helpers.FormsInfrastructure)

                infrasctructure.Execute(
                  Sub()
                      ' Must run before the column setup below, because the named columns only
                      ' exist once the grid is bound to the item list.
                      RefreshGridDataSource(actions)

                      keyItemsGrid.Columns("ResId").Visible = False
                      keyItemsGrid.Columns("IsPreKeyed").DisplayIndex = 0
                      keyItemsGrid.Columns("RoomNumber").DisplayIndex = 1
                      keyItemsGrid.Columns("LastName").DisplayIndex = 2
                      keyItemsGrid.Columns("FirstName").DisplayIndex = 3
                      keyItemsGrid.Columns("ArrivalDate").DisplayIndex = 4
                      keyItemsGrid.Columns("DepartureDate").DisplayIndex = 5

                      keyItemsGrid.Columns("IsPreKeyed").HeaderText = "Keys Created"
                      keyItemsGrid.Columns("RoomNumber").HeaderText = "Room Number"
                      keyItemsGrid.Columns("LastName").HeaderText = "Last Name"
                      keyItemsGrid.Columns("FirstName").HeaderText = "First Name"
                      keyItemsGrid.Columns("ArrivalDate").HeaderText = "Arrival Date"
                      keyItemsGrid.Columns("DepartureDate").HeaderText = "Departure Date"

                      ' Automatic sorting on every column works through the SortableBindingList
                      ' data source.
                      keyItemsGrid.Columns.Cast(Of DataGridViewColumn).
                                           ToList().
                                           ForEach(Sub(x) x.SortMode = DataGridViewColumnSortMode.Automatic)
                  End Sub)
            End Sub)
    End Sub

    Private Sub RefreshGridDataSource(actions As ElectronicLockActions)

        ViewModel = New SortableBindingList(Of GroupRoomingListKeyItem)(actions.GetGroupRoomingListKeyItems(GroupId))
        keyItemsGrid.DataSource = ViewModel
    End Sub

    Private Sub StartEncoding(optionsForm As GroupEncodingOptionsForm)

        ' The options form has closed but is not yet disposed, because the caller invokes this
        ' inside its Using block.
        Dim encoder = CStr(optionsForm.encoderComboBox.SelectedItem)
        Dim numberOfKeys = CInt(optionsForm.numberOfKeysComboBox.SelectedItem)
        Dim roomingListItems = GetSelectedRoomingListItems()

        For Each roomingListItem As GroupRoomingListKeyItem In roomingListItems
            Using keyForm = New KeyCreationSessionForm(New KeyCreationSessionArgs() With {
                  .RoomNumber = roomingListItem.RoomNumber,
                  .IsDuplicate = False,
                  .ResId = roomingListItem.ResId,
                  .NumberOfKeys = numberOfKeys,
                  .SelectedEncoder = encoder,
                  .DepartureDate = roomingListItem.DepartureDate})

                keyForm.ShowDialog(Me)

                ' Cancelling any session skips the remaining rooms; rooms already handled keep
                ' their keys, and the grid is still refreshed.
                If keyForm.DialogResult = DialogResult.Cancel Then Exit For
            End Using
        Next

        BelroVan.Container.FormsHelper.WithDependency(Of ElectronicLockActions)(
              Sub(actions As ElectronicLockActions)

                  ' Reloads the items so that the Keys Created column shows the keys just encoded.
                  RefreshGridDataSource(actions)
              End Sub)
    End Sub

    Private Function GetSelectedRoomingListItems() As List(Of GroupRoomingListKeyItem)

        ' Sorting by RoomNumber makes sessions follow room order whatever the click order or grid
        ' sort, so selecting rooms 305 and then 101 encodes 101 first.
        Return keyItemsGrid.SelectedRows.
                            Cast(Of DataGridViewRow).
                            Select(Function(x) CType(x.DataBoundItem, GroupRoomingListKeyItem)).
                            OrderBy(Function(x) x.RoomNumber).
                            ToList()
    End Function

    Private Sub createKeysButton_Click_1(sender As Object,
                                         e As EventArgs) Handles createKeysButton.Click

        ' With no rows selected, no options dialog is shown.
        If Not GetSelectedRoomingListItems().Any() Then Return

        Using optionsForm = New GroupEncodingOptionsForm()

            optionsForm.ShowDialog(Me)

            If optionsForm.DialogResult = DialogResult.OK Then
                StartEncoding(optionsForm)
            End If
        End Using
    End Sub

    Private Sub selectRemainingButton_Click_1(sender As Object,
                                              e As EventArgs) Handles selectRemainingButton.Click

        ' Pairs each row with its bound item so that only rows whose IsPreKeyed is False, meaning
        ' no keys have been created yet, are collected.
        Dim remainingItems = keyItemsGrid.Rows.
                                          Cast(Of DataGridViewRow).
                                          [Select](Function(x) Tuple.Create(x, CType(x.DataBoundItem, GroupRoomingListKeyItem))).
                                          Where(Function(x) x.Item2.IsPreKeyed = False).
                                          [Select](Function(x) x.Item1).
                                          ToList()

        ' When selecting, other rows are cleared first so only un-keyed rows end up selected; when
        ' deselecting, rows outside that set stay selected.
        If Not SelectRemainingToggle Then
            keyItemsGrid.ClearSelection()
        End If

        ' For example, the first click selects every un-keyed row and the second click deselects
        ' them.
        remainingItems.ForEach(Sub(x) x.Selected = Not SelectRemainingToggle)

        SelectRemainingToggle = Not SelectRemainingToggle
    End Sub

    Private Sub closeButton_Click_1(sender As Object,
                                    e As EventArgs) Handles closeButton.Click

        Me.Close()
    End Sub

    Private Sub selectAllButton_Click_2(sender As Object,
                                        e As EventArgs) Handles selectAllButton.Click

        If SelectAllToggle Then
            keyItemsGrid.ClearSelection()
        Else
            keyItemsGrid.SelectAll()
        End If

        SelectAllToggle = Not SelectAllToggle
    End Sub
End Class
End Namespace
