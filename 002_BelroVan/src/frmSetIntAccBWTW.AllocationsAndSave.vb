' Option Compare Text makes string "=" and "<>" comparisons in this file ignore case, so a plan
' code "ob" matches "OB". The code fills an allocation grid with the plan codes of the selected
' season and room type, and checks each edit a user makes to that grid. When the form closes, it
' writes the settings controls back to their tables. PopulateAllocations loads mdtAlloc, rebuilds
' m_dvLU over it and fills grdTWAlloc. The AfterEdit handler reads the grid and m_dvLU and calls
' TwoWay to add or delete yield seasonal discounts or override allocations. bFormLoaded is a
' shared guard: AfterEdit does nothing while it is False.
Option Compare Text
Imports CrystalDecisions.Shared
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Helpers
Imports System.Data.OleDb
Imports BelroVan.Business.TWCommon
Imports BelroVan.Shared.Contracts.Business_Layer.Business_Activity_Res
Imports BelroVan.Shared.Services.Global_Variables.Interfaces
Imports BelroVan.Data.Interfaces
Imports BelroVan.Business.TwoWay
Imports BelroVan.Shared.Services.Business_Layer
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports BelroVan.Shared.Services

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region " Allocations "

    ''' <summary>
    ''' Grid layout: row 0 holds headers and table row i goes to grid row i+1. Column 0 is the
    ''' discount ID (-1 when not allowed), 1 the allowed flag, 2 plan code, 3 discount code, 4 to 7
    ''' confirm and cancel code IDs, 8 the allocation as text, 9 the changed flag, 10 participation
    ''' required and 11 the plan code ID.
    ''' </summary>
    Private Sub PopulateAllocations()
        'Manage At Room Type Level
        Dim iRow As Integer
        Dim iVMRoomTypeID As Integer
        ' The caller's bFormLoaded value is saved here and restored at the end, so grid edits made
        ' while filling do not fire the AfterEdit logic.
        Dim bFormLoading As Boolean = bFormLoaded

        bFormLoaded = False
        mdtAlloc.Clear()
        ' -1 means no room type is selected, so the group is shown disabled and mdtAlloc stays
        ' empty.
        If m_iSelected_BWRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
            Exit Sub
        End If

        GroupBox6.Visible = True
        GroupBox6.Enabled = True

        iVMRoomTypeID = TwoWay.GetVMRoomTypeID(m_iSelected_BWRTID)

        mdtAlloc = TwoWay.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iVMRoomTypeID, 0)
        m_dvLU = Nothing
        ' m_dvLU is rebuilt over the new table so AfterEdit's discount-code lookups search the
        ' current season's rows.
        m_dvLU = New DataView(mdtAlloc)

        iRow = 0
        With grdTWAlloc
            .Clear(ClearFlags.Content)
            ' Only the header row and one row are kept. Each Rows.Add appends past the row being
            ' filled, so three table rows leave five grid rows: rows 1 to 3 filled and row 4
            ' empty, before RemoveBlankRows is called.
            .Rows.Count = 2
            .Item(0, 1) = m_sMsg_ALLOW
            .Item(0, 2) = m_sMsg_PLAN_CD
            .Item(0, 3) = m_sMsg_VM_DISC_CD
            .Item(0, 4) = m_sMsg_WD_CONFIRM
            .Item(0, 5) = m_sMsg_WE_CONFIRM
            .Item(0, 6) = m_sMsg_WD_CXL
            .Item(0, 7) = m_sMsg_WE_CXL
            .Item(0, 8) = m_sMsg_Num_ALLOC
            If mblnRateLevelEnabled Then .Cols(8).Visible = True Else .Cols(8).Visible = True
        End With
        bFormLoaded = False
        With grdTWAlloc
            Do While iRow < mdtAlloc.Rows.Count
                .Rows.Add()
                If iVMRoomTypeID > 0 Then
                    ' A row counts as allowed only when the room type maps to an ID above zero,
                    ' the row's season and room type match the selection, and its TW_DiscountID is
                    ' not -1.
                    If CInt(mdtAlloc.Rows(iRow)("TW_SeasonID")) = m_iSelectedSeasonID AndAlso _
                          CInt(mdtAlloc.Rows(iRow)("RoomTypeID")) = iVMRoomTypeID AndAlso CInt(mdtAlloc.Rows(iRow)("TW_DiscountID")) <> -1 Then
                        .Item(iRow + 1, 0) = CInt(mdtAlloc.Rows(iRow)("TW_DiscountID"))
                        .Item(iRow + 1, 1) = True
                        ' OB allocations are shown as absolute values: an Allocated of -5 appears
                        ' as "5".
                        If Trim(CStr(mdtAlloc.Rows(iRow)("PlanCode"))) = "OB" Then
                            .Item(iRow + 1, 8) = CStr(Math.Abs(mdtAlloc.Rows(iRow)("Allocated")))
                        Else
                            .Item(iRow + 1, 8) = CStr(mdtAlloc.Rows(iRow)("Allocated"))
                        End If
                    Else
                        ' Rows that do not match are still listed, but unallowed, with ID -1 and
                        ' an allocation of "0".
                        .Item(iRow + 1, 0) = -1
                        .Item(iRow + 1, 1) = False
                        .Item(iRow + 1, 8) = "0"
                    End If
                Else
                    .Item(iRow + 1, 0) = -1
                    .Item(iRow + 1, 1) = False
                    .Item(iRow + 1, 8) = "0"
                End If
                .Item(iRow + 1, 2) = CStr(mdtAlloc.Rows(iRow)("PlanCode"))
                    .Item(iRow + 1, 3) = CStr(mdtAlloc.Rows(iRow)("DiscountCode"))
                    .Item(iRow + 1, 4) = CInt(mdtAlloc.Rows(iRow)("WD_ConfirmCodeID"))
                    .Item(iRow + 1, 5) = CInt(mdtAlloc.Rows(iRow)("WE_ConfirmCodeID"))
                    .Item(iRow + 1, 6) = CInt(mdtAlloc.Rows(iRow)("WD_CXLCodeID"))
                    .Item(iRow + 1, 7) = CInt(mdtAlloc.Rows(iRow)("WE_CXLCodeID"))
                ' The changed flag starts False, and AfterEdit sets it True for each edited row.
                .Item(iRow + 1, 9) = False ' Changed
                .Item(iRow + 1, 10) = CBool(mdtAlloc.Rows(iRow)("ParticipationReq"))
                .Item(iRow + 1, 11) = CInt(mdtAlloc.Rows(iRow)("TW_PlanCodeID"))
                iRow += 1
                Loop
            ' After sorting by plan code, grid rows no longer line up with mdtAlloc rows, which is
            ' why AfterEdit finds table rows through m_dvLU by discount code.
            .Sort(SortFlags.Ascending, 2)
        End With
        GroupBox6.Enabled = True
        grdTWAlloc.Visible = True
        grdTWAlloc.Enabled = True
        RemoveBlankRows()
        bFormLoaded = bFormLoading
    End Sub

    ''' <summary>
    ''' Allocation edits in column 8 are checked first. Then column 1 edits may show a message. The
    ''' selection logic runs on every edit, whatever the column.
    ''' </summary>
    Private Sub grdTWAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWAlloc.AfterEdit
        If bFormLoaded Then
            If e.Col = 8 Then
                With grdTWAlloc
                    ' An OB row must hold 0 to 99 and must pass IsOverOBMaxRooms. For example, 120
                    ' fails the range check and the cell goes back to m_Allocated_Prior.
                    If UCase(.Item(e.Row, 2)) = "OB" Then
                        If CInt(grdTWAlloc.Item(e.Row, 8)) < 0 OrElse CInt(grdTWAlloc.Item(e.Row, 8)) > 99 Then
                            MsgBox(m_sMsg_Num_Alloc_for_OB_should_b)
                            grdTWAlloc.Item(e.Row, 8) = m_Allocated_Prior
                            e.Cancel = True
                            Exit Sub
                        End If
                        If TwoWay.IsOverOBMaxRooms(m_iSelectedSeasonID, m_iSelected_VMRTID, grdTWAlloc.Item(e.Row, 8), DateTime.MinValue) Then
                            MsgBox(m_sMsg_Num_Alloc_exceeds_Max_Num)
                            grdTWAlloc.Item(e.Row, 8) = m_Allocated_Prior
                            e.Cancel = True
                            Exit Sub
                        End If
                    ElseIf Not mblnRateLevelEnabled Then
                        If Not TwoWay.UpdateCRSStatus(CStr(grdTWAlloc.Item(e.Row, 2))) Then
                            MsgBox(m_sMsg_Num_Allocated_may_not_be)
                            e.Cancel = True
                            grdTWAlloc.Item(e.Row, 8) = m_Allocated_Prior
                            Exit Sub
                        End If
                        If CInt(grdTWAlloc.Item(e.Row, 8)) <= 0 AndAlso CBool(grdTWAlloc.Item(e.Row, 1)) Then
                            MsgBox(m_sMsg_Cannot_set_to_Zero_Plea)
                            e.Cancel = True
                            grdTWAlloc.Item(e.Row, 8) = m_Allocated_Prior
                            Exit Sub
                        End If
                    Else
                        ' With rate-level control on, allocation edits on non-OB rows are always
                        ' reverted.
                        e.Cancel = True
                        grdTWAlloc.Item(e.Row, 8) = m_Allocated_Prior
                        Exit Sub
                    End If
                End With
            End If
            If e.Col = 1 Then
                'Entering data to restricted to two way. We don't want non-two way properties to be entered
                If Not BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID = 1 AndAlso Business.Globals.LicenseKey.CRBestWestern2 Then
                    MsgBox(m_sMsg_The_setups_for_the_Two_Wa & " " & m_sMsg_The_setups_for_the_Two_Wa1)
                End If
            End If
            If Not CBool(grdTWAlloc.Item(e.Row, 1)) Then

                'if property is de-selected then remove it from the two way yield seasonal discounts.
                If Globals.LicenseKey.CRBestWestern2 AndAlso (m_LastAllocRowChanged = -1 Or Not m_LastAllocRowChanged = e.Row) Then
                    If TwoWay.PCOverrideAllocsExist(CInt(grdTWAlloc.Item(e.Row, 0))) > 0 Then
                        ' Yes removes the overrides, keyed by the discount ID in column 0. No
                        ' re-checks the box and returns before the row is marked changed.
                        If MsgBox(m_sMsg_By_Unselecting_this_plan, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            TwoWay.RemovePCOverrideAllocs(CInt(grdTWAlloc.Item(e.Row, 0)))
                        Else
                            'No, Keep the plan selected and set the property back to selected.
                            e.Cancel = True
                            grdTWAlloc.Item(e.Row, 1) = True
                            Return
                        End If
                    End If
                ElseIf m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                    ' CurrentRows leaves deleted rows out of the view. Only the first row that
                    ' matches the discount code supplies DiscountCodeID.
                    m_dvLU.RowStateFilter = DataViewRowState.CurrentRows


                    m_dvLU.RowFilter = ("DiscountCode='" & Trim(grdTWAlloc.Item(e.Row, 3)) & "'")
                    If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU.Item(0)
                        ' The yield seasonal discount is deleted for the selected season and room
                        ' type, and only when both IDs are above zero.
                        TwoWay.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                    End If
                End If
            Else
                ' Adding a yield seasonal discount on select happens only without the
                ' CRBestWestern2 license.
                If CBool(grdTWAlloc.Item(e.Row, 1)) AndAlso Not Globals.LicenseKey.CRBestWestern2 Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows


                        m_dvLU.RowFilter = ("DiscountCode='" & Trim(grdTWAlloc.Item(e.Row, 3)) & "'")
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            TwoWay.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                        End If
                    End If
                End If
            End If
            ' The row is recorded for the repeat-prompt check above and flagged as changed.
            m_LastAllocRowChanged = e.Row
            grdTWAlloc.Item(e.Row, 9) = True

            If e.Col = 1 AndAlso CBool(grdTWAlloc.Item(e.Row, 1)) Then
                If UCase(grdTWAlloc.Item(e.Row, 2)) <> "OB" Then
                    ' A newly checked non-OB row takes its allocation from column 2 of the current
                    ' grdTWRT row when that value is numeric; for example, "10" becomes 10.
                    If IsNumeric(grdTWRT.Item(grdTWRT.Row, 2)) Then
                        grdTWAlloc.Item(e.Row, 8) = CInt(grdTWRT.Item(grdTWRT.Row, 2))

                    End If
                End If
            End If
        End If

    End Sub
#End Region

    Protected Overrides Sub OnClosed(e As System.EventArgs)
        ' Every close saves, with no prompt and no way to cancel.
        sbSaveData()  'Save data before leaving
        MyBase.OnClosed(e)
    End Sub
#Region " SaveData "

    'Save the Device CR to tblDevice
    Private Sub sbSaveData()
        'Save the data for DeviceIPC table (mdtDeviceIPC)
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            ' IIf stores -1 when a combo has no selected value.
            mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked
        End If

        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then  'Save the data for Device table
            mdtDevice_CR.Rows(0)("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0)("ip_address") = txtIPaddress.Text
            mdtDevice_CR.Rows(0)("ip_port") = txtIPport.Text
            ' The hold policy is stored as the list index, not as a value.
            mdtDevice_CR.Rows(0)("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0)("RouterIP") = txtRouter.Text
            mdtDevice_CR.Rows(0)("RouterMAC") = txtRouterMAC.Text
            mdtDevice_CR.Rows(0)("EMailLogs") = chkEmailLog.Checked
            mdtDevice_CR.Rows(0)("GroupSyncAfterAudit") = chkResyncGroups.Checked
            mdtDevice_CR.Rows(0)("GroupOverlay") = chkGroupOverlay.Checked
            mdtDevice_CR.Rows(0)("SSL") = chkSSL.Checked
            mdtDevice_CR.Rows(0)("WS_PORT") = txtWS_Port.Text
            mdtDevice_CR.Rows(0)("WS_URL") = txtWS_URL.Text
            mdtDevice_CR.Rows(0)("WS_ClientID") = txtWS_ClientID.Text
            mdtDevice_CR.Rows(0)("OB_Enabled") = chkOBEnabled.Checked
            ' The "0" prefix turns empty text into 0: "" becomes 0, and "12" becomes "012", which
            ' is 12. Text that is still not numeric with the prefix is stored as 0.
            If IsNumeric("0" & txtOBMaxRooms.Text) Then
                mdtDevice_CR.Rows(0)("OB_MaxRooms") = CInt("0" & txtOBMaxRooms.Text)
            Else
                mdtDevice_CR.Rows(0)("OB_MaxRooms") = 0
            End If
            mdtDevice_CR.Rows(0)("EnrollPopUp_Enabled") = ChkEnrollPopUp.Checked
            mdtDevice_CR.Rows(0)("EnforceLocalRateLevel") = chkEnforceLocalRateLevel.Checked
            mdtDevice_CR.Rows(0)("EnablePlanPkgMap") = chkEnablePlanPkgMap.Checked
            mdtDevice_CR.Rows(0)("LORDATIXUpdateArrivals") = chkUpdLORDATIXArrivals.Checked
            mdtDevice_CR.Rows(0)("LORDATIXUpdateInHouse") = chkUpdLORDATIXInHouse.Checked
            mdtDevice_CR.Rows(0)("EmailReq4LORDATIXCheckIn") = chkEmailReq4LORDATIXCheckIn.Checked
            mdtDevice_CR.Rows(0)("EmailReq4LORDATIXEnroll") = chkEmailReq4LORDATIXEnroll.Checked
            ' A blank or non-numeric max stay is stored as 0.
            If Not txtMaxStayDays.Text = "" AndAlso IsNumeric(txtMaxStayDays.Text) Then
                mdtDevice_CR.Rows(0)("MaxStayDays") = CInt(txtMaxStayDays.Text)
            Else
                mdtDevice_CR.Rows(0)("MaxStayDays") = 0
            End If
            ' The XML version is always set to version 20, whatever the controls show.
            mdtDevice_CR.Rows(0)("XMLVersion") = TwoWay.eTW_XMLVERSION.CRXML_VERSION_20
            mdtDevice_CR.Rows(0)("IsSureStay") = chkIsSureStay.Checked
            mdtDevice_CR.Rows(0)("JS_URL") = txtJS_URL.Text
            mdtDevice_CR.Rows(0)("JS_Enabled") = chkJS_Enabled.Checked
            mdtDevice_CR.Rows(0)("MCI_Interval") = cboMCIInterval.SelectedIndex

            ' These values are copied into VM_TW so the running session uses them without
            ' reloading.
            VM_TW.XMLVersion = CInt(mdtDevice_CR.Rows(0)("XMLVersion"))
            VM_TW.ClientID = mdtDevice_CR.Rows(0)("WS_ClientID")
            VM_TW.IsSureStay = mdtDevice_CR.Rows(0)("IsSureStay")
            VM_TW.IsJSONEnabled = mdtDevice_CR.Rows(0)("JS_Enabled")
        End If
        'Save the data for SystemParam table
        If Not mdtSystemParam Is Nothing AndAlso mdtSystemParam.Rows.Count > 0 Then
            ' The month count is written only when it is numeric and at least 3. For example, "2"
            ' leaves the stored value as it was, while "6" is stored.
            If Not txtRemoveConfNumMonths.Text = "" AndAlso IsNumeric(txtRemoveConfNumMonths.Text) AndAlso CInt(txtRemoveConfNumMonths.Text) >= 3 Then
                mdtSystemParam.Rows(0)("RemoveConfNumMonths") = txtRemoveConfNumMonths.Text
            End If
            mdtSystemParam.Rows(0)("ConvertCurrency") = chkConvertCurrency.Checked
            ' ConvertCurrency is pushed to VM_TW right away, even though the database write comes
            ' later.
            VM_TW.ConvertCurrency = chkConvertCurrency.Checked
        End If
        Try 'Save The Data
            ' The device tables are written only when both Device_CR and DeviceIPC have rows.
            ' EndCurrentEdit commits pending bound edits first so that Update sees them.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 AndAlso Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext(mdtDevices).EndCurrentEdit()
                Me.BindingContext(mdtDevicePA).EndCurrentEdit()
                Me.BindingContext(mdtDeviceIPC).EndCurrentEdit()
                Business.Globals.Tables.Update(mdtDevice_CR)
                Business.Globals.Tables.Update(mdtDevices)
                Business.Globals.Tables.Update(mdtDevicePA)
                Business.Globals.Tables.Update(mdtDeviceIPC)
            End If
            ' System parameters are saved through SQLServer.UpdateByDataTable, not through
            ' Tables.Update.
            If Not mdtSystemParam Is Nothing AndAlso mdtSystemParam.Rows.Count > 0 Then Business.Globals.SQLServer.UpdateByDataTable(mdtSystemParam, "")
        Catch ex As Exception
            ' Any failure is only shown in a message, and the form still closes.
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region


End Class
