' Lets the user pick an import file, choose which kind of record it holds, and build an ordered
' list of target fields that match its columns. Loading the form translates it, binds four lookup
' combo boxes and checks the Guest option, whose handler fills the available-field list. Each of
' the four option handlers enables exactly one combo box, disables the other three, and replaces
' the available-field list with the field names for that record type. Adding a field moves it from
' the available list to the chosen list, except the SKIP entry, which stays available. Text
' comparison mode makes string comparisons here, including the SKIP check, ignore case.
Option Compare Text
Imports BelroVan.Business
Public Class frmSAMImport

    ''' <summary>
    ''' Lookup lists that serve as the combo box data sources. Each one holds a blank entry with ID
    ''' -1 at index 0, ahead of the rows loaded from its table.
    ''' </summary>
    Dim marrMailing As ArrayList
    Dim marrSourceCategory As ArrayList
    Dim marrSourceCode As ArrayList
    Dim marrMember As ArrayList

    ''' <summary>
    ''' Field names shown as items in lstTableFields. The option handlers read these strings each
    ''' time a record type is picked, and cmdAdd_Click copies the same strings into lstChosenFields.
    ''' </summary>
    Public m_sMsg_0x01606174_ADDRESS_1 As String = "ADDRESS 1"
    Public m_sMsg_0x01606177_ADDRESS_2 As String = "ADDRESS 2"
    Public m_sMsg_0x00047c19_CITY As String = "CITY"
    Public m_sMsg_0x47a1b179_COUNTRY As String = "COUNTRY"
    Public m_sMsg_0x6c70c04d_BIRTHDAY As String = "BIRTHDAY"
    Public m_sMsg_0x1b24bc7f_DISCOUNT_CODE As String = "DISCOUNT CODE"
    Public m_sMsg_0x004195dc_EMAIL As String = "EMAIL"
    Public m_sMsg_0x00004248_FAX As String = "FAX"
    Public m_sMsg_0x61763141_FAX_AREA_CODE As String = "FAX AREA CODE"
    Public m_sMsg_0x5762c1bd_GUEST_FIRST_NAME As String = "GUEST FIRST NAME"
    Public m_sMsg_0x0474c3dd_GUEST_LAST_NAME As String = "GUEST LAST NAME"
    Public m_sMsg_0xaae120a4_GUEST_INCENTIVE_NUMBER As String = "GUEST INCENTIVE NUMBER"
    Public m_sMsg_0x06651864_GUEST_TYPE As String = "GUEST TYPE"
    Public m_sMsg_0x19be9d14_MAILING_LIST_CAT As String = "MAILING LIST CAT"
    Public m_sMsg_0x5387feb2_MARKET_SEGMENT As String = "MARKET SEGMENT"
    Public m_sMsg_0x0ee3d2ac_OVERALL_ROOM_REVENUE As String = "OVERALL ROOM REVENUE"
    Public m_sMsg_0x21235678_OVERALL_OF_NIGHTS As String = "OVERALL # OF NIGHTS"
    Public m_sMsg_0x0054cba5_PHONE As String = "PHONE"
    Public m_sMsg_0x35ffdc41_PHONE_AREA_CODE As String = "PHONE AREA CODE"
    Public m_sMsg_0xadc00452_PHONE_COUNTRY_CODE As String = "PHONE COUNTRY CODE"
    Public m_sMsg_0x65b26902_REFERRAL_CODE As String = "REFERRAL CODE"
    Public m_sMsg_0x7c111b8d_REASON_FOR_STAY As String = "REASON FOR STAY"
    Public m_sMsg_0x5bb00081_COMPANY_CODE As String = "COMPANY CODE"
    Public m_sMsg_0x00560405_STATE As String = "STATE"
    Public m_sMsg_0xec247b00_ZIP_CODE As String = "ZIP CODE"
    Public m_sMsg_0x5bb0de11_COMPANY_NAME As String = "COMPANY NAME"
    Public m_sMsg_0xc632c5c2_CONTACT_FIRST_NAME As String = "CONTACT FIRST NAME"
    Public m_sMsg_0xfd61c39a_CONTACT_LAST_NAME As String = "CONTACT LAST NAME"
    Public m_sMsg_0xa7f33b16_CATEGORY_CODE As String = "CATEGORY CODE"
    Public m_sMsg_0x56025313_MTD_REVENUE As String = "MTD REVENUE"
    Public m_sMsg_0x64ad3993_MTD_NIGHTS As String = "MTD NIGHTS"
    Public m_sMsg_0x56024713_YTD_REVENUE As String = "YTD REVENUE"
    Public m_sMsg_0x64ad38d3_YTD_NIGHTS As String = "YTD NIGHTS"
    Public m_sMsg_0xa6b4e0a4_AGENCY_NAME As String = "AGENCY NAME"
    Public m_sMsg_0x34b1db42_IATA_NUMBER As String = "IATA NUMBER"
    Public m_sMsg_0x74b40775_TYPE_OF_TA As String = "TYPE OF T/A"
    Public m_sMsg_0x050def74_BILL_ADDRESS_1 As String = "BILL ADDRESS 1"
    Public m_sMsg_0x050def77_BILL_ADDRESS_2 As String = "BILL ADDRESS 2"
    Public m_sMsg_0xd8e47c5f_BILL_CITY As String = "BILL CITY"
    Public m_sMsg_0x47a5dcf7_BILL_COUNTRY As String = "BILL COUNTRY"
    Public m_sMsg_0x8e560068_BILL_STATE As String = "BILL STATE"
    Public m_sMsg_0xec62a3e0_BILL_ZIP_CODE As String = "BILL ZIP CODE"
    Public m_sMsg_0xe4b19219_CL_NUMBER As String = "C/L NUMBER"
    Public m_sMsg_0x6004321c_MEMBER_CODE As String = "MEMBER CODE"
    ''' <summary>
    ''' This is the only value cmdAdd_Click compares against. A matching item is copied to the
    ''' chosen list but never removed, so it can be picked any number of times.
    ''' </summary>
    Public m_sMsg_0x00057fc0_SKIP As String = "SKIP"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSAMRepFor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Translate form
        Globals.Translate.TranslateForm(Me)

        SetupComboBoxes()

        ' This is the same enabled state the Guest handler sets. It keeps the combos right for the
        ' default option even when checking rdoGuest below raises no CheckedChanged because it was
        ' already checked.
        cboMailingList.Enabled = True
        cboCatCode.Enabled = False
        cboSource.Enabled = False
        cboMember.Enabled = False

        ' Checking rdoGuest raises its CheckedChanged when the state changes, and that handler
        ' fills lstTableFields with the guest field list.
        rdoGuest.Checked = True
        rdoComma.Checked = True
        rdoYes.Checked = True

    End Sub
    Private Sub SetupComboBoxes()
        'Purpose: Fill the Combo Boxes with appropriate data from the DB
        'Date: 11/14/03

        ' set up the mailing list combo box
        marrMailing = Utility.BuildComboArray("MailingList", "MailingList", "MailingListID", "", "", "", "", True)
        ' The blank entry is inserted after the rows are built but before DataSource is set. An
        ' ArrayList raises no change notices, so items added after binding would not show. The
        ' empty text with ID -1 gives the combo a blank first choice whose SelectedValue is -1.
        marrMailing.Insert(0, New ComboArray("", -1))
        cboMailingList.DataSource = marrMailing
        ' Description and ID are property names of ComboArray. These member names stay the same
        ' for every combo even though each table's source columns differ.
        cboMailingList.DisplayMember = "Description"
        cboMailingList.ValueMember = "ID"

        ' set up the category combo box
        marrSourceCategory = Utility.BuildComboArray("SalesSourceCategoryCode", "Description", "ID", "", "", "", "", True)
        ' This list feeds cboCatCode, which only the Source option enables.
        marrSourceCategory.Insert(0, New ComboArray("", -1))
        cboCatCode.DataSource = marrSourceCategory
        cboCatCode.DisplayMember = "Description"
        cboCatCode.ValueMember = "ID"

        ' set up the source combo box
        marrSourceCode = Utility.BuildComboArray("TravelAgentSourceCode", "Description", "TASourceCodeID", "", "", "", "", True)
        ' This list feeds cboSource, which only the T/A option enables.
        marrSourceCode.Insert(0, New ComboArray("", -1))
        cboSource.DataSource = marrSourceCode
        cboSource.DisplayMember = "Description"
        cboSource.ValueMember = "ID"

        ' set up the member combo box
        marrMember = Utility.BuildComboArray("CLMemberCode", "Description", "MemberCodeID", "", "", "", "", True)
        ' This list feeds cboMember, which only the C/L option enables.
        marrMember.Insert(0, New ComboArray("", -1))
        cboMember.DataSource = marrMember
        cboMember.DisplayMember = "Description"
        cboMember.ValueMember = "ID"


    End Sub

    Private Sub LoadImportFileColumns()

        lstImportFields.Items.Clear()

    End Sub

    ''' <summary>
    ''' Copies the chosen path into txtFileName and does nothing else. If the dialog is cancelled,
    ''' the previous text is kept, and the file itself is not opened here.
    ''' </summary>
    Private Sub pbBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbBrowse.Click

        'Display the dialogue box to allow the user to select a file
        Dim dlgOpenFile As New System.Windows.Forms.OpenFileDialog

        ' Show the dialog
        If dlgOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' The user selected a file
            txtFileName.Text = dlgOpenFile.FileName

        End If

    End Sub

