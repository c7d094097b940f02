' Handles edits to the allocation grid, fills the form on load, and writes the form's settings
' back when it closes. Load resets the selection state, sets up the grids and fills the screen,
' and sets bFormLoaded only if that succeeds; both the allocation edit handler and the save do
' nothing until then. An allocation edit checks the allocated count, adds or deletes a yield
' seasonal discount for the selected season and room type when a row is ticked or unticked, and
' marks the row as changed. Closing copies control values into row 0 of the device tables and
' writes them through Globals.Tables.Update. SetupComboBoxes builds ID/description lists that
' sbFillF turns into grid DataMaps, and Option Compare Text makes the file's string comparisons
' case-insensitive.
Option Compare Text

Imports System.Data
Imports BelroVan.Business
Imports CORESHARED = BelroVan.Shared
Imports System.Collections.Specialized
Imports System.Windows.Forms

Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs after any cell edit in the allocation grid. It is inert until bFormLoaded is set at the
    ''' end of Load, so values written into the grid during setup trigger no checks and no discount
    ''' calls.
    ''' </summary>
    Private Sub grdTCAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTCAlloc.AfterEdit

        If bFormLoaded Then

            ' Column 8 holds the allocated count. The two checks run only when that column itself
            ' was edited, and a refusal exits before the row is marked changed or remembered in
            ' m_LastAllocRowChanged.
            If e.Col = 8 Then
                ' see if allocated qty is being altered and it is not allowed

                If Not Business.TravelClick.UpdateCRSStatus(grdTCAlloc.Item(e.Row, 2)) Then
                    ' Column 2 holds the plan code, and the status call decides whether the
                    ' allocated count may change for it. A refused edit gets its stored value back.
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)
                    e.Cancel = True
                    grdTCAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("TC_PlanCodeID=" & CInt(grdTCAlloc.Item(e.Row, 11)))(0).Item("Allocated"))
                    Exit Sub

                ElseIf CInt(grdTCAlloc.Item(e.Row, 8)) <= 0 AndAlso grdTCAlloc.Item(e.Row, 1) Then
                    MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
                    e.Cancel = True
                    ' The stored value is found by the plan code ID in column 11, since the grid is
                    ' sorted by plan code and its row order differs from mdtAlloc.
                    grdTCAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("TC_PlanCodeID=" & CInt(grdTCAlloc.Item(e.Row, 11)))(0).Item("Allocated")) 'reset the edited value back to its original
                    Exit Sub
                End If
            End If

            ' Column 1 is the row's tick box, and ticking or unticking decides whether the row's
            ' discount is deleted or added.
            If Not grdTCAlloc.Item(e.Row, 1) Then

                ' The delete runs when the flag is False, or when the same row is edited twice in
                ' a row. For example, with the flag True, m_LastAllocRowChanged = 3 and e.Row = 3,
                ' Not (False Or False) is True and the delete runs. With e.Row = 4 it is Not
                ' (False Or True), which is False, so it is skipped. The -1 set in Load keeps the
                ' first edit from matching.
                If (Globals.LicenseKey.CRTravelClick = False OrElse Not (m_LastAllocRowChanged = -1 Or m_LastAllocRowChanged <> e.Row)) _
                    AndAlso m_iSelectedVMSeasonID > 0 _
                    AndAlso m_iSelected_VMRTID > 0 Then

                    m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                    ' The discount is found by the trimmed text in column 3, and only the first
                    ' current row of m_dvLU is used. A code with no match leaves the yield data
                    ' untouched.
                    m_dvLU.RowFilter = "DiscountCode='" & Trim(CStr(grdTCAlloc.Item(e.Row, 3))) & "'"
                    If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU.Item(0)
                        Business.TravelClick.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, m_drv.Item("DiscountCodeID"))
                    End If
                End If

            Else

                ' Unlike the delete above, the add has no same-row path and happens only when the
                ' flag is False. With the flag True, ticking a row never adds a discount.
                If grdTCAlloc.Item(e.Row, 1) AndAlso Globals.LicenseKey.CRTravelClick = False _
                     AndAlso m_iSelectedVMSeasonID > 0 _
                    AndAlso m_iSelected_VMRTID > 0 Then

                    m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvLU.RowFilter = "DiscountCode='" & Trim(CStr(grdTCAlloc.Item(e.Row, 3))) & "'"
                    If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU.Item(0)
                        Business.TravelClick.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, m_drv.Item("DiscountCodeID"))
                    End If
                End If

            End If

            ' Only edits that got past the count checks are remembered here, which feeds the
            ' same-row test above on the next edit.
            m_LastAllocRowChanged = e.Row

            ' Column 9 marks the row as edited. It is set for every accepted edit, whatever column
            ' changed.
            grdTCAlloc.Item(e.Row, 9) = True

            ' Ticking a row fills its count from column 2 of the selected row in grdTCRT, if that
            ' value is numeric. The copied value is not run through the count checks, which apply
            ' only when column 8 is edited.
            If e.Col = 1 AndAlso grdTCAlloc.Item(e.Row, 1) Then
                If IsNumeric(grdTCRT.Item(grdTCRT.Row, 2)) Then
                    grdTCAlloc.Item(e.Row, 8) = CInt(grdTCRT.Item(grdTCRT.Row, 2))
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' The save runs before the base close handling, so the controls still hold their values. A
    ''' failed save is reported but does not stop the close.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        sbSaveData()
        MyBase.OnClosed(e)

    End Sub

    ''' <summary>
    ''' Cleared at the start of each save that gets past the load check, and set when a table update
    ''' throws.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    Private Sub sbSaveData()
        ' A form whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub

        m_bSaveFailed = False

        ' Each combo with no selection is stored as -1, the same ID given to the blank first entry
        ' that SetupComboBoxes adds to these lists.
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            mdtDeviceIPC.Rows.Item(0).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows.Item(0).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows.Item(0).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows.Item(0).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows.Item(0).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows.Item(0).Item("pay_ta") = chkTA.Checked
        End If

        ' An empty ID only triggers a warning. The empty text is still saved into hotel_id below.
        If txtID.Text = "" Then MsgBox(m_sMsg_103_TravelClick_Property_ID_has_been_left_)

        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            Me.mdtDevice_CR.Rows.Item(0).Item("hotel_id") = Me.txtID.Text
            Me.mdtDevice_CR.Rows.Item(0).Item("URL_Update") = Me.txtURLUpdate.Text
            Me.mdtDevice_CR.Rows.Item(0).Item("URL_Request") = Me.txtURLRequest.Text
            ' The combo's position, not a bound value, is stored, so the order of the combo's
            ' items decides the saved hold policy.
            mdtDevice_CR.Rows(0).Item("hold_policy") = cboHoldPolicy.SelectedIndex

            Me.mdtDevice_CR.Rows.Item(0).Item("Username") = Me.txtUsr.Text
            Me.mdtDevice_CR.Rows.Item(0).Item("Password") = Me.txtPwd.Text

            Me.mdtDevice_CR.Rows.Item(0).Item("Sync_Rates_Nightly") = Me.ChkSyncRatesNightly.Checked
            ' Text that parses and rounds to within the Integer range is stored as a whole number.
            ' For example, "12.6" is stored as 13. "abc" and "1e10" both fail the checks and store
            ' 0.
            If Me.txtNumDays.Text <> "" AndAlso IsNumeric(Me.txtNumDays.Text) AndAlso
                Math.Round(CDbl(Me.txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(Me.txtNumDays.Text)) >= Integer.MinValue Then
                Me.mdtDevice_CR.Rows.Item(0).Item("MaxGDSDays") = CInt(Me.txtNumDays.Text)
            Else
                Me.mdtDevice_CR.Rows.Item(0).Item("MaxGDSDays") = 0
            End If

            ' Numeric text is assigned as a string and left to the column to convert, and anything
            ' else falls back to 10. Unlike MaxGDSDays, no range check is made.
            If Me.txtTimeBR.Text <> "" AndAlso IsNumeric(Me.txtTimeBR.Text) Then
                Me.mdtDevice_CR.Rows.Item(0).Item("MinsToBR") = Me.txtTimeBR.Text
            Else
                Me.mdtDevice_CR.Rows.Item(0).Item("MinsToBR") = 10
            End If

            ' The value comes from the max-responses box but goes into MinsToUpdate, again with 10
            ' as the fallback.
            If Me.txtMaxResponses.Text <> "" AndAlso IsNumeric(Me.txtMaxResponses.Text) Then
                Me.mdtDevice_CR.Rows.Item(0).Item("MinsToUpdate") = Me.txtMaxResponses.Text
            Else
                Me.mdtDevice_CR.Rows.Item(0).Item("MinsToUpdate") = 10
            End If
        End If

        Try
            ' The tables are written only when the CR row exists, and the IPC table only when its
            ' row exists. If one Update throws, the tables after it are skipped and the error is
            ' shown.
            If Not mdtDevice_CR Is Nothing AndAlso _
               mdtDevice_CR.Rows.Count > 0 Then
                ' Ending the current binding edits pushes any pending control changes into the
                ' table rows before they are written. Skipping this can leave the last edited
                ' value out of the update.
                Me.BindingContext.Item(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext.Item(mdtDevices).EndCurrentEdit()
                Me.BindingContext.Item(mdtDevicePA).EndCurrentEdit()
                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                    Me.BindingContext.Item(mdtDeviceIPC).EndCurrentEdit()
                    Globals.Tables.Update(mdtDeviceIPC)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The error is reported in the message box above. This flag records it, and the exit
            ' skips the reload below.
            m_bSaveFailed = True
            Exit Sub
        End Try

        ' Runs when the tables were written or the write was skipped, not when it failed.
        TravelClick.Load_VM_TC()

    End Sub

    Private Sub frm_TCSetIntAcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' -1 means that no season or room type row is selected yet.
        m_iSelectedSeasonID = -1
        m_iSelected_TCRTID = -1

        m_bTWErrorDisplayed = False

        ' -1 is the "no previous row" value that the same-row test in grdTCAlloc_AfterEdit relies
        ' on.
        m_LastAllocRowChanged = -1

        ' Duplicate records are removed before any data is read into the grids.
        TravelClick.RemoveTCDuplicateRecs()

        ' Only employee ID 1 gets editable URL boxes. Every other login gets them read-only here
        ' and disabled again after the screen is filled.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False

        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If


        ' The copy button is offered under the same flag value that lets ticking a row add a
        ' discount in grdTCAlloc_AfterEdit.
        If Globals.LicenseKey.CRTravelClick = False Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        ' Clearing the old table before it is replaced empties any view that is still bound to it.
        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
        End If

        mdtSeasons = TravelClick.GetTCSeasonView(0)

        Dim bFilled As Boolean = False
        Try

            ' m_bFirstInit is True only while the grids are set up and ShowBW runs. If either
            ' throws, it stays True, because the line that resets it is skipped.
            m_bFirstInit = True
            SetupTravelClickGrids()

            GroupBox4.Text = "TravelClick"
            ShowBW()

            gbCom2.Visible = True

            m_bFirstInit = False

            sbFillScreen()
            bFilled = True

        Catch ex As Exception
            ' After an error the rest of Load still runs, but bFilled stays False, so the form
            ' stays unloaded for the edit handler and the save.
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

        Me.grdSeasons.Focus()
        ' Set last, so AfterEdit stays inert until loading is complete. The form counts as loaded
        ' only when the setup above succeeded.
        bFormLoaded = bFilled

    End Sub

    ''' <summary>
    ''' Each list is built in its own Try, so one failed query leaves only that list unset (Nothing
    ''' on a first load) and the rest are still built.
    ''' </summary>
    Private Sub SetupComboBoxes()

        Try

            marrMktSeg = Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' Most lists get a blank entry with ID -1 at the top. In a DataMap it shows a -1 cell
            ' as blank, and in a combo it gives -1 as the "nothing chosen" value.
            marrMktSeg.Insert(0, New ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"

        Catch
        End Try

        Try

            marrRefMet = Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"

        Catch
        End Try

        Try

            marrDefReason = Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"

        Catch
        End Try

        Try

            marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"


        Catch
        End Try

        Try

            marrTCRoomType = Business.Utility.BuildComboArray("TC_RoomType", "TC_RoomType", "TC_RoomTypeID", "", "", "", "TC_RoomType", True)
            marrTCRoomType.Insert(0, New ComboArray("", -1))


        Catch
        End Try

        Try

            ' Insert(0, ...) puts each new item first, so this list ends up as Tiered (1) followed
            ' by Fixed (0).
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))

        Catch
        End Try

        Try

            ' For the same reason the tier list runs from 9 down to 0.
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

            marrConfirmCode = Business.Utility.BuildComboArray("TC_ConfirmationCode", "ConfCode", "TC_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))


        Catch
        End Try

        Try

            marrCXLCode = Business.Utility.BuildComboArray("TC_CXLCode", "CodeDesc", "TC_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))


        Catch
        End Try

        Try

            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))

        Catch
        End Try

        Try

            marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1))

        Catch
        End Try

        Try

            marrPlanCode = Business.Utility.BuildComboArray("TC_PlanCode", "PlanCode", "TC_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))

        Catch
        End Try

        Try

            ' The city ledger list gets no blank -1 entry, so its combo starts on the first ledger
            ' returned.
            marrDefCityLgr = Business.Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)

            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Turns the lists built by SetupComboBoxes into ID-to-text DataMaps for the three grids, so
    ''' the grids store IDs and show descriptions.
    ''' </summary>
    Private Sub sbFillF()
        Dim ld1 As New ListDictionary

        Dim ldlist As New ListDictionary

        Dim ldTTP As New ListDictionary
        Dim ldTier As New ListDictionary
        Dim ldCXL As New ListDictionary
        Dim ldConf As New ListDictionary
        Dim ldPlan As New ListDictionary
        Dim ldDisc As New ListDictionary

        Dim iRecord As ComboArray

        ' A list whose query failed in SetupComboBoxes is Nothing and is skipped, so the DataMap
        ' assignments below still run.
        Try
            If Not marrRoomType Is Nothing Then
                For Each iRecord In marrRoomType
                    ' ListDictionary.Add throws on a repeated ID. The Catch then swallows the
                    ' error, and every DataMap assignment below is skipped, not just this one.
                    ld1.Add(iRecord.ID, iRecord.Description)
                Next
            End If

            ' These three lists are built in memory and are not checked for Nothing. If any is
            ' unset, the loop throws and no DataMap is assigned.
            For Each iRecord In marrYesNo
                ldlist.Add(iRecord.ID, iRecord.Description)
            Next

            For Each iRecord In marrTierType
                ldTTP.Add(iRecord.ID, iRecord.Description)
            Next

            For Each iRecord In marrTier
                ldTier.Add(iRecord.ID, iRecord.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each iRecord In marrCXLCode
                    ldCXL.Add(iRecord.ID, iRecord.Description)
                Next
            End If

            If Not marrConfirmCode Is Nothing Then
                For Each iRecord In marrConfirmCode
                    ldConf.Add(iRecord.ID, iRecord.Description)
                Next
            End If


            If Not marrPlanCode Is Nothing Then
                For Each iRecord In marrPlanCode
                    ldPlan.Add(iRecord.ID, iRecord.Description)
                Next
            End If


            If Not marrDiscount Is Nothing Then
                For Each iRecord In marrDiscount
                    ldDisc.Add(iRecord.ID, iRecord.Description)
                Next
            End If


            ' The allocation grid shows the plan code in column 2 and the discount code in column
            ' 3. The discount column's text is what grdTCAlloc_AfterEdit matches against
            ' DiscountCode.
            grdTCAlloc.Cols.Item(2).DataMap = ldPlan
            grdTCAlloc.Cols.Item(3).DataMap = ldDisc
            grdTCAlloc.Cols.Item(4).DataMap = ldConf
            ' One dictionary instance serves several columns here and in grdSeasons, so all of
            ' them show the same confirmation or cancellation descriptions.
            grdTCAlloc.Cols.Item(5).DataMap = ldConf
            grdTCAlloc.Cols.Item(6).DataMap = ldCXL
            grdTCAlloc.Cols.Item(7).DataMap = ldCXL


            grdTCRT.Cols.Item(1).DataMap = ld1

            grdSeasons.Cols.Item(3).DataMap = ldTTP
            grdSeasons.Cols.Item(4).DataMap = ldTier
            grdSeasons.Cols.Item(5).DataMap = ldConf
            grdSeasons.Cols.Item(6).DataMap = ldConf
            grdSeasons.Cols.Item(7).DataMap = ldCXL
            grdSeasons.Cols.Item(8).DataMap = ldCXL
            grdSeasons.Cols.Item(9).DataMap = ldlist

        Catch
        End Try

    End Sub

End Class
