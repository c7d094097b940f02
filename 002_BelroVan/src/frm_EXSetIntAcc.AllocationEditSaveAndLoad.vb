' Handles the Expedia interface settings screen: allocation grid edits, saving on close, loading,
' and the lookup lists behind combos and grid columns. Load fills the grids and screen and only
' then sets bFormLoaded, which gates both the allocation AfterEdit handler and sbSaveData. Editing
' an allocation row validates its allocated count and, depending on the license and the selected
' season and room type, adds or deletes a seasonal discount link through Expedia. Closing always
' runs sbSaveData, which copies control values into row 0 of the device tables and writes four
' tables back. sbFillF turns the arrays built by SetupComboBoxes into grid data maps.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid rows are offset by one from mdtAlloc rows, so grid row e.Row restores from
    ''' mdtAlloc.Rows(e.Row - 1); for example grid row 3 reads table row 2. Nothing here runs until
    ''' bFormLoaded is set, so values written during loading are ignored.
    ''' </summary>
    Private Sub grdEXAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEXAlloc.AfterEdit
        If bFormLoaded Then
            ' Column 8 holds the allocated count. A rejected value is put back from mdtAlloc's
            ' Allocated column, and the handler leaves before any discount link is changed.
            If e.Col = 8 Then
                ' Expedia.UpdateCRSStatus is called with the column 2 value; a False result means
                ' the allocation may not change.
                If (Not Expedia.UpdateCRSStatus(CStr(grdEXAlloc(e.Row, 2)))) Then
                    MsgBox("# " + m_sMsg_Allocated_may_not_be_chan)
                    e.Cancel = True
                    grdEXAlloc(e.Row, 8) = CStr(mdtAlloc.Rows(e.Row - 1)("Allocated"))
                    Return
                ElseIf (CInt(grdEXAlloc(e.Row, 8)) <= 0) AndAlso (CBool(grdEXAlloc(e.Row, 1))) Then
                    ' Only a selected row (column 1 checked) is refused a zero or negative count;
                    ' an unselected row may hold one.
                    MsgBox(m_sMsg_Cannot_set_to_Zero_Please)
                    e.Cancel = True
                    'reset to previous value
                    grdEXAlloc(e.Row, 8) = CStr(mdtAlloc.Rows(e.Row - 1)("Allocated"))
                    Exit Sub
                End If
            End If

            'Need  to handle deleting the association
            ' if an allocation row is de-selected

            If Not CBool(grdEXAlloc(e.Row, 1)) Then
                ' The condition reduces to: no CRExpedia license, or m_LastAllocRowChanged is not
                ' -1 and equals e.Row. With the license, unchecking a row that was not the last
                ' one changed deletes nothing.
                If Not (Business.Globals.LicenseKey.CRExpedia) Or Not ((m_LastAllocRowChanged = -1) Or (m_LastAllocRowChanged <> e.Row)) Then
                    ' Both a season and a room type must be selected, since their IDs are the
                    ' first two keys of the link.
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        'Delete the Seasonal Room rate to discount code alloc
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        ' CurrentRows hides deleted lookup rows. Single quotes are doubled for the
                        ' filter expression, so a code A'B becomes DiscountCode='A''B'.
                        m_dvLU.RowFilter = [String].Concat("DiscountCode='", Trim(CStr(grdEXAlloc(e.Row, 3))).Replace("'", "''"), "'")

                        ' Only the first matching lookup row is used; with no match nothing is
                        ' deleted.
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU(0)
                            Expedia.DeleteYieldSeasonalDiscount(CInt(m_iSelectedVMSeasonID), m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                        End If
                    End If
                End If
            ElseIf CBool(grdEXAlloc(e.Row, 1)) Then
                ' Adding a link happens only without the CRExpedia license and needs the same
                ' season and room type selection as the delete above.
                If (Not Business.Globals.LicenseKey.CRExpedia AndAlso (m_iSelectedVMSeasonID > 0)) AndAlso (Me.m_iSelected_VMRTID > 0) Then
                    m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvLU.RowFilter = [String].Concat("DiscountCode='", Trim(CStr(grdEXAlloc(e.Row, 3))).Replace("'", "''"), "'")

                    If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU(0)
                        Expedia.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                    End If
                End If
            End If

            ' Recorded after the add or delete, so the next uncheck test compares against this
            ' row.
            m_LastAllocRowChanged = e.Row
            ' Every edit that reaches here sets column 9 to True; rejected column 8 edits returned
            ' earlier and leave it unchanged.
            grdEXAlloc(e.Row, 9) = True
            ' Checking column 1 copies the current room type row's numeric column 2 value into
            ' column 8. Non-numeric text leaves column 8 alone, and this value skips the zero
            ' check, which runs only for column 8 edits.
            If e.Col = 1 AndAlso (CBool(grdEXAlloc(e.Row, 1)) AndAlso IsNumeric(grdEXRT(grdEXRT.Row, 2))) Then
                grdEXAlloc(e.Row, 8) = CInt(grdEXRT(grdEXRT.Row, 2))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Settings are written whenever a loaded form closes, and closing cannot be stopped from
    ''' here.
    ''' </summary>
    Protected Overrides Sub OnClosed(e As EventArgs)
        ' Saving runs before the base call, so handlers of the Closed event that the base raises
        ' see the data already written.
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub
    ''' <summary>
    ''' Cleared at the start of every sbSaveData call and set only when writing the tables throws.
    ''' </summary>
    Private m_bSaveFailed As Boolean
    Private Sub sbSaveData()
        m_bSaveFailed = False
        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub

        ' Only row 0 is written. An unselected combo stores -1, matching the blank -1 entry
        ' SetupComboBoxes puts first in most lists.
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked

        End If

        ' An empty property ID only warns; saving goes on and stores the empty text.
        If (txtID.Text = "") Then
            MsgBox(m_sMsg_Expedia_Property_ID_has_b)
        End If
        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0).Item("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0).Item("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0).Item("URL_Request") = txtURLRequest.Text
            mdtDevice_CR.Rows(0).Item("URL_Confirm") = txtURLConfirm.Text
            ' The list position is stored, not a value, so no selection stores -1 and reordering
            ' the combo's items changes what saved numbers mean.
            mdtDevice_CR.Rows(0).Item("hold_policy") = cboHoldPolicy.SelectedIndex

            mdtDevice_CR.Rows(0).Item("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0).Item("Password") = txtPwd.Text
            ' IsNumeric accepts text such as "2.5" or "1e3". CInt rounds half to even, so "2.5"
            ' becomes 2 and "3.5" becomes 4. Text beyond Integer range passes IsNumeric, so it is
            ' range-checked here and otherwise stores 0.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = 0
            End If
            ' Blank or non-numeric text falls back to 10 here, while the day count above falls
            ' back to 0.
            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                mdtDevice_CR.Rows(0).Item("MinsToBR") = CInt(txtTimeBR.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MinsToBR") = 10
            End If
            mdtDevice_CR.Rows(0).Item("SendInventory") = chkInv.Checked
            mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' CDec keeps fractions, so 2.5 is stored as 2.5, unlike the integer fields above.
            If txtMinDiscount.Text <> "" AndAlso IsNumeric(txtMinDiscount.Text) Then
                mdtDevice_CR.Rows(0).Item("MinDiscount") = CDec(txtMinDiscount.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MinDiscount") = 0
            End If

            If txtMarginAmt.Text <> "" AndAlso IsNumeric(txtMarginAmt.Text) Then
                mdtDevice_CR.Rows(0).Item("MarginAmt") = CDec(txtMarginAmt.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MarginAmt") = 0
            End If
        End If

        Try
            ' Tables are written only when both device tables have a row; otherwise nothing is
            ' updated and m_bSaveFailed stays False.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 AndAlso
                Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                ' Pending edits in bound controls are committed into each table first, so a value
                ' still being edited is included in the Update calls.
                Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext(mdtDevices).EndCurrentEdit()
                Me.BindingContext(mdtDevicePA).EndCurrentEdit()
                Me.BindingContext(mdtDeviceIPC).EndCurrentEdit()

                ' An exception in any Update skips the ones after it, while tables earlier in this
                ' order have already been written.
                Business.Globals.Tables.Update(mdtDevice_CR)
                Business.Globals.Tables.Update(mdtDevices)
                Business.Globals.Tables.Update(mdtDevicePA)
                Business.Globals.Tables.Update(mdtDeviceIPC)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
        End Try
        ' Called whether the save succeeded, failed or was skipped, but not when the form never
        ' finished loading.
        Expedia.Load_VM_EX()
    End Sub
    ''' <summary>
    ''' Selection fields start at -1, so nothing counts as selected and the first allocation uncheck
    ''' is not treated as a repeat of an earlier row.
    ''' </summary>
    Private Sub frm_EXSetIntAcc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)

        m_iSelectedSeasonID = -1
        m_iSelected_EXRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1
        Expedia.RemoveEXDuplicateRecs()
        'hide the dublicate button if it is Expedia CR license
        If Not Business.Globals.LicenseKey.CRExpedia Then
            ' The copy button is shown and usable only without the CRExpedia license.
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If
        ' The old season table is emptied before the field is replaced with what
        ' Expedia.GetEXSeasonView(0) returns.
        If (Not mdtSeasons Is Nothing) AndAlso (mdtSeasons.Rows.Count > 0) Then mdtSeasons.Clear()

        mdtSeasons = Expedia.GetEXSeasonView(0)

        Dim bFilled As Boolean = False
        Try
            ' m_bFirstInit is True only while the grids are set up and is cleared before
            ' sbFillScreen runs.
            m_bFirstInit = True
            SetupExpediagrids()
            GroupBox4.Text = "Expedia"

            ShowBW()

            gbCom2.Visible = True

            m_bFirstInit = False
            sbFillScreen()
            ' Reached only if sbFillScreen returns without throwing; an error in the employee
            ' check below cannot undo it.
            bFilled = True

            ' Only employee ID 1 may edit the property ID and the three URLs; for everyone else
            ' they are disabled.
            If Business.Globals.VM_EmpLogIn.EmployeeID = 1 Then
                txtID.Enabled = True
                txtURLUpdate.Enabled = True
                txtURLRequest.Enabled = True
                txtURLConfirm.Enabled = True

            Else
                txtID.Enabled = False
                txtURLUpdate.Enabled = False
                txtURLRequest.Enabled = False
                txtURLConfirm.Enabled = False
            End If

        Catch
        End Try
        ' Any error during setup is swallowed, so the form still shows and focuses the seasons
        ' grid but stays not loaded.
        grdSeasons.Focus()
        ' Set after filling so AfterEdit starts acting only on user edits. A failed setup leaves
        ' the form not loaded.
        bFormLoaded = bFilled
    End Sub


    ''' <summary>
    ''' Each list has its own Try, so one failed query leaves only that array unset and the
    ''' remaining lists are still built.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrMktSeg = Business.Utility.BuildComboArray("SalesMarketSegment", _
            "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' The blank entry with ID -1 goes first so the combo can show no choice; sbSaveData
            ' stores that -1.
            marrMktSeg.Insert(0, New Business.ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch
        End Try
        Try
            marrRefMet = Business.Utility.BuildComboArray("SalesReferralCode", _
            "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New Business.ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDefReason = Business.Utility.BuildComboArray("SalesReasonForStay", _
            "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New Business.ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch
        End Try
        Try
            marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", _
          "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New Business.ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try
        Try
            ' This list and the code lists below are built here but bound to no combo; sbFillF
            ' reads several of them as grid maps.
            marrEXRoomType = Business.Utility.BuildComboArray("EX_RoomType", _
          "EX_RoomType", "EX_RoomTypeID", "", "", "", "EX_RoomType", True)

            marrEXRoomType.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try

        Try
            ' Inserting at index 0 reverses the order, so Tiered (1) ends up before Fixed (0).
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New Business.ComboArray(m_sMsg_Fixed, 0))
            marrTierType.Insert(0, New Business.ComboArray(m_sMsg_Tiered, 1))
        Catch
        End Try

        Try
            ' Each entry goes to the front, so the finished list runs from 9 down to 0.
            marrTier = New ArrayList
            marrTier.Insert(0, New Business.ComboArray("0", 0))
            marrTier.Insert(0, New Business.ComboArray("1", 1))
            marrTier.Insert(0, New Business.ComboArray("2", 2))
            marrTier.Insert(0, New Business.ComboArray("3", 3))
            marrTier.Insert(0, New Business.ComboArray("4", 4))
            marrTier.Insert(0, New Business.ComboArray("5", 5))
            marrTier.Insert(0, New Business.ComboArray("6", 6))
            marrTier.Insert(0, New Business.ComboArray("7", 7))
            marrTier.Insert(0, New Business.ComboArray("8", 8))
            marrTier.Insert(0, New Business.ComboArray("9", 9))
        Catch
        End Try
        Try
            marrConfirmCode = Business.Utility.BuildComboArray("EX_ConfirmationCode",
                                                              "ConfCode",
                                                              "EX_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try
        Try
            marrCXLCode = Business.Utility.BuildComboArray("EX_CXLCode",
                                                              "CodeDesc",
                                                              "EX_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try
        Try
            ' Inserting at the front leaves Yes (1) before No (0).
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New Business.ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New Business.ComboArray(m_sMsg_3_Yes, 1))
        Catch
        End Try
        Try
            marrDiscount = Business.Utility.BuildComboArray("DiscountCode",
                                                              "DiscountCode",
                                                              "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try
        Try
            marrPlanCode = Business.Utility.BuildComboArray("EX_PlanCode",
                                                              "PlanCode",
                                                              "EX_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try
        Try
            ' Unlike the other combos, the city ledger list gets no blank -1 entry.
            marrDefCityLgr = Business.Utility.BuildComboArray("CityLedger",
                                                              "CLAcct",
                                                              "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"

        Catch
        End Try


    End Sub


    ''' <summary>
    ''' Builds ID-to-description maps so the grids store IDs but display text. A single Try covers
    ''' every map. A Nothing array (from a failed query) is skipped, so the maps are still attached.
    ''' A duplicate ID (ListDictionary.Add throws) stops all maps after that point from being built
    ''' or attached.
    ''' </summary>
    Private Sub sbFillF()
        Dim oFlexRoomType As New Specialized.ListDictionary
        Dim oFlexYesNo As New Specialized.ListDictionary
        Dim oFlexTierType As New Specialized.ListDictionary
        Dim oFlexTier As New Specialized.ListDictionary
        Dim oFlexCXLCode As New Specialized.ListDictionary
        Dim oFlexConfCode As New Specialized.ListDictionary
        Dim oFlexPlanCode As New Specialized.ListDictionary
        Dim oFlexDiscount As New Specialized.ListDictionary
        Dim oArr As Business.ComboArray
        Try

            If Not marrRoomType Is Nothing Then
                For Each oArr In marrRoomType
                    oFlexRoomType.Add(oArr.ID, oArr.Description)
                Next
            End If
            ' marrYesNo, marrTierType and marrTier have no Nothing check; if SetupComboBoxes has
            ' not set them, this loop throws and the Catch skips attaching every map.
            For Each oArr In marrYesNo
                oFlexYesNo.Add(oArr.ID, oArr.Description)
            Next
            For Each oArr In marrTierType
                oFlexTierType.Add(oArr.ID, oArr.Description)
            Next
            For Each oArr In marrTier
                oFlexTier.Add(oArr.ID, oArr.Description)
            Next
            If Not marrCXLCode Is Nothing Then
                For Each oArr In marrCXLCode
                    oFlexCXLCode.Add(oArr.ID, oArr.Description)
                Next
            End If
            If Not marrConfirmCode Is Nothing Then
                For Each oArr In marrConfirmCode
                    oFlexConfCode.Add(oArr.ID, oArr.Description)
                Next
            End If
            If Not marrPlanCode Is Nothing Then
                For Each oArr In marrPlanCode
                    oFlexPlanCode.Add(oArr.ID, oArr.Description)
                Next
            End If
            If Not marrDiscount Is Nothing Then
                For Each oArr In marrDiscount
                    oFlexDiscount.Add(oArr.ID, oArr.Description)
                Next
            End If

            ' Columns 4 and 5 share one map, as do columns 6 and 7, so each pair shows names from
            ' the same code list; the seasons grid below pairs its columns the same way.
            grdEXAlloc.Cols(2).DataMap = oFlexPlanCode
            grdEXAlloc.Cols(3).DataMap = oFlexDiscount
            grdEXAlloc.Cols(4).DataMap = oFlexConfCode
            grdEXAlloc.Cols(5).DataMap = oFlexConfCode
            grdEXAlloc.Cols(6).DataMap = oFlexCXLCode
            grdEXAlloc.Cols(7).DataMap = oFlexCXLCode

            ' The room type grid shows room type names in column 1 through the map keyed by
            ' RoomTypeID.
            grdEXRT.Cols(1).DataMap = oFlexRoomType
            grdSeasons.Cols(3).DataMap = oFlexTierType
            grdSeasons.Cols(4).DataMap = oFlexTier
            grdSeasons.Cols(5).DataMap = oFlexConfCode
            grdSeasons.Cols(6).DataMap = oFlexConfCode
            grdSeasons.Cols(7).DataMap = oFlexCXLCode
            grdSeasons.Cols(8).DataMap = oFlexCXLCode
            grdSeasons.Cols(9).DataMap = oFlexYesNo

        Catch
        End Try
    End Sub
End Class
