' Loads the two-way interface settings form and puts the stored settings on screen. The Load
' handler resets the selection state, reads the rate-level and SureStay flags, and shows or hides
' controls by employee ID, supervisor flag and license. It then builds the grids and calls
' sbFillScreen. sbFillScreen first runs sbFillF, which turns the ComboArray lists built by
' SetupComboBoxes into ID-to-description DataMaps on the grids. It then copies the CR2 device row,
' the posting-code row and the system parameter row into the controls, so the marr lists must be
' filled before sbFillScreen runs.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports NetScanWex
Imports System.ComponentModel

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private Sub frmSetIntAccBWTW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' mblnLoading is set False only on the success path, after sbFillScreen returns. The -1
        ' values mark that no season, two-way room type or allocation row is selected yet.
        mblnLoading = True
        m_iSelectedSeasonID = -1
        m_iSelected_BWRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1
        GrpRateLevel.Visible = False
        ' Duplicate removal runs before any table is read further down, so the season view and the
        ' grids are loaded afterwards.
        TwoWay.RemoveBWTWDuplicateRecs()
        Try
            mblnRateLevelEnabled = TwoWay.GetRateLevelEnabled()
        Catch ex As Exception
            ' A failure reading the flag counts as disabled, which later hides btnRateLevelAlloc
            ' and brings GroupBox6 to the front instead.
            mblnRateLevelEnabled = False
        End Try
        mblnIsSureStay = Globals.VM_TW.IsSureStay

        ' Only the login whose employee ID is 1 sees the send, group-allocation, router, max-stay,
        ' OB, JS and MCI controls and can edit the email-log and plan-package options. Every other
        ' login gets them hidden or disabled. The hotel ID, IP address and port boxes follow the
        ' same test after sbFillScreen.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            pbSendRes.Visible = True
            pbSendRes.Enabled = True
            pbGroupAlloc.Visible = True
            pbGroupAlloc.Enabled = True
            lblRouter.Visible = True
            txtRouter.Visible = True
            lblMACAddress.Visible = True
            txtRouterMAC.Visible = True
            lblMaxStayDays.Visible = True
            txtMaxStayDays.Visible = True
            chkEmailLog.Enabled = True
            chkOBEnabled.Visible = True
            lblOBMaxRooms.Visible = True
            txtOBMaxRooms.Visible = True
            chkEnablePlanPkgMap.Enabled = True
            lblJS_URL.Visible = True
            txtJS_URL.Visible = True
            chkJS_Enabled.Visible = True
            lblMCIInterval.Visible = True
            cboMCIInterval.Visible = True
        Else
            pbSendRes.Visible = False
            pbSendRes.Enabled = False
            pbGroupAlloc.Visible = False
            pbGroupAlloc.Enabled = False
            lblRouter.Visible = False
            lblMACAddress.Visible = False
            txtRouter.Visible = False
            txtRouterMAC.Visible = False
            lblMaxStayDays.Visible = False
            txtMaxStayDays.Visible = False
            chkEmailLog.Enabled = False
            chkOBEnabled.Visible = False
            lblOBMaxRooms.Visible = False
            txtOBMaxRooms.Visible = False
            chkEnablePlanPkgMap.Enabled = False
            lblJS_URL.Visible = False
            txtJS_URL.Visible = False
            chkJS_Enabled.Visible = False
            lblMCIInterval.Visible = False
            cboMCIInterval.Visible = False
        End If

        ' The copy button is offered only when the CRBestWestern2 license flag is off.
        If Not Globals.LicenseKey.CRBestWestern2 Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If
        ' Both a supervisor login and a non-SureStay setup are needed to enable this button, and
        ' for SureStay it is also hidden further down.
        pbLORDATIXSetup.Enabled = Globals.VM_EmpLogIn.Supervisor AndAlso Not mblnIsSureStay
        ' The old season table's rows are emptied before GetTWSeasonView(0) replaces the reference
        ' with a new table.
        If mdtSeasons IsNot Nothing AndAlso mdtSeasons.Rows.Count > 0 Then mdtSeasons.Clear()
        mdtSeasons = TwoWay.GetTWSeasonView(0)

        Try
            ' m_bFirstInit is True only while the grids are built and ShowBW runs. If either
            ' throws, the Catch clears it.
            m_bFirstInit = True

            ' The grids are set up before sbFillScreen because sbFillF assigns DataMaps by fixed
            ' column index on grdTWAlloc, grdTWRT, grdTWRateLevelAlloc and grdSeasons, so those
            ' columns must exist by then.
            SetupTwoWaygrids()

            ShowBW()
            gbCom2.Visible = True
            m_bFirstInit = False

            ' Any exception from here is shown and the form is closed without being marked loaded.
            sbFillScreen()

            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                txtID.Enabled = True
                txtIPaddress.Enabled = True
                txtIPport.Enabled = True
            Else
                txtID.Enabled = False
                txtIPaddress.Enabled = False
                txtIPport.Enabled = False
            End If
        Catch ex As Exception
            m_bFirstInit = False
            MsgBox(ex.Message)
            ' Close is posted with BeginInvoke instead of being called directly, so it runs from
            ' the message loop after Load has returned. bFormLoaded stays False on this path.
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End Try

        bFormLoaded = True

        mblnLoading = False
        ' The group is hidden again after setup, and the branch below then chooses between
        ' GroupBox6 and the rate-level allocation view.
        GrpRateLevel.Visible = False

        If mblnRateLevelEnabled = False Then
            btnRateLevelAlloc.Visible = False
            GroupBox6.Visible = True
            GroupBox6.BringToFront()
        Else
            btnRateLevelAlloc.Visible = True
            ' The click handler is called directly with Nothing for sender and e, which opens the
            ' rate-level allocation view as if the button had been pressed.
            btnRateLevelAlloc_Click(Nothing, Nothing)
        End If

        '<CRS Transtion>

        GroupBox4.Text = If(mblnIsSureStay, "CRS 2 Way", "Best Western 2 Way") ''User request 4/16
        ' These visibility settings use mblnIsSureStay from Globals.VM_TW, not chkIsSureStay,
        ' which sbFillScreen loads from the device row.
        chkEmailReq4LORDATIXEnroll.Visible = Not mblnIsSureStay
        chkEmailReq4LORDATIXCheckIn.Visible = Not mblnIsSureStay
        chkUpdLORDATIXArrivals.Visible = Not mblnIsSureStay
        chkUpdLORDATIXInHouse.Visible = Not mblnIsSureStay
        ChkEnrollPopUp.Visible = Not mblnIsSureStay
        pbLORDATIXSetup.Visible = Not mblnIsSureStay
        pbCheckCompare.Visible = Not mblnIsSureStay

        '<CRS> CRS Web Service Parameters used only for BW Properties
        Label11.Visible = Not mblnIsSureStay
        Label12.Visible = Not mblnIsSureStay
        Label9.Visible = Not mblnIsSureStay
        txtWS_URL.Visible = Not mblnIsSureStay
        txtWS_Port.Visible = Not mblnIsSureStay
        txtWS_ClientID.Visible = Not mblnIsSureStay
        '</CRS>
        If Globals.LicenseKey.CRBestWestern2 Then
            ' Under the CRBestWestern2 license, the client must pass IsCRActive(60000) before
            ' IsTWOnLine(20) is tried, so an inactive client skips the online check. Either
            ' failure only shows a message, and the form stays open.
            If Not TwoWay.IsCRActive(60000) Then
                MsgBox(m_sMsg_BW_Client_not_active)
                Exit Sub
            Else
                If Not Globals.DeviceServer.IsTWOnLine(20) Then
                    MsgBox(m_sMsg_BW_CRS_not_responding)
                End If
            End If
        End If
        '</CRS Transition>
    End Sub

