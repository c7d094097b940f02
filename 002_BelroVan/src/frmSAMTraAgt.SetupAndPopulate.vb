' Runs the travel-agent maintenance form from loading through display of an agent. On load it
' fetches the travel agent, accounting period and agent statistic tables, binds the combo boxes
' and text boxes, moves to the accounting period that covers the accounting date, and resets the
' detail fields through ClearAgent. SetupSourceControls switches which controls can be edited for
' each eFormMode. ClearAgent resets every field to its default and then applies a mode.
' PopulateAgent copies the row matching mTravelAgentID into the controls and then switches to
' BROWSE_SOURCE_SELECTED. FormLoaded is held False while controls are changed in code and is set
' back to True afterwards.
Imports FluentValidation
Imports System.ComponentModel
Imports BelroVan.Business

Partial Public Class frmSAMTraAgt
    Inherits System.Windows.Forms.Form

    '*-------------------- Properties ----------------------------
    Public Property GenID As Integer
        Set(ByVal Value As Integer)
            ' Both flags are raised before the combo selection changes, so the selection happens
            ' while the form counts as loaded and focused.
            m_bFormHasFocus = True
            FormLoaded = True
            ' Value is matched against the ID member of marrAgents, so -1 selects the blank entry
            ' that SetupComboBoxes puts at index 0.
            cboIATA.SelectedValue = Value
        End Set
        Get

        End Get
    End Property

    ''' <summary>
    ''' Order matters here: the tables must be loaded before SetupTextBoxes binds to them, and the
    ''' combos must be bound before ClearAgent assigns SelectedValue on them.
    ''' </summary>
    Private Sub frmSAMRepFor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iCounter As Integer

        '-- translation
        Globals.Translate.TranslateForm(Me)

        Try
            ' FormLoaded stays False until loading succeeds; the early Exit Sub in the Catch
            ' leaves it False.
            FormLoaded = False

            ' The statistic table is requested with an ordering clause on AcctPeriodID. The agent
            ' and period tables are requested with an empty argument.
            mdtTravelAgent = Globals.Tables.TravelAgent("")
            mdtAccountingPeriod = Globals.Tables.AccountingPeriod("")
            ' The accounting date is kept as a short date string and compared with each period's
            ' StartDate and EndDate in the loop below.
            mAccountingDate = Utility.AccountingTimeStamp.ToShortDateString
            mdtTravelAgentStatistic = Globals.Tables.TravelAgentStatistic("order by AcctPeriodID")
        Catch ex As Exception
            ' If any table fails to load, the error is shown and the rest of Load is skipped, so
            ' no bindings, mode or defaults are set up.
            ExceptionHandler.CatchError(ex, "populate datasets", True)
            MsgBox(ExceptionHandler.Message, , m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try
        ' These currency managers come from the form's BindingContext for the same tables that
        ' SetupTextBoxes binds to. Setting their Position therefore changes which row the bound
        ' text boxes show.
        mcmAccountingPeriod = BindingContext(mdtAccountingPeriod)
        mcmTravelAgentSourceCode = BindingContext(mdtTravelAgent)
        mcmTravelAgentStatistic = BindingContext(mdtTravelAgentStatistic)

        ' Every session starts in browse mode with no agent chosen. ClearAgent at the end of Load
        ' applies this mode to the controls.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

        SetupComboBoxes()
        SetupTextBoxes()

        ' Defaults to the first column of the first period row. This assumes at least one period
        ' exists, because Rows(0) is read outside the Try block.
        mAcctPeriodID = mdtAccountingPeriod.Rows(0).Item(0)
        ' find appropriate accounting period
        For iCounter = 0 To mdtAccountingPeriod.Rows.Count - 1
            ' The first row that matches wins. A row with a null StartDate is taken at once,
            ' otherwise a row whose StartDate to EndDate range contains the accounting date. For
            ' example, with rows Jan 1–Jan 31 and Feb 1–Feb 28 and an accounting date of Feb 10,
            ' index 1 is chosen. If nothing matches, the first row stays selected.
            If mdtAccountingPeriod.Rows(iCounter).Item("StartDate") Is System.Convert.DBNull Then
                ' Moving the currency manager makes the bound start and end date text boxes show
                ' this period.
                mcmAccountingPeriod.Position = iCounter
                mAcctPeriodID = mdtAccountingPeriod.Rows(iCounter).Item(0)
                Exit For
            ElseIf CDate(mdtAccountingPeriod.Rows(iCounter).Item("StartDate")) <= mAccountingDate _
                        And CDate(mdtAccountingPeriod.Rows(iCounter).Item("EndDate")) >= mAccountingDate Then
                mcmAccountingPeriod.Position = iCounter
                mAcctPeriodID = mdtAccountingPeriod.Rows(iCounter).Item(0)
                Exit For
            End If
        Next
        ' Loading is complete: flags are restored, the buttons are refreshed, and all detail
        ' fields are reset for the initial browse mode.
        FormLoaded = True
        lblNullPeriod.Visible = False
        m_bFormHasFocus = True
        m_bDirty = False
        UpdateSaveCancelButtons()
        ClearAgent(m_FormState)
    End Sub

    ' -------------------------------------------------------------------------
    '  Sets up control data sources 
    ' -------------------------------------------------------------------------
    Private Sub SetupComboBoxes()
        ' Each list gets a blank entry with ID -1 at index 0 before it becomes a DataSource. That
        ' lets ClearAgent and PopulateAgent select "nothing" with SelectedValue = -1.
        marrAgents = BelroVan.Business.Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        marrAgents.Insert(0, New ComboArray("", -1))
        cboIATA.DataSource = marrAgents
        cboIATA.DisplayMember = "Description"
        cboIATA.ValueMember = "ID"
        ' AddHandler adds another handler on every call, so this method is meant to run once per
        ' form, from Load.
        AddHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown

        marrSourceCodes = BelroVan.Business.Utility.BuildComboArray("TravelAgentSourceCode", "Description", "TASourceCodeID", "", "", "", "", True)
        marrSourceCodes.Insert(0, New ComboArray("", -1))
        cboSource.DataSource = marrSourceCodes
        cboSource.DisplayMember = "Description"
        cboSource.ValueMember = "ID"
        AddHandler cboSource.KeyDown, AddressOf Utility.ComboKeyDown

        marrCountry = BelroVan.Business.Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry.Insert(0, New ComboArray("", -1))
        cboCountry.DataSource = marrCountry
        cboCountry.DisplayMember = "Description"
        cboCountry.ValueMember = "ID"
        AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown


        ' Two separate lists are built from the same PhoneType query on purpose. If both combos
        ' shared one list, they would share one currency manager in the form's BindingContext, and
        ' choosing in one would move the other.
        arrPhoneType1 = BelroVan.Business.Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        arrPhoneType2 = BelroVan.Business.Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)

        ' The phone combos are bound only if they have no items yet. Unlike the other combos they
        ' get no blank -1 entry, so SelectedValue = 0 selects ID 0 if that ID is in the list.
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

    ' -------------------------------------------------------------------------
    '  Sets up data bindings to textbox controls. 
    ' -------------------------------------------------------------------------
    Private Sub SetupTextBoxes()

        ' Both date bindings point at mdtAccountingPeriod. They follow the position that Load sets
        ' on mcmAccountingPeriod, and their Format handler shows the value as a short date.
        Dim objBindingStart As New Binding("text", mdtAccountingPeriod, "StartDate")
        Dim objBindingEnd As New Binding("text", mdtAccountingPeriod, "EndDate")
        AddHandler objBindingStart.Format, AddressOf Utility.FormatDateTimeToShortDate
        AddHandler objBindingEnd.Format, AddressOf Utility.FormatDateTimeToShortDate


        With txtAPStartDate
            .DataBindings.Add(objBindingStart)
        End With

        With txtAPEndDate
            .DataBindings.Add(objBindingEnd)
        End With

        ' The revenue and nights boxes follow the current row of mdtTravelAgentStatistic through
        ' its currency manager. Revenue passes through a currency Format handler, while nights is
        ' shown unformatted. Only these four statistic boxes are bound here.
        Dim objBindingRevMTD As New Binding("text", mdtTravelAgentStatistic, "CurrentYearRoomRev")
        AddHandler objBindingRevMTD.Format, AddressOf Utility.DecimalToCurrencyString

        With txtRev_MTD
            .DataBindings.Add(objBindingRevMTD)
        End With
        txtNights_MTD.DataBindings.Add(New Binding("Text", mdtTravelAgentStatistic, "CurrentYearNights"))
        Dim objBindingRevMTDLY As New Binding("text", mdtTravelAgentStatistic, "LastYearRoomRev")


        AddHandler objBindingRevMTDLY.Format, AddressOf Utility.DecimalToCurrencyString
        With txtRev_MTD_LY

            .DataBindings.Add(objBindingRevMTDLY)
        End With
        txtNights_MTD_LY.DataBindings.Add(New Binding("Text", mdtTravelAgentStatistic, "LastYearNights"))

    End Sub

    ' -------------------------------------------------------------------------
    '  Sets control enable/disable according to each form state...
    '
    ' -------------------------------------------------------------------------
    Private Sub SetupSourceControls(ByVal Mode As eFormMode)
        ' Four modes are handled, and any other value leaves the controls as they are. Browse
        ' without a selection lets the user pick from cboIATA with every detail locked. Browse
        ' with a selection unlocks the details. Insert and update hide the combo and show a
        ' free-text IATA box in its place.
        Select Case Mode
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED
                cboIATA.Enabled = True
                cboIATA.Visible = True
                ' Swapping tab indexes (0 against 40) between cboIATA and txtIATA makes whichever
                ' one is visible take first focus.
                cboIATA.TabIndex = 0
                txtIATA.TabIndex = 40
                txtIATA.Clear()
                txtIATA.Visible = False
                txtIATA.ReadOnly = True
                ' In this mode the shared new/delete button shows the add image. In the other
                ' modes it shows the delete image.
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True

                txtAddr1.ReadOnly = True
                txtAddr2.ReadOnly = True
                txtAgency.ReadOnly = True

                txtAreaCode.ReadOnly = True
                txtCity.ReadOnly = True
                txtCommission.ReadOnly = True
                txtContactFName.ReadOnly = True
                txtContactLName.ReadOnly = True
                txtCountryCode.ReadOnly = True
                txtEmail.ReadOnly = True
                txtFax.ReadOnly = True
                txtFaxAreaCode.ReadOnly = True
                txtFaxExt.ReadOnly = True
                txtFedID.ReadOnly = True
                txtTaxNumber.ReadOnly = True
                txtVATNumber.ReadOnly = True
                txtPhone.ReadOnly = True
                txtPhoneExt.ReadOnly = True
                txtZip.ReadOnly = True

                cboCountry.Enabled = False
                cboSource.Enabled = False
                txtState.Enabled = False
                rdo1099No.Enabled = False
                rdo1099Yes.Enabled = False
                rdoEnableNo.Enabled = False
                rdoEnableYes.Enabled = False
                rdoInHouseSales.Enabled = False
                rdoNonComm.Enabled = False
                rdoPrePaidComm.Enabled = False
                rdoRegular.Enabled = False

            Case eFormMode.BROWSE_SOURCE_SELECTED
                cboIATA.Enabled = True
                cboIATA.Visible = True
                cboIATA.TabIndex = 0
                txtIATA.TabIndex = 40
                txtIATA.Clear()
                txtIATA.Visible = False
                txtIATA.ReadOnly = True
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True

                txtAddr1.ReadOnly = False
                txtAddr2.ReadOnly = False
                txtAgency.ReadOnly = False

                txtAreaCode.ReadOnly = False
                txtCity.ReadOnly = False
                txtCommission.ReadOnly = False
                txtContactFName.ReadOnly = False
                txtContactLName.ReadOnly = False
                txtCountryCode.ReadOnly = False
                txtEmail.ReadOnly = False
                txtFax.ReadOnly = False
                txtFaxAreaCode.ReadOnly = False
                txtFaxExt.ReadOnly = False
                txtFedID.ReadOnly = False
                txtTaxNumber.ReadOnly = False
                txtVATNumber.ReadOnly = False
                txtPhone.ReadOnly = False
                txtPhoneExt.ReadOnly = False
                txtZip.ReadOnly = False

                cboCountry.Enabled = True
                cboSource.Enabled = True
                txtState.Enabled = True
                rdo1099No.Enabled = True
                rdo1099Yes.Enabled = True
                rdoEnableNo.Enabled = True
                rdoEnableYes.Enabled = True
                rdoInHouseSales.Enabled = True
                rdoNonComm.Enabled = True
                rdoPrePaidComm.Enabled = True
                rdoRegular.Enabled = True

            Case eFormMode.INSERT
                cboIATA.Enabled = False
                cboIATA.Visible = False
                cboIATA.TabIndex = 40
                ' txtIATA is placed exactly over the hidden combo, so the code entry appears in
                ' the same spot on the form.
                txtIATA.Left = cboIATA.Left
                txtIATA.Top = cboIATA.Top
                txtIATA.TabIndex = 0
                txtIATA.Clear()
                txtIATA.Visible = True
                txtIATA.ReadOnly = False
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                ' Insert hides and disables the new/delete button. Update keeps it available.
                pbNew_Delete.Visible = False
                pbNew_Delete.Enabled = False

                txtAddr1.ReadOnly = False
                txtAddr2.ReadOnly = False
                txtAgency.ReadOnly = False

                txtAreaCode.ReadOnly = False
                txtCity.ReadOnly = False
                txtCommission.ReadOnly = False
                txtContactFName.ReadOnly = False
                txtContactLName.ReadOnly = False
                txtCountryCode.ReadOnly = False
                txtEmail.ReadOnly = False
                txtFax.ReadOnly = False
                txtFaxAreaCode.ReadOnly = False
                txtFaxExt.ReadOnly = False
                txtFedID.ReadOnly = False
                txtTaxNumber.ReadOnly = False
                txtVATNumber.ReadOnly = False
                txtPhone.ReadOnly = False
                txtPhoneExt.ReadOnly = False
                txtZip.ReadOnly = False

                cboCountry.Enabled = True
                cboSource.Enabled = True
                txtState.Enabled = True
                rdo1099No.Enabled = True
                rdo1099Yes.Enabled = True
                rdoEnableNo.Enabled = True
                rdoEnableYes.Enabled = True
                rdoInHouseSales.Enabled = True
                rdoNonComm.Enabled = True
                rdoPrePaidComm.Enabled = True
                rdoRegular.Enabled = True

            Case eFormMode.UPDATE_SOURCE_SELECTED
                cboIATA.Enabled = False
                cboIATA.Visible = False
                cboIATA.TabIndex = 40
                txtIATA.Left = cboIATA.Left
                txtIATA.Top = cboIATA.Top
                txtIATA.TabIndex = 0
                txtIATA.Clear()
                txtIATA.Visible = True
                txtIATA.ReadOnly = False
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True

                txtAddr1.ReadOnly = False
                txtAddr2.ReadOnly = False
                txtAgency.ReadOnly = False

                txtAreaCode.ReadOnly = False
                txtCity.ReadOnly = False
                txtCommission.ReadOnly = False
                txtContactFName.ReadOnly = False
                txtContactLName.ReadOnly = False
                txtCountryCode.ReadOnly = False
                txtEmail.ReadOnly = False
                txtFax.ReadOnly = False
                txtFaxAreaCode.ReadOnly = False
                txtFaxExt.ReadOnly = False
                txtFedID.ReadOnly = False
                txtTaxNumber.ReadOnly = False
                txtVATNumber.ReadOnly = False
                txtPhone.ReadOnly = False
                txtPhoneExt.ReadOnly = False
                txtZip.ReadOnly = False

                cboCountry.Enabled = True
                cboSource.Enabled = True
                txtState.Enabled = True
                rdo1099No.Enabled = True
                rdo1099Yes.Enabled = True
                rdoEnableNo.Enabled = True
                rdoEnableYes.Enabled = True
                rdoInHouseSales.Enabled = True
                rdoNonComm.Enabled = True
                rdoPrePaidComm.Enabled = True
                rdoRegular.Enabled = True
        End Select
        ' Button state is recalculated after each mode change. DoEvents then processes pending
        ' window messages so the changes are drawn at once, and it may also run other queued event
        ' handlers before this method returns.
        UpdateSaveCancelButtons()
        Application.DoEvents()
    End Sub

    ' -------------------------------------------------------------------------
    '  Sets control data
    ' -------------------------------------------------------------------------
    Private Sub ClearAgent(ByVal Mode As eFormMode)
        Dim sIATA As String

        ' FormLoaded is False while every field is reset below and is set True again only at the
        ' end.
        FormLoaded = False

        ' The combo text is saved before the combo is reset. In insert or update mode it is copied
        ' back into txtIATA at the end, because SetupSourceControls clears that box.
        sIATA = Trim(cboIATA.Text)

        ' The blank -1 entry is selected both before and after the mode switch, so the combo ends
        ' on the blank line once the controls have their final state.
        cboIATA.SelectedValue = -1

        SetupSourceControls(Mode)

        cboIATA.SelectedValue = -1

        txtAgency.Clear()
        txtAddr1.Clear()
        txtAddr2.Clear()
        txtCity.Clear()
        txtState.Text = ""
        txtZip.Clear()
        ' The default country comes from the property information, and a null country there falls
        ' back to the blank -1 entry. PopulateAgent uses the same rule for agents without a
        ' CountryID.
        cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))


        txtFedID.Clear()
        txtTaxNumber.Clear()
        txtVATNumber.Clear()
        ' Defaults for a new agent: no 1099, regular agent type, 10 percent commission and
        ' incentive enabled.
        rdo1099No.Checked = True
        rdo1099Yes.Checked = False
        cboSource.SelectedValue = -1
        txtContactFName.Clear()
        txtContactLName.Clear()
        txtCountryCode.Clear()
        txtAreaCode.Clear()
        txtFaxAreaCode.Clear()
        txtPhone.Clear()
        txtPhoneExt.Clear()
        txtFax.Clear()
        txtFaxExt.Clear()
        txtEmail.Clear()

        rdoRegular.Checked = True
        rdoNonComm.Checked = False
        rdoPrePaidComm.Checked = False
        rdoInHouseSales.Checked = False
        txtCommission.Text = "10"
        rdoEnableYes.Checked = True
        rdoEnableNo.Checked = False

        ' All statistic boxes are cleared, including the year-to-date and ADR boxes that
        ' SetupTextBoxes does not bind.
        txtADR_MTD.Clear()
        txtADR_MTD_LY.Clear()
        txtADR_YTD.Clear()
        txtADR_YTD_LY.Clear()
        txtNights_MTD.Clear()
        txtNights_MTD_LY.Clear()
        txtNights_YTD.Clear()
        txtNights_YTD_LY.Clear()
        txtRev_MTD.Clear()
        txtRev_MTD_LY.Clear()
        txtRev_YTD.Clear()
        txtRev_YTD_LY.Clear()
        ' An ID of 0 marks that no agent is loaded. PopulateAgent matches against this field.
        mTravelAgentID = 0

        ' The phone type defaults differ: the first combo selects ID 0 and the second selects ID
        ' 1.
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1
        txtComments.Clear()
        ' Every change above was made in code, so the form is marked as having no unsaved edits.
        m_bDirty = False
        ' Only the insert and update modes use the free-text IATA box, so focus goes there with
        ' the saved code. The browse modes put focus on the combo.
        If Mode = eFormMode.INSERT Or Mode = eFormMode.UPDATE_SOURCE_SELECTED Then
            txtIATA.Text = sIATA
            txtIATA.Focus()
        Else
            cboIATA.Focus()
        End If

        FormLoaded = True
    End Sub

    ' -------------------------------------------------------------------------
    '  Fills control data with mVarible.
    ' -------------------------------------------------------------------------
    Private Sub PopulateAgent()

        ' The agent table is searched linearly for the row whose TravelAgentID equals
        ' mTravelAgentID, and only the first match is used. That row also becomes the current
        ' position of the table's currency manager.
        Dim i As Integer
        For i = 0 To mdtTravelAgent.Rows.Count - 1
            If CInt(mdtTravelAgent.Rows(i).Item("TravelAgentID")) = mTravelAgentID Then
                BindingContext.Item(mdtTravelAgent).Position = i

                ' AgencyName and Addr1 are copied without a DBNull test, so this code depends on
                ' those columns holding values. Every other text column below maps DBNull to an
                ' empty string.
                txtAgency.Text = mdtTravelAgent.Rows(i).Item("AgencyName")
                txtAddr1.Text = mdtTravelAgent.Rows(i).Item("Addr1")
                If mdtTravelAgent.Rows(i).Item("Addr2") Is DBNull.Value Then
                    txtAddr2.Text = ""
                Else
                    txtAddr2.Text = mdtTravelAgent.Rows(i).Item("Addr2")
                End If
                If mdtTravelAgent.Rows(i).Item("City") Is DBNull.Value Then
                    txtCity.Text = ""
                Else
                    txtCity.Text = mdtTravelAgent.Rows(i).Item("City")
                End If
                If mdtTravelAgent.Rows(i).Item("State") Is DBNull.Value Then
                    txtState.Text = ""
                Else
                    txtState.Text = mdtTravelAgent.Rows(i).Item("State")
                End If
                If mdtTravelAgent.Rows(i).Item("Zip") Is DBNull.Value Then
                    txtZip.Text = ""
                Else
                    txtZip.Text = mdtTravelAgent.Rows(i).Item("Zip")
                End If

                ' An agent without a country falls back to the property's country, or to the blank
                ' -1 entry when that is null too. This is the same rule ClearAgent uses.
                If mdtTravelAgent.Rows(i).Item("CountryID") Is System.DBNull.Value Then
                    cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))

                Else
                    cboCountry.SelectedValue = mdtTravelAgent.Rows(i).Item("CountryID")
                End If

                If mdtTravelAgent.Rows(i).Item("FedID") Is DBNull.Value Then
                    txtFedID.Text = ""
                Else
                    txtFedID.Text = mdtTravelAgent.Rows(i).Item("FedID")
                End If

                If mdtTravelAgent.Rows(i).Item("TaxNumber") Is DBNull.Value Then
                    txtTaxNumber.Text = ""
                Else
                    txtTaxNumber.Text = mdtTravelAgent.Rows(i).Item("TaxNumber")
                End If

                If mdtTravelAgent.Rows(i).Item("VATNumber") Is DBNull.Value Then
                    txtVATNumber.Text = ""
                Else
                    txtVATNumber.Text = mdtTravelAgent.Rows(i).Item("VATNumber")
                End If

                ' Form1099 picks one radio of the yes/no pair. Checking one button of a group
                ' unchecks its partner.
                If mdtTravelAgent.Rows(i).Item("Form1099") = True Then
                    rdo1099Yes.Checked = True
                Else
                    rdo1099No.Checked = True

                End If
                ' A missing source code selects the blank -1 entry added in SetupComboBoxes.
                If mdtTravelAgent.Rows(i).Item("TASourceCodeID") Is DBNull.Value Then
                    cboSource.SelectedValue = -1
                Else
                    cboSource.SelectedValue = mdtTravelAgent.Rows(i).Item("TASourceCodeID")
                End If

                If mdtTravelAgent.Rows(i).Item("ContactFName") Is DBNull.Value Then
                    txtContactFName.Text = ""
                Else
                    txtContactFName.Text = mdtTravelAgent.Rows(i).Item("ContactFName")
                End If

                If mdtTravelAgent.Rows(i).Item("ContactLName") Is DBNull.Value Then
                    txtContactLName.Text = ""
                Else
                    txtContactLName.Text = mdtTravelAgent.Rows(i).Item("ContactLName")
                End If

                If mdtTravelAgent.Rows(i).Item("CountryCode") Is DBNull.Value Then
                    txtCountryCode.Text = ""
                Else
                    txtCountryCode.Text = mdtTravelAgent.Rows(i).Item("CountryCode")
                End If

                If mdtTravelAgent.Rows(i).Item("AreaCode") Is DBNull.Value Then
                    txtAreaCode.Text = ""
                Else
                    txtAreaCode.Text = mdtTravelAgent.Rows(i).Item("AreaCode")
                End If

                If mdtTravelAgent.Rows(i).Item("FaxAreaCode") Is DBNull.Value Then
                    txtFaxAreaCode.Text = ""
                Else
                    txtFaxAreaCode.Text = mdtTravelAgent.Rows(i).Item("FaxAreaCode")
                End If

                If mdtTravelAgent.Rows(i).Item("Telephone") Is DBNull.Value Then
                    txtPhone.Text = ""
                Else
                    ' Telephone and fax numbers are passed through Utility.FormatPhone before
                    ' display. Extensions and area codes are copied as stored.
                    txtPhone.Text = Utility.FormatPhone(mdtTravelAgent.Rows(i).Item("Telephone"))
                End If

                If mdtTravelAgent.Rows(i).Item("TelExt") Is DBNull.Value Then
                    txtPhoneExt.Text = ""
                Else
                    txtPhoneExt.Text = mdtTravelAgent.Rows(i).Item("TelExt")
                End If

                If mdtTravelAgent.Rows(i).Item("Fax") Is DBNull.Value Then
                    txtFax.Text = ""
                Else
                    txtFax.Text = Utility.FormatPhone(mdtTravelAgent.Rows(i).Item("Fax"))
                End If

                If mdtTravelAgent.Rows(i).Item("FaxExt") Is DBNull.Value Then
                    txtFaxExt.Text = ""
                Else
                    txtFaxExt.Text = mdtTravelAgent.Rows(i).Item("FaxExt")
                End If

                If mdtTravelAgent.Rows(i).Item("Email") Is DBNull.Value Then
                    txtEmail.Text = ""
                Else
                    txtEmail.Text = mdtTravelAgent.Rows(i).Item("Email")
                End If


                ' Type IDs 1 to 4 map to the regular, non-commission, prepaid and in-house radios.
                ' Only type 2 makes the commission box read-only. A null or unlisted type leaves
                ' the radios as they were.
                If mdtTravelAgent.Rows(i).Item("TravelAgentTypeID") IsNot DBNull.Value Then
                    If mdtTravelAgent.Rows(i).Item("TravelAgentTypeID") = 1 Then
                        rdoRegular.Checked = True
                        txtCommission.ReadOnly = False

                    ElseIf mdtTravelAgent.Rows(i).Item("TravelAgentTypeID") = 2 Then
                        rdoNonComm.Checked = True
                        txtCommission.ReadOnly = True

                    ElseIf mdtTravelAgent.Rows(i).Item("TravelAgentTypeID") = 3 Then
                        rdoPrePaidComm.Checked = True
                        txtCommission.ReadOnly = False

                    ElseIf mdtTravelAgent.Rows(i).Item("TravelAgentTypeID") = 4 Then
                        rdoInHouseSales.Checked = True
                        txtCommission.ReadOnly = False
                    End If

                End If

                ' Commission is converted with CDec before it is shown, so it is not tested for
                ' DBNull like the text columns.
                txtCommission.Text = CDec(mdtTravelAgent.Rows(i).Item("commission"))
                If mdtTravelAgent.Rows(i).Item("EnableTAIncentive") = True Then
                    rdoEnableYes.Checked = True
                Else
                    rdoEnableNo.Checked = True
                End If

                ' A missing phone type selects ID 0 in both combos, unlike ClearAgent, which puts
                ' the second combo on ID 1.
                If mdtTravelAgent.Rows(i).Item("PhoneTypeID1") IsNot System.Convert.DBNull Then
                    cboPhoneType1.SelectedValue = CType(mdtTravelAgent.Rows(i).Item("PhoneTypeID1"), Integer)
                Else
                    cboPhoneType1.SelectedValue = 0
                End If
                If mdtTravelAgent.Rows(i).Item("PhoneTypeID2") IsNot System.Convert.DBNull Then
                    cboPhoneType2.SelectedValue = CType(mdtTravelAgent.Rows(i).Item("PhoneTypeID2"), Integer)
                Else
                    cboPhoneType2.SelectedValue = 0
                End If

                If mdtTravelAgent.Rows(i).Item("Remarks") IsNot System.Convert.DBNull Then
                    txtComments.Text = CType(mdtTravelAgent.Rows(i).Item("Remarks"), String)
                Else
                    txtComments.Text = ""
                End If

                ' The search stops at the first matching row.
                Exit For

            End If
        Next

        ' These lines run whether or not a row matched. The form enters browse-with-selection mode
        ' and is marked clean, and the mode is then applied to the controls.
        m_FormState = eFormMode.BROWSE_SOURCE_SELECTED
        m_bDirty = False
        SetupSourceControls(m_FormState)

    End Sub

End Class
