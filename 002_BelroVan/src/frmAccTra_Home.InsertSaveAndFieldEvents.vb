' Handles saving and field-level behaviour of the travel agent form. It validates input, builds a
' new agent row, fills address fields from a postcode lookup and keeps the IATA and agency combos
' in step. pbSave_Click checks the required fields in order. In INSERT mode it replaces mdtTA with
' an empty table, fills one row through InsertNewRow and passes the table to
' TravelAgent.InserTravelAgent; otherwise it calls UpdateRecord for gTAID. gTAID, mdtTA, m_Mode
' and m_bLoading are form state shared by several handlers, and most handlers do nothing while
' m_bLoading is set. Option Compare Text makes string comparisons here, such as the sender name
' check, case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals

Partial Public Class frmAccTra_Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one row from the form controls and appends it to mdtTA. Because pbSave_Click first
    ''' swaps mdtTA for an empty table, the table ends up holding only this new row. Text fields are
    ''' trimmed, and blank ones are stored as DBNull rather than empty strings.
    ''' </summary>
    Private Sub InsertNewRow()
        Dim dr As DataRow
        Dim dt As DataTable

        dt = mdtTA
        dr = dt.NewRow

        dr("IATA") = Trim(txtIATA.Text)

        If Len(Trim(txtAGencyName.Text)) > 0 Then dr("AgencyName") = Trim(txtAGencyName.Text) Else dr("AgencyName") = DBNull.Value
        If Len(Trim(txtAdd1.Text)) > 0 Then dr("Addr1") = Trim(txtAdd1.Text) Else dr("Addr1") = DBNull.Value
        If Len(Trim(txtAdd2.Text)) > 0 Then dr("Addr2") = Trim(txtAdd2.Text) Else dr("Addr2") = DBNull.Value
        If Len(Trim(txtCity.Text)) > 0 Then dr("City") = Trim(txtCity.Text) Else dr("City") = DBNull.Value
        If Len(Trim(txtState.Text)) > 0 Then dr("State") = Trim(txtState.Text) Else dr("State") = DBNull.Value
        If Len(Trim(txtZip.Text)) > 0 Then dr("Zip") = Trim(txtZip.Text) Else dr("Zip") = DBNull.Value
        ' A country value of 0 or less counts as no selection and is stored as DBNull.
        If cboCountry.SelectedValue > 0 Then dr("CountryID") = Trim(cboCountry.SelectedValue) Else dr("CountryID") = DBNull.Value
        If Len(Trim(txtContactFName.Text)) > 0 Then dr("ContactFName") = Trim(txtContactFName.Text) Else dr("ContactFName") = DBNull.Value
        If Len(Trim(txtContactLName.Text)) > 0 Then dr("ContactLName") = Trim(txtContactLName.Text) Else dr("ContactLName") = DBNull.Value
        ' Country and area codes must be both non-blank and numeric to be kept; text such as "4a"
        ' fails IsNumeric and is stored as DBNull.
        If Len(Trim(txtContactCountryCode.Text)) > 0 AndAlso IsNumeric(txtContactCountryCode.Text) Then dr("CountryCode") = Trim(txtContactCountryCode.Text) Else dr("CountryCode") = DBNull.Value
        If Len(Trim(txtContactAreaCode.Text)) > 0 AndAlso IsNumeric(txtContactAreaCode.Text) Then dr("AreaCode") = Trim(txtContactAreaCode.Text) Else dr("AreaCode") = DBNull.Value
        ' Phone and fax numbers pass through UnformatPhone before they are stored.
        If Len(Trim(txtContactTel.Text)) > 0 Then dr("Telephone") = UnformatPhone(Trim(txtContactTel.Text)) Else dr("Telephone") = DBNull.Value
        If Len(Trim(txtContactTelExt.Text)) > 0 Then dr("TelExt") = Trim(txtContactTelExt.Text) Else dr("TelExt") = DBNull.Value
        If Len(Trim(txtContactFax.Text)) > 0 Then dr("Fax") = UnformatPhone(Trim(txtContactFax.Text)) Else dr("Fax") = DBNull.Value
        If Len(Trim(txtContactFaxExt.Text)) > 0 Then dr("FaxExt") = Trim(txtContactFaxExt.Text) Else dr("FaxExt") = DBNull.Value
        dr("Email") = txtContactEmail.Text
        If Len(Trim(txtContactEmail.Text)) > 0 Then dr("Email") = Trim(txtContactEmail.Text) Else dr("Email") = DBNull.Value
        ' Commission and the three tax identifiers are written as typed, without the
        ' blank-to-DBNull handling above; txtComm_Leave has already normalised the commission
        ' text.
        dr("Commission") = txtComm.Text
        dr("FedID") = txtFedID.Text
        dr("TaxNumber") = txtTaxNumber.Text
        dr("VATNumber") = txtVATNumber.Text
        If cboSource.SelectedValue > 0 Then dr("TASourceCodeID") = CInt(cboSource.SelectedValue) Else dr("TASourceCodeID") = DBNull.Value
        dr("TravelAGentTypeID") = CInt(cboTAType.SelectedValue)
        ' Each Yes/No radio pair maps to a 1 or 0 flag.
        If btnIncentiveYes.Checked = True Then dr("EnableTAIncentive") = 1 Else dr("EnableTAIncentive") = 0
        If btn1099Yes.Checked = True Then dr("Form1099") = 1 Else dr("Form1099") = 0
        ' Language is set only when an item past the first is chosen; otherwise the column keeps
        ' its DataTable default.
        If cboLang.SelectedIndex > 0 Then dr("LanguageID") = cboLang.SelectedValue
        dr("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
        dr("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
        dr("Remarks") = Trim(txtComments.Text)
        ' Adding the row leaves it in the Added row state.
        dt.Rows.Add(dr)
        dt = Nothing
    End Sub

    Private Sub btnRArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRArrow.Click
        ' Steps forward one accounting period but never past miCurAcctPdID; at that limit the
        ' click only refreshes the revenue details.
        If miAcctPeriodID < miCurAcctPdID Then miAcctPeriodID += 1
        PopulateRevDetails()
    End Sub

    Private Sub btnLArow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLArow.Click
        ' Steps back one period, never below 1.
        If miAcctPeriodID > 1 Then miAcctPeriodID -= 1
        PopulateRevDetails()
    End Sub

    ''' <summary>
    ''' On Enter in a non-empty zip box, fills address fields from a postcode lookup. UK-format
    ''' codes use the street lookup, which fills both address lines and the city, clears the state
    ''' and sets the country combo to 159. Other codes fill only the city and state. A single match
    ''' is applied directly. Several matches open frmSelectZipCityCountry so the user can pick one;
    ''' a RowNumber below 0 leaves the fields unchanged.
    ''' </summary>
    Private Sub txtZip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZip.KeyDown
        Dim dt As DataTable
        Dim lResultForm As Controls.frmSelectZipCityCountry
        Dim lIndex As Integer

        If e.KeyCode = Keys.Return AndAlso txtZip.TextLength > 0 Then
            If Utility.IsValidUKZip(txtZip.Text) Then
                dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                txtState.Text = ""

                ' Rows.Count is used as a Boolean here, so any non-zero count passes.
                If Not dt Is Nothing AndAlso dt.Rows.Count Then
                    If dt.Rows.Count = 1 Then
                        ' IIf evaluates both branches and returns "" only when the text already
                        ' equals "", so each of these lines yields the column text as a string.
                        txtAdd1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAdd2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Try

                            ' The picker receives the whole result table and reports the chosen
                            ' row index through RowNumber once the modal dialog closes.
                            lResultForm = New Controls.frmSelectZipCityCountry
                            lResultForm.DT = dt
                            lResultForm.ShowDialog()

                            lIndex = lResultForm.RowNumber
                            If lIndex >= 0 Then
                                txtAdd1.Text = IIf(CStr(dt.Rows(lIndex)("Addr1")) = "", "", CStr(dt.Rows(lIndex)("Addr1")))
                                txtCity.Text = IIf(CStr(dt.Rows(lIndex)("City")) = "", "", CStr(dt.Rows(lIndex)("City")))
                                txtAdd2.Text = IIf(CStr(dt.Rows(lIndex)("Addr2")) = "", "", CStr(dt.Rows(lIndex)("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If

                        Catch ex As Exception
                            ' Any error during selection is shown in a message box, and the key
                            ' press then ends normally.
                            MsgBox(ex.Message)
                        Finally
                            ' The picker is disposed whether or not the selection succeeded,
                            ' because a form shown with ShowDialog is not disposed when it closes.
                            If lResultForm IsNot Nothing Then lResultForm.Dispose()
                        End Try
                    End If

                    txtAdd1.Focus()
                    txtAdd1.SelectionStart = 0
                End If
            Else
                ' Non-UK codes use the city/state lookup and leave the address lines and country
                ' untouched.
                dt = Utility.GetCityStateCountryByZip(txtZip.Text)

                If dt.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                ElseIf dt.Rows.Count > 1 Then
                    Try

                        lResultForm = New Controls.frmSelectZipCityCountry
                        lResultForm.DT = dt
                        lResultForm.ShowDialog()
                        lIndex = lResultForm.RowNumber
                        If lIndex >= 0 Then
                            txtCity.Text = IIf(CStr(dt.Rows(lIndex)("City")) = "", "", CStr(dt.Rows(lIndex)("City")))
                            txtState.Text = IIf(CStr(dt.Rows(lIndex)("State")) = "", "", CStr(dt.Rows(lIndex)("State")))
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    Finally
                        If lResultForm IsNot Nothing Then lResultForm.Dispose()
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared by the IATA and agency combos, which both select an agent by ID. When focus leaves
    ''' either combo and cboIATA's value differs from the last value handled, unsaved edits in mdtTA
    ''' are discarded. The other combo is then set to the same ID, gTAID takes that ID and
    ''' SyncRecords loads the record.
    ''' </summary>
    Private Sub cboIATA_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIATA.LostFocus, cboAgency.LostFocus
        Dim iLoc As Integer
        Dim sName As String

        If Not m_bLoading Then
            If cboIATA.SelectedValue <> m_iCurrIATAComboSelect Then
                m_iCurrIATAComboSelect = cboIATA.SelectedValue
                ' RejectChanges undoes unsaved edits and removes added rows, and AcceptChanges
                ' then marks every remaining row unchanged, so no stale row states carry into a
                ' later save.
                mdtTA.RejectChanges()
                mdtTA.AcceptChanges()

                ' sender is late-bound, and its Name decides which combo drives the other.
                sName = sender.name

                If sName = "cboIATA" Then
                    iLoc = cboIATA.SelectedValue
                    cboAgency.SelectedValue = cboIATA.SelectedValue
                ElseIf sName = "cboAgency" Then
                    iLoc = cboAgency.SelectedValue
                    cboIATA.SelectedValue = cboAgency.SelectedValue
                Else
                    ' Any other sender results in ID 0.
                    iLoc = 0
                End If
                gTAID = iLoc
                SyncRecords(iLoc)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter (13) or Tab (9) in either combo moves focus to the first address line, which also
    ''' fires the LostFocus sync above.
    ''' </summary>
    Private Sub cboIATA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIATA.KeyPress, cboAgency.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Then
            txtAdd1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clearing Yes forces No on, so the pair is not left with neither button checked.
    ''' </summary>
    Private Sub btn1099Yes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1099Yes.CheckedChanged
        If Not btn1099Yes.Checked Then btn1099No.Checked = True
    End Sub

    Private Sub btnIncentiveYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncentiveYes.CheckedChanged
        If Not btnIncentiveYes.Checked Then btnIncentiveNo.Checked = True
    End Sub

    ''' <summary>
    ''' Normalises the commission by converting it to Decimal and back, so "05.50" becomes "5.50".
    ''' Blank or non-numeric text makes CDec throw; the message is shown and focus returns to the
    ''' box.
    ''' </summary>
    Private Sub txtComm_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm.Leave
        Dim iData As Decimal

        If Not m_bLoading Then
            Try
                iData = CDec(txtComm.Text)
                txtComm.Text = iData
            Catch ex As Exception
                MsgBox(ex.Message)
                txtComm.Focus()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each check throws an Exception carrying the user message, and the single Catch shows it. The
    ''' first failing check therefore stops the save, with focus on the field at fault.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click

        Try
            If txtIATA.TextLength = 0 Then
                txtIATA.Focus()
                Throw New Exception(m_sMsg_Please_enter_valid_IATA_Number)
            End If

            If txtAGencyName.TextLength = 0 Then
                txtAGencyName.Focus()
                Throw New Exception(m_sMsg_Please_enter_Agency_Name)
            End If

            If txtAdd1.TextLength = 0 Then
                txtAdd1.Focus()
                Throw New Exception(m_sMsg_Please_enter_Address)
            End If

            If txtContactTel.TextLength = 0 Then
                txtContactTel.Focus()
                Throw New Exception(m_sMsg_Please_enter_valid_Telephone_number)
            End If

            ' Travel agent type value 2 forces the commission to 0 before the commission check, so
            ' that type always passes the check.
            If cboTAType.SelectedValue = 2 Then
                txtComm.Text = 0
            End If
            If txtComm.TextLength = 0 Then
                txtComm.Focus()
                Throw New Exception(m_sMsg_Please_enter_commission_value) ' "Please enter commission value."
            End If

            If cboCountry.SelectedValue < 1 Then
                cboCountry.Focus()
                Throw New Exception(m_sMsg_Please_select_Country & " ")
            End If

            If cboTAType.SelectedValue < 1 Then
                cboTAType.Focus()
                Throw New Exception(m_sMsg_Please_select_Travel_Agent_Type)
            End If

            ' A duplicate IATA blocks an insert. VerifyDuplicateIATA's result is read here as a
            ' Boolean and in txtIATA_LostFocus as a count; either way, any non-zero value counts
            ' as a duplicate.
            If m_Mode = eMode.INSERT Then
                If TravelAgent.VerifyDuplicateIATA(txtIATA.Text) Then
                    txtIATA.Focus()
                    Throw New Exception(m_sMsg_Cannot_Add_New_Duplicate_IATA_Number)
                End If

                If txtIATA.Text = "" OrElse txtAGencyName.Text = "" Then Exit Sub

                ' The WHERE 1=0 filter matches no rows, so mdtTA becomes an empty table with the
                ' agent columns and the insert receives only the new row.
                mdtTA = Tables.TravelAgent("WHERE 1=0")

                InsertNewRow()

                TravelAgent.InserTravelAgent(mdtTA)

                ' Both branches finish the same way. gTAID returns to 0, the combos reload and
                ' select 0, and the form goes back to LOOKUP mode. mdtTA is then reloaded with an
                ' empty filter before SyncRecords(0) refreshes the fields.
                gTAID = 0
                ReloadCombo()
                cboIATA.SelectedValue = gTAID

                m_Mode = eMode.LOOKUP
                ChangeAddNewSetting(eMode.LOOKUP)

                mdtTA = Tables.TravelAgent("")
                SyncRecords(gTAID)
            Else 'Update
                ' An update needs a loaded agent; with gTAID at 0 the click does nothing.
                If gTAID = 0 Then Exit Sub
                ' Validate makes pending control validation events run before UpdateRecord reads
                ' the fields.
                Me.Validate()
                UpdateRecord(gTAID)

                gTAID = 0
                ReloadCombo()
                cboIATA.SelectedValue = gTAID

                m_Mode = eMode.LOOKUP
                ChangeAddNewSetting(eMode.LOOKUP)

                mdtTA = Tables.TravelAgent("")
                SyncRecords(gTAID)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' Hovering swaps in the _B image from the translated image set, and MouseLeave restores
        ' the _G image; the Cancel button follows the same pattern.
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Cancel drops unsaved work. It reloads mdtTA, clears the text boxes and returns to LOOKUP
    ''' mode with no agent selected (gTAID 0).
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        gTAID = 0
        mdtTA = Tables.TravelAgent("")
        Me.ClearTxtBoxes()
        m_Mode = eMode.LOOKUP
        ChangeAddNewSetting(eMode.LOOKUP)
        SyncRecords(gTAID)
    End Sub

    ''' <summary>
    ''' Early duplicate check for a new agent: leaving the IATA box with a number already on file
    ''' puts focus back and warns the user. pbSave_Click repeats the check before inserting.
    ''' </summary>
    Private Sub txtIATA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIATA.LostFocus
        If Not m_bLoading Then
            Dim iCnt As Integer
            If m_Mode = eMode.INSERT Then
                iCnt = TravelAgent.VerifyDuplicateIATA(txtIATA.Text)
                If iCnt <> 0 Then
                    txtIATA.Focus()
                    MsgBox(m_sMsg_Cannot_Add_New_Duplicate_IATA_Number)
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the country combo to value 1 when its value is below 1.
    ''' </summary>
    Private Sub cboStates_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If cboCountry.SelectedValue < 1 Then
            cboCountry.SelectedValue = 1
        End If
    End Sub

    ''' <summary>
    ''' Suggests a commission when the agent type changes, using SelectedIndex (list position),
    ''' whereas pbSave_Click tests SelectedValue. Index 2 sets the commission to 0. If the box is
    ''' then still blank, index 1 fills m_dInHouseCommission, index 4 fills m_dRegularCommission,
    ''' and other indexes leave it blank. Existing text is kept, so switching to index 1 with "10"
    ''' already typed leaves "10".
    ''' </summary>
    Private Sub cboTAType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTAType.SelectedIndexChanged
        If Not m_bLoading Then
            If cboTAType.SelectedIndex = 2 Then txtComm.Text = 0
            If Trim(txtComm.Text) = String.Empty Then
                Select Case cboTAType.SelectedIndex
                    Case 2, 3
                        'MCL-248:Tada setting for AAS,Both Indirect Travel Agency
                    Case 1
                        txtComm.Text = m_dInHouseCommission
                    Case 4
                        txtComm.Text = m_dRegularCommission
                    Case Else

                End Select
            End If
        End If
    End Sub

End Class
