' Edits and saves the SynXis interface settings. Load clears stale selections, builds the seasons
' table, grids and combo lists, then calls sbFillScreen to copy the first 'CRY' reservation row
' and the first posting-code row into the controls. sbSaveData copies the controls back into those
' same rows, commits pending binding edits and writes four tables, and pbUpdate_Click signals the
' device server only after a save that did not fail. Option Compare Text makes every string "="
' here case-insensitive, so "(LOCAL)" and "(local)" compare equal in pbMonitor_Click.
Option Compare Text

Partial Public Class frm_SYSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by sbSaveData and read by pbUpdate_Click right after the save, so it reflects the
    ''' latest save attempt.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    Private Sub sbSaveData()
        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub

        ' Reset on every attempt, so an earlier failure does not block a later update once a save
        ' succeeds.
        m_bSaveFailed = False

        If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            ' SelectedValue is Nothing when no item is selected, and -1 is then stored. That
            ' matches the blank ("", -1) entry SetupComboBoxes puts first in most lists, so blank
            ' and unselected are saved alike. The city-ledger list gets no such entry, so there -1
            ' comes only from an empty selection.
            mdtDeviceIPC.Rows(0).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("pay_ta") = chkTA.Checked
        End If

        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0).Item("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0).Item("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0).Item("URL_Request") = txtURLRequest.Text
            mdtDevice_CR.Rows(0).Item("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0).Item("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0).Item("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked

            ' A decimal entry is rounded by CInt, and an empty, non-numeric or out-of-range entry
            ' is stored as 0.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                ' CInt rounds half to even, so "2.5" is stored as 2 and "3.5" as 4, while "7.4"
                ' becomes 7.
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = 0
            End If

            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                ' The text is assigned unconverted, and the DataRow column converts it. An empty
                ' or non-numeric entry falls back to 10, not 0 as MaxGDSDays does.
                mdtDevice_CR.Rows(0).Item("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0).Item("MinsToBR") = 10
            End If
        End If

        Try
            ' Nothing is written unless the reservation row exists; the posting codes are written
            ' when their row exists. A failure while saving is shown to the user.
            If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then

                ' EndCurrentEdit pushes any value still being edited in a bound control into its
                ' row. Without it, Update would write the row as it stood before the last edit.
                ' mdtDevices and mdtDevicePA are filled only through their bindings, which is why
                ' they are committed here though this method never sets them.
                BindingContext(mdtDevice_CR).EndCurrentEdit()
                BindingContext(mdtDevices).EndCurrentEdit()
                BindingContext(mdtDevicePA).EndCurrentEdit()
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then BindingContext(mdtDeviceIPC).EndCurrentEdit()

                ' The updates run one after another. If one throws, the Catch runs and the updates
                ' after it are skipped, while those before it have already been written.
                Business.Globals.Tables.Update(mdtDevice_CR)
                Business.Globals.Tables.Update(mdtDevices)
                Business.Globals.Tables.Update(mdtDevicePA)
                If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then Business.Globals.Tables.Update(mdtDeviceIPC)             'OCT-23
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
        End Try

        ' Runs after every save that passed the loaded check, whether or not it failed.
        Business.SynXis.Load_VM_SY()

    End Sub

    ''' <summary>
    ''' Order matters. ShowSY calls SetupComboBoxes, so the combo lists exist before sbFillScreen
    ''' builds grid DataMaps from them and sets SelectedValue. bFormLoaded, which gates sbSaveData,
    ''' is set last.
    ''' </summary>
    Private Sub frm_SYSetIntAcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        ' -1 marks "no season / no room type / no allocation row chosen yet", so a reopened form
        ' does not carry a selection from its last use.
        m_iSelectedSeasonID = -1
        m_iSelected_SyRTID = -1
        m_bSyErrorDisplayed = False
        m_LastAllocRowChanged = -1

        Business.SynXis.RemoveSYDuplicateRecs()

        ' The copy button is shown only when the CRSynXis licence flag is off.
        If Not Business.Globals.LicenseKey.CRSynXis Then
            Me.pbCopy.Visible = True
            Me.pbCopy.Enabled = True
        Else
            Me.pbCopy.Visible = False
            Me.pbCopy.Enabled = False
        End If

        ' The old table is emptied before the field is pointed at the new one returned by
        ' GetSySeasonView.
        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
        End If
        mdtSeasons = Business.SynXis.GetSySeasonView(0)
        Dim bFilled As Boolean = False
        Try
            m_bFirstInit = True
            Me.SetupSynxisGrids()
            Me.GroupBox4.Text = "SynXis"
            Me.ShowSY()
            Me.gbCom2.Visible = True

            m_bFirstInit = False

            Me.sbFillScreen()
            bFilled = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs whether or not the fill succeeded, so the fields are enabled only for employee ID 1
        ' even after a failed load. The same check in sbFillScreen controls ChkSyncRatesNightly.
        If Business.Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtID.Enabled = True
            txtURLUpdate.Enabled = True
            txtURLRequest.Enabled = True
            chkTA.Enabled = True
        Else
            txtID.Enabled = False
            txtURLUpdate.Enabled = False
            txtURLRequest.Enabled = False
            chkTA.Enabled = False
        End If
        ' The form counts as loaded only when the Try above completed.
        Me.bFormLoaded = bFilled
    End Sub

    ''' <summary>
    ''' Each list is built in its own Try with an empty Catch. A source that fails leaves only its
    ''' own field at the value it held before, and the other lists are still built.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrMktSeg = Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' Insert at 0 puts the blank entry, ID -1, at the top so the combo can show "nothing
            ' chosen".
            marrMktSeg.Insert(0, New Business.ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRefMet = Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New Business.ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDefReason = Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New Business.ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New Business.ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try

        Try
            marrBWRoomType = Business.Utility.BuildComboArray("SY_RoomType", "SY_RoomType", "SY_RoomTypeID", "", "", "", "SY_RoomType", True)
            marrBWRoomType.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try

        Try
            ' Insert(0) puts each item in front of the last, so the list ends up reversed: Tiered
            ' (1) first, then Fixed (0). The 3 is only the starting capacity.
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New Business.ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New Business.ComboArray(m_sMsg_6_Tiered, 1))
        Catch
        End Try

        Try
            marrTier = New ArrayList
            ' Because each insert goes to the front, the final order runs 9, 8, … down to 0.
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
            marrConfirmCode = Business.Utility.BuildComboArray("SY_ConfirmationCode", "ConfCode", "SY_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try

        Try
            marrCXLCode = Business.Utility.BuildComboArray("SY_CXLCode", "CodeDesc", "SY_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try

        Try
            ' As with the tier types, the insert order leaves Yes (1) first and No (0) second.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New Business.ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New Business.ComboArray(m_sMsg_3_Yes, 1))
        Catch
        End Try

        Try
            marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try

        Try
            marrPlanCode = Business.Utility.BuildComboArray("SY_PlanCode", "PlanCode", "SY_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New Business.ComboArray("", -1))
        Catch
        End Try

        Try
            ' Unlike the other database lists, this one gets no blank -1 entry.
            marrDefCityLgr = Business.Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Turns the combo arrays into ID-to-description dictionaries and sets them as DataMap on grid
    ''' columns, so cells holding IDs show their descriptions. One dictionary object is shared by
    ''' every column it is assigned to.
    ''' </summary>
    Private Sub sbFillF()
        Dim dmRTLst As New Specialized.ListDictionary
        Dim dmBooleanLst As New Specialized.ListDictionary
        Dim dmTierTypeLst As New Specialized.ListDictionary
        Dim dmTierLst As New Specialized.ListDictionary
        Dim dmCXLLst As New Specialized.ListDictionary
        Dim dmConfirmLst As New Specialized.ListDictionary
        Dim dmDiscLst As New Specialized.ListDictionary
        Dim dmPlanCodeLst As New Specialized.ListDictionary
        ' One Try covers every list. A list that failed to build (Nothing) is skipped, and a
        ' duplicate ID keeps the last description, so the DataMap assignments that follow still run.
        Try
            If Not marrRoomType Is Nothing Then
                For Each li As Business.ComboArray In marrRoomType
                    dmRTLst(li.ID) = li.Description
                Next li
            End If
            ' These three lists are read without a Nothing check and filled with Add, which throws
            ' on a repeated key. Either case jumps to the Catch and skips every DataMap assignment
            ' below.
            For Each li As Business.ComboArray In marrYesNo
                dmBooleanLst.Add(li.ID, li.Description)
            Next li
            For Each li As Business.ComboArray In marrTierType
                dmTierTypeLst.Add(li.ID, li.Description)
            Next li
            For Each li As Business.ComboArray In marrTier
                dmTierLst.Add(li.ID, li.Description)
            Next li

            If Not marrCXLCode Is Nothing Then
                For Each li As Business.ComboArray In marrCXLCode
                    dmCXLLst(li.ID) = li.Description
                Next li
            End If
            If Not marrConfirmCode Is Nothing Then
                For Each li As Business.ComboArray In marrConfirmCode
                    dmConfirmLst(li.ID) = li.Description
                Next li
            End If
            If Not marrPlanCode Is Nothing Then
                For Each li As Business.ComboArray In marrPlanCode
                    dmPlanCodeLst(li.ID) = li.Description
                Next li
            End If
            If Not marrDiscount Is Nothing Then
                For Each li As Business.ComboArray In marrDiscount
                    dmDiscLst(li.ID) = li.Description
                Next li
            End If

            'Allocation
            Me.grdSyAlloc.Cols(2).DataMap = dmPlanCodeLst
            ' Columns 4 and 5 share the confirmation-code map, and 6 and 7 share the
            ' cancellation-code map. The seasons grid reuses both.
            Me.grdSyAlloc.Cols(3).DataMap = dmDiscLst
            Me.grdSyAlloc.Cols(4).DataMap = dmConfirmLst
            Me.grdSyAlloc.Cols(5).DataMap = dmConfirmLst
            Me.grdSyAlloc.Cols(6).DataMap = dmCXLLst
            Me.grdSyAlloc.Cols(7).DataMap = dmCXLLst

            'RoomTypes
            Me.grdSyRT.Cols(1).DataMap = dmRTLst

            'Seasons
            Me.grdSeasons.Cols(3).DataMap = dmTierTypeLst
            Me.grdSeasons.Cols(4).DataMap = dmTierLst
            Me.grdSeasons.Cols(5).DataMap = dmConfirmLst
            Me.grdSeasons.Cols(6).DataMap = dmConfirmLst
            Me.grdSeasons.Cols(7).DataMap = dmCXLLst
            Me.grdSeasons.Cols(8).DataMap = dmCXLLst
            Me.grdSeasons.Cols(9).DataMap = dmBooleanLst
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only row 0 of each table is used: the 'CRY' reservation row and the posting-code row with
    ''' INTID 16.
    ''' </summary>
    Private Sub sbFillScreen()
        sbFillF()
        ' The fields are replaced here, so sbSaveData writes to the tables loaded on the last
        ' fill.
        mdtDevice_CR = Business.Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRY' ")
        mdtDeviceIPC = Business.Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 16")

        ' The empty Catch means a missing posting-code row, or a DBNull in pay_ta, leaves the
        ' remaining controls in this block as they were instead of failing the load.
        Try
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0).Item("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0).Item("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0).Item("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0).Item("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0).Item("reason_code")
            chkTA.Checked = CBool(mdtDeviceIPC.Rows(0).Item("pay_ta"))
        Catch
        End Try
        ' These reads are outside a Try. A missing row or a DBNull value throws to the caller, and
        ' Load shows the error.
        txtID.Text = CStr(mdtDevice_CR.Rows(0).Item("hotel_id"))
        txtURLUpdate.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Update"))
        txtURLRequest.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Request"))
        cboHoldPolicy.SelectedIndex = CInt(mdtDevice_CR.Rows(0).Item("hold_policy"))
        txtUsr.Text = CStr(mdtDevice_CR.Rows(0).Item("Username"))
        txtPwd.Text = CStr(mdtDevice_CR.Rows(0).Item("Password"))
        ' Format with "0" gives whole-number text; a stored 7 shows as "7".
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0).Item("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0).Item("MinsToBR"), "0")

        If Business.Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ' CBool on a DBNull value throws, and that goes to Load like the reads above.
        ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly"))

    End Sub

    ''' <summary>
    ''' Shows and enables the SynXis grids, records the first season's ID and dates, builds the
    ''' combo lists, then selects the season grid.
    ''' </summary>
    Private Sub ShowSY()
        Me.grdSyRT.Visible = True
        Me.grdSyRT.Enabled = True
        Me.grdSyAlloc.Visible = True
        Me.grdSyAlloc.Enabled = True
        Me.GroupBoxSeasons.Visible = True
        Me.GroupBoxSeasons.Enabled = True

        ' Item takes row then column. Row 1 is the first data row below the header, holding season
        ' ID, start date and end date. An empty grid keeps the previous selection.
        If Me.grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = CInt(Me.grdSeasons.Item(1, 0))
            m_dSeasonStartDate = CDate(Me.grdSeasons.Item(1, 1))
            m_dSeasonEndDate = CDate(Me.grdSeasons.Item(1, 2))
        End If

        SetupComboBoxes()

        ' Select takes row then column. Column 1 of the header row is selected first, and then the
        ' first data row is selected only if one exists.
        Me.grdSeasons.Select(0, 1, True)
        If Me.grdSeasons.Rows.Count > 1 Then Me.grdSeasons.Select(1, 1, True)

    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' Turns the share path into a UNC path with no trailing backslash. For example "(local)"
        ' becomes "\\" plus the machine name plus "\VM_Shared", and "srv\share\" becomes
        ' "\\srv\share".
        Dim sDBPath As String = Business.Utility.VM_SharePath()

        If LCase(sDBPath) = "(local)" Then
            sDBPath = "\\" & System.Environment.MachineName & "\VM_Shared"
        End If
        If Strings.Left(sDBPath, 2) <> "\\" Then
            sDBPath = "\\" & sDBPath
        End If
        If Strings.Right(sDBPath, 1) = "\" Then
            sDBPath = Strings.Left(sDBPath, sDBPath.Length - 1)
        End If

        ' The monitor form is set up completely before ShowDialog, which blocks until the user
        ' closes it.
        frmMonCR2.lblLog.Text = Business.Globals.DeviceServer.LogFilePath("CRY", False)
        frmMonCR2.lblXML.Text = sDBPath & "\Logs\XML_SY\Errors"
        frmMonCR2.Text = "SynXis " & m_sMsg_10_Error_Logs
        frmMonCR2.Inter = "CRY"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()

    End Sub

    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        ' Saving first means the server reads the values just entered when it is told to send
        ' updates. It is not told when the save failed.
        Call sbSaveData()
        If m_bSaveFailed Then Exit Sub
        ' "CRY" is the same interface code used to pick the reservation row and the log file path.
        Business.Globals.DeviceServer.sbSend(Business.enFNCodesToSRV.fnInterfaceToCallBWSDataFromFile, "CRY")
    End Sub

End Class
