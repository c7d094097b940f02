' Loads, edits and saves the Pegasus interface settings held in the device tables. On Load it
' resets the selection state, builds the grids, and calls sbFillScreen, which first turns the
' lookup lists into ID-to-description DataMaps through sbFillF and then fills the connection
' fields from the CRP device row and the posting-code combos from the INTID 24 row. Each edit of
' an allocation row adds or removes a yield seasonal discount for the selected season and room
' type, then marks the row. Closing the form always runs sbSaveData, which copies the screen back
' into the tables, writes them and reloads the Pegasus data.
Option Compare Text
Option Explicit On

Imports BelroVan.Business.Utility
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports System.Collections.Specialized

Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Events"


    ''' <summary>
    ''' Handles any cell edit in the allocation grid: a count edit is first checked and may be
    ''' rolled back, then the row's discount is added or removed according to its Alloc checkbox,
    ''' whatever column was edited.
    ''' </summary>
    Private Sub grdGRAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRAlloc.AfterEdit
        ' bFormLoaded is set only at the very end of Load, so edits before then are ignored.
        If bFormLoaded Then
            If e.Col = AllocPGGridCols.NInv Then
                ' When the CRS status update fails for this row's plan code, the old count is put
                ' back as in the zero case below, and nothing further runs.
                If Not Pegasus.UpdateCRSStatus(CStr(grdGRAlloc(e.Row, AllocPGGridCols.PGRT))) Then
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)
                    e.Cancel = True
                    ' Grid row e.Row maps to data row e.Row - 1 because of the header row, so an
                    ' edit in grid row 1 restores the count from mdtAlloc row 0.
                    grdGRAlloc(e.Row, AllocPGGridCols.NInv) = CStr(mdtAlloc.Rows(e.Row - 1)("Allocated"))
                    Exit Sub
                Else
                    ' A count of zero or less is refused only while the row is allocated; on an
                    ' unchecked row it is kept.
                    If CInt(grdGRAlloc(e.Row, AllocPGGridCols.NInv)) <= 0 Then
                        If CBool(grdGRAlloc(e.Row, AllocPGGridCols.Alloc)) Then
                            MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
                            e.Cancel = True
                            grdGRAlloc(e.Row, AllocPGGridCols.NInv) = CStr(mdtAlloc.Rows(e.Row - 1)("Allocated"))
                            Exit Sub
                        End If
                    End If
                End If
            End If

            'DELETE OR INSERT the allocation when it's changed

            If CBool(grdGRAlloc(e.Row, AllocPGGridCols.Alloc)) = False Then
                'Remove
                '***************Route Matchup *****************************
                If (Not Business.Globals.LicenseKey.CRPegasus) OrElse Not (m_LastAllocRowChanged = -1 Or (m_LastAllocRowChanged <> e.Row)) Then
                    ' Under the CRPegasus licence the discount is removed only when
                    ' m_LastAllocRowChanged equals e.Row, that is when this row was also the last
                    ' one edited; the first edit after load, with the value still -1, skips
                    ' removal. Without that licence it is removed on every edit of an unchecked
                    ' row.
                    If (m_iSelectedVMSeasonID > 0) Then
                        If (m_iSelected_VMRTID > 0) Then
                            m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                            ' Doubling single quotes keeps a code such as AB'C from ending the
                            ' RowFilter string literal early.
                            m_dvLU.RowFilter = "DiscountCode='" & Replace(Trim(CStr(grdGRAlloc(e.Row, AllocPGGridCols.PP))), "'", "''") & "'"
                            If m_dvLU.Count > 0 Then
                                ' Only the first matching discount code is used; when no code
                                ' matches, nothing is removed.
                                m_drv = m_dvLU.Item(0)
                                Pegasus.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                            End If
                        End If
                    End If
                End If
                'End Pegasus Allocation
            ElseIf CBool(grdGRAlloc(e.Row, AllocPGGridCols.Alloc)) = True Then
                '***************Route Matchup *****************************
                If (Not Business.Globals.LicenseKey.CRPegasus) Then
                    ' Adding runs only without the CRPegasus licence, so under that licence
                    ' checking a row never adds a discount here.
                    If (m_iSelectedVMSeasonID > 0) Then
                        If (m_iSelected_VMRTID > 0) Then
                            m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                            m_dvLU.RowFilter = "DiscountCode='" & Replace(Trim(CStr(grdGRAlloc(e.Row, AllocPGGridCols.PP))), "'", "''") & "'"
                            If m_dvLU.Count > 0 Then
                                m_drv = m_dvLU.Item(0)
                                Pegasus.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                            End If
                        End If
                    End If
                End If
                'End Pegasus Allocation
            End If

            ' Recorded after the discount step, so the removal test above always compares against
            ' the row of the previous edit.
            m_LastAllocRowChanged = e.Row
            ' The row is marked on every edit, whichever column changed and even when no discount
            ' call was made.
            grdGRAlloc(e.Row, AllocPGGridCols.colSaveEntry) = True

            'Set # allocated = #Inv
            If e.Col = AllocPGGridCols.Alloc Then
                If CBool(grdGRAlloc(e.Row, AllocPGGridCols.Alloc)) Then
                    If IsNumeric(grdGRRT(grdGRRT.Row, AllocGRGridCols.NInv)) Then
                        ' Checking Alloc copies the count from the room type grid's current row,
                        ' so with 12 shown there the allocation row's count becomes 12; a
                        ' non-numeric count there leaves it unchanged.
                        grdGRAlloc(e.Row, AllocPGGridCols.NInv) = CInt(grdGRRT(grdGRRT.Row, AllocGRGridCols.NInv))
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Saving runs on every close, however the form was closed, and before the base class raises
    ''' Closed.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        sbSaveData()
        MyBase.OnClosed(e)

    End Sub
