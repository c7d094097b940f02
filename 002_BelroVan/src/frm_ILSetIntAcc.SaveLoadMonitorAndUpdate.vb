' Loads, shows and saves the InnLink interface settings for this form. On load the form resets its
' selection state and calls InnLink.RemoveILDuplicateRecs. ShowBW then builds the lookup lists in
' SetupComboBoxes, and sbFillScreen turns those lists into grid description maps through sbFillF
' and copies row 0 of the CRI interface table and of the posting-code table into the controls.
' bFormLoaded is set only if all of that succeeded. sbSaveData copies the controls back into those
' same row-0 records, commits bound edits and writes the tables, and it records a failure in
' m_bSaveFailed, which pbUpdate_Click checks before it asks the device server to refresh. Option
' Compare Text makes the string comparisons here case-insensitive, such as the blank checks and
' the share-path tests.
Option Compare Text

#Region " Imports "

#End Region ' Imports

Imports System.Collections.Specialized
Imports BelroVan.Business

Partial Public Class frm_ILSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Message Macros "

#End Region ' Message Macros

#Region " Class Member Data "

    ''' <summary>
    ''' Set by sbSaveData when committing or writing throws, and cleared at the start of each save
    ''' that passes the bFormLoaded check. pbUpdate_Click reads it to decide whether to notify the
    ''' device server. A save that is skipped because the form did not load leaves the previous
    ''' value in place.
    ''' </summary>
    Private m_bSaveFailed As Boolean

#End Region ' Class Member Data

#Region " Class Properties "

#End Region ' Class Properties

#Region " Methods "

#Region " Data Screen and Table Data Interchange "