#Region " Group Changes "
    ''' <summary>
    ''' CheckedChanged fires both for the radio losing the check and for the one gaining it. The
    ''' Checked test lets only the newly selected option rebuild the list.
    ''' </summary>
    Private Sub rdoGuest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoGuest.CheckedChanged
        'Purpose: Clear out the above listbox and set the appropriate values for the Guest Merge
        'Date: 11/14/03

        'Set the combo boxes to the correct option
        If rdoGuest.Checked = True Then

            ' Only the mailing-list combo applies to guest records; the other three combos are
            ' disabled.
            cboMailingList.Enabled = True
            cboCatCode.Enabled = False
            cboSource.Enabled = False
            cboMember.Enabled = False

            ' Available Fields
            lstTableFields.Items.Clear()
            ' The list is cleared first so fields from a previous type do not mix in.
            ' lstChosenFields is left as it is, so fields already chosen under another type remain
            ' there.
            lstTableFields.Items.Add(m_sMsg_0x01606174_ADDRESS_1)
            lstTableFields.Items.Add(m_sMsg_0x01606177_ADDRESS_2)
            lstTableFields.Items.Add(m_sMsg_0x00047c19_CITY)
            lstTableFields.Items.Add(m_sMsg_0x47a1b179_COUNTRY)
            lstTableFields.Items.Add(m_sMsg_0x6c70c04d_BIRTHDAY)
            lstTableFields.Items.Add(m_sMsg_0x1b24bc7f_DISCOUNT_CODE)
            lstTableFields.Items.Add(m_sMsg_0x004195dc_EMAIL)
            lstTableFields.Items.Add(m_sMsg_0x00004248_FAX)
            lstTableFields.Items.Add(m_sMsg_0x61763141_FAX_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0x5762c1bd_GUEST_FIRST_NAME)
            lstTableFields.Items.Add(m_sMsg_0x0474c3dd_GUEST_LAST_NAME)
            lstTableFields.Items.Add(m_sMsg_0xaae120a4_GUEST_INCENTIVE_NUMBER)
            lstTableFields.Items.Add(m_sMsg_0x06651864_GUEST_TYPE)
            ' The four mailing list category slots are separate items built by appending a number,
            ' such as "MAILING LIST CAT 2". Each slot can therefore be chosen once, like any other
            ' field.
            lstTableFields.Items.Add(m_sMsg_0x19be9d14_MAILING_LIST_CAT & " 1")
            lstTableFields.Items.Add(m_sMsg_0x19be9d14_MAILING_LIST_CAT & " 2")
            lstTableFields.Items.Add(m_sMsg_0x19be9d14_MAILING_LIST_CAT & " 3")
            lstTableFields.Items.Add(m_sMsg_0x19be9d14_MAILING_LIST_CAT & " 4")
            lstTableFields.Items.Add(m_sMsg_0x5387feb2_MARKET_SEGMENT)
            lstTableFields.Items.Add(m_sMsg_0x0ee3d2ac_OVERALL_ROOM_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x21235678_OVERALL_OF_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0x0054cba5_PHONE)
            lstTableFields.Items.Add(m_sMsg_0x35ffdc41_PHONE_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0xadc00452_PHONE_COUNTRY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x65b26902_REFERRAL_CODE)
            lstTableFields.Items.Add(m_sMsg_0x7c111b8d_REASON_FOR_STAY)
            lstTableFields.Items.Add(m_sMsg_0x5bb00081_COMPANY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x00560405_STATE)
            lstTableFields.Items.Add(m_sMsg_0xec247b00_ZIP_CODE)

        End If

    End Sub

    ''' <summary>
    ''' For Source records only cboCatCode is enabled. In place of the guest-only fields, the list
    ''' gains company name, contact names, category code, and month-to-date and year-to-date revenue
    ''' and nights.
    ''' </summary>
    Private Sub rdoSource_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSource.CheckedChanged

        'Set the combo box to the correct source
        If Me.rdoSource.Checked = True Then

            cboMailingList.Enabled = False
            cboCatCode.Enabled = True
            cboSource.Enabled = False
            cboMember.Enabled = False

            'get rid of the stuff from the previously selected one
            lstTableFields.Items.Clear()
            lstTableFields.Items.Add(m_sMsg_0x01606174_ADDRESS_1)
            lstTableFields.Items.Add(m_sMsg_0x01606177_ADDRESS_2)
            lstTableFields.Items.Add(m_sMsg_0x00047c19_CITY)
            lstTableFields.Items.Add(m_sMsg_0x5bb0de11_COMPANY_NAME)
            lstTableFields.Items.Add(m_sMsg_0xc632c5c2_CONTACT_FIRST_NAME)
            lstTableFields.Items.Add(m_sMsg_0xfd61c39a_CONTACT_LAST_NAME)
            lstTableFields.Items.Add(m_sMsg_0x47a1b179_COUNTRY)
            lstTableFields.Items.Add(m_sMsg_0xa7f33b16_CATEGORY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x1b24bc7f_DISCOUNT_CODE)
            lstTableFields.Items.Add(m_sMsg_0x004195dc_EMAIL)
            lstTableFields.Items.Add(m_sMsg_0x00004248_FAX)
            lstTableFields.Items.Add(m_sMsg_0x61763141_FAX_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0x5387feb2_MARKET_SEGMENT)
            lstTableFields.Items.Add(m_sMsg_0x0054cba5_PHONE)
            lstTableFields.Items.Add(m_sMsg_0x35ffdc41_PHONE_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0xadc00452_PHONE_COUNTRY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x56025313_MTD_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x64ad3993_MTD_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0x65b26902_REFERRAL_CODE)
            lstTableFields.Items.Add(m_sMsg_0x5bb00081_COMPANY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x00560405_STATE)
            lstTableFields.Items.Add(m_sMsg_0x56024713_YTD_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x64ad38d3_YTD_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0xec247b00_ZIP_CODE)

        End If

    End Sub

    ''' <summary>
    ''' For T/A records only cboSource is enabled. Compared with the Source list, this list adds
    ''' agency name, IATA number and type of T/A, and leaves out company name, category code,
    ''' discount, market segment and referral code.
    ''' </summary>
    Private Sub rdoTA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTA.CheckedChanged

        'Set the combo boxes to the appropriate T/A Source
        If rdoTA.Checked = True Then

            cboMailingList.Enabled = False
            cboCatCode.Enabled = False
            cboSource.Enabled = True
            cboMember.Enabled = False


            lstTableFields.Items.Clear()
            lstTableFields.Items.Add(m_sMsg_0x01606174_ADDRESS_1)
            lstTableFields.Items.Add(m_sMsg_0x01606177_ADDRESS_2)
            lstTableFields.Items.Add(m_sMsg_0xa6b4e0a4_AGENCY_NAME)
            lstTableFields.Items.Add(m_sMsg_0x00047c19_CITY)
            lstTableFields.Items.Add(m_sMsg_0xc632c5c2_CONTACT_FIRST_NAME)
            lstTableFields.Items.Add(m_sMsg_0xfd61c39a_CONTACT_LAST_NAME)
            lstTableFields.Items.Add(m_sMsg_0x47a1b179_COUNTRY)
            lstTableFields.Items.Add(m_sMsg_0x004195dc_EMAIL)
            lstTableFields.Items.Add(m_sMsg_0x00004248_FAX)
            lstTableFields.Items.Add(m_sMsg_0x61763141_FAX_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0x34b1db42_IATA_NUMBER)
            lstTableFields.Items.Add(m_sMsg_0x0054cba5_PHONE)
            lstTableFields.Items.Add(m_sMsg_0x35ffdc41_PHONE_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0xadc00452_PHONE_COUNTRY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x56025313_MTD_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x64ad3993_MTD_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0x5bb00081_COMPANY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x00560405_STATE)
            lstTableFields.Items.Add(m_sMsg_0x74b40775_TYPE_OF_TA)
            lstTableFields.Items.Add(m_sMsg_0x56024713_YTD_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x64ad38d3_YTD_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0xec247b00_ZIP_CODE)

        End If

    End Sub

    ''' <summary>
    ''' For C/L records only cboMember is enabled. Besides the main address, the list carries a
    ''' second, billing address set, plus the C/L number and the member code.
    ''' </summary>
    Private Sub rdoCL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCL.CheckedChanged
        'Set the combo boxes to the appropriate C/L type
        'Date: 11/18/03

        If Me.rdoCL.Checked = True Then

            cboMailingList.Enabled = False
            cboCatCode.Enabled = False
            cboSource.Enabled = False
            cboMember.Enabled = True

            lstTableFields.Items.Clear()

            'Fill the fields from the fields table

            lstTableFields.Items.Add(m_sMsg_0x01606174_ADDRESS_1)
            lstTableFields.Items.Add(m_sMsg_0x01606177_ADDRESS_2)
            lstTableFields.Items.Add(m_sMsg_0x050def74_BILL_ADDRESS_1)
            lstTableFields.Items.Add(m_sMsg_0x050def77_BILL_ADDRESS_2)
            lstTableFields.Items.Add(m_sMsg_0xd8e47c5f_BILL_CITY)
            lstTableFields.Items.Add(m_sMsg_0x47a5dcf7_BILL_COUNTRY)
            lstTableFields.Items.Add(m_sMsg_0x8e560068_BILL_STATE)
            lstTableFields.Items.Add(m_sMsg_0xec62a3e0_BILL_ZIP_CODE)
            lstTableFields.Items.Add(m_sMsg_0xe4b19219_CL_NUMBER)
            lstTableFields.Items.Add(m_sMsg_0x00047c19_CITY)
            lstTableFields.Items.Add(m_sMsg_0x5bb0de11_COMPANY_NAME)
            lstTableFields.Items.Add(m_sMsg_0xc632c5c2_CONTACT_FIRST_NAME)
            lstTableFields.Items.Add(m_sMsg_0xfd61c39a_CONTACT_LAST_NAME)
            lstTableFields.Items.Add(m_sMsg_0x47a1b179_COUNTRY)
            lstTableFields.Items.Add(m_sMsg_0x004195dc_EMAIL)
            lstTableFields.Items.Add(m_sMsg_0x00004248_FAX)
            lstTableFields.Items.Add(m_sMsg_0x61763141_FAX_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0x6004321c_MEMBER_CODE)
            lstTableFields.Items.Add(m_sMsg_0x56025313_MTD_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x64ad3993_MTD_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0x0054cba5_PHONE)
            lstTableFields.Items.Add(m_sMsg_0x35ffdc41_PHONE_AREA_CODE)
            lstTableFields.Items.Add(m_sMsg_0xadc00452_PHONE_COUNTRY_CODE)
            lstTableFields.Items.Add(m_sMsg_0x00560405_STATE)
            lstTableFields.Items.Add(m_sMsg_0x56024713_YTD_REVENUE)
            lstTableFields.Items.Add(m_sMsg_0x64ad38d3_YTD_NIGHTS)
            lstTableFields.Items.Add(m_sMsg_0xec247b00_ZIP_CODE)

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Handles both the Add button and a double-click on lstTableFields, so either action moves the
    ''' selected field. When nothing is selected, it does nothing.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, lstTableFields.DoubleClick
        'Purpose: Move the field from the top listbox to the bottom listbox
        'Date: 11/14/03

        Dim nStartingIndex As Integer

        'Make sure an item is selected in the table fields listbox
        If Me.lstTableFields.SelectedIndex <> -1 Then
            ' The index is saved before removal because RemoveAt changes SelectedIndex. It is used
            ' afterwards to put the selection on the item that slides into the removed item's
            ' place.
            nStartingIndex = Me.lstTableFields.SelectedIndex

            'Move the selected item to the Chosen Fields box
            lstChosenFields.Items.Add(Me.lstTableFields.Items.Item(Me.lstTableFields.SelectedIndex))
            'Remove the item from the Table Fields
            If (Me.lstTableFields.Items.Item(Me.lstTableFields.SelectedIndex) <> m_sMsg_0x00057fc0_SKIP) Then
                lstTableFields.Items.RemoveAt(lstTableFields.SelectedIndex)

            End If
            ' Take a list of 5 items. If index 2 was chosen, removal leaves 4 items, and index 2
            ' now selects what was the fourth item. If index 4, the last, was chosen, 4 is not
            ' more than 4, so the new last item at index 3 is selected. If the list is now empty,
            ' nothing is selected.
            If lstTableFields.Items.Count > nStartingIndex Then
                lstTableFields.SelectedIndex = nStartingIndex
            ElseIf lstTableFields.Items.Count > 0 Then
                lstTableFields.SelectedIndex = lstTableFields.Items.Count - 1
            End If

            ' Moves the chosen-list selection down by one. The list has just grown by one, so the
            ' result is always in range. With 3 items and index 2 selected, the add makes 4 items
            ' and index 3, the new item, is selected. With no selection, -1 becomes 0, which is
            ' the first item.
            lstChosenFields.SelectedIndex = lstChosenFields.SelectedIndex + 1

        End If

    End Sub

End Class
