' Lets the user pick one electronic-lock vendor and edit the lock settings, then saves them. Load
' fetches one ElectronicLocksConfiguration through an injected ElectronicLockActions, builds both
' vendor sub-forms over it, and binds the controls. Each handler writes straight into that shared
' Config object, so the vendor flags, the key options and the sub-forms' edits all meet there. On
' save, MIWA encoder mappings with blank names are dropped, and the whole object is saved through
' FormsInfrastructure.Execute.
Option Compare Text

Imports BelroVan.Controls
Imports BelroVan.Controls.Buttons
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks
Imports BelroVan.Container
Imports BelroVan.Helpers
Imports BelroVan.Business.Front_Office.ElectronicLocks

Namespace Areas.Management.Setup.Interfaces.ElectronicLocks
Partial Public Class frmSetIntAccEL
    Public m_sMsg_6_Device As String = "Device"
    Public m_sMsg_8_Settings As String = "Settings"
    Public m_sMsg_8_Computer As String = "Computer"
    Public m_sMsg_4_Even As String = "Even"
    Public m_sMsg_4_Mark As String = "Mark"
    Public m_sMsg_4_None As String = "None"
    Public m_sMsg_3_Odd As String = "Odd"
    Public m_sMsg_5_Space As String = "Space"
    Public m_sMsg_35_You_Cannot_delete_the_Custom_format As String = "You Cannot delete the Custom format"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"
    Public m_sMsg_31_Description_of_the_Card_Writer As String = "Description of the Card Writer?"
    Public m_sMsg_19_Enter_a_Description As String = "Enter a Description"
    Public m_sMsg_25_Enter_the_Encoder_Address As String = "Enter the Encoder Address"
    Public m_sMsg_36_Encoder_Address_for_the_Card_Writer As String = "Encoder Address for the Card Writer?"
    Public m_sMsg_15_Encoder_Address As String = "Encoder Address"
    Public m_sMsg_52_You_must_select_a_device_to_assign_to_t As String = "You must select a device to assign to this computer!"
    Public m_sMsg_15_Select_a_Device As String = "Select a Device"
    Private _Config As ElectronicLocksConfiguration
    Private Property Config As ElectronicLocksConfiguration
        Get
            Return _Config
        End Get
        Set(value As ElectronicLocksConfiguration)
            _Config = value
        End Set
    End Property

    Private _MiwaForm As MiwaVendorSettingsForm
    Private Property MiwaForm As MiwaVendorSettingsForm
        Get
            Return _MiwaForm
        End Get
        Set(value As MiwaVendorSettingsForm)
            _MiwaForm = value
        End Set
    End Property

    Private _AssaAbloyForm As AssaAbloyVendorSettingsForm
    Private Property AssaAbloyForm As AssaAbloyVendorSettingsForm
        Get
            Return _AssaAbloyForm
        End Get
        Set(value As AssaAbloyVendorSettingsForm)
            _AssaAbloyForm = value
        End Set
    End Property

    Private _SelectableNumberOfKeys As List(Of Integer)
    Public Property SelectableNumberOfKeys As List(Of Integer)
        Get
            Return _SelectableNumberOfKeys
        End Get
        Set(value As List(Of Integer))
            _SelectableNumberOfKeys = value
        End Set
    End Property

    Public m_sMsg_40_Please_select_only_one_device_at_a_time As String = "Please select only one device at a time!"

    ''' <summary>
    ''' These strings are both the items shown in the vendor list and the values the ItemCheck
    ''' Select Case matches against.
    ''' </summary>
    Private Const AssaAbloy As String = "Assa Abloy"
    Private Const Miwa As String = "MIWA"

    Private _VendorOptionsList As List(Of String) = New List(Of String)({AssaAbloy, Miwa})
    Public Property VendorOptionsList As List(Of String)
        Get
            Return _VendorOptionsList
        End Get
        Set(value As List(Of String))
            _VendorOptionsList = value
        End Set
    End Property

    ''' <summary>
    ''' Set while ItemCheck unchecks the other items, so the nested ItemCheck events are ignored
    ''' instead of being forced back to checked.
    ''' </summary>
    Private _isUpdatingVendorSelection As Boolean

    Private Sub frmSetIntAccEL_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        FormsHelper.WithDependency(Of ElectronicLockActions)(
            Sub(actions As ElectronicLockActions)
                Config = actions.GetElectronicLocksConfiguration
            End Sub)

        ' Config must already be loaded here. The MIWA form gets the whole configuration, but the
        ' Assa Abloy form gets only its own section.
        MiwaForm = New MiwaVendorSettingsForm(Config)
        AssaAbloyForm = New AssaAbloyVendorSettingsForm(Config.AssaAbloy)

        autoPromptKeysAtCheckInCheckBox.Checked = Config.AutoPromptForKeyAtCheckIn

        SelectableNumberOfKeys = Enumerable.Range(1,7).ToList()
        ' The stored default is read first because binding the DataSource can select the first
        ' item and raise SelectedIndexChanged, which writes that item back into Config.
        Dim defaultNumberOfKeys As Integer = Config.DefaultNumberOfKeys
        defaultNumberOfKeysComboBox.DataSource = SelectableNumberOfKeys
        defaultNumberOfKeysComboBox.SelectedItem = defaultNumberOfKeys

        InitVendorSelection()
    End Sub

    Private Sub InitVendorSelection()
        vendorSelectionCheckedListBox.DataSource = VendorOptionsList

        ' Indexes come from VendorOptionsList, so they match the bound items only while the list
        ' keeps its order.
        Dim indexOfMiwa As Integer = VendorOptionsList.IndexOf(Miwa)
        Dim indexOfAssaAbloy As Integer = VendorOptionsList.IndexOf(AssaAbloy)

        ' MIWA wins when both flags are set, and it is also the fallback when neither is. Checking
        ' an item raises ItemCheck, which sets the flags and embeds the matching sub-form, so no
        ' further setup is needed.
        If Config.MIWA.IsUsed Then
            vendorSelectionCheckedListBox.SetItemChecked(indexOfMiwa, true)
        ElseIf Config.AssaAbloy.IsUsed Then
            vendorSelectionCheckedListBox.SetItemChecked(indexOfAssaAbloy, true)
        Else
            vendorSelectionCheckedListBox.SetItemChecked(indexOfMiwa, true)
        End If
    End Sub

    Private Sub vendorSelectionCheckedListBox_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles vendorSelectionCheckedListBox.ItemCheck
        If _isUpdatingVendorSelection Then
            Return
        End If

        ' ItemCheck fires before the state changes. Reverting an uncheck keeps exactly one vendor
        ' checked, since a user can only move the selection by checking another item.
        If e.CurrentValue = CheckState.Checked AndAlso e.NewValue = CheckState.Unchecked Then
            e.NewValue = CheckState.Checked
            Return
        End If

        If e.NewValue = CheckState.Unchecked AndAlso e.CurrentValue = CheckState.Checked Then
            Return
        End If

        _isUpdatingVendorSelection = True

        ' These SetItemChecked calls re-enter this handler. The guard above makes them return at
        ' once.
        For i As Integer = 0 To vendorSelectionCheckedListBox.Items.Count - 1
            If i = e.Index Then
                Continue For
            End If
            vendorSelectionCheckedListBox.SetItemChecked(i, False)
        Next

        ' The vendor is looked up by index in the list bound as DataSource. For example, index 1
        ' is "MIWA", which sets MIWA as used and clears Assa Abloy.
        Dim selectedVendor As String = VendorOptionsList.Item(e.Index)
        Select Case selectedVendor
            Case = Miwa
                Config.MIWA.IsUsed = True
                Config.AssaAbloy.IsUsed = False
            Case = AssaAbloy
                Config.MIWA.IsUsed = False
                Config.AssaAbloy.IsUsed = True
        End Select

        InitVendorSettingsForm()

        _isUpdatingVendorSelection = False
    End Sub

    ''' <summary>
    ''' If neither vendor flag is set, nothing is embedded and the group box keeps its current
    ''' contents.
    ''' </summary>
    Private Sub InitVendorSettingsForm()
        If Config.MIWA.IsUsed Then
            SetVendorSettingsForm(MiwaForm)
        ElseIf Config.AssaAbloy.IsUsed Then
            SetVendorSettingsForm(AssaAbloyForm)
        End If
    End Sub

    ''' <summary>
    ''' Both sub-forms are created once in Load. Switching vendors removes the current one from the
    ''' group box and re-adds the chosen instance, so any edits made in it stay.
    ''' </summary>
    Private Sub SetVendorSettingsForm(vendorSettingsForm As Form)
        vendorSettingsForm.FormBorderStyle = FormBorderStyle.None
        vendorSettingsForm.Dock = DockStyle.Fill
        vendorSettingsForm.TopMost = True
        ' A Form can only be added as a child control once it is no longer top-level.
        vendorSettingsForm.TopLevel = false
        vendorSettingsGroupBox.Controls.Clear()
        vendorSettingsGroupBox.Controls.Add(vendorSettingsForm)
        vendorSettingsForm.Show()
    End Sub

    Private Sub Clean(config As ElectronicLocksConfiguration)
        ' ToList takes a snapshot before removing, so the list is not changed while Where is still
        ' enumerating it. For example, names "A", "" and " " leave only "A".
        config.MIWA.EncoderMapping.
            Where(Function (x As MiwaEncoderMapping) String.IsNullOrWhiteSpace(x.EncoderName)).
            ToList().
            ForEach(Sub(x As MiwaEncoderMapping) config.MIWA.EncoderMapping.Remove(x))

    End Sub

    Private Sub autoPromptKeysAtCheckInCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles autoPromptKeysAtCheckInCheckBox.CheckedChanged
        Config.AutoPromptForKeyAtCheckIn = autoPromptKeysAtCheckInCheckBox.Checked
    End Sub

    Private Sub defaultNumberOfKeysComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles defaultNumberOfKeysComboBox.SelectedIndexChanged
        ' SelectedItem is an Object and is converted implicitly. If nothing is selected it is
        ' Nothing, which converts to 0.
        Config.DefaultNumberOfKeys = defaultNumberOfKeysComboBox.SelectedItem
    End Sub

    Private Sub saveButton_Click(sender As Object, e As EventArgs) Handles saveButton.Click
        FormsHelper.WithDependency(Of ElectronicLockActions, FormsInfrastructure)(
            Sub(actions As ElectronicLockActions, infrastructure As FormsInfrastructure)

                ' Blank-name encoder mappings are removed from the shared Config in place, so they
                ' are gone from the form's data as well as from what is saved.
                Clean(Config)
                infrastructure.Execute(Sub() actions.Save(Config))

            End Sub)
    End Sub
End Class
End Namespace
