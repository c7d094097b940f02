' Maintains owner accounts and the room each owner is linked to, and shows that owner's revenue
' figures for one accounting period at a time; Option Compare Text makes the string comparisons in
' this file ignore case. The form moves between three modes held in m_Mode: LOOKUP (pick a room or
' owner and view read-only details), INSERT (blank editable fields) and MODIFY (editable fields
' for the shown owner), and ChangeAddNewSetting sets which controls are visible for each mode.
' Choosing a room finds its owner, loads that owner's row into mdtOwner and copies it to the
' controls through SyncRecords, which then calls PopulateRevDetails for the revenue grid. Save
' writes the controls back into mdtOwner through UpdateOwnerInfo or InsertNewRow, then rebinds the
' lists and returns to LOOKUP. The shared globals gOwnerID and gOwnerRoomID carry the current
' selection between these handlers and are reset to 0 whenever the form is cleared.
Option Compare Text

Imports BelroVan.Business
Imports VB = Microsoft.VisualBasic

Partial Public Class frmAccOwn_Home

    ''' <summary>
    ''' Message texts for the validation and delete checks; each is either thrown as an exception or
    ''' shown directly, and a catching handler displays it in a MsgBox.
    ''' </summary>
    Public m_sMsg_Cannot_delete_this_Owner_Account_Details_exists As String = "Cannot delete this Owner Account. Details exists."
    Public m_sMsg_Do_you_wish_to_delete_this_Owner_Account As String = "Do you wish to delete this Owner Account?"
    Public m_sMsg_First_Name_Required As String = "First Name Required"
    Public m_sMsg_Last_Name_Required As String = "Last Name Required"
    Public m_sMsg_Category_Code_Required As String = "Category Code Required"
    Public m_sMsg_Can_not_update_Please_reselect_owner As String = "Can not update.. Please re-select owner"
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    ''' <summary>
    ''' Sets PKey from the room combo before raising, so listeners always get the current room ID
    ''' whatever PKey the caller set.
    ''' </summary>
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        e.PKey = cboRoom.SelectedValue
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>
    ''' Sends the selected room ID to SelectSearchID listeners, then closes the form.
    ''' </summary>
    Public Sub GetSelectedRoomID(ByVal e As EventArgs)
        Dim args As New SelectSearchIDEventArgs
        args.PKey = cboRoom.SelectedValue
        SelectSearchRaiseEvent(args)
        Me.Close()
    End Sub

    ''' <summary>
    ''' mdtOwner holds the owner row being shown or edited; UpdateOwnerInfo writes into its first
    ''' row and InsertNewRow adds a new row to it. mdtRev holds the revenue row and mdtAcctPd holds
    ''' every accounting period, which PopulateRevDetails uses for the date range.
    ''' </summary>
    Private mdtOwner As New DataTable
    Private mdtRev As New DataTable
    Private mdtAcctPd As New DataTable
    ''' <summary>
    ''' miAcctPeriodID is the period being browsed, and the arrow buttons keep it between 1 and
    ''' miCurAcctPdID. Both default to 1 if no current period is found.
    ''' </summary>
    Private miAcctPeriodID As Integer = 1
    Private miCurAcctPdID As Integer = 1

    Private m_bLoading As Boolean
    Private arrRooms As ArrayList
    Private arrOwners As ArrayList
    Private arrCategory As ArrayList
    Private arrCountry As ArrayList
    Private arrStates As ArrayList
    Private bNewRec As Boolean = False
    ''' <summary>
    ''' mRoomID stores the room that was selected when Modify was pressed, so that Save can detect a
    ''' room change and UpdateRoomOwner can unlink that room if the room is cleared.
    ''' </summary>
    Private mOwnerID As Integer
    Private mRoomID As Integer = 0
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList


    Private Enum eMode
        LOOKUP
        MODIFY
        INSERT
    End Enum
    Private m_Mode As eMode

    ''' <summary>
    ''' The order matters here: the combos are bound before any SelectedValue is set, and the period
    ''' fields are filled before a preset room loads an owner.
    ''' </summary>
    Private Sub frmAccOwn_Home_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtCurAcctPd As New DataTable

        Globals.Translate.TranslateForm(Me)
        m_bLoading = True
        LoadCombo()
        ' The WHERE 1=0 clause matches no row, so the owner table starts empty until a room or
        ' owner is chosen.
        mdtOwner = Globals.Tables.Owner("WHERE 1=0")
        mdtAcctPd = Globals.Tables.AccountingPeriod("")
        dtCurAcctPd = TravelAgent.GetCurrentAcctPD
        ' If there is no current period, the date boxes stay blank and both period IDs stay at 1.
        If dtCurAcctPd.Rows.Count > 0 Then
            miCurAcctPdID = dtCurAcctPd.Rows(0).Item("AcctPeriodID")
            miAcctPeriodID = miCurAcctPdID
            txtPdFrom.Text = CDate(dtCurAcctPd.Rows(0).Item("StartDate"))
            txtPdTo.Text = CDate(dtCurAcctPd.Rows(0).Item("EndDate"))
        End If


        m_Mode = eMode.LOOKUP
        ChangeAddNewSetting()
        SetFieldLengths()
        ' A room preset in gOwnerRoomID is selected, and the room handler is called by hand
        ' because setting SelectedValue in code does not raise SelectionChangeCommitted.
        If gOwnerRoomID > 0 Then
            cboRoom.SelectedValue = gOwnerRoomID
            cboRoom_SelectionChangeCommitted(Nothing, Nothing)
        End If
        ' The country defaults to the property's country, or to -1 when that field is DBNull.
        cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' These limits cap what can be typed into each field.
    ''' </summary>
    Private Sub SetFieldLengths()
        txtAdd1.MaxLength = 30
        txtAdd2.MaxLength = 30
        txtCity.MaxLength = 30
        txtZip.MaxLength = 10

        txtFName.MaxLength = 15
        txtLName.MaxLength = 20

        txtContactCountryCode.MaxLength = 3
        txtContactAreaCode.MaxLength = 4
        txtContactAreaCodeFax.MaxLength = 4
        txtContactTel.MaxLength = 9
        txtContactTelExt.MaxLength = 5
        txtContactFax.MaxLength = 9
        txtContactFaxExt.MaxLength = 5
        txtContactEmail.MaxLength = 50

        txtFedID.MaxLength = 20
    End Sub

    ''' <summary>
    ''' INSERT and MODIFY use the same layout: name text boxes in place of the owner combo, with all
    ''' action buttons hidden. LOOKUP hides Modify and Remove, and the callers show them again once
    ''' an owner has been loaded.
    ''' </summary>
    Private Sub ChangeAddNewSetting()
        m_bLoading = True
        Select Case m_Mode
            Case eMode.INSERT
                btnAddNew.Visible = False
                btnRemove.Visible = False
                btnModify.Visible = False
                cboOwnerName.Visible = False

                lblLName.Visible = True
                txtLName.Visible = True
                txtLName.BringToFront()

                lblFName.Visible = True
                txtFName.Visible = True
                txtFName.BringToFront()

                txtLName.Focus()
            Case eMode.LOOKUP
                btnAddNew.Visible = True
                btnModify.Visible = False
                btnRemove.Visible = False

                lblLName.Visible = False
                txtLName.Visible = False

                lblFName.Visible = False
                txtFName.Visible = False

                cboOwnerName.Visible = True
                cboOwnerName.BringToFront()
                cboOwnerName.Focus()

            Case eMode.MODIFY
                btnAddNew.Visible = False
                btnModify.Visible = False
                btnRemove.Visible = False
                cboOwnerName.Visible = False

                lblLName.Visible = True
                txtLName.Visible = True
                txtLName.BringToFront()

                lblFName.Visible = True
                txtFName.Visible = True
                txtFName.BringToFront()

                txtLName.Focus()
        End Select
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Resets every entry and revenue field, and also sets gOwnerRoomID to 0. Index 0 of the
    ''' category and owner combos is the blank ("", 0) entry inserted by LoadCombo and ReloadCombo.
    ''' </summary>
    Private Sub ClearTxtBoxes()
        txtLName.Text = ""
        txtFName.Text = ""
        txtAdd1.Text = ""
        txtAdd2.Text = ""
        txtCity.Text = ""
        txtZip.Text = ""
        txtComments.Text = ""
        txtContactAreaCode.Text = ""
        txtContactAreaCodeFax.Text = ""
        txtContactCountryCode.Text = ""
        txtContactEmail.Text = ""
        txtContactFax.Text = ""
        txtContactFaxExt.Text = ""
        txtContactTel.Text = ""
        txtContactTelExt.Text = ""
        txtFedID.Text = ""

        btn1099Yes.Checked = False
        btn1099No.Checked = True
        cboCategory.SelectedIndex = 0
        cboOwnerName.SelectedIndex = 0
        cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))
        txtState.Text = ""

        gOwnerRoomID = 0
        txtCurMTD_ADR.Text = ""
        txtCurMTDNights.Text = ""
        txtCurMTDRev.Text = ""
        txtCurYTD_ADR.Text = ""
        txtCurYTDNights.Text = ""
        txtCurYTDRev.Text = ""
        txtLastMTD_ADR.Text = ""
        txtLastMTDNights.Text = ""
        txtLastMTDRev.Text = ""
        txtLastYTD_ADR.Text = ""
        txtLastYTDNights.Text = ""
        txtLastYTDRev.Text = ""

        ' The two phone type combos default to IDs 0 and 1, whereas SyncRecords uses 0 for both
        ' when a stored value is missing.
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1
    End Sub

    ''' <summary>
    ''' The owner combo is enabled only when the fields are read-only, so the owner cannot be
    ''' switched while edits are open.
    ''' </summary>
    Private Sub EnableTxtBoxes(ByVal blnEnable As Boolean)
        txtLName.ReadOnly = Not blnEnable
        txtFName.ReadOnly = Not blnEnable
        txtAdd1.ReadOnly = Not blnEnable
        txtAdd2.ReadOnly = Not blnEnable
        txtCity.ReadOnly = Not blnEnable
        txtZip.ReadOnly = Not blnEnable
        txtComments.ReadOnly = Not blnEnable

        txtContactAreaCode.ReadOnly = Not blnEnable
        txtContactAreaCodeFax.ReadOnly = Not blnEnable
        txtContactCountryCode.ReadOnly = Not blnEnable
        txtContactCountryCodeFax.ReadOnly = Not blnEnable
        txtContactEmail.ReadOnly = Not blnEnable
        txtContactFax.ReadOnly = Not blnEnable
        txtContactFaxExt.ReadOnly = Not blnEnable
        txtContactTel.ReadOnly = Not blnEnable
        txtContactTelExt.ReadOnly = Not blnEnable
        txtFedID.ReadOnly = Not blnEnable

        btn1099Yes.Enabled = blnEnable
        btn1099No.Enabled = blnEnable
        cboCategory.Enabled = blnEnable
        cboOwnerName.Enabled = Not blnEnable
        cboCountry.Enabled = blnEnable
        txtState.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Fills the address from the postcode when focus leaves the field. A valid UK postcode goes
    ''' through GetCityStreetByUKZip and fills the address lines and city. Any other value goes
    ''' through GetCityStateCountryByZip and fills city, state and country. One result row is used
    ''' directly, and several rows open a picker dialog.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        Dim dtCityStreet As DataTable
        If txtZip.TextLength > 0 Then
            If Utility.IsValidUKZip(txtZip.Text) = True Then
                dtCityStreet = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' The state is cleared even if the lookup then finds no rows.
                txtState.Text = ""
                If Not dtCityStreet Is Nothing AndAlso dtCityStreet.Rows.Count <> 0 Then

                    If dtCityStreet.Rows.Count = 1 Then
                        txtAdd1.Text = IIf(CStr(dtCityStreet.Rows(0).Item("Addr1")) = "", "", CStr(dtCityStreet.Rows(0).Item("Addr1")))
                        txtCity.Text = IIf(CStr(dtCityStreet.Rows(0).Item("City")) = "", "", CStr(dtCityStreet.Rows(0).Item("City")))
                        txtAdd2.Text = IIf(CStr(dtCityStreet.Rows(0).Item("Addr2")) = "", "", CStr(dtCityStreet.Rows(0).Item("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dtCityStreet.Rows.Count > 1 Then
                        Dim objSelectZipCity As Controls.frmSelectZipCityCountry = Nothing
                        Try
                            objSelectZipCity = New Controls.frmSelectZipCityCountry

                            objSelectZipCity.DT = dtCityStreet
                            objSelectZipCity.ShowDialog()

                            ' A negative RowNumber from the picker leaves the fields unchanged.
                            If objSelectZipCity.RowNumber >= 0 Then
                                txtAdd1.Text = IIf(CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("Addr1")) = "", "", CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("Addr1")))
                                txtCity.Text = IIf(CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("City")) = "", "", CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("City")))
                                txtAdd2.Text = IIf(CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("Addr2")) = "", "", CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If

                        Catch ex As Exception

                        Finally
                            If objSelectZipCity IsNot Nothing Then objSelectZipCity.Dispose()
                        End Try
                    End If
                    txtAdd1.Focus()
                    txtAdd1.SelectionStart = 0
                End If
            Else
                dtCityStreet = Utility.GetCityStateCountryByZip(txtZip.Text)
                If dtCityStreet.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dtCityStreet.Rows(0).Item("City")) = "", "", CStr(dtCityStreet.Rows(0).Item("City")))
                    txtState.Text = IIf(CStr(dtCityStreet.Rows(0).Item("State")) = "", "", CStr(dtCityStreet.Rows(0).Item("State")))
                    ' A CountryID of 0 or less selects the blank country entry, whose ID is 0.
                    cboCountry.SelectedValue = IIf(CInt(dtCityStreet.Rows(0).Item("CountryID")) > 0, CInt(dtCityStreet.Rows(0).Item("CountryID")), 0)
                ElseIf dtCityStreet.Rows.Count > 1 Then
                    Dim objSelectZipCity As Controls.frmSelectZipCityCountry = Nothing
                    Try
                        objSelectZipCity = New Controls.frmSelectZipCityCountry

                        objSelectZipCity.DT = dtCityStreet
                        objSelectZipCity.ShowDialog()

                        If objSelectZipCity.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("City")) = "", "", CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("City")))
                            txtState.Text = IIf(CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("State")) = "", "", CStr(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("State")))
                            cboCountry.SelectedValue = IIf(CInt(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("CountryID")) > 0, CInt(dtCityStreet.Rows(objSelectZipCity.RowNumber).Item("CountryID")), 0)
                        End If

                    Catch ex As Exception

                    Finally
                        If objSelectZipCity IsNot Nothing Then objSelectZipCity.Dispose()
                    End Try
                End If
                txtCity.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus on once exactly three digits remain after trimming. For example, "044" moves
    ''' focus, but " 44" trims to "44" and does not.
    ''' </summary>
    Private Sub txtContactCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactCountryCode.KeyUp
        If VB.Len(VB.Trim(txtContactCountryCode.Text)) = 3 AndAlso IsNumeric(VB.Trim(txtContactCountryCode.Text)) Then
            Dim oControl As Control = GetNextControl(txtContactCountryCode, True)
            If oControl.CanFocus Then oControl.Focus()
        End If
    End Sub

    Private Sub txtContactAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactAreaCode.KeyUp
        ' Same auto-advance as the country code, but the length comes from
        ' Globals.VM_App.iTelephonePart1.
        If VB.Len(VB.Trim(txtContactAreaCode.Text)) = Globals.VM_App.iTelephonePart1 AndAlso IsNumeric(VB.Trim(txtContactAreaCode.Text)) Then
            Dim oControl As Control = GetNextControl(txtContactAreaCode, True)
            If oControl.CanFocus Then oControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Once the number's first block reaches iTelephonePart2 digits, a "-" separator is sent. If
    ''' iTelephonePart2 were 3, typing "555" would give "555-". Pressing Backspace on "555-" leaves
    ''' "555", and the first block trims this to "55"; without that trim, the second block would add
    ''' the dash again at once and the user could never delete past it.
    ''' </summary>
    Private Sub txtContactTel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactTel.KeyUp
        If (e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete) AndAlso VB.Len(VB.Trim(txtContactTel.Text)) = Globals.VM_App.iTelephonePart2 Then
            txtContactTel.Text = VB.Left(txtContactTel.Text, VB.Len(txtContactTel.Text) - 1)
            txtContactTel.Select(txtContactTel.TextLength, 0)
        End If

        If VB.Len(VB.Trim(txtContactTel.Text)) = Globals.VM_App.iTelephonePart2 AndAlso IsNumeric(VB.Trim(txtContactTel.Text)) Then
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' Auto-advance for the fax country code, using the same three-digit rule as the phone country
    ''' code.
    ''' </summary>
    Private Sub txtContactCountryCodeFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactCountryCodeFax.KeyUp
        If VB.Len(VB.Trim(txtContactCountryCodeFax.Text)) = 3 AndAlso IsNumeric(VB.Trim(txtContactCountryCodeFax.Text)) Then
            Dim oControl As Control = GetNextControl(txtContactCountryCodeFax, True)
            If oControl.CanFocus Then oControl.Focus()
        End If
    End Sub

    Private Sub txtContactAreaCodeFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactAreaCodeFax.KeyUp
        If VB.Len(VB.Trim(txtContactAreaCodeFax.Text)) = Globals.VM_App.iTelephonePart1 AndAlso IsNumeric(VB.Trim(txtContactAreaCodeFax.Text)) Then
            Dim oControl As Control = GetNextControl(txtContactAreaCodeFax, True)
            If oControl.CanFocus Then oControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same separator and Backspace handling as txtContactTel to the fax number.
    ''' </summary>
    Private Sub txtContactFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactFax.KeyUp
        If (e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete) AndAlso VB.Len(VB.Trim(txtContactFax.Text)) = Globals.VM_App.iTelephonePart2 Then
            txtContactFax.Text = VB.Left(txtContactFax.Text, VB.Len(txtContactFax.Text) - 1)
            txtContactFax.Select(txtContactFax.TextLength, 0)
        End If

        If VB.Len(VB.Trim(txtContactFax.Text)) = Globals.VM_App.iTelephonePart2 AndAlso IsNumeric(VB.Trim(txtContactFax.Text)) Then
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' The phone and fax country codes mirror each other, and whichever field was validated last
    ''' wins.
    ''' </summary>
    Private Sub txtContactCountryCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactCountryCode.Validated
        txtContactCountryCodeFax.Text = txtContactCountryCode.Text
    End Sub

    Private Sub txtContactCountryCodeFax_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactCountryCodeFax.Validated
        txtContactCountryCode.Text = txtContactCountryCodeFax.Text
    End Sub

    ''' <summary>
    ''' Refreshes only the owner and room lists, for example after a save or delete. Replacing
    ''' DataSource resets each selection, so callers reapply any values they need afterwards.
    ''' </summary>
    Private Sub ReloadCombo()


        ' These lists are rebuilt in the same form that LoadCombo uses, so both methods produce
        ' the same "ID" and "Description" binding.
        arrOwners = Utility.BuildComboArray("vw_VM_GenOwners", "Owners", "OwnerID", "", "", "", "", True)
        arrRooms = Utility.BuildComboArray("vw_VM_GenRoomsOwners", "Owners", "RoomID", "", "", "", "", True)

        With cboOwnerName
            ' Inserts a blank entry with ID 0 at index 0, so that 0 always means "none selected"
            ' for this combo.
            arrOwners.Insert(0, New ComboArray("", 0))

            .DataSource = arrOwners
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler cboOwnerName.KeyDown, AddressOf Utility.ComboKeyDown

        With cboRoom
            arrRooms.Insert(0, New ComboArray("", 0))

            .DataSource = arrRooms
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler cboRoom.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Builds and binds the room, category, owner and country lists, each with a blank ID 0 entry
    ''' at index 0. It must run before any code sets SelectedValue on these combos.
    ''' </summary>
    Private Sub LoadCombo()
        arrRooms = Utility.BuildComboArray("vw_VM_GenRoomsOwners", "Owners", "RoomID", "", "", "", "", True)
        arrCategory = Utility.BuildComboArray("OwnerCategoryCode", "CategoryCode", "OwnerCatCodeID", "", "", "", "", True)
        arrOwners = Utility.BuildComboArray("vw_VM_GenOwners", "Owners", "OwnerID", "", "", "", "", True)
        arrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)

        With cboOwnerName
            arrOwners.Insert(0, New ComboArray("", 0))

            .DataSource = arrOwners
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler cboOwnerName.KeyDown, AddressOf Utility.ComboKeyDown

        With cboRoom
            arrRooms.Insert(0, New ComboArray("", 0))

            .DataSource = arrRooms
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler cboRoom.KeyDown, AddressOf Utility.ComboKeyDown

        With cboCategory
            arrCategory.Insert(0, New ComboArray("", 0))

            .DataSource = arrCategory
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler cboCategory.KeyDown, AddressOf Utility.ComboKeyDown

        With cboCountry
            arrCountry.Insert(0, New ComboArray("", 0))

            .DataSource = arrCountry
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedText = ""
        End With
        AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown

        ' Phone Types
        arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        arrPhoneType2 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        If cboPhoneType1.Items.Count = 0 Then
            With cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType1.KeyDown, AddressOf Utility.ComboKeyDown
        End If
        If cboPhoneType2.Items.Count = 0 Then
            With cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType2.KeyDown, AddressOf Utility.ComboKeyDown
        End If


    End Sub

    ''' <summary>
    ''' Only LOOKUP mode reacts to a room choice, and in INSERT and MODIFY the handler does nothing.
    ''' Picking the blank room just clears the form; picking a real room loads its owner, if one
    ''' exists, in read-only form.
    ''' </summary>
    Private Sub cboRoom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.SelectionChangeCommitted
        Dim dtOwnerID As New DataTable

        Select Case m_Mode
            Case eMode.INSERT
            Case eMode.LOOKUP
                cboOwnerName.SelectedValue = 0
                ' ClearTxtBoxes sets gOwnerRoomID to 0, so the room ID is assigned after this
                ' call.
                ClearTxtBoxes()
                ChangeAddNewSetting()
                If cboRoom.SelectedValue > 0 Then
                    gOwnerRoomID = cboRoom.SelectedValue
                    dtOwnerID = Business.Owner.GetOwnerID(gOwnerRoomID)
                    If Not dtOwnerID Is Nothing AndAlso dtOwnerID.Rows(0).Item("OwnerID") IsNot System.DBNull.Value Then
                        gOwnerID = dtOwnerID.Rows(0).Item("OwnerID")
                        ' The owner row is reloaded with an OwnerID filter before SyncRecords
                        ' runs, because SyncRecords only searches rows that are already in
                        ' mdtOwner.
                        mdtOwner = Globals.Tables.Owner("WHERE  OwnerID = " & gOwnerID)
                        cboOwnerName.SelectedValue = gOwnerID
                        SyncRecords(gOwnerID)
                        EnableTxtBoxes(False)
                        btnModify.Visible = True
                        btnRemove.Visible = True
                        btnAddNew.Visible = False
                    End If
                End If


            Case eMode.MODIFY

        End Select
    End Sub

    ''' <summary>
    ''' Picking an owner immediately links that owner to the selected room through SetRoom, and
    ''' picking the blank owner (ID 0) calls SetRoomWithOutOwner instead. The form then shows the
    ''' owner read-only in LOOKUP mode.
    ''' </summary>
    Private Sub cboOwnerName_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOwnerName.SelectionChangeCommitted
        Dim ownerObj As New Owner
        Dim iRoomid As Integer
        gOwnerID = cboOwnerName.SelectedValue
        iRoomid = cboRoom.SelectedValue

        If gOwnerID = 0 Then
            ownerObj.SetRoomWithOutOwner(iRoomid)
        Else
            ' mdtOwner is refreshed only for a real owner. For ID 0, SyncRecords takes its clear
            ' branch.
            mdtOwner = Globals.Tables.Owner("WHERE  OwnerID = " & gOwnerID)
            ownerObj.SetRoom(iRoomid, gOwnerID)
        End If
        m_Mode = eMode.LOOKUP
        ChangeAddNewSetting()
        SyncRecords(gOwnerID)
        btnModify.Visible = True
        btnRemove.Visible = True
        btnAddNew.Visible = False
        ' ReloadCombo replaces both data sources and drops the selections, so the saved owner and
        ' room IDs are reapplied after it.
        ReloadCombo()
        cboOwnerName.SelectedValue = gOwnerID
        cboRoom.SelectedValue = iRoomid
        EnableTxtBoxes(False)
    End Sub

    Private Sub ShowSaveCancel(ByVal bVal As Boolean)
        pbSave.Visible = bVal
        pbCancel.Visible = bVal

    End Sub

    ''' <summary>
    ''' Save in MODIFY updates the owner row, reloads it, and changes the room link only if the room
    ''' differs from mRoomID. Save in INSERT adds a new owner. Validation errors thrown by
    ''' UpdateOwnerInfo or InsertNewRow land in the Catch, which skips the reset below, so the user
    ''' stays in edit mode with the typed values intact.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Dim dv As New DataView
        Try

            Select Case m_Mode
                Case eMode.MODIFY
                    ' If gOwnerID is 0 or less, nothing is written in MODIFY, but the form is
                    ' still reset.
                    If gOwnerID > 0 Then
                        UpdateOwnerInfo()
                        mdtOwner = Globals.Tables.Owner(" WHERE OwnerID = " & gOwnerID)
                        If cboRoom.SelectedValue <> mRoomID Then
                            UpdateRoomOwner()
                        End If
                    End If
                Case eMode.INSERT
                    InsertNewRow()
            End Select

            ' After a successful save, the form returns to an empty LOOKUP state with fresh lists.
            ReloadCombo()
            ClearTxtBoxes()
            cboRoom.SelectedIndex = 0
            gOwnerRoomID = 0
            gOwnerID = 0
            m_Mode = eMode.LOOKUP
            ChangeAddNewSetting()
            ShowSaveCancel(False)
            cboRoom.Enabled = True
            EnableTxtBoxes(False)
            cboOwnerName.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' RejectChanges drops rows added since the last accept and restores edited rows. AcceptChanges
    ''' then marks the table unchanged, so nothing pending is left for a later save.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        mdtOwner.RejectChanges()
        mdtOwner.AcceptChanges()

        ClearTxtBoxes()
        cboRoom.SelectedIndex = 0
        gOwnerRoomID = 0
        gOwnerID = 0
        m_Mode = eMode.LOOKUP
        ChangeAddNewSetting()
        ShowSaveCancel(False)
        cboRoom.Enabled = True
        cboOwnerName.Enabled = True
    End Sub

    ''' <summary>
    ''' Fields are made editable before they are cleared, and the owner and room globals are zeroed,
    ''' so a save here can only insert.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        EnableTxtBoxes(True)
        ClearTxtBoxes()
        cboOwnerName.SelectedValue = 0
        gOwnerID = 0
        gOwnerRoomID = 0
        m_Mode = eMode.INSERT
        ChangeAddNewSetting()
        ShowSaveCancel(True)
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Records the starting room, or 0 if none, as the basis for the room-change check in
        ' pbSave_Click.
        If cboRoom.SelectedValue > 0 Then
            mRoomID = cboRoom.SelectedValue
        Else
            mRoomID = 0
        End If
        m_Mode = eMode.MODIFY
        ChangeAddNewSetting()
        btnModify.Visible = False
        btnRemove.Visible = False
        ShowSaveCancel(True)
        EnableTxtBoxes(True)
    End Sub

    ''' <summary>
    ''' Deletion is refused when VerifyAllowDelete returns more than 0; the thrown message is shown
    ''' by the Catch below. After confirmation and deletion, SyncRecords(0) clears the fields and
    ''' returns to LOOKUP.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim iRet As Integer
        Dim sIn As String

        Try
            If gOwnerID < 1 Then Exit Sub
            iRet = Business.Owner.VerifyAllowDelete(gOwnerID)
            If iRet > 0 Then
                Throw New Exception(m_sMsg_Cannot_delete_this_Owner_Account_Details_exists)
            Else
                sIn = m_sMsg_Do_you_wish_to_delete_this_Owner_Account
                If MsgBox(sIn, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    Business.Owner.DeleteOwner(gOwnerID)
                    gOwnerID = 0
                    m_Mode = eMode.LOOKUP
                    ReloadCombo()
                    SyncRecords(gOwnerID)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    ''' <summary>
    ''' Moves one period forward but never past the current period. For example, with the current
    ''' period at 5 and the browsed period at 5, the period stays at 5 while the figures are still
    ''' redrawn.
    ''' </summary>
    Private Sub btnRArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRArrow.Click
        If miAcctPeriodID < miCurAcctPdID Then
            miAcctPeriodID += 1
        End If
        PopulateRevDetails()
    End Sub

    ''' <summary>
    ''' Moves one period back but never below 1.
    ''' </summary>
    Private Sub btnLArow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLArow.Click
        If miAcctPeriodID > 1 Then
            miAcctPeriodID -= 1
        End If
        PopulateRevDetails()
    End Sub

    ''' <summary>
    ''' These four handlers swap the Save and Cancel pictures as the mouse enters and leaves.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Copies the owner row with iOwnerID from mdtOwner into the controls, then loads that owner's
    ''' revenue. An ID of 0 or less clears the form and returns to LOOKUP instead.
    ''' </summary>
    Private Sub SyncRecords(ByVal iOwnerID As Integer)
        Dim trRow As DataRow

        Try
            If iOwnerID > 0 Then
                ' gOwnerID is set to -1 first and is set back to iOwnerID only when a matching row
                ' is found, so a missing row leaves -1 and the revenue load is skipped.
                gOwnerID = -1

                For Each trRow In mdtOwner.Rows

                    If CInt(trRow("OwnerID")) = iOwnerID Then

                        gOwnerID = iOwnerID

                        If trRow("OwnerLName") IsNot System.Convert.DBNull Then
                            txtLName.Text = trRow("OwnerLName")
                        Else
                            txtLName.Text = String.Empty
                        End If

                        If trRow("OwnerFName") IsNot System.Convert.DBNull Then
                            txtFName.Text = trRow("OwnerFName")
                        Else
                            txtFName.Text = String.Empty
                        End If

                        If trRow("Addr1") IsNot System.Convert.DBNull Then
                            txtAdd1.Text = trRow("Addr1")
                        Else
                            txtAdd1.Text = String.Empty
                        End If

                        If trRow("Addr2") IsNot System.Convert.DBNull Then
                            txtAdd2.Text = trRow("Addr2")
                        Else
                            txtAdd2.Text = String.Empty
                        End If

                        If trRow("City") IsNot System.Convert.DBNull Then
                            txtCity.Text = trRow("City")
                        Else
                            txtCity.Text = String.Empty
                        End If

                        ' With no else branch, a null State keeps whatever text the field already
                        ' held.
                        If trRow("State") IsNot System.Convert.DBNull Then
                            txtState.Text = trRow("State")
                        End If

                        If trRow("Zip") IsNot System.Convert.DBNull Then
                            txtZip.Text = trRow("Zip")
                        Else
                            txtZip.Text = String.Empty
                        End If

                        ' The single stored area code fills both the phone and the fax area code
                        ' fields.
                        If trRow("AreaCode") IsNot System.Convert.DBNull Then
                            txtContactAreaCode.Text = trRow("AreaCode")
                        Else
                            txtContactAreaCode.Text = String.Empty
                        End If

                        If trRow("AreaCode") IsNot System.Convert.DBNull Then
                            txtContactAreaCodeFax.Text = trRow("AreaCode")
                        Else
                            txtContactAreaCodeFax.Text = String.Empty
                        End If

                        If trRow("CountryCode") IsNot System.Convert.DBNull Then
                            txtContactCountryCode.Text = trRow("CountryCode")
                        Else
                            txtContactCountryCode.Text = String.Empty
                        End If

                        ' A null CountryID falls back to the property's country, in the same way
                        ' as the Load handler.
                        If trRow("CountryID") IsNot System.Convert.DBNull Then
                            If CInt(trRow("CountryID")) = 1 Then
                                cboCountry.SelectedValue = 1
                            Else
                                cboCountry.SelectedValue = CInt(trRow("CountryID"))
                            End If
                        Else
                            cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))
                        End If

                        If trRow("Email") IsNot System.Convert.DBNull Then
                            txtContactEmail.Text = trRow("Email")
                        Else
                            txtContactEmail.Text = String.Empty
                        End If


                        If trRow("Fax") IsNot System.Convert.DBNull Then
                            ' Stored phone and fax numbers are passed through Utility.FormatPhone
                            ' before display.
                            txtContactFax.Text = Utility.FormatPhone(trRow("Fax"))
                        Else
                            txtContactFax.Text = String.Empty
                        End If

                        If trRow("FaxExt") IsNot System.Convert.DBNull Then
                            txtContactFaxExt.Text = trRow("FaxExt")
                        Else
                            txtContactFaxExt.Text = String.Empty
                        End If

                        If trRow("Telephone") IsNot System.Convert.DBNull Then
                            txtContactTel.Text = Utility.FormatPhone(trRow("Telephone"))
                        Else
                            txtContactTel.Text = String.Empty
                        End If

                        If trRow("TelExt") IsNot System.Convert.DBNull Then
                            txtContactTelExt.Text = trRow("TelExt")
                        Else
                            txtContactTelExt.Text = String.Empty
                        End If

                        If trRow("OwnerCatCodeID") IsNot System.Convert.DBNull Then
                            cboCategory.SelectedValue = CInt(trRow("OwnerCatCodeID"))
                        Else
                            cboCategory.SelectedValue = 0
                        End If

                        If trRow("FedID") IsNot System.Convert.DBNull Then
                            txtFedID.Text = trRow("FedID")
                        Else
                            txtFedID.Text = String.Empty
                        End If

                        If trRow("Form1099") IsNot System.Convert.DBNull Then
                            btn1099Yes.Checked = CBool(trRow("Form1099"))
                            btn1099No.Checked = Not CBool(trRow("Form1099"))
                        Else
                            btn1099Yes.Checked = False
                            btn1099No.Checked = True
                        End If

                        '  Phone Type ----
                        If trRow("PhoneTypeID1") IsNot System.Convert.DBNull Then
                            cboPhoneType1.SelectedValue = CInt(trRow("PhoneTypeID1"))
                        Else
                            cboPhoneType1.SelectedValue = 0
                        End If


                        If trRow("PhoneTypeID2") IsNot System.Convert.DBNull Then
                            cboPhoneType2.SelectedValue = CInt(trRow("PhoneTypeID2"))
                        Else
                            cboPhoneType2.SelectedValue = 0
                        End If

                        Exit For

                    End If
                Next


                If gOwnerID > 0 Then
                    PopulateRevDetails()
                End If

            Else
                m_Mode = eMode.LOOKUP
                ClearTxtBoxes()
                ChangeAddNewSetting()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the period date range and the current and prior MTD and YTD revenue boxes for gOwnerID
    ''' and miAcctPeriodID. If no period row matches, the dates keep their previous values.
    ''' </summary>
    Private Sub PopulateRevDetails()
        Dim dr As DataRow
        Dim I As Integer

        If gOwnerID <> 0 Then
            If Not mdtAcctPd Is Nothing AndAlso mdtAcctPd.Rows.Count > 0 Then
                With mdtAcctPd
                    For I = 0 To .Rows.Count - 1

                        If CInt(.Rows(I).Item("AcctPeriodID")) = miAcctPeriodID Then
                            txtPdFrom.Text = CDate(.Rows(I).Item("StartDate"))
                            txtPdTo.Text = CDate(.Rows(I).Item("EndDate"))
                            Exit For
                        End If

                    Next
                End With

            End If

            ' Only the first returned row is used. When no rows are returned, the boxes keep their
            ' earlier values.
            mdtRev = Business.Owner.GetRevenueDetails(gOwnerID, miAcctPeriodID)
            If Not mdtRev Is Nothing AndAlso mdtRev.Rows.Count > 0 Then
                dr = mdtRev.Rows(0)
                ' DBNull amounts are shown as 0 in currency format ("C", which follows the current
                ' culture), while night counts are shown as plain numbers.
                If dr.Item("CurMTD_ADR") Is System.DBNull.Value Then
                    txtCurMTD_ADR.Text = Format(0, "C")
                Else
                    txtCurMTD_ADR.Text = Format(dr.Item("CurMTD_ADR"), "C")
                End If
                If dr.Item("CurMTDNights") Is System.DBNull.Value Then
                    txtCurMTDNights.Text = 0
                Else
                    txtCurMTDNights.Text = dr.Item("CurMTDNights")
                End If
                If dr.Item("CurMTDRev") Is System.DBNull.Value Then
                    txtCurMTDRev.Text = Format(0, "C")
                Else
                    txtCurMTDRev.Text = Format(dr.Item("CurMTDRev"), "C")
                End If
                If dr.Item("CurYTD_ADR") Is System.DBNull.Value Then
                    txtCurYTD_ADR.Text = Format(0, "C")
                Else
                    txtCurYTD_ADR.Text = Format(dr.Item("CurYTD_ADR"), "C")
                End If
                If dr.Item("CurYTDNights") Is System.DBNull.Value Then
                    txtCurYTDNights.Text = 0
                Else
                    txtCurYTDNights.Text = dr.Item("CurYTDNights")
                End If
                If dr.Item("CurYTDRev") Is System.DBNull.Value Then
                    txtCurYTDRev.Text = Format(0, "C")
                Else
                    txtCurYTDRev.Text = Format(dr.Item("CurYTDRev"), "C")
                End If


                If dr.Item("LastMTD_ADR") Is System.DBNull.Value Then
                    txtLastMTD_ADR.Text = Format(0, "C")
                Else
                    txtLastMTD_ADR.Text = Format(dr.Item("LastMTD_ADR"), "C")
                End If
                If dr.Item("LastMTDNights") Is System.DBNull.Value Then
                    txtLastMTDNights.Text = 0
                Else
                    txtLastMTDNights.Text = dr.Item("LastMTDNights")
                End If
                If dr.Item("LastMTDRev") Is System.DBNull.Value Then
                    txtLastMTDRev.Text = Format(0, "C")
                Else
                    txtLastMTDRev.Text = Format(dr.Item("LastMTDRev"), "C")
                End If
                If dr.Item("LastYTD_ADR") Is System.DBNull.Value Then
                    txtLastYTD_ADR.Text = Format(0, "C")
                Else
                    txtLastYTD_ADR.Text = Format(dr.Item("LastYTD_ADR"), "C")
                End If
                If dr.Item("LastYTDNights") Is System.DBNull.Value Then
                    txtLastYTDNights.Text = 0
                Else
                    txtLastYTDNights.Text = dr.Item("LastYTDNights")
                End If
                If dr.Item("LastYTDRev") Is System.DBNull.Value Then
                    txtLastYTDRev.Text = Format(0, "C")
                Else
                    txtLastYTDRev.Text = Format(dr.Item("LastYTDRev"), "C")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validation checks the first name, then the last name, then the category, moving focus to the
    ''' first failing control and throwing its message. The values are written into the first row of
    ''' mdtOwner, which is the row loaded by the OwnerID filter, and the whole table is passed to
    ''' UpdateOwner.
    ''' </summary>
    Private Sub UpdateOwnerInfo()
        Dim dr As DataRow
        Dim blnVal As Boolean = True

        Try

            If txtFName.Text.Length = 0 Then
                txtFName.Focus()
                Throw New Exception(m_sMsg_First_Name_Required)
            End If

            If txtLName.Text.Length = 0 Then
                txtLName.Focus()
                Throw New Exception(m_sMsg_Last_Name_Required)
            End If

            ' The blank category entry has ID 0, so it fails this check.
            If cboCategory.SelectedValue <= 0 Then
                cboCategory.Focus()
                Throw New Exception(m_sMsg_Category_Code_Required)
            End If

            dr = mdtOwner.Rows(0)
            dr.Item("OwnerFName") = txtFName.Text
            dr.Item("OwnerLName") = txtLName.Text
            dr.Item("Addr1") = txtAdd1.Text
            dr.Item("Addr2") = txtAdd2.Text
            dr.Item("City") = txtCity.Text
            dr.Item("State") = txtState.Text
            dr.Item("Zip") = txtZip.Text
            dr.Item("CountryID") = cboCountry.SelectedValue
            dr.Item("CountryCode") = txtContactCountryCode.Text
            dr.Item("AreaCode") = txtContactAreaCode.Text
            ' The phone and fax text is trimmed and passed through Utility.UnformatPhone before it
            ' is stored.
            dr.Item("Telephone") = Utility.UnformatPhone(VB.Trim(txtContactTel.Text))
            dr.Item("TelExt") = txtContactTelExt.Text
            dr.Item("Fax") = Utility.UnformatPhone(VB.Trim(txtContactFax.Text))
            dr.Item("FaxExt") = txtContactFaxExt.Text
            dr.Item("Email") = txtContactEmail.Text
            dr.Item("OwnerCatCodeID") = cboCategory.SelectedValue
            dr.Item("FedID") = txtFedID.Text

            ' The row stores True only when the Yes option is checked, and False otherwise.
            Select Case btn1099Yes.Checked
                Case blnVal
                    dr.Item("Form1099") = True
                Case Else
                    dr.Item("Form1099") = False
            End Select

            dr.Item("PhoneTypeID1") = cboPhoneType1.SelectedValue
            dr.Item("PhoneTypeID2") = cboPhoneType2.SelectedValue

            Business.Owner.UpdateOwner(mdtOwner)

        Catch ex As Exception
            ' The exception is rethrown so that pbSave_Click shows it and skips the reset.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Refuses to change the link if the owner combo no longer matches gOwnerID. A cleared room
    ''' unlinks the room recorded in mRoomID by giving it owner 0, and otherwise the selected room
    ''' is assigned to the owner.
    ''' </summary>
    Private Sub UpdateRoomOwner()
        Try
            If gOwnerID <> CInt(cboOwnerName.SelectedValue) Then
                Throw New Exception(m_sMsg_Can_not_update_Please_reselect_owner)
            Else
                If CInt(cboRoom.SelectedValue) = 0 Then
                    Business.Owner.UpdateRoomOwner(mRoomID, 0)
                Else
                    Business.Owner.UpdateRoomOwner(cboRoom.SelectedValue, gOwnerID)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same three validations as UpdateOwnerInfo, then adds a new row to mdtOwner and
    ''' passes the table to InsertOwner. The new owner's ID is then found by first and last name,
    ''' and the owner is linked to the selected room.
    ''' </summary>
    Private Sub InsertNewRow()
        Dim trRow As DataRow
        Dim dtOwner As DataTable
        Dim blnVal As Boolean = True
        Dim ownerObj As New Owner

        Try
            If txtFName.Text.Length = 0 Then
                txtFName.Focus()
                Throw New Exception(m_sMsg_First_Name_Required)
            End If

            If txtLName.Text.Length = 0 Then
                txtLName.Focus()
                Throw New Exception(m_sMsg_Last_Name_Required)
            End If

            If cboCategory.SelectedValue <= 0 Then
                cboCategory.Focus()
                Throw New Exception(m_sMsg_Category_Code_Required)
            End If

            dtOwner = mdtOwner
            trRow = dtOwner.NewRow
            trRow.Item("OwnerFName") = txtFName.Text
            trRow.Item("OwnerLName") = txtLName.Text
            trRow.Item("Addr1") = txtAdd1.Text
            trRow.Item("Addr2") = txtAdd2.Text
            trRow.Item("City") = txtCity.Text
            trRow.Item("State") = txtState.Text
            trRow.Item("Zip") = txtZip.Text
            trRow.Item("CountryID") = cboCountry.SelectedValue
            trRow.Item("CountryCode") = txtContactCountryCode.Text
            trRow.Item("AreaCode") = txtContactAreaCode.Text
            ' For insert, the phone and fax text goes through Utility.OnlyNumeric, whereas
            ' UpdateOwnerInfo uses UnformatPhone on the trimmed text.
            trRow.Item("Telephone") = Utility.OnlyNumeric(txtContactTel.Text)
            trRow.Item("TelExt") = txtContactTelExt.Text
            trRow.Item("Fax") = Utility.OnlyNumeric(txtContactFax.Text)
            trRow.Item("FaxExt") = txtContactFaxExt.Text
            trRow.Item("Email") = txtContactEmail.Text
            trRow.Item("OwnerCatCodeID") = cboCategory.SelectedValue
            trRow.Item("FedID") = txtFedID.Text

            Select Case btn1099Yes.Checked
                Case blnVal
                    trRow.Item("Form1099") = True
                Case Else
                    trRow.Item("Form1099") = False
            End Select

            trRow.Item("PhoneTypeID1") = cboPhoneType1.SelectedValue
            trRow.Item("PhoneTypeID2") = cboPhoneType2.SelectedValue

            dtOwner.Rows.Add(trRow)
            Business.Owner.InsertOwner(mdtOwner)
            ' The first column of the first row returned by the name lookup is taken as the new
            ' owner's ID.
            gOwnerID = Business.Owner.GetOwnerID(txtFName.Text, txtLName.Text).Rows(0).Item(0)
            Dim iRoomID As Integer = cboRoom.SelectedValue
            ' The room is linked only when a positive owner ID came back.
            If gOwnerID > 0 Then
                ownerObj.SetRoom(iRoomID, gOwnerID)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    ''' <summary>
    ''' Empty handler; owner choices are handled in cboOwnerName_SelectionChangeCommitted, which
    ''' fires only on user changes.
    ''' </summary>
    Private Sub cboOwnerName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOwnerName.SelectedIndexChanged

    End Sub
End Class