#End Region 'Events

#Region "Procedures"

    ' Set while the CRP fields are filled, so a fill that throws part way keeps sbSaveData from
    ' copying the half-filled screen back over the stored settings.
    Private m_bScreenFillFailed As Boolean

    ' Set when the last sbSaveData call could not update the tables.
    Private m_bSaveFailed As Boolean

    ''' <summary>
    ''' Copies the posting-code combos and the CRP connection fields back into row 0 of their
    ''' tables, ends pending binding edits, writes the tables, and then reloads the Pegasus data
    ''' whether or not the write worked.
    ''' </summary>
    Private Sub sbSaveData()

        m_bSaveFailed = False

        'Keep incase the user has changed items on the screen and clicks exit without saving them.
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            ' A combo with no selection saves -1, the same ID as the blank entry that
            ' SetupComboBoxes puts at the top of these lists.
            mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked

        End If

        ' A blank ID only warns; the save still goes on and writes the blank into hotel_id.
        If txtID.Text = "" Then
            MsgBox(m_sMsg_99_PEGASUS_Property_ID_has_been_left_blank)
        End If
        If Not m_bScreenFillFailed AndAlso Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0)("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0)("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0)("URL_Request") = txtURLRequest.Text
            ' The hold policy is stored as the combo's list position, matching sbFillScreen, which
            ' restores it through SelectedIndex.
            mdtDevice_CR.Rows(0)("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0)("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0)("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0)("SendResToCRS") = chkSendRes.Checked
            mdtDevice_CR.Rows(0)("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' IsNumeric accepts decimals and CInt rounds halves to even, so 2.5 saves as 2. Blank,
            ' non-numeric or out-of-range input saves 0.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                mdtDevice_CR.Rows(0)("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0)("MaxGDSDays") = 0
            End If
            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                ' The text is stored as typed; blank or non-numeric input falls back to 10.
                mdtDevice_CR.Rows(0)("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0)("MinsToBR") = 10
            End If
        End If


        Try
            ' The posting codes are written only when their row exists.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then

                ' Make sure edits are no longer in progress
                With Me.BindingContext
                    ' EndCurrentEdit pushes values still held by bound controls into their rows,
                    ' so the updates below see them.
                    .Item(mdtDevice_CR).EndCurrentEdit()
                    .Item(mdtDevices).EndCurrentEdit()
                    .Item(mdtDevicePA).EndCurrentEdit()
                    If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then .Item(mdtDeviceIPC).EndCurrentEdit()
                End With

                ' A failure part way leaves the earlier tables written and the rest not. The
                ' Catch shows it to the user.
                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then Globals.Tables.Update(mdtDeviceIPC)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
        End Try

        ' Runs even after a failed update, so the Pegasus data is reloaded from whatever reached
        ' the tables.
        Pegasus.Load_VM_PG()

    End Sub

    ''' <summary>
    ''' Resets selection state, sets the access-dependent controls, reloads all seasons, builds the
    ''' grids and fills the screen, and only then lets grid edits take effect.
    ''' </summary>
    Private Sub frm_PG_SetIntAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_iSelectedSeasonID = -1
        m_iSelected_GRRTID = -1
        m_bTWErrorDisplayed = False
        ' -1 marks that no allocation row has been edited yet, which the CRPegasus removal test in
        ' grdGRAlloc_AfterEdit treats as a first edit.
        m_LastAllocRowChanged = -1

        Pegasus.RemovePGDuplicateRecs()

        'start with read only hotel ID and url stuff, to allow at least one user to program this
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ' Only employee ID 1 may change the URLs; the same test further down also sets Enabled
            ' on them and on the hotel ID.
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If

        ' The copy button is shown and usable only without the CRPegasus licence, the same licence
        ' test that governs adding discounts in grdGRAlloc_AfterEdit.
        If Not Globals.LicenseKey.CRPegasus Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            ' The old season rows are cleared before the table is replaced by a fresh view.
            mdtSeasons.Clear()
        End If
        'always want to get ALL VM seasons regardless of the current VM_PropertySeason
        mdtSeasons = Pegasus.GetPGSeasonView(0)
        Try
            ' m_bFirstInit is True only while the grids are built and shown; if either step
            ' throws, it stays True and sbFillScreen is skipped, and the Catch only shows the
            ' message.
            m_bFirstInit = True
            SetupPegasusGrids()
            GroupBox4.Text = "Pegasus"
            ShowPG()
            gbCom2.Visible = True
            m_bFirstInit = False
            sbFillScreen()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtID.Enabled = True
            txtURLUpdate.Enabled = True
            txtURLRequest.Enabled = True
        Else
            txtID.Enabled = False
            txtURLUpdate.Enabled = False
            txtURLRequest.Enabled = False
        End If

        grdSeasons.Focus()

        ' Set even when the Try above failed, so grid edits take effect once Load ends in every
        ' case.
        bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Each list is built in its own Try, so a failed query leaves only that list unset while the
    ''' rest are still built; the empty Catch shows no error.
    ''' </summary>
    Private Sub SetupComboBoxes()

        Try
            marrMktSeg = BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' The blank entry with ID -1 lets the combo show no choice and matches the -1 that
            ' sbSaveData writes for an empty selection.
            marrMktSeg.Insert(0, New ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRefMet = BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDefReason = BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRoomType = BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try

        'Set up the pegasus Room Type combo Array and the GR-RT Pegasus Room Type Grid Combos

        Try
            marrPGRoomType = BuildComboArray("PG_RoomType", "PG_RoomType", "PG_RoomTypeID", "", "", "", "PG_RoomType", True)
            marrPGRoomType.Insert(0, New ComboArray("", -1))

        Catch
        End Try

        Try

            ' Each Insert at index 0 pushes earlier entries down, so the list ends up as Tiered
            ' then Fixed.
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))

        Catch
        End Try

        Try

            ' Inserting each value at index 0 leaves the list in descending order, 9 down to 0; a
            ' new list on each call keeps repeated calls from doubling the entries.
            marrTier = New ArrayList      ' must get fresh copy
            marrTier.Insert(0, New ComboArray(String.Format("0"), 0))
            marrTier.Insert(0, New ComboArray(String.Format("1"), 1))
            marrTier.Insert(0, New ComboArray(String.Format("2"), 2))
            marrTier.Insert(0, New ComboArray(String.Format("3"), 3))
            marrTier.Insert(0, New ComboArray(String.Format("4"), 4))
            marrTier.Insert(0, New ComboArray(String.Format("5"), 5))
            marrTier.Insert(0, New ComboArray(String.Format("6"), 6))
            marrTier.Insert(0, New ComboArray(String.Format("7"), 7))
            marrTier.Insert(0, New ComboArray(String.Format("8"), 8))
            marrTier.Insert(0, New ComboArray(String.Format("9"), 9))

        Catch
        End Try
        'TIER END

        Try
            marrConfirmCode = BuildComboArray("PG_ConfirmationCode", "ConfCode", "PG_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrCXLCode = BuildComboArray("PG_CXLCode", "CodeDesc", "PG_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        'Define the Yes No combo
        Try

            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))

        Catch
        End Try

        Try
            marrDiscount = BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrPlanCode = BuildComboArray("PG_PlanCode", "PlanCode", "PG_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Unlike the other four bound combos, the city ledger list gets no blank -1 entry.
            marrDefCityLgr = BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Turns each lookup list into an ID-to-description dictionary and sets it as a column DataMap,
    ''' so cells holding IDs show their descriptions.
    ''' </summary>
    Private Sub sbFillF()

        ' ListDictionary.Add throws on a duplicate ID, which aborts every DataMap after that point.
        ' A list whose query failed in SetupComboBoxes is Nothing and is skipped.
        Try
            Dim rtDict As New ListDictionary
            Dim yesNoDict As New ListDictionary
            Dim tierTypeDict As New ListDictionary
            Dim tierDict As New ListDictionary
            Dim cxlDict As New ListDictionary
            Dim confDict As New ListDictionary
            Dim planDict As New ListDictionary
            Dim discDict As New ListDictionary
            Dim ta As ComboArray

            ' Use DataMaps
            If Not marrRoomType Is Nothing Then
                For Each ta In marrRoomType
                    rtDict.Add(ta.ID, ta.Description)
                Next
            End If
            ' The yes/no and tier lists have no Nothing check; if one is Nothing, its loop throws
            ' and the Catch skips every DataMap assignment below.
            For Each ta In marrYesNo
                yesNoDict.Add(ta.ID, ta.Description)
            Next
            For Each ta In marrTierType
                tierTypeDict.Add(ta.ID, ta.Description)
            Next
            For Each ta In marrTier
                tierDict.Add(ta.ID, ta.Description)
            Next
            If Not marrCXLCode Is Nothing Then
                For Each ta In marrCXLCode
                    cxlDict.Add(ta.ID, ta.Description)
                Next
            End If
            If Not marrConfirmCode Is Nothing Then
                For Each ta In marrConfirmCode
                    confDict.Add(ta.ID, ta.Description)
                Next
            End If
            If Not marrPlanCode Is Nothing Then
                For Each ta In marrPlanCode
                    planDict.Add(ta.ID, ta.Description)
                Next
            End If
            If Not marrDiscount Is Nothing Then
                For Each ta In marrDiscount
                    discDict.Add(ta.ID, ta.Description)
                Next
            End If

            ' The confirmation code dictionary serves both the CP and DC1 columns, and the
            ' cancellation code dictionary both CXL and DC2, in this grid and in the season grid.
            grdGRAlloc.Cols(AllocPGGridCols.PGRT).DataMap = planDict
            grdGRAlloc.Cols(AllocPGGridCols.PP).DataMap = discDict
            grdGRAlloc.Cols(AllocPGGridCols.CP).DataMap = confDict

            grdGRAlloc.Cols(AllocPGGridCols.DC1).DataMap = confDict
            grdGRAlloc.Cols(AllocPGGridCols.CXL).DataMap = cxlDict
            grdGRAlloc.Cols(AllocPGGridCols.DC2).DataMap = cxlDict

            grdGRRT.Cols(AllocGRGridCols.GRRT).DataMap = rtDict

            grdSeasons.Cols(YPGSeasonGridCols.TierType).DataMap = tierTypeDict
            grdSeasons.Cols(YPGSeasonGridCols.Tiers).DataMap = tierDict
            grdSeasons.Cols(YPGSeasonGridCols.CP).DataMap = confDict
            grdSeasons.Cols(YPGSeasonGridCols.CXL).DataMap = cxlDict
            grdSeasons.Cols(YPGSeasonGridCols.DC1).DataMap = confDict
            grdSeasons.Cols(YPGSeasonGridCols.DC2).DataMap = cxlDict
            grdSeasons.Cols(YPGSeasonGridCols.RSS).DataMap = yesNoDict

        Catch
        End Try

    End Sub

    Private Sub sbFillScreen()
        sbFillF()

        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRP' ")
        ' Both tables are fetched again on each call, replacing the ones that sbSaveData later
        ' writes.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 24")

        Try
            ' With no posting-code row, Rows(0) throws and the Catch leaves every combo as it was;
            ' a failure part way leaves the later combos unset.
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0)("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0)("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0)("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0)("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0)("reason_code")
            chkTA.Checked = CBool(mdtDeviceIPC.Rows(0)("pay_ta"))
        Catch
        End Try


        ' There is no Try here. An empty CRP table or a null column throws to the caller's Catch,
        ' and the flag then stays set.
        m_bScreenFillFailed = True
        txtID.Text = CStr(mdtDevice_CR.Rows(0)("hotel_id"))
        txtURLUpdate.Text = CStr(mdtDevice_CR.Rows(0)("URL_Update"))
        txtURLRequest.Text = CStr(mdtDevice_CR.Rows(0)("URL_Request"))
        ' A stored index outside the combo's item range also throws here and leaves the flag set.
        cboHoldPolicy.SelectedIndex = CInt(mdtDevice_CR.Rows(0)("hold_policy"))
        txtUsr.Text = CStr(mdtDevice_CR.Rows(0)("Username"))
        txtPwd.Text = CStr(mdtDevice_CR.Rows(0)("Password"))
        ' The "0" format shows a whole number, so a stored 7.6 appears as 8.
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0)("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0)("MinsToBR"), "0")
        chkSendRes.Checked = CBool(mdtDevice_CR.Rows(0)("SendResToCRS"))
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ' The value is loaded even when the checkbox is hidden, so sbSaveData writes it back
        ' unchanged for other users.
        ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0)("Sync_Rates_Nightly"))
        m_bScreenFillFailed = False

    End Sub

#End Region 'Procedures

End Class
