' Loads, edits and saves one interface's settings on a partial form, and opens its error-log
' viewer. On Load, ShowBW builds the combo lists through SetupComboBoxes, and sbFillScreen then
' turns those lists into ID-to-text maps for the grids (sbFillF) and copies the first row of the
' CRN device table and the posting-code table into the controls. sbSaveData copies the controls
' back into those same rows, commits pending binding edits, updates four tables and reloads. The
' fill and the save must stay paired column by column, and m_bScreenFillFailed and m_bIPSaveFailed
' carry the outcome of a fill or a save to later calls.
Option Compare Text

Imports System.IO
Imports System.Runtime.InteropServices.Marshal

Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports BelroVan.Business.ComboArray
Imports BelroVan.Business.InnPoints
Imports BelroVan.Business.GeneralField

Imports C1.Win.C1FlexGrid

Partial Public Class frm_IPSetIntAcc
    Inherits System.Windows.Forms.Form

    ' Set when the last sbSaveData call could not update the tables.
    Private m_bIPSaveFailed As Boolean

    ' Set while the CRN fields are filled, so a fill that throws part way keeps sbSaveData from
    ' copying the half-filled screen back over the stored settings.
    Private m_bScreenFillFailed As Boolean

#Region "Save Data"
    ''' <summary>
    ''' Every column written below is one that sbFillScreen reads into the same control, so a
    ''' control moved to another column has to change in both methods or it stops round-tripping.
    ''' </summary>
    Private Sub sbSaveData()
        'Save Unsaved Filters first - because if you used filters to enter data in the revenue sources
        'and then use them to go back to the parent table record, the data entered might not be saved.
        Utility.sbSaveUnsaved(Me.BindingContext)

        If mdtDeviceIPC IsNot Nothing Then
            If mdtDeviceIPC.Rows.Count > 0 Then
                ' IIf evaluates both branches; an empty selection is stored as -1, the same ID
                ' given to the blank entry that SetupComboBoxes puts at the top of these lists.
                mdtDeviceIPC.Rows(0)("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
                mdtDeviceIPC.Rows(0)("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
                mdtDeviceIPC.Rows(0)("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
                mdtDeviceIPC.Rows(0)("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
                mdtDeviceIPC.Rows(0)("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
                mdtDeviceIPC.Rows(0)("pay_ta") = chkTA.Checked
            End If
        End If

        ' Option Compare Text makes this comparison case-insensitive. The message only warns; the
        ' save still goes on and writes the blank ID.
        If txtID.Text = "" Then
            MsgBox(m_sMsg_101_InnPoints_Property_ID_has_been_left_bl)
        End If

        ' When the last fill threw, this copy is skipped, but the tables below are still committed
        ' and updated.
        If Not m_bScreenFillFailed AndAlso mdtDevice_CR IsNot Nothing Then
            If mdtDevice_CR.Rows.Count > 0 Then
                mdtDevice_CR.Rows(0)("hotel_id") = txtID.Text
                mdtDevice_CR.Rows(0)("URL_Request") = txtURLRequest.Text
                mdtDevice_CR.Rows(0)("URL_Confirm") = txtURLConfirm.Text
                mdtDevice_CR.Rows(0)("URL_Update") = txtURLUpdate.Text

                ' The hold policy is stored as the combo's position, not a value, so reordering
                ' cboHoldPolicy's items changes the meaning of stored rows.
                mdtDevice_CR.Rows(0)("hold_policy") = cboHoldPolicy.SelectedIndex
                mdtDevice_CR.Rows(0)("Username") = txtUsr.Text
                mdtDevice_CR.Rows(0)("Password") = txtPwd.Text

                mdtDevice_CR.Rows(0)("WS_PORT") = txtChainCode.Text
                mdtDevice_CR.Rows(0)("WS_ClientID") = txtEmPwd.Text
                mdtDevice_CR.Rows(0)("WS_URL") = txtEmServer.Text

                mdtDevice_CR.Rows(0)("ip_port") = txtEmailPort.Text
                mdtDevice_CR.Rows(0)("SSL") = chkEmailSSL.Checked
                mdtDevice_CR.Rows(0)("EmailErrorsTo") = txtEmUser.Text

                mdtDevice_CR.Rows(0)("SendResToCRS") = chkSendRes.Checked

                mdtDevice_CR.Rows(0)("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked

                ' For example, "7" stores 7, while "" or "abc" stores 0. IsNumeric also accepts
                ' "12.5", which CInt rounds to 12.
                If Not txtNumDays.Text = "" AndAlso IsNumeric(txtNumDays.Text) Then
                    mdtDevice_CR.Rows(0)("MaxGDSDays") = CInt(txtNumDays.Text)
                Else
                    mdtDevice_CR.Rows(0)("MaxGDSDays") = 0
                End If

                If Not txtTimeBR.Text = "" AndAlso IsNumeric(txtTimeBR.Text) Then
                    ' The text itself is assigned here, so the DataColumn does the conversion.
                    ' Blank or non-numeric input falls back to 10.
                    mdtDevice_CR.Rows(0)("MinsToBR") = txtTimeBR.Text
                Else
                    mdtDevice_CR.Rows(0)("MinsToBR") = 10
                End If
            End If
        End If

        Try
            ' The flag is cleared first, so a failure from an earlier call does not block a later
            ' save that succeeds.
            m_bIPSaveFailed = False
            ' The CRN table needs a row before anything is written. Otherwise nothing is
            ' saved, and the reload at the end replaces the edits on screen.
            If Not (mdtDevice_CR Is Nothing) AndAlso mdtDevice_CR.Rows.Count > 0 Then
                ' FORCE COMMIT
                BindingContext(mdtDevice_CR).EndCurrentEdit()
                ' EndCurrentEdit pushes any edit still pending in a bound control into its row;
                ' without it, Update would not see that edit.
                BindingContext(mdtDevices).EndCurrentEdit()
                BindingContext(mdtDevicePA).EndCurrentEdit()
                If mdtDeviceIPC IsNot Nothing Then BindingContext(mdtDeviceIPC).EndCurrentEdit()

                ' Any error in these updates is shown, and the reload is skipped.
                Globals.Tables.Update(mdtDevice_CR)
                ' The updates run in a fixed order, and an exception from one means the ones after
                ' it are not attempted.
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                If mdtDeviceIPC IsNot Nothing Then Globals.Tables.Update(mdtDeviceIPC)
            End If
        Catch ex As Exception
            ' Exit Sub skips Load_VM_IP, so the user's edits stay on screen after the error is
            ' shown.
            MsgBox(ex.Message)
            m_bIPSaveFailed = True
            Exit Sub
        End Try

        ' RELOAD CRN DATA
        Call Load_VM_IP()
    End Sub
#End Region

#Region "WR Events"
    ''' <summary>
    ''' The order matters: SetupInnPointsGrids must create the grid columns before sbFillF attaches
    ''' maps to them by index, and ShowBW fills the combo arrays that sbFillF reads.
    ''' </summary>
    Private Sub frm_IPSetIntAcc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Minus one marks "no season or room type selected" until ShowBW or a grid selection sets
        ' a real value.
        m_iSelectedSeasonID = -1
        m_iSelected_IPRTID = -1
        m_bTWErrorDisplayed = False
        m_LastAllocRowChanged = -1

        RemoveIPDuplicateRecs()

        'DE1290 - lock IDs and URLs for all but employee 1
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtURLRequest.ReadOnly = False
            txtURLUpdate.ReadOnly = False
        Else
            txtURLRequest.ReadOnly = True
            txtURLUpdate.ReadOnly = True
        End If

        If Globals.LicenseKey.CRReservIT = False Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        ' The old season rows are cleared before GetIPSeasonView replaces the table reference.
        If mdtSeasons IsNot Nothing AndAlso mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
        End If

        mdtSeasons = GetIPSeasonView(0)

        'Fill Screen
        Try
            'Initialize Settings
            m_bFirstInit = True   'Determines that the screen must reload particular masters
            SetupInnPointsGrids()
            GroupBox4.Text = "ReservIT"
            ShowBW()
            gbCom2.Visible = True

            m_bFirstInit = False  'weekly rates are reloaded only if the current  selected seasonid or IP_RoomType has been changed
            Call sbFillScreen()

            'DE1290 - lock IDs and URLs for all but employee 1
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

        Catch ex As Exception
            ' An exception from sbFillScreen lands here and leaves m_bScreenFillFailed set, so a
            ' later save does not copy the half-filled fields back.
            MsgBox(ex.Message)
        End Try

        grdSeasons.Focus() 'added to add drop down button on load
        ' The form is marked as loaded even when the fill failed.
        bFormLoaded = True
    End Sub
#End Region

#Region "Set Up ComboBoxes"
    ''' <summary>
    ''' Each list has its own empty Catch, so a failed query for one list is swallowed and the lists
    ''' after it are still built.
    ''' </summary>
    Private Sub SetupComboBoxes()
        'Set up combo boxes
        Try
            marrMktSeg = BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            ' The blank entry with ID -1 lets a combo show "nothing selected", and that -1
            ' round-trips through sbSaveData.
            marrMktSeg.Insert(0, New ComboArray("", -1))
            cboMktSeg.DataSource = marrMktSeg
            ' DisplayMember and ValueMember name ComboArray properties; the combos show
            ' Description and hand back ID as SelectedValue.
            cboMktSeg.DisplayMember = "Description"
            cboMktSeg.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRefMet = BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            marrRefMet.Insert(0, New ComboArray("", -1))
            cboRefMet.DataSource = marrRefMet
            cboRefMet.DisplayMember = "Description"
            cboRefMet.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDefReason = BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            marrDefReason.Insert(0, New ComboArray("", -1))
            cboDefReason.DataSource = marrDefReason
            cboDefReason.DisplayMember = "Description"
            cboDefReason.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRoomType = BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            marrRoomType.Insert(0, New ComboArray("", -1))
            cboRoomType.DataSource = marrRoomType
            cboRoomType.DisplayMember = "Description"
            cboRoomType.ValueMember = "ID"
        Catch
        End Try

        Try
            ' This list and the code lists below are not bound to a combo here; sbFillF turns them
            ' into grid column maps.
            marrIPRoomType = BuildComboArray("IP_RoomType", "IP_RoomType", "IP_RoomTypeID", "", "", "", "IP_RoomType", True)
            marrIPRoomType.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Because each Insert goes to index 0, the later item ends up first: Tiered (1), then
            ' Fixed (0).
            marrTierType = New ArrayList(3)
            marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
            marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))
        Catch
        End Try

        Try
            ' Ten inserts at the front leave the list ordered 9 down to 0.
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
            marrConfirmCode = BuildComboArray("IP_ConfirmationCode", "ConfCode", "IP_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrConfirmCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrCXLCode = BuildComboArray("IP_CXLCode", "CodeDesc", "IP_CXLCodeID", "", "", "", "ListOrderID", True)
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
            marrDiscount = BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            marrDiscount.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            marrPlanCode = BuildComboArray("IP_PlanCode", "PlanCode", "IP_PlanCodeID", "", "", "", "PlanCode", True)
            marrPlanCode.Insert(0, New ComboArray("", -1))
        Catch
        End Try

        Try
            ' Unlike the other database lists, this one gets no blank -1 entry.
            marrDefCityLgr = BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            cboDefCityLgr.DataSource = marrDefCityLgr
            cboDefCityLgr.DisplayMember = "Description"
            cboDefCityLgr.ValueMember = "ID"
        Catch
        End Try
    End Sub
#End Region

#Region "Fill Screen"
    ''' <summary>
    ''' Each ListDictionary maps a stored ID to its display text, so a grid column with a DataMap
    ''' shows, say, "" for a stored -1 instead of the number.
    ''' </summary>
    Private Sub sbFillF()
        Dim dctRoomType As New Specialized.ListDictionary
        Dim dctYesNo As New Specialized.ListDictionary

        Dim dctTierType As New Specialized.ListDictionary
        Dim dctTier As New Specialized.ListDictionary

        Dim dctCXLCodes As New Specialized.ListDictionary
        Dim dctConfirmationCodes As New Specialized.ListDictionary

        Dim dctPlanCodes As New Specialized.ListDictionary
        Dim dctDiscountCodes As New Specialized.ListDictionary

        ' This is one Try for every map. A duplicate ID makes ListDictionary.Add throw, so every map
        ' after that point is left unset. An array left Nothing by a failed query is skipped.
        Try
            If Not marrRoomType Is Nothing Then
                For Each aiRoomType As ComboArray In marrRoomType
                    dctRoomType.Add(aiRoomType.ID, aiRoomType.Description)
                Next
            End If

            ' The Yes/No, tier type and tier lists are built in code and are not checked for
            ' Nothing; if one were Nothing, For Each would throw, the Catch would swallow it, and
            ' no map after it would be set.
            For Each aiYesNo As ComboArray In marrYesNo
                dctYesNo.Add(aiYesNo.ID, aiYesNo.Description)
            Next

            For Each aiTierType As ComboArray In marrTierType
                dctTierType.Add(aiTierType.ID, aiTierType.Description)
            Next

            For Each aiTier As ComboArray In marrTier
                dctTier.Add(aiTier.ID, aiTier.Description)
            Next

            If Not marrCXLCode Is Nothing Then
                For Each aiCXLCode As ComboArray In marrCXLCode
                    dctCXLCodes.Add(aiCXLCode.ID, aiCXLCode.Description)
                Next
            End If
            If Not marrConfirmCode Is Nothing Then
                For Each aiConfirmCode As ComboArray In marrConfirmCode
                    dctConfirmationCodes.Add(aiConfirmCode.ID, aiConfirmCode.Description)
                Next
            End If

            ''Get Plan Codes
            If Not marrPlanCode Is Nothing Then
                For Each aiPlanCode As ComboArray In marrPlanCode
                    dctPlanCodes.Add(aiPlanCode.ID, aiPlanCode.Description)
                Next
            End If
            'Get Discount Codes
            If Not marrDiscount Is Nothing Then
                For Each aiDiscountCode As ComboArray In marrDiscount
                    dctDiscountCodes.Add(aiDiscountCode.ID, aiDiscountCode.Description)
                Next
            End If

            'ReservIt Allocations
            grdILAlloc.Cols(2).DataMap = dctPlanCodes
            grdILAlloc.Cols(3).DataMap = dctDiscountCodes

            ' One dictionary instance is shared by two columns that hold the same kind of code.
            grdILAlloc.Cols(4).DataMap = dctConfirmationCodes
            grdILAlloc.Cols(5).DataMap = dctConfirmationCodes

            grdILAlloc.Cols(6).DataMap = dctCXLCodes
            grdILAlloc.Cols(7).DataMap = dctCXLCodes

            'ReservIT Room Types
            grdILRT.Cols(1).DataMap = dctRoomType

            'ReservIT Seasons
            grdSeasons.Cols(3).DataMap = dctTierType
            grdSeasons.Cols(4).DataMap = dctTier
            grdSeasons.Cols(5).DataMap = dctConfirmationCodes
            grdSeasons.Cols(6).DataMap = dctConfirmationCodes
            grdSeasons.Cols(7).DataMap = dctCXLCodes
            grdSeasons.Cols(8).DataMap = dctCXLCodes
            grdSeasons.Cols(9).DataMap = dctYesNo
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' sbFillF runs first so the grid maps exist before any data is shown.
    ''' </summary>
    Private Sub sbFillScreen()
        'Based on information on the screen prepared by using buildcomboarray have your fields hidden in the 
        'ListDictionaries used 

        sbFillF()
        ' The criteria text is passed as-is into the table query, including the leading WHERE.
        Dim strcriteria As String

        strcriteria = " WHERE TYPE = 'CRN' "
        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(strcriteria)

        ' The posting-code table is read for interface ID 26 only.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 26")
        ' When the posting-code table has no row, Rows(0) throws, the Catch swallows it, and the
        ' combos keep their earlier selection.
        Try
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0).Item("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0).Item("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0).Item("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0).Item("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0).Item("reason_code")
            chkTA.Checked = CBool(mdtDeviceIPC.Rows(0).Item("pay_ta"))
        Catch
        End Try

        ' No Try here, so a missing CRN row or a null column throws. During Load the outer Try
        ' catches it, and the flag then stays set.
        m_bScreenFillFailed = True
        ' CStr on a DBNull value throws; the fields below that append "" turn a null into an empty
        ' string instead, so only those tolerate nulls.
        txtID.Text = CStr(mdtDevice_CR.Rows(0).Item("hotel_id"))
        txtURLRequest.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Request")) 'CRURLs
        txtURLConfirm.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Confirm")) 'CRURLs
        txtURLUpdate.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Update")) 'CRURLs
        ' A stored value outside the range of cboHoldPolicy's items makes SelectedIndex throw,
        ' which also leaves the fill flagged as failed.
        cboHoldPolicy.SelectedIndex = CInt(mdtDevice_CR.Rows(0).Item("hold_policy"))

        txtUsr.Text = CStr(mdtDevice_CR.Rows(0).Item("Username"))
        txtPwd.Text = CStr(mdtDevice_CR.Rows(0).Item("Password"))

        txtChainCode.Text = CStr(mdtDevice_CR.Rows(0).Item("WS_PORT") & "")
        txtEmPwd.Text = CStr(mdtDevice_CR.Rows(0).Item("WS_ClientID") & "")
        txtEmServer.Text = CStr(mdtDevice_CR.Rows(0).Item("WS_URL") & "")

        txtEmailPort.Text = CStr(mdtDevice_CR.Rows(0).Item("ip_port") & "")
        chkEmailSSL.Checked = CBool(mdtDevice_CR.Rows(0).Item("SSL"))
        txtEmUser.Text = CStr(mdtDevice_CR.Rows(0).Item("EmailErrorsTo") & "")

        ' Format with "0" drops decimals, so a stored 7 shows as "7", and a fractional value is
        ' rounded to a whole number.
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0).Item("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0).Item("MinsToBR"), "0")

        chkSendRes.Checked = CBool(mdtDevice_CR.Rows(0).Item("SendResToCRS"))

        ' The checkbox is hidden for other users but still loaded here and saved by sbSaveData, so
        ' its stored value is kept.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly"))
        ' The flag is cleared only after every field above has been filled without an exception.
        m_bScreenFillFailed = False
    End Sub

    ''' <summary>
    ''' SetupComboBoxes is called from here, so ShowBW has to run before sbFillScreen for the grid
    ''' maps to have data.
    ''' </summary>
    Private Sub ShowBW()
        grdILRT.Visible = True
        grdILRT.Enabled = True

        grdILAlloc.Visible = True
        grdILAlloc.Enabled = True

        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' This reads the first data row of the seasons grid, when the grid has one.
        If grdSeasons.Rows.Count > 1 Then
            ' Row 0 is the header, so Rows.Count > 1 means at least one data row; columns 0 to 2
            ' are read as season ID, start date and end date.
            m_iSelectedSeasonID = CInt(grdSeasons.Item(1, 0))
            m_dSeasonStartDate = CDate(grdSeasons.Item(1, 1))
            m_dSeasonEndDate = CDate(grdSeasons.Item(1, 2))
        End If
        Call SetupComboBoxes()
        ' Row 0 is selected first and row 1 only when it exists, so an empty grid still gets a
        ' valid selection.
        Call grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then Call grdSeasons.Select(1, 1, True)
    End Sub
#End Region

#Region "Create Revision Form"
    ''' <summary>
    ''' The share path is normalised to a UNC root without a trailing slash: "(local)" on a machine
    ''' named HOST becomes "\\HOST\VM_Shared", and "server\VM_Shared\" becomes "\\server\VM_Shared".
    ''' </summary>
    Private Sub pbMonitor_Click(sender As Object, e As EventArgs) Handles pbMonitor.Click
        Dim sPath As String

        ' look in Progress for site:
        sPath = Business.Utility.VM_SharePath()

        ' With Option Compare Text this comparison ignores case anyway.
        If LCase(sPath) = "(local)" Then
            sPath = "\\" + Environment.MachineName + "\" + "VM_Shared"
        End If

        ' add \\
        If Not (Microsoft.VisualBasic.Strings.Left(sPath, 2) = "\\") Then
            sPath = "\\" + sPath
        End If

        ' remove trailing \, if present
        If Microsoft.VisualBasic.Strings.Right(sPath, 1) = "\" Then sPath = Microsoft.VisualBasic.Strings.Left(sPath, sPath.Length - 1)

        ' The two labels tell the monitor form which folders to read: the interface log path from
        ' the device server, and the XML error folder under the share, for example
        ' "\\server\VM_Shared\Logs\XML_IP\Errors".
        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRN", False) ' use the shared log path
        frmMonCR2.lblXML.Text = sPath + "\" + "Logs\XML_IP\Errors"

        frmMonCR2.Text = m_sMsg_20_InnPoints_Error_Logs
        ' Inter selects which interface the monitor form works with.
        frmMonCR2.Inter = "CRN"
        frmMonCR2.BringToFront()
        ' ShowDialog is modal, so this handler does not return until the log form is closed.
        frmMonCR2.ShowDialog()
    End Sub
#End Region

#Region "Save Record"
    ''' <summary>
    ''' The CRN service is recycled only when the save did not report an error.
    ''' </summary>
    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click
        ' sbSaveData sets the failure flag only when a table update throws. A blank ID, or a CRN
        ' table with no row, still counts as success, and the recycle is sent.
        sbSaveData()
        If m_bIPSaveFailed Then Exit Sub
        'recycle the service
        Globals.DeviceServer.sbSend(enFNCodesToSRV.Recycle, "CRN")
    End Sub
#End Region

End Class
