' Reads the CRZ interface settings row and the posting-code row into the form's controls, and
' writes them back when the form closes or the update button is clicked. Loading builds the grids
' and the lookup arrays first, then turns those arrays into grid value maps and fills the controls
' from the two tables. bFormLoaded becomes True only when that fill finishes, and sbSaveData
' writes nothing unless it is True. Saving copies the controls into row 0 of each table, commits
' bound edits, sends four tables through Globals.Tables.Update and then calls
' Business.EZ_Yield.Load_VM_EY. Option Compare Text makes the string comparisons in this file
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_EYSetIntAcc
    Inherits System.Windows.Forms.Form

    'Get the DataTables

    'Get the Arrays



    ''' <summary>
    ''' Closing always saves a loaded screen back to the tables. There is no prompt and no way to
    ''' close without saving.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        ' Saving runs before the base call, which raises the Closed event, so Closed handlers see
        ' the tables already written.
        sbSaveData()
        MyBase.OnClosed(e)

    End Sub

    ''' <summary>
    ''' Set by sbSaveData when a table update throws; pbUpdate_Click reads it right after calling
    ''' sbSaveData.
    ''' </summary>
    Private m_bSaveFailed As Boolean

    Private Sub sbSaveData()
        ' Reset on every call so pbUpdate_Click sees only this save's result; the early exit below
        ' leaves it False.
        m_bSaveFailed = False
        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub
        If mdtDeviceIPC IsNot Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            ' A combo with nothing selected stores -1, the same ID as the blank entry
            ' SetupComboBoxes puts first in these lists, so both reload as the blank item.
            mdtDeviceIPC.Rows(0).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            ' The city-ledger list gets no blank entry, so a stored -1 matches no item in it on
            ' reload.
            mdtDeviceIPC.Rows(0).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("pay_ta") = chkTA.Checked
        End If

        'Checking if the field was left blank
        If txtID.Text = "" Then
            'Display the error message
            MsgBox(m_sMsg_100_EZ_Yield_Property_ID_has_been_left_bla)
        End If

        ' The blank-ID message only warns; the row below is still filled and saved with the empty
        ' ID.
        If mdtDevice_CR IsNot Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0).Item("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0).Item("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0).Item("URL_Request") = txtURLRequest.Text
            ' Stores the list position, not a value; sbFillScreen sets SelectedIndex back from it,
            ' so -1 (no selection) round-trips.
            mdtDevice_CR.Rows(0).Item("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0).Item("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0).Item("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0).Item("SendResToCRS") = chkSendRes.Checked
            mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked

            ' Empty or non-numeric text, or text beyond Integer range, stores 0. CInt rounds half
            ' to even, so "2.5" is stored as 2.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) AndAlso
                Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0).Item("MaxGDSDays") = 0
            End If

            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                ' Numeric text is assigned as the string itself, with no range check unlike
                ' MaxGDSDays; "15" stores "15", while "" or "abc" stores 10.
                mdtDevice_CR.Rows(0).Item("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0).Item("MinsToBR") = 10
            End If
        End If

        ' Rows are written only when both the CRZ row and the posting-code row exist. A failure
        ' here is shown to the user.
        Try
            If mdtDevice_CR IsNot Nothing AndAlso mdtDevice_CR.Rows.Count > 0 AndAlso _
                   mdtDeviceIPC IsNot Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                ' EndCurrentEdit commits pending edits from controls bound to each table into its
                ' rows, so the Update calls below send them; mdtDevices and mdtDevicePA are
                ' committed and written together with the two rows filled above.
                Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
                Me.BindingContext(mdtDevices).EndCurrentEdit()
                Me.BindingContext(mdtDevicePA).EndCurrentEdit()
                Me.BindingContext(mdtDeviceIPC).EndCurrentEdit()

                ' Updates run in this order and an exception stops at the failing table, so tables
                ' earlier in the list may already be written when the error is shown.
                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                Globals.Tables.Update(mdtDeviceIPC)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
        End Try

        ' Runs after every save attempt of a loaded form, whether the update succeeded or failed.
        Business.EZ_Yield.Load_VM_EY()

    End Sub

    Private Sub frm_EYSetIntAcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translation runs first, so texts set in code later, such as GroupBox4.Text, replace the
        ' translated ones.
        Globals.Translate.TranslateForm(Me)

        ' -1 marks no season and no EZ_Yield room type selected; ShowBW replaces the season ID
        ' when the grid has a season row.
        m_iSelectedSeasonID = -1
        m_iSelected_EYRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1

        ' Runs before the season view and the interface tables are read below.
        Business.EZ_Yield.RemoveEYDuplicateRecs()

        ' Only the login whose EmployeeID is 1 can edit the URLs; the same test later enables
        ' txtID and the URL boxes and shows the nightly-sync box.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If

        ' The copy button is shown only when the CREZ_Yield license flag is off.
        If Not Globals.LicenseKey.CREZ_Yield Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        'check if the table was allready used, clear
        If Not mdtSeasons Is Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
        End If

        'load the season information grid
        mdtSeasons = Business.EZ_Yield.GetEYSeasonView(0)

        ' An exception in any step below skips the rest of the setup, including sbFillScreen, and
        ' the form opens partly filled and is not counted as loaded.
        Dim bFilled As Boolean = False
        Try

            'determines that it is the first initialization of the form
            'to avoid the column resize event when the column are resized by the programmer
            m_bFirstInit = True

            ' Order matters: ShowBW builds the combo arrays through SetupComboBoxes, and
            ' sbFillScreen then needs them for sbFillF's maps and its SelectedValue assignments.
            SetupEZ_YieldGrids()

            GroupBox4.Text = "EZ_Yield"
            ShowBW()

            gbCom2.Visible = True

            m_bFirstInit = False

            sbFillScreen()
            bFilled = True

            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                txtID.Enabled = True
                txtURLUpdate.Enabled = True
                txtURLRequest.Enabled = True
            Else
                txtID.Enabled = False
                txtURLUpdate.Enabled = False
                txtURLRequest.Enabled = False
            End If
        Catch
        End Try

        grdSeasons.Focus()
        bFormLoaded = bFilled
    End Sub

    Private Sub SetupComboBoxes()

        ' Each lookup has its own Try, so one failing query leaves only that array Nothing or
        ' without its blank entry, and the rest are still built; sbFillF skips query-built arrays
        ' that are Nothing.
        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' The blank entry with ID -1 is inserted at index 0 so it is listed first; sbSaveData
            ' writes -1 for no selection to match it.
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
            marrEYRoomType = Utility.BuildComboArray("EY_RoomType", "EY_RoomType", "EY_RoomTypeID", "", "", "", "EY_RoomType", True)
            marrEYRoomType.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Insert(0, ...) puts each new item first, so the list reads Tiered (1) then Fixed
            ' (0); the capacity of 3 only presizes the list.
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))
        Catch
        End Try

        Try
            marrTier = New ArrayList
            ' Each insert goes to the front, so after the ten inserts the list runs from 9 down to
            ' 0.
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
            marrConfirmCode = Utility.BuildComboArray("EY_ConfirmationCode", "ConfCode", "EY_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrCXLCode = Utility.BuildComboArray("EY_CXLCode", "CodeDesc", "EY_CXLCodeID", "", "", "", "ListOrderID", True)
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
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrPlanCode = Utility.BuildComboArray("EY_PlanCode", "PlanCode", "EY_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Unlike the other lookups, no blank -1 entry is added, so the first city ledger is
            ' listed first.
            marrDefCityLgr = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Builds value-to-text maps for the grid columns from the lookup arrays. One Try covers every
    ''' loop, so a duplicate ID stops filling all later maps. A lookup array whose query failed is
    ''' Nothing and is skipped.
    ''' </summary>
    Private Sub sbFillF()
        ' Each map is keyed by the ComboArray ID and gives the Description shown in the grid cell;
        ' a season cell holding 1 in column 3 shows the Tiered text.
        Dim oItems As New Specialized.ListDictionary
        Dim oYesNo As New Specialized.ListDictionary
        Dim oTierType As New Specialized.ListDictionary
        Dim oTier As New Specialized.ListDictionary
        Dim oCXLCode As New Specialized.ListDictionary
        Dim oConfirmCode As New Specialized.ListDictionary
        Dim oPlanCode As New Specialized.ListDictionary
        Dim oDiscount As New Specialized.ListDictionary

        Try
            If Not marrRoomType Is Nothing Then
                For Each ca As ComboArray In marrRoomType
                    oItems.Add(ca.ID, ca.Description)
                Next
            End If

            For Each ca As ComboArray In marrYesNo
                oYesNo.Add(ca.ID, ca.Description)
            Next

            For Each ca As ComboArray In marrTierType
                oTierType.Add(ca.ID, ca.Description)
            Next

            For Each ca As ComboArray In marrTier
                oTier.Add(ca.ID, ca.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each ca As ComboArray In marrCXLCode
                    oCXLCode.Add(ca.ID, ca.Description)
                Next
            End If

            If Not marrConfirmCode Is Nothing Then
                For Each ca As ComboArray In marrConfirmCode
                    oConfirmCode.Add(ca.ID, ca.Description)
                Next
            End If

            If Not marrPlanCode Is Nothing Then
                For Each ca As ComboArray In marrPlanCode
                    oPlanCode.Add(ca.ID, ca.Description)
                Next
            End If

            If Not marrDiscount Is Nothing Then
                For Each ca As ComboArray In marrDiscount
                    oDiscount.Add(ca.ID, ca.Description)
                Next
            End If

            ' Maps are assigned only after every loop finishes, so an exception in any loop leaves
            ' all these columns without new maps; columns 4 and 5 share one map object, and so do
            ' columns 6 and 7.
            grdILAlloc.Cols(2).DataMap = oPlanCode
            grdILAlloc.Cols(3).DataMap = oDiscount
            grdILAlloc.Cols(4).DataMap = oConfirmCode
            grdILAlloc.Cols(5).DataMap = oConfirmCode
            grdILAlloc.Cols(6).DataMap = oCXLCode
            grdILAlloc.Cols(7).DataMap = oCXLCode

            grdILRT.Cols(1).DataMap = oItems

            grdSeasons.Cols(3).DataMap = oTierType
            grdSeasons.Cols(4).DataMap = oTier
            grdSeasons.Cols(5).DataMap = oConfirmCode
            grdSeasons.Cols(6).DataMap = oConfirmCode
            grdSeasons.Cols(7).DataMap = oCXLCode
            grdSeasons.Cols(8).DataMap = oCXLCode
            grdSeasons.Cols(9).DataMap = oYesNo

        Catch
        End Try


    End Sub

    Private Sub sbFillScreen()
        sbFillF()

        'Get the Tables and arrays
        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRZ' ")
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 23")

        ' Guarded, so a missing posting-code row leaves these controls as they are, and sbSaveData
        ' then skips that row.
        Try
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0).Item("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0).Item("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0).Item("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0).Item("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0).Item("reason_code")
            chkTA.Checked = CBool(mdtDeviceIPC.Rows(0).Item("pay_ta"))
        Catch
        End Try


        ' Not guarded: a missing CRZ row or a DBNull in these columns throws into the Catch in
        ' frm_EYSetIntAcc_Load, so bFormLoaded stays False and closing does not save.
        txtID.Text = CStr(mdtDevice_CR.Rows(0).Item("hotel_id"))
        txtURLUpdate.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Update"))
        txtURLRequest.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Request"))
        cboHoldPolicy.SelectedIndex = CInt(mdtDevice_CR.Rows(0).Item("hold_policy"))
        txtUsr.Text = CStr(mdtDevice_CR.Rows(0).Item("Username"))
        txtPwd.Text = CStr(mdtDevice_CR.Rows(0).Item("Password"))
        ' The "0" format shows the number without decimals; sbSaveData parses this text back.
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0).Item("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0).Item("MinsToBR"), "0")
        chkSendRes.Checked = CBool(mdtDevice_CR.Rows(0).Item("SendResToCRS"))

        ' The box is hidden from other logins but still loaded here and written back by
        ' sbSaveData, so its stored value is kept.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly"))
    End Sub

    Private Sub ShowBW()

        'bw system
        grdILRT.Visible = True
        grdILRT.Enabled = True
        grdILAlloc.Visible = True
        grdILAlloc.Enabled = True

        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' Row 1 is the first season row, read when the grid has one.
        If grdSeasons.Rows.Count > 1 Then
            ' Column 0 holds the season ID, and columns 1 and 2 hold its start and end dates.
            m_iSelectedSeasonID = CInt(grdSeasons(1, 0))
            m_dSeasonStartDate = CDate(grdSeasons(1, 1))
            m_dSeasonEndDate = CDate(grdSeasons(1, 2))
        End If
        ' Builds the lookup arrays and binds the combos that sbFillScreen later sets from the
        ' tables.
        SetupComboBoxes()

        grdSeasons.Select(0, 1, True)

        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)

    End Sub


    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        Dim strTmpPath As String

        ' Normalised to a UNC path with no trailing backslash: "(local)" in any case becomes \\
        ' plus this machine's name plus \VM_Shared, a missing leading \\ is added, and
        ' "srv\share\" becomes "\\srv\share", giving the XML folder
        ' "\\srv\share\Logs\XML_EY\Errors".
        strTmpPath = Business.Utility.VM_SharePath()
        If LCase(strTmpPath) = "(local)" Then
            strTmpPath = "\\" + Environment.MachineName + "\VM_Shared"
        End If

        If Strings.Left(strTmpPath, 2) <> "\\" Then
            strTmpPath = "\\" & strTmpPath
        End If

        If Strings.Right(strTmpPath, 1) = "\" Then
            strTmpPath = Strings.Left(strTmpPath, strTmpPath.Length - 1)
        End If

        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRZ", False)
        frmMonCR2.lblXML.Text = strTmpPath + "\Logs\XML_EY\Errors"
        frmMonCR2.Text = m_sMsg_19_EZ_Yield_Error_Logs
        frmMonCR2.Inter = "CRZ"
        frmMonCR2.BringToFront()

        ' Shown modally, so this handler returns only when the log window closes.
        frmMonCR2.ShowDialog()

    End Sub

    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        ' Saved first, so the device server reloads the values just written. It is not told when
        ' the save failed.
        sbSaveData()
        ' Stops before the device server is called when the table update threw during the save.
        If m_bSaveFailed Then Exit Sub
        Globals.DeviceServer.sbSend(Business.enFNCodesToSRV.fnFroSysInterfaceUpdae, "CRZ")
    End Sub

End Class
