' Holds the allocation grid's edit rules, the form's load and setup, and the save that runs when
' the form closes. Load translates the form, resets selection state, builds the grids and fills
' the screen, and sets bFormLoaded only if all of that succeeded. That flag gates both
' grdILAlloc_AfterEdit and sbSaveData. SetupComboBoxes must run before sbFillF, which turns its
' lists into grid DataMaps. On close, sbSaveData copies control values into the first row of each
' device table, writes the tables through Globals.Tables.Update, then reloads with
' RateTiger.Load_VM_VM.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports System.Collections.Specialized
Imports BelroVan.Business

Partial Public Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks a count edit in column 8 first, then syncs the row's tick in column 1 with the
    ''' seasonal discount records, and finally marks the row modified in column 9. A rejected count
    ''' puts back the stored value and returns before any database call. An accepted count edit
    ''' still falls through to the tick handling below.
    ''' </summary>
    Private Sub grdILAlloc_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.AfterEdit
        If bFormLoaded Then
            If e.Col = 8 Then
                ' When RateTiger.UpdateCRSStatus refuses the plan code in column 2, the cell gets
                ' the Allocated value of the mdtAlloc row that matches the plan code ID in column
                ' 11. That lookup takes element 0, so such a row must exist.
                If Not (RateTiger.UpdateCRSStatus(CStr(grdILAlloc(e.Row, 2)))) Then '-- someone already on BelroVan - do not save
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)

                    e.Cancel = True
                    grdILAlloc(e.Row, 8) = CStr(mdtAlloc.Select("VM_RT_PlanCodeID=" & CInt(grdILAlloc(e.Row, 11)))(0)("Allocated"))
                    Return

                End If
                ' A ticked row (column 1) may not have a count of zero or less. The old value is
                ' restored from the mdtAlloc row of the plan code ID in column 11, since the grid is
                ' sorted by plan code.
                If CInt(grdILAlloc(e.Row, 8)) <= 0 AndAlso CBool(grdILAlloc(e.Row, 1)) Then
                    MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
                    e.Cancel = True
                    grdILAlloc(e.Row, 8) = CStr(mdtAlloc.Select("VM_RT_PlanCodeID=" & CInt(grdILAlloc(e.Row, 11)))(0)("Allocated"))
                    Return
                End If
            End If

            ' Every edit that gets this far runs this branch or the next, including a count edit,
            ' so a count change on an unticked row also triggers the delete.
            If Not CBool(grdILAlloc(e.Row, 1)) Then
                'we are removing this discount code from the season
                If Not Globals.LicenseKey.CRBelroVan OrElse Not (m_LastAllocRowChanged = -1 Or Not m_LastAllocRowChanged = e.Row) Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VM_RoomTypeID > 0 Then
                        ' CurrentRows keeps rows already deleted in m_dvLU out of the match.
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        ' The discount code text in column 3 is trimmed and its quotes are doubled
                        ' for the filter expression, so A'B becomes 'A''B'. Only the first
                        ' matching row's DiscountCodeID is used.
                        m_dvLU.RowFilter = "DiscountCode='" & Replace(Trim(CStr(grdILAlloc(e.Row, 3))), "'", "''") & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU(0)
                            RateTiger.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VM_RoomTypeID, CInt(m_drv.Item("DiscountCodeID")))
                        End If
                    End If
                End If

            Else 'they have put a tick in the allocated for this room type and rate code combination - so alter the database
                If CBool(grdILAlloc(e.Row, 1)) Then
                    ' With the CR licence, ticking only changes the grid; no seasonal discount is
                    ' added here.
                    If Not Globals.LicenseKey.CRBelroVan Then
                        If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VM_RoomTypeID > 0 Then
                            m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                            m_dvLU.RowFilter = "DiscountCode='" & Replace(Trim(CStr(grdILAlloc(e.Row, 3))), "'", "''") & "'"
                            If m_dvLU.Count > 0 Then
                                m_drv = m_dvLU(0)
                                RateTiger.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VM_RoomTypeID, CInt(m_drv.Item("DiscountCodeID")))
                            End If
                        End If
                    End If

                End If
            End If
            ' Records the edited row for the CR-licence delete rule above.
            m_LastAllocRowChanged = e.Row
            grdILAlloc(e.Row, 9) = True 'modified mark as changed
            ' Ticking a row through column 1 sets its count from column 2 of the room-type grid's
            ' current row, but only when that cell is numeric; otherwise the count is left as it
            ' was.
            If e.Col = 1 AndAlso CBool(grdILAlloc(e.Row, 1)) AndAlso IsNumeric(grdILRT(grdILRT.Row, 2)) Then
                grdILAlloc(e.Row, 8) = CInt(grdILRT(grdILRT.Row, 2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saving happens on every close path of a loaded form. The form is already closed here, so a
    ''' save cannot stop the close.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Cleared at the start of each save and set only when a table update throws.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    Private Sub sbSaveData()
        ' A form whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub

        m_bSaveFailed = False

        ' When a combo has no selection, -1 is stored. A combo whose blank entry is selected also
        ' gives -1, the ID SetupComboBoxes gives that entry.
        If Not mdtDeviceVMC Is Nothing AndAlso mdtDeviceVMC.Rows.Count > 0 Then
            mdtDeviceVMC.Rows(0).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceVMC.Rows(0).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceVMC.Rows(0).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceVMC.Rows(0).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceVMC.Rows(0).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceVMC.Rows(0).Item("pay_ta") = chkTA.Checked
        End If
        ' An empty property ID only brings up a message; the empty text is still written to
        ' hotel_id below.
        If txtID.Text = "" Then
            MsgBox(m_sMsg_104_BelroVan_Property_ID_has_been_left)
        End If
        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0).Item("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0).Item("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0).Item("URL_Request") = txtURLRequest.Text
            mdtDevice_CR.Rows(0).Item("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0).Item("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0).Item("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0).Item("SendResToCRS") = chkSendRes.Checked
            mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' Blank or non-numeric text is saved as 0. "2.5" becomes 2 and "1e3" becomes 1000.
            ' Numeric text outside the Integer range is range-checked here and otherwise saved as 0.
            If Not txtNumDays.Text = "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = 0
            End If
            ' Blank or non-numeric text saves 10 minutes, so "" gives 10.
            If Not txtTimeBR.Text = "" AndAlso IsNumeric(txtTimeBR.Text) Then
                mdtDevice_CR.Rows(0).Item("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0).Item("MinsToBR") = 10
            End If
        End If

        Try
            ' Nothing is written unless the CR table holds a row; the VMC table is written when it
            ' holds one.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then

                ' Ends pending edits on the bound controls so their values are in the rows before
                ' Update writes them.
                Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext(mdtDevices).EndCurrentEdit()
                Me.BindingContext(mdtDevicePA).EndCurrentEdit()
                ' Tables are updated in this order. An exception is shown, and any tables after the
                ' one that failed are left unsaved.
                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                ' The VMC table is committed and written last, and only when it holds a row.
                If Not mdtDeviceVMC Is Nothing AndAlso mdtDeviceVMC.Rows.Count > 0 Then
                    Me.BindingContext(mdtDeviceVMC).EndCurrentEdit()
                    Globals.Tables.Update(mdtDeviceVMC)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
            Exit Sub
        End Try

        ' Runs even when the update was skipped, but not when it failed.
        RateTiger.Load_VM_VM()
    End Sub

    ''' <summary>
    ''' Setup runs inside one Try. An exception shows its message and leaves bFilled False, so the
    ''' form then ignores grid edits and skips saving on close.
    ''' </summary>
    Private Sub frm_VM_SetIntAcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' The selection IDs start at -1, meaning nothing is selected. m_LastAllocRowChanged starts
        ' at -1 so the CR-licence delete rule in AfterEdit has no previous row.
        m_iSelectedSeasonID = -1
        m_iSelected_VM_RTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1

        RateTiger.RemoveVMDuplicateRecs() 'delete vm records which are duplicated against the ID Cards device IDs
        ' Only employee ID 1 may change the two URL fields; everyone else gets them read-only.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If

        If Not Globals.LicenseKey.CRBelroVan Then 'hide the copy function on CR version
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        ' Any existing season rows are cleared before the table is replaced by the view from
        ' GetVMSeasonView(0).
        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then mdtSeasons.Clear()
        mdtSeasons = RateTiger.GetVMSeasonView(0)

        Dim bFilled As Boolean = False
        Try

            ' True only while SetupBelroVanGrids and ShowBW run.
            m_bFirstInit = True

            SetupBelroVanGrids()
            Me.GroupBox4.Text = "BelroVan"
            ShowBW()

            gbCom2.Visible = True

            m_bFirstInit = False

            sbFillScreen()
            bFilled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Enabled is set after sbFillScreen, so it overrides whatever the fill did to these four
        ' fields.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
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

        ' Forced on and hidden after the fill, so the user cannot change it and sbSaveData writes
        ' pay_ta as True.
        chkTA.Checked = True
        chkTA.Visible = False
        txtURLConfirm.Visible = False
        Label19.Visible = False


        grdSeasons.Focus()

        ' Must stay last, because AfterEdit ignores edits until it is set. The form counts as
        ' loaded only when the setup above succeeded.
        bFormLoaded = bFilled
    End Sub

    ''' <summary>
    ''' Each list is built in its own Try. A failing query leaves that one list Nothing and the
    ''' others still load. Most lists get a blank first entry with ID -1, which sbSaveData also uses
    ''' when nothing is selected. Only five lists are bound to combos here. sbFillF turns the rest,
    ''' except marrVMRoomType, into grid DataMaps.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            marrMktSeg.Insert(0, New ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRefMet = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch
        End Try


        Try
            marrDefReason = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try


        Try
            marrVMRoomType = Utility.BuildComboArray("VM_RT_RoomType", "VM_RT_RoomType", "VM_RT_RoomTypeID", "", "", "", "VM_RT_RoomType", True)
            marrVMRoomType.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Insert at index 0 puts each new entry first, so this list ends as Tiered (1) then
            ' Fixed (0).
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))
        Catch
        End Try

        Try
            ' Because of Insert(0, …) the tier list ends ordered 9 down to 0.
            marrTier = New ArrayList
            marrTier.Insert(0, New ComboArray("0", 0))
            marrTier.Insert(0, New ComboArray("1", 1))
            marrTier.Insert(0, New ComboArray("2", 2))
            marrTier.Insert(0, New ComboArray("3", 3))
            marrTier.Insert(0, New ComboArray("4", 4))
            marrTier.Insert(0, New ComboArray("5", 5))
            marrTier.Insert(0, New ComboArray("6", 6))
            marrTier.Insert(0, New ComboArray("7", 7))
            marrTier.Insert(0, New ComboArray("8", 8))
            marrTier.Insert(0, New ComboArray("9", 9))
        Catch
        End Try


        Try
            marrConfirmCode = Utility.BuildComboArray("VM_RT_ConfirmationCode", "ConfCode", "VM_RT_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try


        Try
            marrCXLCode = Utility.BuildComboArray("VM_RT_CXLCode", "CodeDesc", "VM_RT_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Ends as Yes (1) then No (0), because each Insert goes to the front.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))
        Catch
        End Try


        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrPlanCode = Utility.BuildComboArray("VM_RT_PlanCode", "PlanCode", "VM_RT_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' The city-ledger list gets no blank -1 entry, unlike the other combos.
            marrDefCityLgr = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Copies each ComboArray list into a ListDictionary keyed by ID, so the grids show
    ''' descriptions for stored IDs. The confirmation and CXL maps are each shared by two columns in
    ''' grdILAlloc and two in grdSeasons. SetupComboBoxes must have run first.
    ''' </summary>
    Private Sub sbFillF()
        '1st populate all the DataMaps

        Dim store As New ListDictionary
        Dim store_yesno As New ListDictionary
        Dim store_tiertype As New ListDictionary
        Dim store_tier As New ListDictionary
        Dim store_cxl As New ListDictionary
        Dim store_conf As New ListDictionary
        Dim store_Plan As New ListDictionary
        Dim store_disc As New ListDictionary
        ' A list whose query failed in SetupComboBoxes is Nothing and is skipped, so the DataMap
        ' assignments below still run. ListDictionary.Add throws on a duplicate ID; that exception
        ' is swallowed and leaves every grid column without a map.
        Try
            If Not marrRoomType Is Nothing Then
                For Each mct As ComboArray In marrRoomType
                    store.Add(mct.ID, mct.Description)
                Next
            End If
            ' The Yes/No, tier type and tier lists are built in code rather than by a query and
            ' are read here without a Nothing check.
            For Each mct As ComboArray In marrYesNo
                store_yesno.Add(mct.ID, mct.Description)
            Next
            For Each mct As ComboArray In marrTierType
                store_tiertype.Add(mct.ID, mct.Description)
            Next
            For Each mct As ComboArray In marrTier
                store_tier.Add(mct.ID, mct.Description)
            Next
            If Not marrCXLCode Is Nothing Then
                For Each mct As ComboArray In marrCXLCode
                    store_cxl.Add(mct.ID, mct.Description)
                Next
            End If
            If Not marrConfirmCode Is Nothing Then
                For Each mct As ComboArray In marrConfirmCode
                    store_conf.Add(mct.ID, mct.Description)
                Next
            End If
            If Not marrPlanCode Is Nothing Then
                For Each mct As ComboArray In marrPlanCode
                    store_Plan.Add(mct.ID, mct.Description)
                Next
            End If
            If Not marrDiscount Is Nothing Then
                For Each mct As ComboArray In marrDiscount
                    store_disc.Add(mct.ID, mct.Description)
                Next
            End If

            grdILAlloc.Cols(2).DataMap = store_Plan
            grdILAlloc.Cols(3).DataMap = store_disc 'rate codes
            grdILAlloc.Cols(4).DataMap = store_conf
            grdILAlloc.Cols(5).DataMap = store_conf
            grdILAlloc.Cols(6).DataMap = store_cxl
            grdILAlloc.Cols(7).DataMap = store_cxl
            grdILRT.Cols(1).DataMap = store

            grdSeasons.Cols(3).DataMap = store_tiertype
            grdSeasons.Cols(4).DataMap = store_tier
            grdSeasons.Cols(5).DataMap = store_conf
            grdSeasons.Cols(6).DataMap = store_conf
            grdSeasons.Cols(7).DataMap = store_cxl
            grdSeasons.Cols(8).DataMap = store_cxl
            grdSeasons.Cols(9).DataMap = store_yesno

        Catch
        End Try


    End Sub

End Class