#Region " Save "

    Private Sub sbSaveData()

        ' A screen whose load failed is not saved, so its half-filled controls do not overwrite the
        ' stored settings.
        If Not bFormLoaded Then Exit Sub

        m_bSaveFailed = False

        ' Posting codes go to row 0 only. An empty selection is stored as -1, the same ID that
        ' SetupComboBoxes gives the blank entry at the top of most lists, so a blank choice
        ' survives a save and reload. IIf evaluates both arms, which does no harm here because
        ' neither arm has side effects.
        If mdtDeviceIPC IsNot Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
            mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked
        End If

        ' The warning does not stop the save, and the blank ID is still written to hotel_id below.
        If txtID.Text = "" Then
            MsgBox(m_sMsg_99_InnLink_Property_ID_has_been_left_blank)
        End If

        If mdtDevice_CR IsNot Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0)("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0)("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0)("URL_Request") = txtURLRequest.Text
            ' hold_policy stores the list position, not a value, and sbFillScreen restores it by
            ' position. Reordering the hold-policy items therefore changes the meaning of rows
            ' already stored.
            mdtDevice_CR.Rows(0)("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0)("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0)("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0)("SendResToCRS") = chkSendRes.Checked
            ' The value is saved for every user, although sbFillScreen shows this box only to
            ' employee 1. Other users write back whatever value was loaded.
            mdtDevice_CR.Rows(0)("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' Blank or non-numeric text becomes 0. CInt rounds numeric text, so 7.6 is saved as 8.
            ' Text beyond the Integer range throws OverflowException, and this line runs outside
            ' the Try below.
            If txtNumDays.Text <> "" AndAlso IsNumeric(txtNumDays.Text) Then
                mdtDevice_CR.Rows(0)("MaxGDSDays") = CInt(txtNumDays.Text)
            Else
                mdtDevice_CR.Rows(0)("MaxGDSDays") = 0
            End If
            ' Unlike MaxGDSDays, the text itself is assigned and the DataRow converts it to the
            ' column type. Blank or non-numeric text falls back to 10 minutes.
            If txtTimeBR.Text <> "" AndAlso IsNumeric(txtTimeBR.Text) Then
                mdtDevice_CR.Rows(0)("MinsToBR") = txtTimeBR.Text
            Else
                mdtDevice_CR.Rows(0)("MinsToBR") = 10
            End If
        End If

        Try
            ' Nothing is written unless the CR table has a row. The posting codes are written
            ' when that table has a row. Any error during the commit or write is shown to the
            ' user, and the reload and refresh are skipped.
            If (mdtDevice_CR IsNot Nothing AndAlso mdtDevice_CR.Rows.Count > 0) Then
                ' EndCurrentEdit pushes any pending edit from controls bound through the form's
                ' BindingContext into each table before that table is written. The tables are then
                ' written one call at a time in the order shown.
                BindingContext(mdtDevice_CR).EndCurrentEdit()
                BindingContext(mdtDevices).EndCurrentEdit()
                BindingContext(mdtDevicePA).EndCurrentEdit()

                Globals.Tables.Update(mdtDevice_CR)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                If mdtDeviceIPC IsNot Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                    BindingContext(mdtDeviceIPC).EndCurrentEdit()
                    Globals.Tables.Update(mdtDeviceIPC)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            m_bSaveFailed = True
            Exit Sub
        End Try

        ' The InnLink settings are reloaded even when the write above was skipped.
        Call InnLink.Load_VM_IL()

    End Sub

#End Region ' Save

#End Region ' Data Screen and Table Data Interchange

#Region " Setup Screen "

    ''' <summary>
    ''' Runs the setup once per load. bFormLoaded, which gates every save, becomes True only when
    ''' grid setup, list building and screen filling all finish without an exception.
    ''' </summary>
    Private Sub frm_ILSetIntAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' -1 marks that no season or IL room-type row is selected. ShowBW replaces the season ID
        ' when the season grid has a data row.
        m_iSelectedSeasonID = -1
        m_iSelected_ILRTID = -1

        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1

        Call InnLink.RemoveILDuplicateRecs()

        ' Only employee ID 1 may edit the URLs. The same test later sets Enabled for these boxes
        ' and for txtID, and it sets the visibility of the nightly rate sync box in sbFillScreen.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If
        ' The copy button is shown only when the license lacks the CRInnLink flag.
        If Not Globals.LicenseKey.CRInnLink Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        ' The old season table is emptied before it is replaced by a fresh view, so anything still
        ' holding the previous table sees no rows.
        If mdtSeasons IsNot Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
        End If
        mdtSeasons = InnLink.GetILSeasonView(0)

        Dim bFilled As Boolean = False
        Try

            ' m_bFirstInit is True only while the grids are set up and ShowBW runs. It is lowered
            ' before sbFillScreen assigns values to the controls.
            m_bFirstInit = True

            Call SetupInnLinkGrids()

            GroupBox4.Text = "InnLink"

            Call ShowBW()

            gbCom2.Visible = True

            m_bFirstInit = False

            ' This throws if the CRI table has no row, because sbFillScreen reads row 0 outside
            ' any Try. The Catch below then shows the message, bFilled stays False and the form
            ' will not save.
            sbFillScreen()

            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                txtID.Enabled = True
                txtURLUpdate.Enabled = True
                txtURLRequest.Enabled = True
            Else
                txtID.Enabled = False
                txtURLUpdate.Enabled = False
                txtURLRequest.Enabled = False
            End If
            bFilled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        grdSeasons.Focus()

        ' The form counts as loaded only when the setup above succeeded.
        bFormLoaded = bFilled

    End Sub


#Region " Set up Screen "

#Region " Set up combo boxes "

    ''' <summary>
    ''' Each list is built in its own Try, so one failed query does not stop the others. If a step
    ''' throws, the remaining steps for that list are skipped. sbFillF skips the database-backed
    ''' lists that are left Nothing.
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

            ' This list is built but not bound to a combo box here.
            marrILRoomType = Utility.BuildComboArray("IL_RoomType", "IL_RoomType", "IL_RoomTypeID", "", "", "", "IL_RoomType", True)
            marrILRoomType.Insert(0, New ComboArray("", -1))

        Catch
        End Try


        Try

            ' Insert at index 0 puts each new item first, so the list reads Tiered (1) and then
            ' Fixed (0). The capacity of 3 is only an initial size.
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))

        Catch
        End Try

        Try

            ' Inserting 0 to 9 at the front leaves the list in descending order, with 9 first and
            ' 0 last.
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

            marrConfirmCode = Utility.BuildComboArray("IL_ConfirmationCode", "ConfCode", "IL_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))

        Catch
        End Try

        Try

            marrCXLCode = Utility.BuildComboArray("IL_CXLCode", "CodeDesc", "IL_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))

        Catch

        End Try

        Try
            ' For the same reason, Yes (1) ends up ahead of No (0).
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

            marrPlanCode = Utility.BuildComboArray("IL_PlanCode", "PlanCode", "IL_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))

        Catch
        End Try

        Try

            ' Unlike the lists above, the city ledger list gets no blank -1 entry, so a stored -1
            ' matches no item when sbFillScreen selects it.
            marrDefCityLgr = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"

        Catch
        End Try

    End Sub

#End Region ' Set up combo boxes

#End Region ' Set up Screen

#Region " Dropdown Fill "

    ''' <summary>
    ''' Builds ID-to-description maps so the grid columns show descriptions for stored IDs. A
    ''' duplicate ID makes ListDictionary.Add throw, which leaves every later column without its
    ''' map. A list whose query failed in SetupComboBoxes is Nothing and is skipped.
    ''' </summary>
    Private Sub sbFillF()

        Dim mdicRoomType As New ListDictionary
        Dim mdicYesNo As New ListDictionary
        Dim mdicTierType As New ListDictionary
        Dim mdicTier As New ListDictionary
        Dim mdicCXLCode As New ListDictionary
        Dim mdicConfirmCode As New ListDictionary
        Dim mdicPlanCode As New ListDictionary
        Dim mdicDiscount As New ListDictionary

        Try

            Dim ComboArrBookingMaster As ComboArray
            If Not marrRoomType Is Nothing Then
                For Each ComboArrBookingMaster In marrRoomType
                    mdicRoomType.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
                Next
            End If

            ' The built-in Yes/No, tier-type and tier lists are not checked for Nothing. They
            ' exist only after SetupComboBoxes has run, which ShowBW does before sbFillScreen
            ' calls this method.
            For Each ComboArrBookingMaster In marrYesNo
                mdicYesNo.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
            Next

            For Each ComboArrBookingMaster In marrTierType
                mdicTierType.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
            Next

            For Each ComboArrBookingMaster In marrTier
                mdicTier.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each ComboArrBookingMaster In marrCXLCode
                    mdicCXLCode.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
                Next
            End If

            If Not marrConfirmCode Is Nothing Then
                For Each ComboArrBookingMaster In marrConfirmCode
                    mdicConfirmCode.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
                Next
            End If

            If Not marrPlanCode Is Nothing Then
                For Each ComboArrBookingMaster In marrPlanCode
                    mdicPlanCode.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
                Next
            End If

            If Not marrDiscount Is Nothing Then
                For Each ComboArrBookingMaster In marrDiscount
                    mdicDiscount.Add(ComboArrBookingMaster.ID, ComboArrBookingMaster.Description)
                Next
            End If


            ' Every DataMap assignment comes after all the maps are built, so an exception in any
            ' loop above leaves every grid column here without a map. Within each grid, the two
            ' confirmation columns share one map and the two cancellation columns share another.
            grdILAlloc.Cols(2).DataMap = mdicPlanCode
            grdILAlloc.Cols(3).DataMap = mdicDiscount
            grdILAlloc.Cols(4).DataMap = mdicConfirmCode
            grdILAlloc.Cols(5).DataMap = mdicConfirmCode
            grdILAlloc.Cols(6).DataMap = mdicCXLCode
            grdILAlloc.Cols(7).DataMap = mdicCXLCode


            grdILRT.Cols(1).DataMap = mdicRoomType

            grdSeasons.Cols(3).DataMap = mdicTierType
            grdSeasons.Cols(4).DataMap = mdicTier
            grdSeasons.Cols(5).DataMap = mdicConfirmCode
            grdSeasons.Cols(6).DataMap = mdicConfirmCode
            grdSeasons.Cols(7).DataMap = mdicCXLCode
            grdSeasons.Cols(8).DataMap = mdicCXLCode
            grdSeasons.Cols(9).DataMap = mdicYesNo

        Catch
        End Try

    End Sub

#End Region ' Dropdown Fill

#Region " Screen Fill "

    ''' <summary>
    ''' This must run after SetupComboBoxes, because setting SelectedValue only matches items
    ''' already in the bound lists. The posting-code fields are read inside their own Try, so a
    ''' missing posting-code row leaves those controls as they were. The CRI fields are read outside
    ''' any Try, so a missing CRI row throws to the caller.
    ''' </summary>
    Private Sub sbFillScreen()

        sbFillF()

        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRI' ")

        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 21")

        Try
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0).Item("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0).Item("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0).Item("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0).Item("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0).Item("reason_code")
            chkTA.Checked = CBool(mdtDeviceIPC.Rows(0).Item("pay_ta"))
        Catch
        End Try

        txtID.Text = mdtDevice_CR.Rows(0).Item("hotel_id")
        txtURLUpdate.Text = mdtDevice_CR.Rows(0).Item("URL_Update")
        txtURLRequest.Text = mdtDevice_CR.Rows(0).Item("URL_Request")
        cboHoldPolicy.SelectedIndex = mdtDevice_CR.Rows(0).Item("hold_policy")
        txtUsr.Text = mdtDevice_CR.Rows(0).Item("Username")
        txtPwd.Text = mdtDevice_CR.Rows(0).Item("Password")
        ' Format with "0" shows the stored number with no decimals, so 7.4 is shown as 7.
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0).Item("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0).Item("MinsToBR"), "0")
        chkSendRes.Checked = CBool(mdtDevice_CR.Rows(0).Item("SendResToCRS"))

        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ' The box is hidden from other users, but its value is still loaded, so sbSaveData writes
        ' it back unchanged for them.
        ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly"))

    End Sub


#Region " Booking Window Functions "

    ''' <summary>
    ''' Shows the booking-window grids and the season group, records the first season row, builds
    ''' the lookup lists and then selects a season row.
    ''' </summary>
    Private Sub ShowBW()


        grdILRT.Visible = True
        grdILRT.Enabled = True

        grdILAlloc.Visible = True
        grdILAlloc.Enabled = True

        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True


        ' Row 1 is the first data row. Columns 0 to 2 are taken as the season ID, start date and
        ' end date, when the grid has such a row.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons(1, 0)
            m_dSeasonStartDate = grdSeasons(1, 1)
            m_dSeasonEndDate = grdSeasons(1, 2)
        End If

        ' The lists are built here, before the load handler calls sbFillScreen, so sbFillF and the
        ' combo selections in sbFillScreen find them filled.
        Call SetupComboBoxes()

        ' Row 0 is selected first, and then row 1 when a data row exists, so a selection is made
        ' even on an empty grid.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)

    End Sub


#End Region ' Booking Window Functions

#End Region ' Screen Fill

#End Region

#End Region ' Methods

#Region " Other buttons /controls on form "

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The share path is normalised to a UNC path with no trailing backslash before Logs is
        ' appended. "(local)" becomes the machine's VM_Shared share, and server\VM_Shared\ becomes
        ' \\server\VM_Shared, which gives \\server\VM_Shared\Logs\XML_IL\Errors. Only one trailing
        ' backslash is removed.
        Dim strSharePath As String = Utility.VM_SharePath()

        If LCase(strSharePath) = "(local)" Then
            strSharePath = "\\" & Environment.MachineName & "\VM_Shared"
        End If
        If Strings.Left(strSharePath, 2) <> "\\" Then
            strSharePath = "\\" & strSharePath
        End If
        If Strings.Right(strSharePath, 1) = "\" Then
            strSharePath = Strings.Left(strSharePath, strSharePath.Length - 1)
        End If

        ' frmMonCR2 is used as an existing instance. Its labels, title and Inter are set again on
        ' each click before it is shown modally.
        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRI", False)
        frmMonCR2.lblXML.Text = strSharePath & "\Logs\XML_IL\Errors"

        frmMonCR2.Text = m_sMsg_18_InnLink_Error_Logs
        frmMonCR2.Inter = "CRI"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()

    End Sub

    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        sbSaveData()
        ' Saving runs first so the device server reads the new values. The refresh request is
        ' still sent if the save was skipped, but not if it failed.
        If m_bSaveFailed Then Exit Sub
        ' The refresh is sent for the CRI interface, the same type whose row sbSaveData wrote.
        Globals.DeviceServer.sbSend(enFNCodesToSRV.pcSrvUpdDevice_IL, "CRI")


    End Sub

#End Region ' Other buttons /controls on form

End Class
