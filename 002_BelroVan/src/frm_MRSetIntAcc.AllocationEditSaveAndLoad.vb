' Handles the Make Res settings form: its load, edits in its allocation grid, and saving its
' device settings when it closes. The load translates the form, fills the lookup lists and grids,
' and marks the form loaded only when no step threw. Until then, the allocation edit handler and
' the save do nothing. An allocation edit first checks the allocated column, then adds or removes
' a yield seasonal discount for the selected season and room type, following the Sel box. On
' close, control values are copied into the first row of the device tables, the tables are written
' through Globals.Tables.Update, and MakeRes.Load_VM_MR runs afterwards. sbFillF reads the lists
' that SetupComboBoxes builds and turns them into grid column maps.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_MRSetIntAcc
    Inherits System.Windows.Forms.Form

    'task 4544 - global labels

#Region " Data Members "


    'End Private Memebers
    'End Data Members
#End Region
#Region " Event Handlers "
    'End Event Handlers
#End Region

    '#Event Handlers 
    Private Sub grdMRAlloc_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdMRAlloc.AfterEdit
        ' Before a successful load, an edit makes no checks and no discount changes.
        If bFormLoaded Then

            If e.Col = 8 Then 'allocated
                ' Column 8 holds the allocated count. UpdateCRSStatus is asked with the row's
                ' column 2 value. When it returns False, the edit is refused and the cell is reset
                ' from mdtAlloc, whose rows sit one below the grid's: grid row 1 reads table row
                ' 0.
                If Not (MakeRes.UpdateCRSStatus(grdMRAlloc(e.Row, 2))) Then

                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this) 'Can change allocated only for cnot syncronising rate or (cs not synchonised occupancy if cs full sync for rates or occupancy)
                    e.Cancel = True
                    grdMRAlloc(e.Row, 8) = CStr(mdtAlloc.Rows(e.Row - 1).Item("Allocated"))
                    Exit Sub
                End If

                ' A value of 0 or less is refused only while the Sel box in column 1 is ticked.
                ' For example, typing 0 on a ticked row restores the stored Allocated value, while
                ' on an unticked row the 0 is kept.
                If CInt(grdMRAlloc(e.Row, 8)) <= 0 Then
                    If (CType(grdMRAlloc(e.Row, 1), Boolean)) Then
                        MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi) 'Cannot set allocated to 0 without Checking Unchecking the Sel box

                        e.Cancel = True
                        grdMRAlloc(e.Row, 8) = CStr(mdtAlloc.Rows(e.Row - 1).Item("Allocated"))
                        Exit Sub
                    End If
                End If
            End If

            ' An unticked Sel box removes the row's discount from the selected season and room
            ' type; a ticked one adds it.
            If Not CType(grdMRAlloc(e.Row, 1), Boolean) Then
                ' The condition reduces to: no CRMakeRes license, or m_LastAllocRowChanged is not
                ' -1 and equals this row. So with the license, removal happens only when the same
                ' row is edited twice in a row. With last row 4, editing row 4 removes the
                ' discount, but editing row 5 does not.
                If Not Globals.LicenseKey.CRMakeRes OrElse Not (m_LastAllocRowChanged = -1 Or Not m_LastAllocRowChanged = e.Row) Then
                    ' If either ID is 0 or -1, no discount call is made.
                    If (m_iSelectedVMSeasonID > 0) AndAlso (m_iSelected_VMRTID > 0) Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        ' The column 3 text is looked up in m_dvLU to get its DiscountCodeID. Only
                        ' the first match is used, and no match means no call.
                        m_dvLU.RowFilter = "DiscountCode='" & Trim(grdMRAlloc(e.Row, 3)) & "'"

                        If Not m_dvLU.Count <= 0 Then
                            m_drv = m_dvLU(0)

                            MakeRes.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv.Item("DiscountCodeID")))
                        End If
                    End If
                End If
            ElseIf CType(grdMRAlloc(e.Row, 1), Boolean) Then
                ' Adding happens only without the CRMakeRes license, unlike removal above, which
                ' can also run when the license is present.
                If Not Globals.LicenseKey.CRMakeRes Then
                    If (m_iSelectedVMSeasonID > 0) AndAlso (m_iSelected_VMRTID > 0) Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        m_dvLU.RowFilter = "DiscountCode='" & Trim(grdMRAlloc(e.Row, 3)) & "'"

                        If Not m_dvLU.Count <= 0 Then
                            m_drv = m_dvLU(0)

                            MakeRes.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv.Item("DiscountCodeID")))
                        End If
                    End If
                End If
            End If
            ' This is recorded after the add or remove decision, so the next edit compares against
            ' this row.
            m_LastAllocRowChanged = e.Row
            ' Column 9 is set True for every edit that passes the allocated checks, including
            ' edits that make no discount call.
            grdMRAlloc(e.Row, 9) = True
            ' Ticking Sel copies column 2 of grdMRRT's current row into Allocated when that cell
            ' is numeric, so a 5 there makes Allocated 5. This runs after the allocated checks, so
            ' that value is not checked by them.
            If e.Col = 1 Then
                If CType(grdMRAlloc(e.Row, 1), Boolean) Then
                    If IsNumeric(grdMRRT(grdMRRT.Row, 2)) Then
                        grdMRAlloc(e.Row, 8) = CInt(grdMRRT(grdMRRT.Row, 2))
                    End If
                End If
            End If
        End If
    End Sub
    'End Event Handlers

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        ' Settings are saved on every close; sbSaveData itself skips the save when the load
        ' failed.
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub
    ''' <summary>
    ''' Reset at the start of each save and set when a table update throws.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    '#Updates Device record 
    Private Sub sbSaveData()
        m_bSaveFailed = False
        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub

        'update device ipc record 
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            ' An empty combo selection is stored as -1, the same ID that the lists give their
            ' blank None entry.
            mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked
        End If
        ' A blank property ID only triggers a warning; the save still goes ahead with the empty
        ' text.
        If (txtID.Text = "") Then
            MsgBox(m_sMsg_99_MakeRes_Property_ID_has_been_left_blank)
        End If 'task 4544
        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0)("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0)("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0)("URL_Request") = txtURLRequest.Text
            ' The hold policy is stored as the combo's list position, not as a bound value.
            mdtDevice_CR.Rows(0)("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0)("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0)("Password") = txtPwd.Text
            ' Empty, non-numeric or out-of-range text falls back to 0 here, 10 for MinsToBR, and 0
            ' for MinDiscount. CInt rounds half to even, so "12.5" saves as 12.
            If Not txtNumDays.Text = "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                mdtDevice_CR.Rows(0)("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0)("MaxGDSDays") = 0
            End If
            If Not txtTimeBR.Text = "" AndAlso IsNumeric(txtTimeBR.Text) Then
                mdtDevice_CR.Rows(0)("MinsToBR") = CInt(txtTimeBR.Text)
            Else
                mdtDevice_CR.Rows(0)("MinsToBR") = 10
            End If
            mdtDevice_CR.Rows(0)("SendInventory") = chkInv.Checked
            mdtDevice_CR.Rows(0)("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            If Not txtMinDiscount.Text = "" AndAlso IsNumeric(txtMinDiscount.Text) Then
                mdtDevice_CR.Rows(0)("MinDiscount") = CDec(txtMinDiscount.Text)
            Else
                mdtDevice_CR.Rows(0)("MinDiscount") = 0
            End If
        End If

        Try
            ' The tables are saved only when the CR table has a row, the IPC table when it has one.
            ' EndCurrentEdit first commits any pending bound edits so Update sees them.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
                Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext(mdtDevices).EndCurrentEdit()
                Me.BindingContext(mdtDevicePA).EndCurrentEdit()
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then Me.BindingContext(mdtDeviceIPC).EndCurrentEdit()
                ' If one Update throws, the remaining Update calls in this block are skipped and
                ' the message is shown.
                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then Globals.Tables.Update(mdtDeviceIPC)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
        End Try
        ' This runs even when the save failed or when no CR row existed to save.
        MakeRes.Load_VM_MR()
    End Sub

    '#setup or intialize the form 
    Private Sub frm_MRSetIntAcc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        'Ini flags
        m_iSelectedSeasonID = -1
        m_iSelected_MRRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1

        ' Duplicate Make Res records are removed before any season or grid data is read.
        MakeRes.RemoveMRDuplicateRecs()

        ' The copy button is offered only without the CRMakeRes license, the same case in which
        ' allocation edits add discounts.
        If Not Globals.LicenseKey.CRMakeRes Then

            Me.pbCopy.Visible = True
            Me.pbCopy.Enabled = True
        Else
            Me.pbCopy.Visible = False
            Me.pbCopy.Enabled = False

        End If
        'VM_Season
        If (Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0) Then
            ' An existing seasons table is emptied before it is replaced by a fresh view from
            ' GetMRSeasonView.
            mdtSeasons.Clear()
        End If
        mdtSeasons = MakeRes.GetMRSeasonView(0)

        Dim bLoadFailed As Boolean = False
        Try
            ' m_bFirstInit is True only while the grids are set up and the exchange group is
            ' shown, and it is False again before sbFillScreen. If one of those steps throws, it
            ' stays True.
            m_bFirstInit = True

            'Setup the Make Res grids based on the hotel ID
            SetupMakeResGrids()
            ' show the BW GroupBox, and set its label to reflect the device name
            GroupBox4.Text = "Cubilis"
            ShowBW()
            gbCom2.Visible = True

            m_bFirstInit = False

            sbFillScreen()

        Catch ex As Exception
            MsgBox(ex.Message)
            bLoadFailed = True
        End Try
        ' Only employee ID 1 may edit the property ID and the two URLs; this check runs whether or
        ' not the load failed.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            Me.txtID.Enabled = True
            Me.txtURLUpdate.Enabled = True
            Me.txtURLRequest.Enabled = True
        Else
            Me.txtID.Enabled = False
            Me.txtURLUpdate.Enabled = False
            Me.txtURLRequest.Enabled = False
        End If
        Me.grdSeasons.Focus()
        ' The flag is set last and is True only when no load step threw; the allocation edit
        ' handler and sbSaveData both check it.
        bFormLoaded = Not bLoadFailed
    End Sub

    '#Load combos from the Constant files
    Private Sub SetupComboBoxes()
        ' Each list is built in its own Try, so a failed query leaves only that list unset while
        ' the rest still load.
        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' A blank entry with ID -1 is put first as the None choice.
            marrMktSeg.Insert(0, New ComboArray("", -1)) ' For "None" option
            Me.cboMktSeg.DataSource = marrMktSeg
            Me.cboMktSeg.DisplayMember = "Description"
            Me.cboMktSeg.ValueMember = "ID"
        Catch
        End Try
        Try
            marrRefMet = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1)) ' For "None" option
            Me.cboRefMet.DataSource = marrRefMet
            Me.cboRefMet.DisplayMember = "Description"
            Me.cboRefMet.ValueMember = "ID"
        Catch
        End Try
        Try
            marrDefReason = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New ComboArray("", -1)) ' For "None" option
            Me.cboDefReason.DataSource = marrDefReason
            Me.cboDefReason.DisplayMember = "Description"
            Me.cboDefReason.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1)) ' For "None" option
            Me.cboRoomType.DataSource = marrRoomType
            Me.cboRoomType.DisplayMember = "Description"
            Me.cboRoomType.ValueMember = "ID"
        Catch
        End Try
        Try
            marrMRRoomType = Utility.BuildComboArray("MR_RoomType", "MR_RoomType", "MR_RoomTypeID", "", "", "", "MR_RoomType", True)
            marrMRRoomType.Insert(0, New ComboArray("", -1)) ' For "None" option
        Catch
        End Try

        Try
            ' Inserting at index 0 reverses the order, so the list ends as Tiered (1) followed by
            ' Fixed (0). The 3 is only an initial capacity.
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))
        Catch
        End Try
        Try
            ' Built the same way, this list ends in descending order, 9 down to 0.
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
            marrConfirmCode = Utility.BuildComboArray("MR_ConfirmationCode", "ConfCode", "MR_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1)) ' For "None" option
        Catch
        End Try

        Try
            marrCXLCode = Utility.BuildComboArray("MR_CXLCode", "CodeDesc", "MR_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1)) ' For "None" option
        Catch

        End Try

        Try
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))
        Catch
        End Try

        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1)) ' For "None" option
        Catch

        End Try
        Try
            marrPlanCode = Utility.BuildComboArray("MR_PlanCode", "PlanCode", "MR_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1)) ' For "None" option
        Catch

        End Try

        Try
            ' Unlike the other bound lists, the city ledger list gets no blank None entry.
            marrDefCityLgr = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            Me.cboDefCityLgr.DataSource = marrDefCityLgr
            Me.cboDefCityLgr.DisplayMember = "Description"
            Me.cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try

    End Sub

    '# Populate combos from local data structure in the form
    Private Sub sbFillF()
        ' This relies on the arrays built by SetupComboBoxes. An array whose query failed there is
        ' Nothing and is skipped. An ID repeated within a list (ListDictionary.Add rejects
        ' duplicate keys) throws inside the Try before any DataMap is assigned, so the grids then
        ' show raw IDs.
        Dim ldPropertyRoomType As New System.Collections.Specialized.ListDictionary
        Dim ldPropertyRoomYN As New System.Collections.Specialized.ListDictionary
        Dim ldTierType As New System.Collections.Specialized.ListDictionary
        Dim ldTier As New System.Collections.Specialized.ListDictionary
        Dim ldCXL As New System.Collections.Specialized.ListDictionary
        Dim ldConf As New System.Collections.Specialized.ListDictionary
        Dim ldDu As New System.Collections.Specialized.ListDictionary
        Dim ldDisc As New System.Collections.Specialized.ListDictionary

        Try


            ' Each map is keyed by ID with the description as its value, so a grid cell holding an
            ' ID shows its description.
            If Not marrRoomType Is Nothing Then
                For Each ca As ComboArray In marrRoomType
                    ldPropertyRoomType.Add(ca.ID, ca.Description)

                Next
            End If

            For Each ca As ComboArray In marrYesNo
                ldPropertyRoomYN.Add(ca.ID, ca.Description)
            Next
            For Each ca As ComboArray In marrTierType
                ldTierType.Add(ca.ID, ca.Description)
            Next
            For Each ca As ComboArray In marrTier
                ldTier.Add(ca.ID, ca.Description)
            Next
            If Not marrCXLCode Is Nothing Then
                For Each ca As ComboArray In marrCXLCode
                    ldCXL.Add(ca.ID, ca.Description)
                Next
            End If
            If Not marrConfirmCode Is Nothing Then
                For Each ca As ComboArray In marrConfirmCode
                    ldConf.Add(ca.ID, ca.Description)
                Next
            End If
            If Not marrPlanCode Is Nothing Then
                For Each ca As ComboArray In marrPlanCode
                    ldDu.Add(ca.ID, ca.Description)
                Next
            End If
            If Not marrDiscount Is Nothing Then
                For Each ca As ComboArray In marrDiscount
                    ldDisc.Add(ca.ID, ca.Description)
                Next
            End If


            ' Column 2 is the value that the allocation handler passes to UpdateCRSStatus, and
            ' column 3 is the discount code it looks up.
            grdMRAlloc.Cols(2).DataMap = ldDu
            grdMRAlloc.Cols(3).DataMap = ldDisc
            ' The confirmation and cancellation maps are each shared by two adjacent columns, both
            ' here and in grdSeasons.
            grdMRAlloc.Cols(4).DataMap = ldConf
            grdMRAlloc.Cols(5).DataMap = ldConf
            grdMRAlloc.Cols(6).DataMap = ldCXL
            grdMRAlloc.Cols(7).DataMap = ldCXL

            grdMRRT.Cols(1).DataMap = ldPropertyRoomType

            grdSeasons.Cols(3).DataMap = ldTierType
            grdSeasons.Cols(4).DataMap = ldTier
            grdSeasons.Cols(5).DataMap = ldConf
            grdSeasons.Cols(6).DataMap = ldConf
            grdSeasons.Cols(7).DataMap = ldCXL
            grdSeasons.Cols(8).DataMap = ldCXL
            ' This column shows the values 0 and 1 as the No and Yes texts.
            grdSeasons.Cols(9).DataMap = ldPropertyRoomYN
        Catch
        End Try
    End Sub


End Class
