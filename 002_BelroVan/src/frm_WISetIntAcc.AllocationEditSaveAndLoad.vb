' Handles edits in the allocation grid and the loading and saving of the WindSurfer interface
' settings. On load, the form resets its selection state, reloads seasons, sets up the grids and
' calls sbFillScreen. sbFillScreen maps code lists onto grid columns and copies the first row of
' the CR and posting-code tables into the controls. bFormLoaded is set last, so
' grdILAlloc_AfterEdit ignores changes made during loading. Closing runs sbSaveData, which writes
' the controls back into those same first rows and sends the tables through Globals.Tables.Update.
Option Compare Text
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_WISetIntAcc
   Inherits System.Windows.Forms.Form

   Private Sub grdILAlloc_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdILAlloc.AfterEdit

      If bFormLoaded Then
         ' An edit to column 8 is refused in two cases: UpdateCRSStatus returns False for the plan
         ' code in column 2, or the row is checked and the new value is zero or less. In both
         ' cases the stored Allocated value is shown again.
         If e.Col = 8 Then
            If Not WindSurfer.UpdateCRSStatus(grdILAlloc.Item(e.Row, 2)) Then
               MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)
               e.Cancel = True
               ' The restore needs mdtAlloc to hold a row whose WI_PlanCodeID matches column 11,
               ' and it takes the first match.
               grdILAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("WI_PlanCodeID=" & CInt(grdILAlloc.Item(e.Row, 11)))(0)("Allocated"))
               Exit Sub
            Else
               ' With column 1 checked, a value of 0 or -3 is refused; with it unchecked, the same
               ' value is accepted and goes on to the discount handling below.
               If CInt(grdILAlloc.Item(e.Row, 8)) <= 0 Then
                  If CBool(grdILAlloc.Item(e.Row, 1)) Then
                     MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
                     e.Cancel = True
                     ' The stored count of the plan code ID in column 11 is put back so the cancelled
                     ' zero does not stay visible; the grid is sorted by plan code.
                     grdILAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("WI_PlanCodeID=" & CInt(grdILAlloc.Item(e.Row, 11)))(0)("Allocated"))
                     Exit Sub
                  End If
               End If
            End If
         End If

         ' Unchecking a row removes its discount from the selected season and room type; checking
         ' it adds the discount. Both paths find DiscountCodeID by matching the trimmed code text
         ' in column 3 against m_dvLU.
         If CBool(grdILAlloc.Item(e.Row, 1)) = False Then
            ' The condition reduces to: the CRWindSurfer flag is off, or m_LastAllocRowChanged
            ' equals this row. With the flag on, the first edit on a newly touched row does not
            ' remove the discount.
            If (Not Globals.LicenseKey.CRWindSurfer) OrElse Not ((m_LastAllocRowChanged = -1) Or (m_LastAllocRowChanged <> e.Row)) Then
               ' No discount call is made unless both a season and a room type are selected,
               ' meaning both IDs are above zero.
               If (m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0) Then
                  ' The row state filter is reset before the text filter, so the lookup only sees
                  ' current rows.
                  m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                  m_dvLU.RowFilter = "DiscountCode='" & Trim(grdILAlloc.Item(e.Row, 3)) & "'"
                  If m_dvLU.Count > 0 Then
                     m_drv = m_dvLU.Item(0)
                     WindSurfer.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                  End If
               End If
            End If
         Else
            If CBool(grdILAlloc.Item(e.Row, 1)) Then
               ' Unlike the removal, adding never depends on the last edited row; it runs only
               ' when CRWindSurfer is off.
               If Not Globals.LicenseKey.CRWindSurfer Then
                  If (m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0) Then
                     m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                     m_dvLU.RowFilter = "DiscountCode='" & Trim(grdILAlloc.Item(e.Row, 3)) & "'"
                     If m_dvLU.Count > 0 Then
                        m_drv = m_dvLU.Item(0)
                        WindSurfer.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                     End If
                  End If
               End If
            End If
         End If
         ' Storing the row here feeds the same-row test on the next edit.
         m_LastAllocRowChanged = e.Row
         ' Column 9 is set True for every edit that gets past the column 8 checks.
         grdILAlloc.Item(e.Row, 9) = True

         ' Checking column 1 copies the count from column 2 of the selected grdILRT row, for
         ' example 5. This happens after the column 8 checks, so the copied value is not tested by
         ' them.
         If e.Col = 1 Then
            If CBool(grdILAlloc.Item(e.Row, 1)) Then
               If IsNumeric(grdILRT.Item(grdILRT.Row, 2)) Then
                  grdILAlloc.Item(e.Row, 8) = CInt(grdILRT.Item(grdILRT.Row, 2))
               End If
            End If
         End If

      End If
   End Sub

   Protected Overrides Sub OnClosed(e As System.EventArgs)
      ' Every close saves; the settings fields are written only when they loaded in full.
      sbSaveData()
      MyBase.OnClosed(e)
   End Sub

   ''' <summary>
   ''' Cleared at the start of each save and set True only when the database update throws.
   ''' </summary>
   Private m_bSaveFailed As Boolean
   ''' <summary>
   ''' False from the first step of sbFillScreen until its last line has run.
   ''' </summary>
   Private m_bSettingsFilled As Boolean

   Private Sub sbSaveData()
      m_bSaveFailed = False
      If Not (mdtDeviceIPC Is Nothing) Then
         If mdtDeviceIPC.Rows.Count > 0 Then
            ' An empty selection is stored as -1. This matches the blank entry with ID -1 that
            ' SetupComboBoxes puts at the top of each list, except the city ledger list, which has
            ' none.
            mdtDeviceIPC.Rows(0).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
            mdtDeviceIPC.Rows(0).Item("pay_ta") = chkTA.Checked
         End If
      End If

      ' A blank ID only produces a warning; the save still goes on.
      If txtID.Text = "" Then
         MsgBox(m_sMsg_99_WindSurfer_Property_ID_has_been_left_blank)
      End If

      ' The fields are written back only once sbFillScreen has filled them all, so a load that
      ' failed partway does not store its blanks over the saved settings.
      If Not (mdtDevice_CR Is Nothing) AndAlso m_bSettingsFilled Then
         If mdtDevice_CR.Rows.Count > 0 Then
            mdtDevice_CR.Rows(0).Item("hotel_id") = txtID.Text
            mdtDevice_CR.Rows(0).Item("URL_Update") = txtURLUpdate.Text
            mdtDevice_CR.Rows(0).Item("URL_Request") = txtURLRequest.Text
            ' The hold policy is stored as a list position, which is how sbFillScreen restores it.
            mdtDevice_CR.Rows(0).Item("hold_policy") = cboHoldPolicy.SelectedIndex
            mdtDevice_CR.Rows(0).Item("Username") = txtUsr.Text
            mdtDevice_CR.Rows(0).Item("Password") = txtPwd.Text
            mdtDevice_CR.Rows(0).Item("SendResToCRS") = chkSendRes.Checked
            mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly") = ChkSyncRatesNightly.Checked
            ' An empty box leaves MaxGDSDays as it was. For "12.6", Round gives 13, which is
            ' within Integer range, and CInt stores 13. Text such as "abc" or "1e20" stores 0.
            If txtNumDays.Text <> "" Then
               If IsNumeric(txtNumDays.Text) AndAlso
                  Math.Round(CDbl(txtNumDays.Text)) <= Integer.MaxValue AndAlso
                  Math.Round(CDbl(txtNumDays.Text)) >= Integer.MinValue Then
                  mdtDevice_CR.Rows(0).Item("MaxGDSDays") = CInt(txtNumDays.Text)
               Else
                  mdtDevice_CR.Rows(0).Item("MaxGDSDays") = 0
               End If
            End If
            ' An empty box leaves MinsToBR unchanged, numeric text is stored as given, and any
            ' other text stores 10.
            If txtTimeBR.Text <> "" Then
               If IsNumeric(txtTimeBR.Text) Then
                  mdtDevice_CR.Rows(0).Item("MinsToBR") = txtTimeBR.Text
               Else
                  mdtDevice_CR.Rows(0).Item("MinsToBR") = 10
               End If
            End If
         End If
      End If


      ' Nothing is written unless the CR table has a row; the IPC table is written when it has
      ' one. Errors are shown and the form still closes, and the edits remain only in memory.
      Try
         If Not mdtDevice_CR Is Nothing Then
            If mdtDevice_CR.Rows.Count > 0 Then
               ' EndCurrentEdit commits edits still pending in bound controls before Update runs.
               ' The tables are sent in the order CR, devices, PA, then IPC; if one throws, the
               ' rest are skipped and those already sent stay written.
               BindingContext(mdtDevice_CR).EndCurrentEdit()
               BindingContext(mdtDevices).EndCurrentEdit()
               BindingContext(mdtDevicePA).EndCurrentEdit()
               Globals.Tables.Update(mdtDevice_CR)
               Globals.Tables.Update(mdtDevices)
               Globals.Tables.Update(mdtDevicePA)
               If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                  BindingContext(mdtDeviceIPC).EndCurrentEdit()
                  Globals.Tables.Update(mdtDeviceIPC)
               End If
            End If
         End If
      Catch ex As Exception
         MsgBox(ex.Message)
         m_bSaveFailed = True
         Exit Sub
      End Try
      ' This reload runs when the save succeeded or was skipped, not when it failed.
      WindSurfer.Load_VM_WI()

   End Sub

   ''' <summary>
   ''' bFormLoaded is set only at the end, after the grids and controls are filled, so their changes
   ''' do not reach the AfterEdit handler.
   ''' </summary>
   Private Sub frm_WISetIntAcc_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      Globals.Translate.TranslateForm(Me)

      m_iSelectedSeasonID = -1
      m_iSelected_ILRTID = -1
      m_bTWErrorDisplayed = False
      ' -1 means no allocation row has been edited yet, which the same-row test in
      ' grdILAlloc_AfterEdit relies on.
      m_LastAllocRowChanged = -1
      WindSurfer.RemoveWIDuplicateRecs()

      ' Only employee ID 1 can edit the two URL boxes; the same check later enables the ID and URL
      ' boxes and shows chkSendRes.
      If Globals.VM_EmpLogIn.EmployeeID = 1 Then
         txtURLRequest.ReadOnly = False
         txtURLUpdate.ReadOnly = False
      Else
         txtURLRequest.ReadOnly = True
         txtURLUpdate.ReadOnly = True
      End If

      ' The copy button is shown and enabled only while the CRWindSurfer flag is off.
      If Not Globals.LicenseKey.CRWindSurfer Then
         pbCopy.Visible = True
         pbCopy.Enabled = True
      Else
         pbCopy.Visible = False
         pbCopy.Enabled = False
      End If


      ' Existing season rows are cleared before the reference is replaced with a new view from
      ' WindSurfer.
      If Not (mdtSeasons Is Nothing) Then
         If mdtSeasons.Rows.Count > 0 Then
            mdtSeasons.Clear()
         End If
      End If

      mdtSeasons = WindSurfer.GetWISeasonView(0)
      Try
         m_bFirstInit = True
      Catch ex As Exception

      End Try

      ' Any failure here, including an empty settings table read in sbFillScreen, is shown.
      ' bFormLoaded is still set.
      Try
         SetupWindSurferGrids()
         GroupBox4.Text = "WindSurfer"
         ShowBW()
         gbCom2.Visible = True
         m_bFirstInit = False
         Call sbFillScreen()
      Catch ex As Exception
         MsgBox(ex.Message)
      End Try
      ' Employee checks run after the fill, so they apply even when the fill failed.
      If Globals.VM_EmpLogIn.EmployeeID = 1 Then
         txtID.Enabled = True
         txtURLUpdate.Enabled = True
         txtURLRequest.Enabled = True
         chkSendRes.Visible = True
      Else
         txtID.Enabled = False
         txtURLUpdate.Enabled = False
         txtURLRequest.Enabled = False
      End If
      grdSeasons.Focus()
      bFormLoaded = True
   End Sub


   ''' <summary>
   ''' Each list is built in its own Try, so one failed query leaves the others in place and that
   ''' list stays unassigned. Most lists get a blank entry with ID -1 at index 0.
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
         marrILRoomType = Utility.BuildComboArray("WI_RoomType", "WI_RoomType", "WI_RoomTypeID", "", "", "", "WI_RoomType", True)
         marrILRoomType.Insert(0, New ComboArray("", -1))
      Catch

      End Try

      Try
         ' Insert(0) puts each new item first, so this list shows Tiered before Fixed.
         marrTierType = New ArrayList(3)
         marrTierType.Insert(0, New ComboArray(m_sMsg_5_Fixed, 0))
         marrTierType.Insert(0, New ComboArray(m_sMsg_6_Tiered, 1))
      Catch
      End Try

      Try
         marrTier = New ArrayList()
         ' Inserting each item at index 0 leaves the tiers ordered from 9 down to 0.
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
         marrConfirmCode = Utility.BuildComboArray("WI_ConfirmationCode", "ConfCode", "WI_ConfirmationCodeID", "", "", "", "ConfCode", True)
         marrConfirmCode.Insert(0, New ComboArray("", -1))
      Catch ex As Exception
         ' Only the confirmation and cancel code lists show their load errors; the other failures
         ' are silent.
         MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
      End Try

      Try
         marrCXLCode = Utility.BuildComboArray("WI_CXLCode", "CodeDesc", "WI_CXLCodeID", "", "", "", "ListOrderID", True)
         marrCXLCode.Insert(0, New ComboArray("", -1))
      Catch ex As Exception
         MsgBox("Error loading Cancel Codes:" & vbCrLf & ex.Message)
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
         marrPlanCode = Utility.BuildComboArray("WI_PlanCode", "PlanCode", "WI_PlanCodeID", "", "", "", "PlanCode", True)
         marrPlanCode.Insert(0, New ComboArray("", -1))
      Catch
      End Try

      Try
         marrDefCityLgr = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
         cboDefCityLgr.DataSource = marrDefCityLgr
         cboDefCityLgr.DisplayMember = "Description"
         cboDefCityLgr.ValueMember = "ID"
      Catch
      End Try


   End Sub

   ''' <summary>
   ''' Turns the lists from SetupComboBoxes into ID-to-description maps for grid DataMaps, so cells
   ''' that hold IDs show text.
   ''' </summary>
   Private Sub sbFillF()
      Dim htRoomType As New Specialized.ListDictionary
      Dim htYesNo As New Specialized.ListDictionary
      Dim htTierType As New Specialized.ListDictionary
      Dim htTier As New Specialized.ListDictionary
      Dim htCXLCode As New Specialized.ListDictionary
      Dim htConfirmCode As New Specialized.ListDictionary
      Dim htPlanCode As New Specialized.ListDictionary
      Dim htDiscount As New Specialized.ListDictionary

      Dim ca As ComboArray

      ' A list whose query failed in SetupComboBoxes is Nothing and is skipped, so the DataMap
      ' assignments below still run.
      Try
         ' ListDictionary.Add throws on a repeated ID. That exception would skip every DataMap
         ' assignment below, since all of them share one Try.
         If Not marrRoomType Is Nothing Then
            For Each ca In marrRoomType
               htRoomType.Add(ca.ID, ca.Description)
            Next
         End If

         For Each ca In marrYesNo
            htYesNo.Add(ca.ID, ca.Description)
         Next

         For Each ca In marrTierType
            htTierType.Add(ca.ID, ca.Description)
         Next

         For Each ca In marrTier
            htTier.Add(ca.ID, ca.Description)
         Next

         If Not marrCXLCode Is Nothing Then
            For Each ca In marrCXLCode
               htCXLCode.Add(ca.ID, ca.Description)
            Next
         End If

         If Not marrConfirmCode Is Nothing Then
            For Each ca In marrConfirmCode
               htConfirmCode.Add(ca.ID, ca.Description)
            Next
         End If

         If Not marrPlanCode Is Nothing Then
            For Each ca In marrPlanCode
               htPlanCode.Add(ca.ID, ca.Description)
            Next
         End If

         If Not marrDiscount Is Nothing Then
            For Each ca In marrDiscount
               htDiscount.Add(ca.ID, ca.Description)
            Next
         End If

         ' Columns 4 and 5 share the confirmation codes, and columns 6 and 7 share the cancel
         ' codes.
         grdILAlloc.Cols(2).DataMap = htPlanCode
         grdILAlloc.Cols(3).DataMap = htDiscount
         grdILAlloc.Cols(4).DataMap = htConfirmCode
         grdILAlloc.Cols(5).DataMap = htConfirmCode
         grdILAlloc.Cols(6).DataMap = htCXLCode
         grdILAlloc.Cols(7).DataMap = htCXLCode

         grdILRT.Cols(1).DataMap = htRoomType

         ' The seasons grid reuses the same confirmation and cancel maps in columns 5 to 8.
         grdSeasons.Cols(3).DataMap = htTierType
         grdSeasons.Cols(4).DataMap = htTier
         grdSeasons.Cols(5).DataMap = htConfirmCode
         grdSeasons.Cols(6).DataMap = htConfirmCode
         grdSeasons.Cols(7).DataMap = htCXLCode
         grdSeasons.Cols(8).DataMap = htCXLCode
         grdSeasons.Cols(9).DataMap = htYesNo
      Catch
      End Try

   End Sub

   ''' <summary>
   ''' Reads the CR settings row and the posting-code row, whose interface ID is 28, into the
   ''' controls.
   ''' </summary>
   Private Sub sbFillScreen()
      ' Cleared first, so a failure reading any CR field leaves it False and sbSaveData skips
      ' writing those fields.
      m_bSettingsFilled = False
      sbFillF()
      mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRF' ")
      mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 28")

      ' The posting-code fields have their own Try, so a missing row there does not stop the CR
      ' fields from loading.
      Try
         cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0).Item("market_segment")
         cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0).Item("referal_method")
         cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0).Item("room_type")
         cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0).Item("def_city_ledger")
         cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0).Item("reason_code")
         chkTA.Checked = CBool(mdtDeviceIPC.Rows(0).Item("pay_ta"))
      Catch
      End Try

      ' This reads row 0 directly, so an empty CR table throws here; the caller shows that error.
      txtID.Text = CStr(mdtDevice_CR.Rows(0).Item("hotel_id"))
      txtURLUpdate.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Update"))
      txtURLRequest.Text = CStr(mdtDevice_CR.Rows(0).Item("URL_Request"))
      cboHoldPolicy.SelectedIndex = CInt(mdtDevice_CR.Rows(0).Item("hold_policy"))
      txtUsr.Text = CStr(mdtDevice_CR.Rows(0).Item("Username"))
      txtPwd.Text = CStr(mdtDevice_CR.Rows(0).Item("Password"))
      ' Format with "0" shows whole numbers; a stored 12.6 appears as 13.
      txtNumDays.Text = Format(mdtDevice_CR.Rows(0).Item("MaxGDSDays"), "0")
      txtTimeBR.Text = Format(mdtDevice_CR.Rows(0).Item("MinsToBR"), "0")
      chkSendRes.Checked = CBool(mdtDevice_CR.Rows(0).Item("SendResToCRS"))

      If Globals.VM_EmpLogIn.EmployeeID = 1 Then
         ChkSyncRatesNightly.Visible = True
      Else
         ChkSyncRatesNightly.Visible = False
      End If
      ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly"))
      ' Set only after every field above has loaded without an exception.
      m_bSettingsFilled = True

   End Sub



End Class
