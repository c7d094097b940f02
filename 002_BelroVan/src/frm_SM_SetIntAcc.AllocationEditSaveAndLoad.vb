' Handles edits to the allocation grid and saves the screen's settings on close, and also loads
' the screen and builds the lists behind its combos and grid columns. Load translates the form and
' resets the selection fields to -1, then sets up the grids and fills the screen. It sets
' bFormLoaded only when that setup succeeds, and both the edit handler and the save check that
' flag before acting. Saving copies control values into the first row of each device table,
' commits pending binding edits, writes the tables through Globals.Tables.Update, and then reloads
' through Business.SiteMinder.Load_VM_SM. sbFillF builds grid DataMaps from the arrays that
' SetupComboBoxes fills, so it must run after it.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edits made while the form is still loading are ignored. After that, an edit to column 8 is
    ''' checked first, and a refused value is reverted and ends the handler. Every accepted edit
    ''' then adds or removes the row's discount for the selected season and room type, depending on
    ''' whether column 1 is ticked.
    ''' </summary>
    Private Sub grdGRAlloc_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdGRAlloc.AfterEdit
        If bFormLoaded Then

            ' Column 8 changes are gated by Business.SiteMinder.UpdateCRSStatus on the row's
            ' column 2 value; a False result refuses the edit before the zero check runs.
            If e.Col = 8 Then
                If Not Business.SiteMinder.UpdateCRSStatus(CStr(grdGRAlloc(e.Row, 2))) Then
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)
                    e.Cancel = True
                    ' Grid row n is restored from table row n - 1, so grid row 3 reverts from
                    ' mdtAlloc row 2; the offset assumes the grid's single header row.
                    grdGRAlloc(e.Row, 8) = CType(mdtAlloc.Rows(e.Row - 1).Item("Allocated"), String)
                    Exit Sub
                End If
                ' Zero or negative is refused only while column 1 is ticked, so an unticked row
                ' may hold 0.
                If CInt(grdGRAlloc(e.Row, 8)) <= 0 AndAlso CBool(grdGRAlloc(e.Row, 1)) Then
                    MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
                    e.Cancel = True
                    grdGRAlloc(e.Row, 8) = CType(mdtAlloc.Rows(e.Row - 1).Item("Allocated"), String)
                    Exit Sub
                End If
            End If

            ' This branch runs after an edit to any column, not only column 1. Without a
            ' SiteMinder licence the delete always runs. With a licence it runs only when the
            ' previous accepted edit was on this same row: last row 4 and edit on row 4 deletes,
            ' while last row -1 or 2 does not. Both cases also need season and room type IDs above
            ' 0.
            If Not CBool(grdGRAlloc(e.Row, 1)) Then
                '--- don't delete from VM_YieldSeasonDisc table if _ 
                '    using SiteMinder as the CRS
                If ((Not Globals.LicenseKey.CRSiteMinder AndAlso Not Globals.LicenseKey.CRSiteMinder2) OrElse Not (m_LastAllocRowChanged = -1 Or m_LastAllocRowChanged <> e.Row)) AndAlso m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                    ' Deleted rows are excluded from the lookup. The discount code shown in column
                    ' 3 is matched to get its DiscountCodeID, and only the first match is used;
                    ' with no match, no call is made.
                    m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvLU.RowFilter = "DiscountCode='" & Trim(CStr(grdGRAlloc(e.Row, 3))) & "'"
                    If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU.Item(0)
                        Business.SiteMinder.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                    End If
                End If
            ElseIf CBool(grdGRAlloc(e.Row, 1)) Then
                '--- don't add to VM_YieldSeasonDisc table if _ 
                '    using SiteMinder as the CRS
                If (Not Globals.LicenseKey.CRSiteMinder AndAlso Not Globals.LicenseKey.CRSiteMinder2) AndAlso m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                    ' Unlike the delete branch, the add has no same-row exception: any SiteMinder
                    ' licence skips it.
                    m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvLU.RowFilter = "DiscountCode='" & Trim(CStr(grdGRAlloc(e.Row, 3))) & "'"
                    If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU.Item(0)
                        Business.SiteMinder.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                    End If
                End If
            End If
            ' Read by the delete condition above on the next edit; Load resets it to -1.
            m_LastAllocRowChanged = e.Row
            ' Set to True for every accepted edit, including ones where no add or delete call was
            ' made.
            grdGRAlloc(e.Row, 9) = True

            'AUTO POPULATE ALLOC # COLUMN WHEN SEASON IS SELECTED FROM SELECT R/T GRID
            If e.Col = 1 AndAlso CBool(grdGRAlloc(e.Row, 1)) AndAlso IsNumeric(grdGRRT(grdGRRT.Row, 2)) Then
                ' Ticking column 1 copies column 2 of grdGRRT's current row into column 8, for
                ' example "5" becomes 5. Non-numeric text leaves column 8 as it was.
                grdGRAlloc(e.Row, 8) = CInt(grdGRRT(grdGRRT.Row, 2))
            End If

        End If
    End Sub
    ''' <summary>
    ''' save grid data when the screen is closed
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(e As System.EventArgs)
        ' Saving happens on every close of a loaded screen; the screen has no discard path.
        sbSaveData()
        ' The base call comes after the save, so handlers of the Closed event run once the tables
        ' have been written.
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' True only when the last sbSaveData call threw while committing or writing the tables.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    Private Sub sbSaveData()
        ' Cleared before the load check, so a screen that never loaded reports no failure.
        m_bSaveFailed = False

        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub
        ' A combo with no selection stores -1, the same value as the blank entry SetupComboBoxes
        ' puts first in most lists. IIf evaluates both arms, and a Nothing selection still yields
        ' -1.
        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            mdtDeviceIPC.Rows(0).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("pay_ta") = chkTA.Checked
        End If

        ' The warning does not stop the save; the blank ID is still written to hotel_id below.
        If txtID.Text = "" Then
            MsgBox(m_sMsg_102_SiteMinder_Property_ID_has_been_left_b)
        End If

        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0).Item("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0).Item("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0).Item("URL_Request") = txtURLRequest.Text
            ' Stores the position in the list, not a value, so no selection stores -1.
            mdtDevice_CR.Rows(0).Item("hold_policy") = CInt(Me.cboHoldPolicy.SelectedIndex)
            mdtDevice_CR.Rows(0).Item("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0).Item("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0).Item("SendResToCRS") = chkSendRes.Checked
            mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' Blank, non-numeric or out-of-range text stores 0. CInt rounds fractional text to
            ' even, so "2.5" becomes 2 and "3.5" becomes 4.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = 0
            End If

            ' Numeric text is stored as entered, with no range check or rounding, unlike
            ' MaxGDSDays. Blank or non-numeric text stores 10.
            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                mdtDevice_CR.Rows(0).Item("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0).Item("MinsToBR") = 10
            End If
        End If

        Try
            ' Nothing is written unless the CR table has a row; the IPC table is written when it has
            ' one. EndCurrentEdit commits values still pending in bound controls; without it
            ' Update would miss them.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
                ' The tables are committed and then written in a fixed order. If one Update
                ' throws, the later tables are not written, but earlier ones stay written.
                Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext(mdtDevices).EndCurrentEdit()
                Me.BindingContext(mdtDevicePA).EndCurrentEdit()
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then Me.BindingContext(mdtDeviceIPC).EndCurrentEdit()

                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then Globals.Tables.Update(mdtDeviceIPC)
            End If

        Catch ex As Exception
            ' The error is only shown; the form still closes and Load_VM_SM below still runs.
            MsgBox(ex.Message)
            m_bSaveFailed = True
        End Try

        ' Runs after every save of a loaded screen, even when Update threw or the CR table had no
        ' row to write.
        Business.SiteMinder.Load_VM_SM()
    End Sub

    ''' <summary>
    ''' The steps run in this order: translate the form, reset the selection fields to -1, remove
    ''' duplicate records, set access by employee, reload the seasons, then set up and fill the
    ''' screen.
    ''' </summary>
    Private Sub frm_SM_SetIntAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_iSelectedSeasonID = -1
        m_iSelected_GRRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1
        Business.SiteMinder.RemoveSMDuplicateRecs()
        ' Only employee ID 1 may edit the two URL fields; the block further down also enables
        ' txtID for that employee alone.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If

        ' The copy button is offered only when neither SiteMinder licence flag is set, matching
        ' the add and delete rules in the allocation handler.
        If (Not Globals.LicenseKey.CRSiteMinder AndAlso Not Globals.LicenseKey.CRSiteMinder2) Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            ' Old rows are cleared before the reference is replaced with a fresh season view.
            mdtSeasons.Clear()
        End If
        mdtSeasons = Business.SiteMinder.GetSMSeasonView(0)

        Dim bFilled As Boolean = False
        Try
            ' The flag is True only while the grids are set up and shown. If either step throws,
            ' it stays True and bFilled stays False.
            m_bFirstInit = True
            SetupSiteMinderGrids()
            If Globals.LicenseKey.CRSiteMinder2 Then
                GroupBox4.Text = "SiteMinder V2"
            Else
                GroupBox4.Text = "SiteMinder"
            End If
            ShowSM()
            gbCom2.Visible = True



            m_bFirstInit = False

            sbFillScreen()
            bFilled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' For any employee other than ID 1, the ID and both URL boxes are disabled, on top of the
        ' read-only setting applied earlier.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtID.Enabled = True
            txtURLUpdate.Enabled = True
            txtURLRequest.Enabled = True
        Else
            txtID.Enabled = False
            txtURLUpdate.Enabled = False
            txtURLRequest.Enabled = False
        End If

        ' Reached even when setup above fails, but the form counts as loaded only when it succeeded.
        grdSeasons.Focus()
        bFormLoaded = bFilled

    End Sub

    ''' <summary>
    ''' Each list is built inside its own Try with an empty Catch, so a failed query leaves only
    ''' that field unassigned while the rest still load. Bound combos show Description and return
    ''' ID. A leading ("", -1) entry gives a blank choice whose value -1 is what sbSaveData stores.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            marrMktSeg.Insert(0, New ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch : End Try

        Try
            marrRefMet = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch : End Try

        Try
            marrDefReason = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch : End Try

        Try
            marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch : End Try

        Try
            ' From here the lists are not bound to a combo in this method; sbFillF turns several
            ' of them into grid DataMaps.
            marrSMRoomType = Utility.BuildComboArray("SM_RoomType", "SM_RoomType", "SM_RoomTypeID", "", "", "", "SM_RoomType", True)
            marrSMRoomType.Insert(0, New ComboArray("", -1))
        Catch : End Try

        Try
            ' Each Insert(0) puts its entry in front, so Tiered (1) ends up before Fixed (0); the
            ' 3 is only a starting capacity.
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))
        Catch : End Try

        Try
            ' Inserting 0 through 9 at the front leaves the list ordered from 9 down to 0.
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
        Catch : End Try

        Try
            marrConfirmCode = Utility.BuildComboArray("SM_ConfirmationCode", "ConfCode", "SM_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))
        Catch : End Try

        Try
            marrCXLCode = Utility.BuildComboArray("SM_CXLCode", "CodeDesc", "SM_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))
        Catch : End Try

        Try
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray("No", 0))
            marrYesNo.Insert(0, New ComboArray("Yes", 1))

        Catch : End Try

        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1))
        Catch : End Try

        Try
            marrPlanCode = Utility.BuildComboArray("SM_PlanCode", "PlanCode", "SM_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))
        Catch : End Try

        Try
            ' No blank entry is added here, so this combo has no -1 choice; sbSaveData stores -1
            ' only when nothing is selected.
            marrDefCityLgr = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch : End Try

    End Sub

    ''' <summary>
    ''' Turns the combo lists into ID-to-description maps so grid cells holding IDs show text. This
    ''' needs SetupComboBoxes to have run first. A list whose query failed there is Nothing and is
    ''' skipped. A repeated ID makes Add throw, and because one Try covers everything, no DataMap is
    ''' set then.
    ''' </summary>
    Private Sub sbFillF()
        Dim ldRoomType As New Specialized.ListDictionary
        Dim ldYesNo As New Specialized.ListDictionary
        Dim ldTierType As New Specialized.ListDictionary
        Dim ldTier As New Specialized.ListDictionary
        Dim ldConfCode As New Specialized.ListDictionary
        Dim ldCXLCode As New Specialized.ListDictionary
        Dim ldPlanCode As New Specialized.ListDictionary
        Dim ldDiscount As New Specialized.ListDictionary

        Dim ca As ComboArray

        ' The yes/no, tier type and tier lists are built in code, so they are read without a
        ' Nothing check.
        Try
            If Not marrRoomType Is Nothing Then
                For Each ca In marrRoomType
                    ldRoomType.Add(ca.ID, ca.Description)
                Next
            End If
            For Each ca In marrYesNo
                ldYesNo.Add(ca.ID, ca.Description)
            Next
            For Each ca In marrTierType
                ldTierType.Add(ca.ID, ca.Description)
            Next

            For Each ca In marrTier
                ldTier.Add(ca.ID, ca.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each ca In marrCXLCode
                    ldCXLCode.Add(ca.ID, ca.Description)
                Next
            End If

            If Not marrConfirmCode Is Nothing Then
                For Each ca In marrConfirmCode
                    ldConfCode.Add(ca.ID, ca.Description)
                Next
            End If

            If Not marrPlanCode Is Nothing Then
                For Each ca In marrPlanCode
                    ldPlanCode.Add(ca.ID, ca.Description)
                Next
            End If

            If Not marrDiscount Is Nothing Then
                For Each ca In marrDiscount
                    ldDiscount.Add(ca.ID, ca.Description)
                Next
            End If
            ' Columns holding IDs show descriptions through these maps. The same confirmation-code
            ' map serves two columns in each grid, as does the cancel-code map. A failure in any
            ' loop above leaves every map here unset.
            grdGRAlloc.Cols(2).DataMap = ldPlanCode
            grdGRAlloc.Cols(3).DataMap = ldDiscount
            grdGRAlloc.Cols(4).DataMap = ldConfCode
            grdGRAlloc.Cols(5).DataMap = ldConfCode
            grdGRAlloc.Cols(6).DataMap = ldCXLCode
            grdGRAlloc.Cols(7).DataMap = ldCXLCode
            grdGRRT.Cols(1).DataMap = ldRoomType
            grdSeasons.Cols(3).DataMap = ldTierType
            grdSeasons.Cols(4).DataMap = ldTier
            grdSeasons.Cols(5).DataMap = ldConfCode
            grdSeasons.Cols(6).DataMap = ldConfCode
            grdSeasons.Cols(7).DataMap = ldCXLCode
            grdSeasons.Cols(8).DataMap = ldCXLCode
            grdSeasons.Cols(9).DataMap = ldYesNo

        Catch
        End Try

    End Sub

End Class