#End Region
#Region " CodeQuery Setup and Populations "

    ''' <summary>
    ''' Builds ComboArray lists of description and ID. These feed the form's combo boxes and,
    ''' through sbFillF, the grid DataMaps. Insert at index 0 places the blank entry first, so a
    ''' combo can show no choice. The status list uses 0 for its blank entry instead of -1, and the
    ''' city ledger list gets no blank entry.
    ''' </summary>
    Private Sub SetupComboBoxes()
        'Segments:TABLE marketsegment
        Try
            ' Each list is built in its own Try, so one failing table does not stop the rest. A
            ' list left unset here is skipped by sbFillF, so only its own columns get an empty DataMap.
            marrMktSeg = BelroVan.Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            marrMktSeg.Insert(0, New BelroVan.Business.ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRefMet = BelroVan.Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New BelroVan.Business.ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDefReason = BelroVan.Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New BelroVan.Business.ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRoomType = BelroVan.Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New BelroVan.Business.ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try

        Try
            marrBWRoomType = BelroVan.Business.Utility.BuildComboArray("TW_RoomType", "TW_RoomType", "TW_RoomTypeID", "", "", "", "TW_RoomType", True)
            marrBWRoomType.Insert(0, New BelroVan.Business.ComboArray("", -1))

        Catch
        End Try
        Try
            ' Each Insert at index 0 pushes the earlier items down, so the list ends as Tiered (1)
            ' then Fixed (0). The 3 only sets the initial capacity.
            marrTierType = New System.Collections.ArrayList(3)
            marrTierType.Insert(0, New BelroVan.Business.ComboArray("Fixed", 0))
            marrTierType.Insert(0, New BelroVan.Business.ComboArray("Tiered", 1))

        Catch
        End Try
        Try
            ' Ten inserts at index 0 leave the order 9, 8, … 0, and each description is the digit
            ' of its own ID.
            marrTier = New System.Collections.ArrayList()
            marrTier.Insert(0, New BelroVan.Business.ComboArray("0", 0))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("1", 1))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("2", 2))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("3", 3))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("4", 4))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("5", 5))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("6", 6))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("7", 7))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("8", 8))
            marrTier.Insert(0, New BelroVan.Business.ComboArray("9", 9))

        Catch
        End Try
        Try
            marrConfirmCode = BelroVan.Business.Utility.BuildComboArray("TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", "", "", "", "ConfCode", True)

            marrConfirmCode.Insert(0, New BelroVan.Business.ComboArray("", -1))

        Catch
        End Try


        Try
            marrCXLCode = BelroVan.Business.Utility.BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New BelroVan.Business.ComboArray("", -1))

        Catch
        End Try


        Try
            ' As with the tier type list, the final order is Yes (1) then No (0).
            marrYesNo = New System.Collections.ArrayList(3)
            marrYesNo.Insert(0, New BelroVan.Business.ComboArray("No", 0))
            marrYesNo.Insert(0, New BelroVan.Business.ComboArray("Yes", 1))
        Catch
        End Try

        Try
            marrDiscount = BelroVan.Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New BelroVan.Business.ComboArray("", -1))

        Catch
        End Try
        Try
            marrPlanCode = BelroVan.Business.Utility.BuildComboArray("TW_PlanCode", "PlanCode", "TW_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New BelroVan.Business.ComboArray("", -1))

        Catch
        End Try
        Try
            marrRateLevel = BelroVan.Business.Utility.BuildComboArray("RateLevel", "CodeTW", "RateLevelID", "", "", "Active =1", "CodeTW", True)
            marrRateLevel.Insert(0, New BelroVan.Business.ComboArray("", -1))

        Catch
        End Try
        Try
            marrStatus = BelroVan.Business.Utility.BuildComboArray("TW_Status", "StatusDesc", "StatusID", "", "", "", "", True)
            ' Because the blank status uses ID 0, a grid cell holding status 0 shows the empty
            ' description.
            marrStatus.Insert(0, New BelroVan.Business.ComboArray("", (0)))

        Catch
        End Try
        Try
            ' No blank entry is inserted here, so this combo offers no empty choice; its value is
            ' set from def_city_ledger in sbFillScreen.
            marrDefCityLgr = BelroVan.Business.Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Copies each marr list into a ListDictionary keyed by ID with the description as value, and
    ''' sets it as a C1FlexGrid column DataMap. Cells then store IDs but display descriptions. For
    ''' example, a grdSeasons column 3 cell holding 1 shows Tiered. ListDictionary keeps insertion
    ''' order, so the blank entry stays first.
    ''' </summary>
    Private Sub sbFillF()
        Dim lstRoom As New System.Collections.Specialized.ListDictionary
        Dim lstYesNo As New System.Collections.Specialized.ListDictionary
        Dim lstTierType As New System.Collections.Specialized.ListDictionary
        Dim lstTier As New System.Collections.Specialized.ListDictionary

        Dim lstCXLCode As New System.Collections.Specialized.ListDictionary
        Dim lstConfirmCode As New System.Collections.Specialized.ListDictionary
        Dim lstPlanCode As New System.Collections.Specialized.ListDictionary
        Dim lstDiscount As New System.Collections.Specialized.ListDictionary
        Dim lstRateLevel As New System.Collections.Specialized.ListDictionary
        Dim lstStatus As New System.Collections.Specialized.ListDictionary

        Dim cboRoom As BelroVan.Business.ComboArray
        Dim cboYesNo As BelroVan.Business.ComboArray
        Dim cboTierType As BelroVan.Business.ComboArray
        Dim cboTier As ComboArray
        Dim cboCXLCode As ComboArray
        Dim cboConfirmCode As ComboArray
        Dim cboPlanCode As ComboArray
        Dim cboDiscount As ComboArray
        Dim cbocboRateLevel As ComboArray
        Dim cbocboStatus As ComboArray

        ' A list whose query failed in SetupComboBoxes is Nothing and is skipped, so the DataMap
        ' assignments below still run. ListDictionary.Add throws on a duplicate key, and one Try
        ' covers every list. A table row whose ID equals the inserted blank ID (-1, or 0 for
        ' status) stops all mappings after it.
        Try
            If Not marrRoomType Is Nothing Then
                For Each cboRoom In marrRoomType
                    lstRoom.Add(cboRoom.ID, cboRoom.Description)
                Next
            End If

            ' marrYesNo, marrTierType and marrTier are not checked for Nothing. If any of them is
            ' Nothing, the For Each throws and the shared Catch skips every DataMap assignment
            ' below.
            For Each cboYesNo In marrYesNo
                lstYesNo.Add(cboYesNo.ID, cboYesNo.Description)
            Next

            For Each cboTierType In marrTierType
                lstTierType.Add(cboTierType.ID, cboTierType.Description)
            Next

            For Each cboTier In marrTier
                lstTier.Add(cboTier.ID, cboTier.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each cboCXLCode In marrCXLCode
                    lstCXLCode.Add(cboCXLCode.ID, cboCXLCode.Description)
                Next
            End If

            If Not marrConfirmCode Is Nothing Then
                For Each cboConfirmCode In marrConfirmCode
                    lstConfirmCode.Add(cboConfirmCode.ID, cboConfirmCode.Description)
                Next
            End If

            If Not marrPlanCode Is Nothing Then
                For Each cboPlanCode In marrPlanCode
                    lstPlanCode.Add(cboPlanCode.ID, cboPlanCode.Description)
                Next
            End If

            If Not marrDiscount Is Nothing Then
                For Each cboDiscount In marrDiscount
                    lstDiscount.Add(cboDiscount.ID, cboDiscount.Description)
                Next
            End If

            If Not marrRateLevel Is Nothing Then
                For Each cbocboRateLevel In marrRateLevel
                    lstRateLevel.Add(cbocboRateLevel.ID, cbocboRateLevel.Description)
                Next
            End If

            If Not marrStatus Is Nothing Then
                For Each cbocboStatus In marrStatus
                    lstStatus.Add(cbocboStatus.ID, cbocboStatus.Description)
                Next
            End If

            ' Columns 4 and 5 share one confirmation-code dictionary object, and columns 6 and 7
            ' share one CXL dictionary object. The same pairing is repeated on grdSeasons.
            grdTWAlloc.Cols(2).DataMap = lstPlanCode
            grdTWAlloc.Cols(3).DataMap = lstDiscount
            grdTWAlloc.Cols(4).DataMap = lstConfirmCode
            grdTWAlloc.Cols(5).DataMap = lstConfirmCode
            grdTWAlloc.Cols(6).DataMap = lstCXLCode
            grdTWAlloc.Cols(7).DataMap = lstCXLCode

            grdTWRT.Cols(1).DataMap = lstRoom

            grdTWRateLevelAlloc.Cols(2).DataMap = lstRateLevel

            'Fixed / Tiered
            grdSeasons.Cols(3).DataMap = lstTierType
            grdSeasons.Cols(4).DataMap = lstTier
            grdSeasons.Cols(5).DataMap = lstConfirmCode
            grdSeasons.Cols(6).DataMap = lstConfirmCode
            grdSeasons.Cols(7).DataMap = lstCXLCode
            grdSeasons.Cols(8).DataMap = lstCXLCode
            ' Season column 9 maps 1 to Yes and 0 to No.
            grdSeasons.Cols(9).DataMap = lstYesNo
        Catch
            'Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills the DataMaps first, then loads the CR2 device row, the posting-code row for INTID 14
    ''' and system parameter 1. The device-row reads are outside any Try. An empty CR2 result, a
    ''' DBNull in a column converted with CType, or a bad index throws to Load's Catch, which shows
    ''' the message and closes the form.
    ''' </summary>
    Private Sub sbFillScreen()
        sbFillF()

        'Get the records
        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CR2' ")
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 14")
        mdtSystemParam = Globals.Tables.SystemParam("Where SystemParamID = 1") ''7/28/08
        'Device Posting Code IDs.
        Try
            ' The posting-code fields share one Try, so the first failure stops the rest. If the
            ' INTID 14 table is empty, none of these controls is set. If only pay_ta is DBNull,
            ' only the TA checkbox is skipped, because it comes last.
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0)("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0)("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0)("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0)("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0)("reason_code")
            chkTA.Checked = CType(mdtDeviceIPC.Rows(0)("pay_ta"), Boolean)
        Catch
            'do nothing
        End Try


        'Device Interface CR records.
        txtID.Text = CType(mdtDevice_CR.Rows(0)("hotel_id"), String)
        txtIPaddress.Text = CType(mdtDevice_CR.Rows(0)("ip_address"), String)
        txtIPport.Text = CType(mdtDevice_CR.Rows(0)("ip_port"), String)
        ' hold_policy is used as a position in cboHoldPolicy's item list, so it must lie between
        ' -1 and the last index; any other value throws.
        cboHoldPolicy.SelectedIndex = CType(mdtDevice_CR.Rows(0)("hold_policy"), Integer)
        ' ToString turns a DBNull router value into an empty string instead of throwing, unlike
        ' the CType conversions around it.
        txtRouter.Text = mdtDevice_CR.Rows(0)("RouterIP").ToString
        txtRouterMAC.Text = mdtDevice_CR.Rows(0)("RouterMAC").ToString
        chkEmailLog.Checked = CType(mdtDevice_CR.Rows(0)("EMailLogs"), Boolean)
        chkResyncGroups.Checked = CType(mdtDevice_CR.Rows(0)("GroupSyncAfterAudit"), Boolean)
        chkGroupOverlay.Checked = CType(mdtDevice_CR.Rows(0)("GroupOverlay"), Boolean)
        txtMaxStayDays.Text = Format(mdtDevice_CR.Rows(0)("MaxStayDays"), "0")
        ' These two values come from the SystemParam row, not the device row.
        txtRemoveConfNumMonths.Text = Format(mdtSystemParam.Rows(0)("RemoveConfNumMonths"), "0") ''7/28/08
        chkConvertCurrency.Checked = CType(mdtSystemParam.Rows(0)("ConvertCurrency"), Boolean) ''7/28/08
        chkSSL.Checked = CType(mdtDevice_CR.Rows(0)("SSL"), Boolean)

        'These are redundnat, but if anyone chnages a value directly these will be used
        txtWS_Port.Text = CType(mdtDevice_CR.Rows(0)("WS_PORT"), String)
        txtWS_URL.Text = CType(mdtDevice_CR.Rows(0)("WS_URL"), String)
        txtWS_ClientID.Text = CType(mdtDevice_CR.Rows(0)("WS_ClientID"), String)
        chkOBEnabled.Checked = CType(mdtDevice_CR.Rows(0)("OB_Enabled"), Boolean)
        ' When OB is off, the stored OB_MaxRooms is ignored: the box shows 0 and cannot be edited.
        If chkOBEnabled.Checked Then
            txtOBMaxRooms.Text = Format(mdtDevice_CR.Rows(0)("OB_MaxRooms"), "0")
            txtOBMaxRooms.Enabled = True
        Else
            txtOBMaxRooms.Text = "0"
            txtOBMaxRooms.Enabled = False
        End If

        ChkEnrollPopUp.Checked = CType(mdtDevice_CR.Rows(0)("EnrollPopUp_Enabled"), Boolean) ''4.4.12
        '<CRS> FD15728 Section . Change 4
        chkEnforceLocalRateLevel.Checked = CType(mdtDevice_CR.Rows(0)("EnforceLocalRateLevel"), Boolean)
        chkEnablePlanPkgMap.Checked = CType(mdtDevice_CR.Rows(0)("EnablePlanPkgMap"), Boolean)
        chkUpdLORDATIXArrivals.Checked = CType(mdtDevice_CR.Rows(0)("LORDATIXUpdateArrivals"), Boolean)
        chkUpdLORDATIXInHouse.Checked = CType(mdtDevice_CR.Rows(0)("LORDATIXUpdateInHouse"), Boolean)
        chkEmailReq4LORDATIXCheckIn.Checked = CType(mdtDevice_CR.Rows(0)("EmailReq4LORDATIXCheckIn"), Boolean)
        chkEmailReq4LORDATIXEnroll.Checked = CType(mdtDevice_CR.Rows(0)("EmailReq4LORDATIXEnroll"), Boolean)
        chkIsSureStay.Checked = CType(mdtDevice_CR.Rows(0)("IsSureStay"), Boolean)
        txtJS_URL.Text = CType(mdtDevice_CR.Rows(0)("JS_URL"), String)
        chkJS_Enabled.Checked = CType(mdtDevice_CR.Rows(0)("JS_Enabled"), Boolean)
        ' A DBNull interval selects the first item. Otherwise the stored number is used as the
        ' item index, so a stored 2 selects the third entry.
        cboMCIInterval.SelectedIndex = If(IsDBNull(mdtDevice_CR.Rows(0)("MCI_Interval")), 0, CType(mdtDevice_CR.Rows(0)("MCI_Interval"), Integer))
    End Sub

#End Region

End Class
