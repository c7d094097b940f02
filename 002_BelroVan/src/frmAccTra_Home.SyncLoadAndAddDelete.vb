' Option Compare Text makes every "=" and "<>" string comparison in this file ignore case. The
' form code lets a user look up a travel agent in a cached table, shows its contact and tax
' details and its revenue figures, and lets them add or delete agents. On Load it translates the
' form, binds the combo lists, loads the agent and accounting-period tables, picks the current
' accounting period and calls SyncRecords with gTAID. SyncRecords copies the matching row into the
' controls, then picks a mode: MODIFY with revenue details, or LOOKUP. ChangeAddNewSetting swaps
' combos and text boxes for each mode, and the add, delete and reload paths end up back in it.
' gTAID, m_Mode and m_bLoading are the shared state these methods read and reset.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports BelroVan.Business.TravelAgent
Imports BelroVan.Controls
Imports BelroVan.Business.Globals


Partial Public Class frmAccTra_Home
    Inherits System.Windows.Forms.Form


    '*******************************************************************
    'NAME:              SyncRecords
    'DESCRIPTION:       Synchronizes controls on screen with the database 
    'RETURNS:           Nothing
    'PARAMETERS:        Record ID of travel agent selected 
    '*******************************************************************
    Private Sub SyncRecords(ByVal iTravelAgentID As Integer)
        ' Any exception while copying, such as a failed CInt or a missing column, is shown in a
        ' message box and leaves the remaining controls and m_Mode untouched.
        Try
            Dim TARow As DataRow
            ' Zero or less means no agent is chosen; Add New and Delete both pass 0, so the screen
            ' is cleared and put back into lookup mode.
            If iTravelAgentID > 0 Then
                gTAID = -1 'set the ta id to -1 to prevent kicking off the ID's TextChanged event when syncing
                ' Walks the cached mdtTA rows in order. If no row matches, gTAID stays -1, the
                ' mode drops to LOOKUP below, and the controls keep whatever the previous agent
                ' left in them, because nothing clears them on that path.
                For Each TARow In mdtTA.Rows
                    If CInt(TARow.Item("TravelAgentID")) = iTravelAgentID Then
                        gTAID = iTravelAgentID
                        txtIATA.Text = TARow.Item("IATA")
                        ' Each nullable column maps DBNull to an empty string, so a null field
                        ' blanks the box instead of leaving the previous agent's text behind.
                        If TARow.Item("AgencyName") IsNot Convert.DBNull Then
                            txtAGencyName.Text = TARow.Item("AgencyName")
                        Else
                            txtAGencyName.Text = String.Empty
                        End If
                        If TARow.Item("Addr1") IsNot Convert.DBNull Then
                            txtAdd1.Text = TARow.Item("Addr1")
                        Else
                            txtAdd1.Text = String.Empty
                        End If
                        If TARow.Item("Addr2") IsNot Convert.DBNull Then
                            txtAdd2.Text = TARow.Item("Addr2")
                        Else
                            txtAdd2.Text = String.Empty
                        End If
                        If TARow.Item("City") IsNot Convert.DBNull Then
                            txtCity.Text = TARow.Item("City")
                        Else
                            txtCity.Text = String.Empty
                        End If
                        If TARow.Item("State") IsNot Convert.DBNull Then
                            txtState.Text = TARow.Item("State")
                        Else
                            txtState.Text = String.Empty
                        End If
                        If TARow.Item("Zip") IsNot Convert.DBNull Then
                            txtZip.Text = TARow.Item("Zip")
                        Else
                            txtZip.Text = String.Empty
                        End If
                        If TARow.Item("AreaCode") IsNot Convert.DBNull Then
                            txtContactAreaCode.Text = TARow.Item("AreaCode")
                        Else
                            txtContactAreaCode.Text = String.Empty
                        End If
                        If TARow.Item("FaxAreaCode") IsNot Convert.DBNull Then
                            txtContactAreaCodeFax.Text = TARow.Item("FaxAreaCode")
                        Else
                            txtContactAreaCodeFax.Text = String.Empty
                        End If
                        If TARow.Item("CountryCode") IsNot Convert.DBNull Then
                            txtContactCountryCode.Text = TARow.Item("CountryCode")
                        Else
                            txtContactCountryCode.Text = String.Empty
                        End If
                        If TARow.Item("CountryID") IsNot Convert.DBNull Then
                            If CInt(TARow.Item("CountryID")) = 1 Then
                                cboCountry.SelectedValue = 1
                            Else
                                cboCountry.SelectedValue = CInt(TARow.Item("CountryID"))
                            End If
                        Else
                            ' With no country on the agent, this falls back to the Country of the
                            ' first row of the first table from GetPropertyInfo, or -1 when that
                            ' is null too. IIf evaluates both of its value arguments, so
                            ' GetPropertyInfo is called twice on every pass through this line.
                            cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
                        End If

                        If TARow.Item("Email") IsNot Convert.DBNull Then
                            txtContactEmail.Text = TARow.Item("Email")
                        Else
                            txtContactEmail.Text = String.Empty
                        End If

                        'Multi-Phone
                        If TARow.Item("Fax") IsNot Convert.DBNull Then
                            ' Fax and telephone are shown through FormatPhone, while the
                            ' extensions and area codes are shown as stored.
                            txtContactFax.Text = FormatPhone(TARow.Item("Fax"))
                        Else
                            txtContactFax.Text = String.Empty
                        End If

                        If TARow.Item("FaxExt") IsNot Convert.DBNull Then
                            txtContactFaxExt.Text = TARow.Item("FaxExt")
                        Else
                            txtContactFaxExt.Text = String.Empty
                        End If

                        If TARow.Item("ContactFName") IsNot Convert.DBNull Then
                            txtContactFName.Text = TARow.Item("ContactFName")
                        Else
                            txtContactFName.Text = String.Empty
                        End If

                        If TARow.Item("ContactLName") IsNot Convert.DBNull Then
                            txtContactLName.Text = TARow.Item("ContactLName")
                        Else
                            txtContactLName.Text = String.Empty
                        End If

                        If TARow.Item("Telephone") IsNot Convert.DBNull Then
                            txtContactTel.Text = FormatPhone(TARow.Item("Telephone"))
                        Else
                            txtContactTel.Text = String.Empty
                        End If

                        If TARow.Item("TelExt") IsNot Convert.DBNull Then
                            txtContactTelExt.Text = TARow.Item("TelExt")
                        Else
                            txtContactTelExt.Text = String.Empty
                        End If

                        If TARow.Item("FedID") IsNot Convert.DBNull Then
                            txtFedID.Text = TARow.Item("FedID")
                        Else
                            txtFedID.Text = String.Empty
                        End If

                        If TARow.Item("TaxNumber") IsNot Convert.DBNull Then
                            txtTaxNumber.Text = TARow.Item("TaxNumber")
                        Else
                            txtTaxNumber.Text = String.Empty
                        End If

                        If TARow.Item("VATNumber") IsNot Convert.DBNull Then
                            txtVATNumber.Text = TARow.Item("VATNumber")
                        Else
                            txtVATNumber.Text = String.Empty
                        End If

                        If TARow.Item("Commission") IsNot Convert.DBNull Then
                            txtComm.Text = TARow.Item("Commission")
                        Else
                            txtComm.Text = String.Empty

                        End If

                        ' A null lookup ID selects 0, which is the ID of the blank entry LoadCombo
                        ' inserts at the top of the source, type and country lists.
                        If TARow.Item("TASourceCodeID") IsNot Convert.DBNull Then
                            cboSource.SelectedValue = CInt(TARow.Item("TASourceCodeID"))
                        Else
                            cboSource.SelectedValue = 0
                        End If

                        If TARow.Item("TravelAgentTypeID") IsNot Convert.DBNull Then
                            cboTAType.SelectedValue = CInt(TARow.Item("TravelAgentTypeID"))
                        Else
                            cboTAType.SelectedValue = 0
                        End If

                        ' The Yes/No radio pair is always set as complements. A stored True gives
                        ' Yes checked and No unchecked, and a null is treated as No.
                        If TARow.Item("Form1099") IsNot Convert.DBNull Then
                            btn1099Yes.Checked = TARow.Item("Form1099")
                            btn1099No.Checked = Not CBool(TARow.Item("Form1099"))
                        Else
                            btn1099Yes.Checked = False
                            btn1099No.Checked = True
                        End If

                        If TARow.Item("EnableTAIncentive") IsNot Convert.DBNull Then
                            btnIncentiveYes.Checked = TARow.Item("EnableTAIncentive")
                            btnIncentiveNo.Checked = Not CBool(TARow.Item("EnableTAIncentive"))
                        Else
                            btnIncentiveYes.Checked = False
                            btnIncentiveNo.Checked = True
                        End If


                        ' A null language selects index 0, the blank entry LoadCombo inserts. This
                        ' combo is reset by index, whereas the others are reset by value.
                        If TARow.Item("LanguageID") IsNot Convert.DBNull Then
                            cboLang.SelectedValue = TARow.Item("LanguageID")
                        Else
                            cboLang.SelectedIndex = 0
                        End If

                        ' LoadCombo inserts no blank entry into the phone type lists, so selecting
                        ' 0 lands on an item only if the PhoneType table itself has an ID of 0.
                        If TARow.Item("PhoneTypeID1") IsNot Convert.DBNull Then
                            cboPhoneType1.SelectedValue = CInt(TARow.Item("PhoneTypeID1"))
                        Else
                            cboPhoneType1.SelectedValue = 0
                        End If

                        If TARow.Item("PhoneTypeID2") IsNot Convert.DBNull Then
                            cboPhoneType2.SelectedValue = CInt(TARow.Item("PhoneTypeID2"))
                        Else
                            cboPhoneType2.SelectedValue = 0
                        End If

                        If TARow.Item("Remarks") IsNot Convert.DBNull Then
                            txtComments.Text = TARow.Item("Remarks")
                        Else
                            txtComments.Text = ""
                        End If

                        ' Stops at the first matching row, so a duplicate TravelAgentID further
                        ' down is never shown.
                        Exit For
                    End If
                Next

                ' gTAID is positive only when a row matched above, because it was set to -1 before
                ' the scan.
                If gTAID > 0 Then
                    m_Mode = eMode.MODIFY
                    ' Revenue details are filled before ChangeAddNewSetting. MODIFY then hides the
                    ' lookup combos and records their current selected values in
                    ' m_iCurrAgencyComboSelect and m_iCurrIATAComboSelect.
                    PopulateRevDetails()
                    ChangeAddNewSetting(eMode.MODIFY)
                Else
                    m_Mode = eMode.LOOKUP
                    ChangeAddNewSetting(eMode.LOOKUP)
                End If

            Else
                m_Mode = eMode.LOOKUP
                ' Unlike the no-match case above, an ID of 0 or less clears the text boxes before
                ' switching to lookup.
                ClearTxtBoxes()
                ChangeAddNewSetting(eMode.LOOKUP)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the date range of the accounting period in miAcctPeriodID and the revenue figures for
    ''' gTAID in that period. Period dates come from the cached mdtAcctPd table, and the figures
    ''' come from GetRevenueDetails.
    ''' </summary>
    Private Sub PopulateRevDetails()

        ' In the shown code, SyncRecords calls this only after a match, when gTAID is already
        ' positive.
        If gTAID <> 0 Then

            If Not (mdtAcctPd Is Nothing) AndAlso mdtAcctPd.Rows.Count > 0 Then
                With mdtAcctPd
                    Dim iRow As Integer
                    For iRow = 0 To mdtAcctPd.Rows.Count - 1
                        ' Finds the row for the selected period. The dates go through CDate and an
                        ' implicit conversion to text, which need not match the ToShortDateString
                        ' format that Load uses for the same boxes.
                        If CInt(.Rows(iRow).Item("AcctPeriodID")) = miAcctPeriodID Then
                            txtPdFrom.Text = CDate(.Rows(iRow).Item("StartDate"))
                            txtPdTo.Text = CDate(.Rows(iRow).Item("EndDate"))
                            Exit For
                        End If
                    Next
                End With
            End If

            ' Only the first returned row is used. If the call returns no rows, the revenue boxes
            ' keep the figures of the previously shown agent.
            mdtRev = GetRevenueDetails(gTAID, miAcctPeriodID)

            If Not (mdtRev Is Nothing) AndAlso mdtRev.Rows.Count > 0 Then
                With mdtRev.Rows(0)
                    ' Every figure maps DBNull to 0, so an agent with no stays in a period shows
                    ' zeros rather than blanks.
                    If .Item("CurMTD_ADR") Is DBNull.Value Then
                        txtCurMTD_ADR.Text = 0
                    Else
                        txtCurMTD_ADR.Text = .Item("CurMTD_ADR")
                    End If

                    If .Item("CurMTDNights") Is DBNull.Value Then
                        txtCurMTDNights.Text = 0
                    Else
                        txtCurMTDNights.Text = .Item("CurMTDNights")
                    End If

                    If .Item("CurMTDRev") Is DBNull.Value Then
                        txtCurMTDRev.Text = 0
                    Else
                        txtCurMTDRev.Text = .Item("CurMTDRev")
                    End If

                    If .Item("CurYTD_ADR") Is DBNull.Value Then
                        txtCurYTD_ADR.Text = 0
                    Else
                        txtCurYTD_ADR.Text = .Item("CurYTD_ADR")
                    End If

                    If .Item("CurYTDNights") Is DBNull.Value Then
                        txtCurYTDNights.Text = 0
                    Else
                        txtCurYTDNights.Text = .Item("CurYTDNights")
                    End If

                    If .Item("CurYTDRev") Is DBNull.Value Then
                        txtCurYTDRev.Text = 0
                    Else
                        txtCurYTDRev.Text = .Item("CurYTDRev")
                    End If

                    If .Item("LastMTD_ADR") Is DBNull.Value Then
                        txtLastMTD_ADR.Text = 0
                    Else
                        txtLastMTD_ADR.Text = .Item("LastMTD_ADR")
                    End If

                    If .Item("LastMTDNights") Is DBNull.Value Then
                        txtLastMTDNights.Text = 0
                    Else
                        txtLastMTDNights.Text = .Item("LastMTDNights")
                    End If

                    If .Item("LastMTDRev") Is DBNull.Value Then
                        txtLastMTDRev.Text = 0
                    Else
                        txtLastMTDRev.Text = .Item("LastMTDRev")
                    End If

                    If .Item("LastYTD_ADR") Is DBNull.Value Then
                        txtLastYTD_ADR.Text = 0
                    Else
                        txtLastYTD_ADR.Text = .Item("LastYTD_ADR")
                    End If

                    If .Item("LastYTDNights") Is DBNull.Value Then
                        txtLastYTDNights.Text = 0
                    Else
                        txtLastYTDNights.Text = .Item("LastYTDNights")
                    End If

                    If .Item("LastYTDRev") Is DBNull.Value Then
                        txtLastYTDRev.Text = 0
                    Else
                        txtLastYTDRev.Text = .Item("LastYTDRev")
                    End If

                End With
            End If
        End If

    End Sub


    '*******************************************************************
    'NAME:             frmAccTra_Home_Load
    'DESCRIPTION:      Form Load Event
    '*******************************************************************
    Private Sub frmAccTra_Home_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This starts as an empty table and is replaced by the result of GetCurrentAcctPD below.
        Dim msPopulateAcct As New DataTable

        ' Translation runs before the images and lists are loaded, so the translated button images
        ' set next are not overwritten by it.
        Globals.Translate.TranslateForm(Me)

        ' Image changes
        btnAddNew.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAddNew_Grey")
        btnDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")

        ' m_bLoading is raised for the load. ChangeAddNewSetting, reached through SyncRecords,
        ' sets it back to False when it finishes, so the flag is already False by the time the
        ' combo values are set at the end of Load.
        m_bLoading = True
        ' Get the default commission
        m_dRegularCommission = GetDefaultCommissionRegular()
        m_dInHouseCommission = GetDefaultCommissionInHouse()

        ' Load combo information
        LoadCombo()

        ' mdtTA is the in-memory agent table that both SyncRecords and btnDelete_Click search and
        ' change; mdtAcctPd backs the period lookup in PopulateRevDetails.
        mdtTA = Tables.TravelAgent("")
        mdtAcctPd = Tables.AccountingPeriod("")

        'Get the current accounting period and its date range
        msPopulateAcct = GetCurrentAcctPD()
        ' With no current period, miAcctPeriodID keeps its earlier value and the period date boxes
        ' stay empty.
        If msPopulateAcct.Rows.Count > 0 Then
            ' miCurAcctPdID keeps the current period. miAcctPeriodID, which starts equal to it, is
            ' the period that PopulateRevDetails reads.
            miCurAcctPdID = msPopulateAcct.Rows(0).Item("AcctPeriodID")
            miAcctPeriodID = miCurAcctPdID

            txtPdFrom.Text = CDate(msPopulateAcct.Rows(0).Item("StartDate")).ToShortDateString
            txtPdTo.Text = CDate(msPopulateAcct.Rows(0).Item("EndDate")).ToShortDateString
        End If

        ' Determine mode
        m_Mode = eMode.LOOKUP

        ' Set Field lengths
        SetFieldLengths()

        ' Fill controls with data
        SyncRecords(gTAID)

        ' Set combo box values
        If gTAID > 0 Then
            ' These are set after SyncRecords, so when MODIFY ran inside SyncRecords it captured
            ' the combos' earlier selection (the entry with ID 0 that LoadCombo selects) rather
            ' than gTAID.
            cboIATA.SelectedValue = gTAID
            cboAgency.SelectedValue = gTAID
        End If

        m_bLoading = False
    End Sub


    '*******************************************************************
    'NAME:              SetFieldLengths
    'DESCRIPTION:       Set the textbox length
    'RETURNS:           Nothing
    'PARAMETERS:        None
    '*******************************************************************
    Private Sub SetFieldLengths()
        'IATA
        txtIATA.MaxLength = 15
        'ZIP Code 
        txtZip.MaxLength = 10
        'Contact Country 
        txtContactCountryCode.MaxLength = 3
        'Contact Area 
        txtContactAreaCode.MaxLength = 4
        ' MaxLength limits only what the user types; text assigned in code, as SyncRecords does,
        ' is not cut to these lengths.
        txtContactAreaCodeFax.MaxLength = 4
        'Telephone # 
        txtContactTel.MaxLength = 9
        txtContactTelExt.MaxLength = 5
        'Fax #
        txtContactFax.MaxLength = 9
        txtContactFaxExt.MaxLength = 5
        'Contact email
        txtContactEmail.MaxLength = 50
        'Commission
        txtComm.MaxLength = 5
        'Fed ID
        txtFedID.MaxLength = 20
    End Sub


    '*******************************************************************
    'NAME:             ReloadCombo
    'DESCRIPTION:      Reload the combo box
    'PARAMETERS:       Nothing
    'RETURNS:          Nothing
    'MODIFICATION HISTORY:
    'Date          Reason
    '10/16/2013    Make List Case Insensitive
    '*******************************************************************
    Private Sub ReloadCombo()
        'Repopulate combo boxes
        arrIATA = BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        ' Only the IATA and agency lists are rebuilt, because a delete changes only the agent
        ' list; the other combos keep their bindings.
        arrAgency = BuildComboArray("TravelAgent", "AgencyName", "TravelAgentID", "", "", "", "", True)
        With cboIATA
            ' Index 0 is a placeholder with ID 0, the same entry LoadCombo adds, so the delete
            ' check treats it as no agent selected.
            arrIATA.Insert(0, New ComboArray(m_sMsg_Look_up_IATA_Num & " ", 0))
            ' The old binding is cleared before the rebuilt list is bound. SelectedIndex -1 then
            ' leaves nothing selected, unlike LoadCombo, which selects index 0.
            .DataSource = Nothing
            .DataSource = arrIATA
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
        End With

        With cboAgency
            arrAgency.Insert(0, New ComboArray("", 0))
            .DataSource = Nothing
            .DataSource = arrAgency
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
        End With

    End Sub


    '*******************************************************************
    'NAME:              LoadCombo
    'DESCRIPTION:       Load tables into combo box 
    'PARAMETERS:        Nothing
    'RETURNS:           Nothing
    'MODIFICATION HISTORY:
    'Date          Reason
    '10/16/2013    Make List Case Insensitive
    '*******************************************************************
    Private Sub LoadCombo()
        ' Populate combos

        arrIATA = BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        ' Each combo is bound to its own list object. Two combos sharing one list would share its
        ' CurrencyManager, so a selection in one would move the other.
        arrAgency = BuildComboArray("TravelAgent", "AgencyName", "TravelAgentID", "", "", "", "", True)
        arrSource = BuildComboArray("TravelAgentSourceCode", "SourceCode", "TASourceCodeID", "", "", "", "", True)

        arrTAType = BuildComboArray("TravelAGentType", "Description", "TravelAgentTypeID", "", "", "", "", True)
        arrCountry = BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)

        'Language
        arrLanguage = BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "", "", True)


        'Travel Agent Type 
        With cboTAType
            ' The blank entry with ID 0 at index 0 is what SyncRecords selects when a lookup
            ' column is null.
            arrTAType.Insert(0, New ComboArray("", 0))
            .DataSource = arrTAType
            .ValueMember = "ID"
            .DisplayMember = "Description"
            ' AddHandler adds one more subscription on each call, so every run of this method
            ' would attach ComboKeyDown again; in the shown code only Load calls it.
            AddHandler cboTAType.KeyDown, AddressOf ComboKeyDown
            .SelectedIndex = 0
        End With

        'Travel Agent Source
        With cboSource
            arrSource.Insert(0, New ComboArray("", 0))
            .DataSource = arrSource
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler cboSource.KeyDown, AddressOf ComboKeyDown
        End With

        'country 
        With cboCountry
            arrCountry.Insert(0, New ComboArray("", 0))
            .DataSource = arrCountry
            .ValueMember = "ID"
            .DisplayMember = "Description"
            ' The country combo clears its text instead of choosing an index, so its initial
            ' selection is whatever binding picked.
            .SelectedText = ""
            AddHandler cboCountry.KeyDown, AddressOf ComboKeyDown
        End With

        'IATA
        With cboIATA
            arrIATA.Insert(0, New ComboArray(m_sMsg_Look_up_IATA_Num & " ", 0))
            .DataSource = arrIATA
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler cboIATA.KeyDown, AddressOf ComboKeyDown
        End With


        'Agency Name
        With cboAgency
            arrAgency.Insert(0, New ComboArray("", 0))
            .DataSource = arrAgency
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler cboAgency.KeyDown, AddressOf ComboKeyDown
        End With

        With cboLang
            arrLanguage.Insert(0, New ComboArray("", 0))
            .DataSource = arrLanguage
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler cboLang.KeyDown, AddressOf ComboKeyDown
        End With

        ' Multi-Phone type
        arrPhoneType1 = BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        arrPhoneType2 = BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)

        'Populate phone type 1
        If cboPhoneType1.Items.Count = 0 Then
            With cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
                AddHandler cboPhoneType1.KeyDown, AddressOf ComboKeyDown
            End With
        End If

        'Populate phone type 2
        If cboPhoneType2.Items.Count = 0 Then
            With cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
                AddHandler cboPhoneType2.KeyDown, AddressOf ComboKeyDown
            End With
        End If

    End Sub

    ''' <summary>
    ''' The two hover handlers swap the Add New image to its highlighted form and back to the grey
    ''' image on leave.
    ''' </summary>
    Private Sub btnAddNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.MouseEnter
        btnAddNew.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAddNew_Blue")
    End Sub

    Private Sub btnAddNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.MouseLeave
        btnAddNew.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAddNew_Grey")
    End Sub

    ''' <summary>
    ''' The same hover swap for the Delete button, using the matching delete images.
    ''' </summary>
    Private Sub btnDelete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.MouseEnter
        btnDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_Blue")
    End Sub

    Private Sub btnDelete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.MouseLeave
        btnDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
    End Sub

    '*******************************************************************
    'NAME:              btnAddNew_Click
    'DESCRIPTION:       Event handler for when new is clicked
    'PARAMETERS:        sender, event parameters
    'RETURNS:           Nothing
    '*******************************************************************
    Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        ' gTAID 0 marks the screen as holding a new, unsaved agent; the text boxes are cleared
        ' before the entry controls are shown.
        m_Mode = eMode.INSERT
        gTAID = 0
        ClearTxtBoxes()
        ChangeAddNewSetting(eMode.INSERT)

    End Sub


    '*******************************************************************
    'NAME:              ChangeAddNewSetting
    'DESCRIPTION:       Change combo and textbox setting based on the mode
    'PARAMETERS:        Mode (Lookup/Insert/Modify)
    'RETURNS:           Nothing
    '*******************************************************************
    Private Sub ChangeAddNewSetting(ByVal pMode As eMode)

        ' m_bLoading is raised while controls are toggled and is always lowered at the end, even
        ' for a mode that no Case handles.
        m_bLoading = True

        Select Case pMode
            Case eMode.INSERT

                ' Insert hides both buttons and replaces the lookup combos with text boxes, so the
                ' new IATA and agency name are typed in and IATA gets focus.
                btnAddNew.Visible = False
                btnAddNew.Enabled = False
                btnDelete.Visible = False
                btnDelete.Enabled = False

                txtAGencyName.Visible = True
                txtAGencyName.Enabled = True
                txtAGencyName.BringToFront()
                cboAgency.Visible = False
                cboAgency.Enabled = False

                txtIATA.Visible = True
                txtIATA.Enabled = True
                txtIATA.BringToFront()
                cboIATA.Visible = False
                cboIATA.Enabled = False

                txtIATA.Focus()

                ' Insert and lookup reset the remembered combo selections to 0; only MODIFY
                ' records real values.
                m_iCurrAgencyComboSelect = 0
                m_iCurrIATAComboSelect = 0

            Case eMode.LOOKUP

                ' Lookup shows Add New but not Delete, and brings the IATA and agency combos
                ' forward for choosing an existing agent.
                btnAddNew.Visible = True
                btnAddNew.Enabled = True
                btnDelete.Visible = False
                btnDelete.Enabled = False

                txtAGencyName.Visible = False
                txtAGencyName.Enabled = False
                cboAgency.Visible = True
                cboAgency.Enabled = True
                cboAgency.BringToFront()

                txtIATA.Visible = False
                txtIATA.Enabled = False
                cboIATA.Visible = True
                cboIATA.Enabled = True
                cboIATA.BringToFront()

                cboIATA.Focus()

                m_iCurrAgencyComboSelect = 0
                m_iCurrIATAComboSelect = 0

            Case eMode.MODIFY

                ' Modify shows Delete, and shows the text boxes so the loaded IATA and agency name
                ' can be edited.
                btnAddNew.Visible = False
                btnAddNew.Enabled = False
                btnDelete.Visible = True
                btnDelete.Enabled = True
                btnDelete.BringToFront()

                txtAGencyName.Visible = True
                txtAGencyName.Enabled = True
                txtAGencyName.BringToFront()
                cboAgency.Visible = False
                cboAgency.Enabled = False

                txtIATA.Visible = True
                txtIATA.Enabled = True
                txtIATA.BringToFront()
                cboIATA.Visible = False
                cboIATA.Enabled = False

                txtAGencyName.Focus()

                ' SelectedValue is converted to Integer here. When nothing is selected, such as
                ' after ReloadCombo sets index -1, the Nothing value becomes 0.
                m_iCurrAgencyComboSelect = cboAgency.SelectedValue
                m_iCurrIATAComboSelect = cboIATA.SelectedValue

        End Select

        m_bLoading = False

    End Sub


    '*******************************************************************
    'NAME:             btnDelete_Click
    'DESCRIPTION:      Event handler for delete clicked
    'PARAMETERS:       Nothing
    'RETURNS:          Nothing
    '*******************************************************************
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim iRowSelect As DataRow

        Try
            ' The agent to delete comes from the hidden cboIATA selection, not from gTAID. The
            ' placeholder (ID 0) or no selection exits without a prompt.
            If cboIATA.SelectedValue < 1 Then Exit Sub

            ' Is it ok to delete?
            If VerifyAllowDelete(cboIATA.SelectedValue) > 0 Then
                Throw New Exception(m_sMsg_Cannot_delete_this_Travel_Agent)
            End If

            If MsgBox(m_sMsg_Do_you_wish_to_delete_this_Travel_Agent_Account, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                ' Agent history is removed before the row is marked deleted. For a row loaded from
                ' the database, Delete only marks it, so the For Each keeps walking the
                ' collection.
                For Each iRowSelect In mdtTA.Rows
                    If CInt(iRowSelect.Item("TravelAgentID")) = cboIATA.SelectedValue Then
                        BelroVan.Business.TravelAgent.RemoveTravelAgentHistory(cboIATA.SelectedValue)
                        iRowSelect.Delete()
                    End If
                Next

                'Update TravelAgent
                BelroVan.Business.Globals.Tables.Update(mdtTA)
                ' AcceptChanges runs only if Update did not throw. It then drops the deleted rows
                ' from mdtTA, so later scans in SyncRecords no longer see them.
                mdtTA.AcceptChanges()

                ' Resetting gTAID to 0 and calling SyncRecords(0) clears the screen and returns it
                ' to lookup mode once ReloadCombo has dropped the deleted agent from both lists.
                gTAID = 0
                m_Mode = eMode.LOOKUP

                'Need to reload combo
                ReloadCombo()

                SyncRecords(gTAID)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
