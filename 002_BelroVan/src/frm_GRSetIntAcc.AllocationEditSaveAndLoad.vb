' Handles the GenaRes settings screen: it loads device and posting-code rows into the controls,
' writes them back and saves when the form closes, and acts on edits in the allocation grid. On
' load, the grids are set up and the combo lists are turned into grid DataMaps before sbFillScreen
' reads the stored rows. bFormLoaded is the shared gate: AfterEdit and sbSaveData do nothing until
' the load has finished without an exception. Allocation edits can add or delete a seasonal
' discount for the selected season and room type as soon as the Assign cell changes. Nothing is
' stored until the form closes.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.GenaRes


Partial Public Class frm_GRSetIntAcc
    Inherits Form

    ''' <summary>
    ''' Runs only after a successful load, so cell values written while the grids are being filled
    ''' raise no discount changes.
    ''' </summary>
    Private Sub grdGRAlloc_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRAlloc.AfterEdit
        If bFormLoaded = True Then
            ' Column 8 holds the allocated number. It is checked against UpdateCRSStatus for the
            ' plan in column 2. If rejected, the cell is reset from mdtAlloc, whose row index is
            ' one less than the grid row; for example, grid row 1 reads table row 0.
            If e.Col = 8 Then
                If UpdateCRSStatus(grdGRAlloc.Item(e.Row, 2)) = False Then
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)

                    e.Cancel = True
                    grdGRAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Rows(e.Row - 1)("Allocated"))
                    Exit Sub
                Else
                    ' A checked row may not keep an allocation of zero or less; for example,
                    ' typing 0 while column 1 is ticked restores the stored value.
                    If CInt(grdGRAlloc.Item(e.Row, 8)) <= 0 AndAlso CBool(grdGRAlloc.Item(e.Row, 1)) Then
                        MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)

                        e.Cancel = True
                        grdGRAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Rows(e.Row - 1)("Allocated"))
                        Exit Sub
                    End If
                End If
            End If

            If CBool(grdGRAlloc.Item(e.Row, 1)) = False Then
                ' The delete runs when the license flag is off. It also runs when the previous
                ' AfterEdit hit this same row. For example, with the flag on and
                ' m_LastAllocRowChanged = 4, an edit on row 4 deletes and an edit on row 5 does
                ' not. On the first edit after load the value is -1, so nothing is deleted.
                If LicenseKey.CRGenaRes = False OrElse Not (m_LastAllocRowChanged = -1 Or m_LastAllocRowChanged <> e.Row) Then
                    ' it is unchecked
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        ' it is loaded
                        Dim strValue As String
                        ' CurrentRows keeps deleted lookup rows out of the match. The trimmed text
                        ' of column 3 then filters m_dvLU, and the first match supplies the
                        ' DiscountCodeID.
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        strValue = grdGRAlloc.Item(e.Row, 3)
                        strValue = Trim(strValue)
                        m_dvLU.RowFilter = "DiscountCode='" & strValue & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, m_drv("DiscountCodeID"))
                        End If
                    End If
                End If
            ElseIf CBool(grdGRAlloc.Item(e.Row, 1)) = True Then
                ' A discount is added only when the license flag is off. With the flag on,
                ' checking a row changes only the grid.
                If LicenseKey.CRGenaRes = False Then
                    ' it is checked
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        ' it is loaded
                        Dim strValue As String
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        strValue = grdGRAlloc.Item(e.Row, 3)
                        strValue = Trim(strValue)
                        m_dvLU.RowFilter = "DiscountCode='" & strValue & "'"
                        If m_dvLU.Count > 0 Then
                            ' so lets insert the seasonal discount
                            m_drv = m_dvLU.Item(0)
                            AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, m_drv("DiscountCodeID"))
                        End If
                    End If
                End If
            End If
            ' Remembered for the same-row test on the next AfterEdit.
            m_LastAllocRowChanged = e.Row
            ' Column 9 is set to True for every row that gets past the checks above, including
            ' rows whose discount call was skipped.
            grdGRAlloc.Item(e.Row, 9) = True

            ' When the Assign column is turned on, populate the assigned number of rooms
            ' from the # of rooms of the selected room type
            If e.Col = 1 AndAlso CBool(grdGRAlloc.Item(e.Row, 1)) AndAlso IsNumeric(grdGRRT.Item(grdGRRT.Row, 2)) Then
                ' This copy runs after the column 8 check and does not pass through it, because
                ' e.Col is 1 here.
                grdGRAlloc.Item(e.Row, 8) = CInt(grdGRRT.Item(grdGRRT.Row, 2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' OnClosed runs after the window has closed. A failed save is reported only by message and
    ''' m_bSaveFailed, and the form stays closed.
    ''' </summary>
    Protected Overrides Sub OnClosed(e As EventArgs)
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Set by sbSaveData when committing or updating the tables throws; cleared at the start of
    ''' each save.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    Private Sub sbSaveData()
        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub
        m_bSaveFailed = False
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            ' When a combo has no selection, -1 is stored. This matches the blank -1 entry added
            ' to most lists in SetupComboBoxes. IIf evaluates both branches before choosing.
            mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked
        End If

        ' The warning does not stop the save; an empty ID is still written to hotel_id.
        If txtID.Text = "" Then
            MsgBox(m_sMsg_99_GenaRes_Property_ID_has_been_left_blank)
        End If

        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0)("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0)("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0)("URL_Request") = txtURLRequest.Text
            mdtDevice_CR.Rows(0)("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0)("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0)("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0)("SendResToCRS") = chkSendRes.Checked
            mdtDevice_CR.Rows(0)("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' Non-numeric or empty text stores 0. CInt rounds to the nearest whole number, with
            ' halves going to the even number, so "7" gives 7 and "2.5" gives 2.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) Then
                mdtDevice_CR.Rows(0)("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0)("MaxGDSDays") = 0
            End If
            ' Non-numeric or empty text falls back to 10 minutes. Numeric text is stored as the
            ' string itself and left for the column to convert.
            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                mdtDevice_CR.Rows(0)("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0)("MinsToBR") = 10
            End If
        End If
        ' Any failure while committing or updating is shown to the user, and Load_VM_GR is
        ' then skipped.
        Try
            ' The four tables are written only when both the CR row and the IPC row exist. If
            ' either is missing, nothing is written, but Load_VM_GR still runs.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 AndAlso _
                    Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                ' EndCurrentEdit pushes any pending edit from the bound controls into each table
                ' before Tables.Update sends the rows.
                BindingContext(mdtDevice_CR).EndCurrentEdit()
                BindingContext(mdtDevices).EndCurrentEdit()
                BindingContext(mdtDevicePA).EndCurrentEdit()
                BindingContext(mdtDeviceIPC).EndCurrentEdit()
                Tables.Update(mdtDevice_CR)
                Tables.Update(mdtDevices)
                Tables.Update(mdtDevicePA)
                Tables.Update(mdtDeviceIPC)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
            Exit Sub
        End Try
        ' Reached after a successful update, or when the update was skipped because a table was
        ' empty.
        Load_VM_GR()
    End Sub

    Private Sub frm_GRSetIntAcc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Selections start at -1 so that nothing counts as picked. m_LastAllocRowChanged = -1
        ' stops the first AfterEdit from matching the same-row test.
        m_iSelectedSeasonID = -1
        m_iSelected_GRRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1
        RemoveGRDuplicateRecs()
        ' Only allow changing the RequestURL and the UpdateURL for employee 1
        If VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If

        ' The copy button is shown only when the license flag is off, the same case in which
        ' AfterEdit adds seasonal discounts.
        If LicenseKey.CRGenaRes = False Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        ' Existing season rows are cleared before the table is replaced with a fresh
        ' GetGRSeasonView(0) result.
        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
        End If
        mdtSeasons = GetGRSeasonView(0)

        Dim bFilled As Boolean = False
        Try
            ' m_bFirstInit is True only while the grids are built and ShowBW runs. It is False
            ' again before sbFillScreen loads data.
            m_bFirstInit = True

            SetupGenaResGrids()

            GroupBox4.Text = "GenaRes"
            ShowBW()
            gbCom2.Visible = True
            m_bFirstInit = False
            ' If anything from SetupGenaResGrids through sbFillScreen throws, bFilled stays False.
            ' The screen then ignores edits and is not saved on close.
            sbFillScreen()
            bFilled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Enabled is set apart from the ReadOnly setting above. Other employees get disabled
        ' boxes, and txtID is also locked.
        If VM_EmpLogIn.EmployeeID = 1 Then
            txtID.Enabled = True
            txtURLUpdate.Enabled = True
            txtURLRequest.Enabled = True
        Else
            txtID.Enabled = False
            txtURLUpdate.Enabled = False
            txtURLRequest.Enabled = False
        End If
        grdSeasons.Focus()
        ' This is set last so that AfterEdit ignores cell changes raised while the grids are
        ' being set up and filled. The form counts as loaded only when the setup above succeeded.
        bFormLoaded = bFilled
    End Sub

    Private Sub SetupComboBoxes()
        ' Each list has its own Try, so a failed query leaves only that list unassigned and the
        ' rest are still built.
        Try
            marrMktSeg = BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' A blank entry with ID -1 goes first, so a combo can show no choice. sbSaveData
            ' writes -1 for an empty selection.
            marrMktSeg.Insert(0, New ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg

            ' make the dataMember hidden and the ValueMember the ID
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"

        Catch
        End Try

        Try
            marrRefMet = BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            ' make the dataMember hidden and the ValueMember the ID
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"

        Catch
        End Try

        Try
            marrDefReason = BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)    ' build a list of DefaultReasons for Transactions
            marrDefReason.Insert(0, New ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            ' make the dataMember hidden and the ValueMember the ID
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"

        Catch
        End Try

        Try
            marrRoomType = BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            ' make the dataMember hidden and the ValueMember the ID
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try

        Try
            marrGRRoomType = BuildComboArray("GR_RoomType", "GR_RoomType", "GR_RoomTypeID", "", "", "", "GR_RoomType", True)
            marrGRRoomType.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Insert(0) puts each new entry at the front, so the final order is Tiered (1) and
            ' then Fixed (0).
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))

        Catch
        End Try

        Try
            marrTier = New ArrayList
            ' Each value is inserted at the front, so the list ends up ordered 9 down to 0.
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
            marrConfirmCode = BuildComboArray("GR_ConfirmationCode", "ConfCode", "GR_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' CXL codes are sorted by ListOrderID rather than by their text.
            marrCXLCode = BuildComboArray("GR_CXLCode", "CodeDesc", "GR_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Inserted at the front, so Yes (1) comes before No (0).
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
            marrPlanCode = BuildComboArray("GR_PlanCode", "PlanCode", "GR_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Unlike the other bound combos, no blank -1 entry is added here. An empty selection
            ' is still saved as -1 by sbSaveData.
            marrDefCityLgr = BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            ' make the dataMember hidden and the ValueMember the ID
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try

    End Sub

    Private Sub sbFillF()
        Dim ldMapRoomType As New ListDictionary
        Dim ldMapYesNo As New ListDictionary
        Dim ListRateTY As New ListDictionary
        Dim ListRateTR As New ListDictionary
        Dim ListCXL As New ListDictionary
        Dim lstConf As New ListDictionary
        Dim lstPlan As New ListDictionary
        Dim lstDisc As New ListDictionary
        Dim cboColItem As ComboArray

        Try
            ' ListDictionary.Add throws on a duplicate ID. A single Try covers every map, so
            ' one duplicate leaves all later columns without a DataMap. A list whose query
            ' failed in SetupComboBoxes is Nothing and is skipped.
            If Not marrRoomType Is Nothing Then
                For Each cboColItem In marrRoomType
                    ldMapRoomType.Add(cboColItem.ID, cboColItem.Description)
                Next
            End If

            ' These three lists are used without a Nothing check. The DataMap assignments below
            ' come only after every dictionary is filled. Any exception in any loop, including a
            ' duplicate ID, therefore leaves every grid column with the DataMap it had before.
            For Each cboColItem In marrYesNo
                ldMapYesNo.Add(cboColItem.ID, cboColItem.Description)
            Next

            For Each cboColItem In marrTierType
                ListRateTY.Add(cboColItem.ID, cboColItem.Description)
            Next

            For Each cboColItem In marrTier
                ListRateTR.Add(cboColItem.ID, cboColItem.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each cboColItem In marrCXLCode
                    ListCXL.Add(cboColItem.ID, cboColItem.Description)
                Next
            End If

            If Not marrConfirmCode Is Nothing Then
                For Each cboColItem In marrConfirmCode
                    lstConf.Add(cboColItem.ID, cboColItem.Description)
                Next
            End If

            If Not marrPlanCode Is Nothing Then
                For Each cboColItem In marrPlanCode
                    lstPlan.Add(cboColItem.ID, cboColItem.Description)
                Next
            End If

            If Not marrDiscount Is Nothing Then
                For Each cboColItem In marrDiscount
                    lstDisc.Add(cboColItem.ID, cboColItem.Description)
                Next
            End If


            ' Map the data columns to their client side dictionaries
            grdGRAlloc.Cols(2).DataMap = lstPlan
            ' Each DataMap turns a stored ID into its description. The confirmation and CXL
            ' dictionaries are each shared by two columns in both grids.
            grdGRAlloc.Cols(3).DataMap = lstDisc
            grdGRAlloc.Cols(4).DataMap = lstConf
            grdGRAlloc.Cols(5).DataMap = lstConf
            grdGRAlloc.Cols(6).DataMap = ListCXL
            grdGRAlloc.Cols(7).DataMap = ListCXL

            grdGRRT.Cols(1).DataMap = ldMapRoomType
            grdSeasons.Cols(3).DataMap = ListRateTY
            grdSeasons.Cols(4).DataMap = ListRateTR
            grdSeasons.Cols(5).DataMap = lstConf
            grdSeasons.Cols(6).DataMap = lstConf
            grdSeasons.Cols(7).DataMap = ListCXL
            grdSeasons.Cols(8).DataMap = ListCXL
            grdSeasons.Cols(9).DataMap = ldMapYesNo
        Catch
        End Try

    End Sub

    Private Sub sbFillScreen()
        ' The DataMaps are built first, so the grids can show descriptions once data is bound.
        sbFillF()

        ' Only rows of type CRG are loaded. Row 0 of each table is the one shown and later written
        ' back.
        mdtDevice_CR = Tables.DeviceInterface_CR(" WHERE TYPE = 'CRG' ")
        mdtDeviceIPC = Tables.DeviceInterfacePostingCodes("WHERE INTID = 20") 'PMS=20

        ' If the posting-code table is empty or a value does not fit its control, the error is
        ' swallowed. The combos and chkTA then keep their current state.
        Try
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0)("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0)("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0)("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0)("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0)("reason_code")
            chkTA.Checked = mdtDeviceIPC.Rows(0)("pay_ta")
        Catch
        End Try

        ' These reads are not guarded. If no CRG row exists, Rows(0) throws into the Try in the
        ' load handler, the load counts as failed and nothing is saved on close.
        txtID.Text = mdtDevice_CR.Rows(0)("hotel_id")
        txtURLUpdate.Text = mdtDevice_CR.Rows(0)("URL_Update")
        txtURLRequest.Text = mdtDevice_CR.Rows(0)("URL_Request")
        cboHoldPolicy.SelectedIndex = mdtDevice_CR.Rows(0)("hold_policy")
        txtUsr.Text = mdtDevice_CR.Rows(0)("Username")
        txtPwd.Text = mdtDevice_CR.Rows(0)("Password")
        ' Format with "0" shows a whole number; for example, 30 becomes "30" and 2.6 becomes "3".
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0)("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0)("MinsToBR"), "0")

        chkSendRes.Checked = mdtDevice_CR.Rows(0)("SendResToCRS")

        ' Only visibility depends on the employee. Checked is loaded and saved for everyone, so a
        ' hidden value is written back unchanged.
        If VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ChkSyncRatesNightly.Checked = mdtDevice_CR.Rows(0)("Sync_Rates_Nightly")

    End Sub

End Class
