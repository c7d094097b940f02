' Loads the system parameters and accounting codes, shows them in combo boxes, text boxes and
' check boxes, and writes the edited parameters back when the form closes. Load fills the data
' sets and sets up the controls. It then clears the per-control modified flags and attaches the
' shared mouse, key, focus and selection handlers. Those flags are shared state: slots 0 to 2
' track grids and slots 3 upward track system-parameter controls. On close, the purge-day entries
' are checked first; only if they pass are modified parameters saved, pending binding edits
' committed and changed SystemParam rows sent to the database.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Global_Tables
Imports BelroVan.Business.Management

Imports BelroVan.Data

Partial Public Class frmSetProPar
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only view of m_bDataValid. OnClosed sets it to False when a purge-day check fails, so a
    ''' caller can read it after the form closes to learn that nothing was saved.
    ''' </summary>
    ReadOnly Property DataValid As Boolean
        Get
            DataValid = m_bDataValid
        End Get
    End Property

    ''' <summary>
    ''' Clears every slot of the modified-flag array. Load calls this after all controls are filled,
    ''' so values arriving through bindings during setup are not counted as user edits.
    ''' </summary>
    Private Sub ResetModifiedStatus()
        Dim iLoop As Integer
        For iLoop = 0 To m_CONTROLCOUNT - 1

            m_lCtrlsModified(iLoop) = False
        Next
    End Sub

    ''' <summary>
    ''' Returns True when any slot from index 3 to the last is flagged. Grid slots 0 to 2 are
    ''' skipped, so grid edits alone do not make OnClosed call SaveSystemParam. The loop visits
    ''' every slot even after finding a flagged one.
    ''' </summary>
    Private Function SystemParamsModified() As Boolean
        Dim iLoop_Renamed As Integer
        Dim Modified As Boolean = False

        For iLoop_Renamed = 3 To m_CONTROLCOUNT - 1

            If m_lCtrlsModified(iLoop_Renamed) Then
                Modified = True
            End If
        Next
        Return Modified
    End Function

    ''' <summary>
    ''' Counterpart to SystemParamsModified for the three grid slots: True if index 0, 1 or 2 is
    ''' flagged.
    ''' </summary>
    Private Function GridsModified() As Boolean
        Dim Modified As Boolean = False

        If m_lCtrlsModified(0) _
        OrElse m_lCtrlsModified(1) _
        OrElse m_lCtrlsModified(2) Then
            Modified = True
        End If

        Return Modified
    End Function

    ''' <summary>
    ''' Routes events from each editable control to the shared handlers. Combo boxes get mouse-down,
    ''' key-down, lost-focus and selection-change. Text boxes get all but selection-change. The
    ''' day-of-week check boxes get only mouse-down. Load runs this after the controls are filled
    ''' and the flags are reset, so selection changes raised during setup never reach these
    ''' handlers. A control added to the form needs its own lines here to reach them.
    ''' </summary>
    Private Sub AddHandlersForControls()
        AddHandler cboFinancialBudget.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboFinancialBudget.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboFinancialBudget.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboFinancialBudget.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboVarFmt.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboVarFmt.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboVarFmt.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboVarFmt.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboFinancialComparison.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboFinancialComparison.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboFinancialComparison.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboFinancialComparison.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboFinancialCurrency.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboFinancialCurrency.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboFinancialCurrency.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboFinancialCurrency.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboFinancialPeriods.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboFinancialPeriods.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboFinancialPeriods.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboFinancialPeriods.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboForfietCode.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboForfietCode.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboForfietCode.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboForfietCode.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboPaperSize.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboPaperSize.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboPaperSize.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboPaperSize.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboForfietType.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboForfietType.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboForfietType.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboForfietType.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboModulesOwner.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboModulesOwner.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboModulesOwner.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboModulesOwner.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboPostRmTax.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboPostRmTax.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboPostRmTax.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboPostRmTax.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboOrderRoomsByLeast.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboOrderRoomsByLeast.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboOrderRoomsByLeast.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboOrderRoomsByLeast.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboSuppressMtdYtd.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboSuppressMtdYtd.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboSuppressMtdYtd.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboSuppressMtdYtd.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboModulesRM.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboModulesRM.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboModulesRM.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboModulesRM.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboRedeemCode.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboRedeemCode.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboRedeemCode.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboRedeemCode.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboDfltLang.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboDfltLang.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboDfltLang.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboDfltLang.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        ' The day check boxes are wired for mouse-down only, so changing them from the keyboard
        ' does not pass through the shared handlers from this method.
        AddHandler cbSun.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cbMon.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cbTues.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cbWed.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cbThurs.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cbFri.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cbSat.MouseDown, AddressOf AddedMouseDownHandler

        AddHandler cboDateFormat.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboDateFormat.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboDateFormat.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboDateFormat.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboDateWeek.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboDateWeek.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboDateWeek.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboDateWeek.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboAllocDropCode.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboAllocDropCode.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboAllocDropCode.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboAllocDropCode.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboResAlterGrpAlloc.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboResAlterGrpAlloc.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboResAlterGrpAlloc.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboResAlterGrpAlloc.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboForecastComparisons.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboForecastComparisons.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboForecastComparisons.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboForecastComparisons.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        ' Text boxes have no selection-change event, so only the other three handlers are
        ' attached.
        AddHandler txtReportsCurrencySymbol.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtReportsCurrencySymbol.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtReportsCurrencySymbol.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtFinancial2nd.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtFinancial2nd.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtFinancial2nd.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtForfietAmount.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtForfietAmount.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtForfietAmount.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtGuest1st.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtGuest1st.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtGuest1st.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtGuestFree.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtGuestFree.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtGuestFree.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtParamAuto.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtParamAuto.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtParamAuto.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtParamCancel.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtParamCancel.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtParamCancel.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtParamINTL.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtParamINTL.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtParamINTL.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtParamLD.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtParamLD.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtParamLD.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtParamRooms.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtParamRooms.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtParamRooms.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtAllocDropDays.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtAllocDropDays.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtAllocDropDays.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtParamOrderRmDays.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtParamOrderRmDays.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtParamOrderRmDays.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtCheckoutTime.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtCheckoutTime.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtCheckoutTime.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtMCI_Cutoff.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtMCI_Cutoff.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtMCI_Cutoff.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtDaysToPurgeCC.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtDaysToPurgeCC.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtDaysToPurgeCC.LostFocus, AddressOf AddedLeaveHandler

        AddHandler txtDaysToPurgeDL.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler txtDaysToPurgeDL.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler txtDaysToPurgeDL.LostFocus, AddressOf AddedLeaveHandler

        AddHandler cboPurgeReservationYears.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboPurgeReservationYears.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboPurgeReservationYears.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboPurgeReservationYears.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

        AddHandler cboPurgeFinancialYears.MouseDown, AddressOf AddedMouseDownHandler
        AddHandler cboPurgeFinancialYears.KeyDown, AddressOf AddedKeyDownHandler
        AddHandler cboPurgeFinancialYears.LostFocus, AddressOf AddedLeaveHandler
        AddHandler cboPurgeFinancialYears.SelectedIndexChanged, AddressOf AddedHandler_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The order of steps matters. The data sets must exist before any binding is made. Combo boxes
    ''' are set up before text boxes because SetupTxtBoxes reads combo state. The flag reset comes
    ''' after all filling, and handlers are attached last.
    ''' </summary>
    Private Sub frmSetProPar_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Stays True for the whole setup and is cleared only near the end, after handlers are
        ' attached.
        bIsLoading = True
        m_bFormHasFocus = True

        Business.Globals.Translate.TranslateForm(Me)


        ' Country flags are read once here and reused later in this method to decide the Italy
        ' setup button.
        isItalyLocal = Business.Globals.Country.IsItalyLocal
        isMexicoLocal = Business.Globals.Country.IsMexicoLocal
        isFranceLocal = Business.Globals.Country.IsFranceLocal

        Try

            ' If either fetch throws, the message is shown and the method returns before any
            ' control is set up or any handler is attached.
            mdsAccountingCodes = GetAccountingCodes()

            mdsSystemParam = GetSystemParam()

        Catch tec As Exception
            MsgBox(m_sMsg_0x7ff90910_Could_not_load_System_tables & vbCrLf & tec.Message & vbCrLf & tec.StackTrace)
            Exit Sub
        End Try

        SetupComboBoxes()

        SetupTxtBoxes()

        SetupCheckBoxes()

        ResetModifiedStatus()

        AddHandlersForControls()

        ' Fills the label template by replacing "$" with the current currency symbol and "AMT"
        ' with m_sMsg_AMT. For example, with a symbol of "€", a template ending "over $AMT"
        ' becomes "over €" followed by the text of m_sMsg_AMT.
        Label9.Text = Replace(Replace(m_sMsg_2ND_CODE_FOR_REFUNDS_OVER, "$", VM_Format.CurrSymb(False)), "AMT", m_sMsg_AMT)

        ' PEP-2022-01-04
        chkCorpRepActive.Enabled = CBool(VM_EmpLogIn.EmployeeID = 1)
        ' Only employee ID 1 may edit the corporate reporting settings; the active check box on
        ' the line above uses the same test.
        txtCorpRepURL.Enabled = CBool(VM_EmpLogIn.EmployeeID = 1)

        Label1.Select()
        bIsLoading = False

        ' Unless the site is Italy or Mexico local, the Italy setup button is hidden and ComboBox1
        ' is resized to 134 by 21.
        If (Not isItalyLocal) AndAlso (Not isMexicoLocal) Then
            btnItalySetup.Visible = False
            ComboBox1.Size = New Size(134, 21)
        End If

        ' The MCI cutoff label and box are shown only when the CRZalriTro2 license flag is set.
        If Business.Globals.LicenseKey.CRZalriTro2 Then
            lblMCICutoff.Visible = True
            txtMCI_Cutoff.Visible = True
        Else
            lblMCICutoff.Visible = False
            txtMCI_Cutoff.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs validation and the save after the form has closed. Validate raises validation on the
    ''' active control first, so its pending value reaches the binding before the checks below read
    ''' the text boxes.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        Dim t As New DataTable

        Validate()


        ' With a credit-card license, the text must be numeric and the value must be between 90
        ' and 365. For example, 45 fails the 1-to-89 test, 400 fails the upper bound, and 120
        ' passes. OrElse short-circuits, so CInt runs only after IsNumeric has accepted the text.
        If (CreditCard.IsCCLicensed) Then
            If ((Not IsNumeric(txtDaysToPurgeCC.Text)) OrElse (CInt(txtDaysToPurgeCC.Text) <= 0) OrElse (CInt(txtDaysToPurgeCC.Text) > 365) OrElse ((CInt(txtDaysToPurgeCC.Text) > 0) AndAlso (CInt(txtDaysToPurgeCC.Text) < 90))) Then
                MsgBox(m_sMsg_CC_Purge_must_be_Zero_or_between_90_and_365, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
                ' On failure the flag is cleared and the base close still runs, but nothing is
                ' saved.
                m_bDataValid = False
                MyBase.OnClosed(e)
                Return
            End If
        Else
            ' Without the license, any whole value from 1 to 365 is accepted.
            If ((Not IsNumeric(txtDaysToPurgeCC.Text)) OrElse (CInt(txtDaysToPurgeCC.Text) < 1) OrElse (CInt(txtDaysToPurgeCC.Text) > 365)) Then
                MsgBox(m_sMsg_CC_Purge_must_be_Zero_or_between_1_and_365, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
                m_bDataValid = False
                MyBase.OnClosed(e)
                Return
            End If
        End If

        ' Accepts 0 or a value from 30 to 365. For example, 0 passes, 15 fails the 1-to-29 test,
        ' and 200 passes.
        If ((Not IsNumeric(txtDaysToPurgeDL.Text)) OrElse (CInt(txtDaysToPurgeDL.Text) < 0) OrElse (CInt(txtDaysToPurgeDL.Text) > 365) _
                OrElse ((CInt(txtDaysToPurgeDL.Text) > 0) AndAlso (CInt(txtDaysToPurgeDL.Text) < 30))) Then
            MsgBox(m_sMsg_DL_Purge_must_be_Zero_or_between_30_and_365, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Param)
            m_bDataValid = False
            MyBase.OnClosed(e)
            Return
        End If

        ' txtParamAuto is filled by hand rather than bound, so its edits never reach the row
        ' through a binding. A difference from the stored value is recorded in slot 30 so that
        ' SystemParamsModified reports it.
        If mdsSystemParam.Tables(0).Rows(0)("AutoLogOff") <> txtParamAuto.Text Then
            m_lCtrlsModified(30) = True
        End If

        'Only update when data has been modified
        If SystemParamsModified() Then
            ' SaveSystemParam runs only when at least one system-parameter slot is flagged.
            SaveSystemParam()
        End If

        ' Commits pending edits from the bound controls into the SystemParam row, so the
        ' HasChanges test below can see them.
        BindingContext(mdsSystemParam, "SystemParam").EndCurrentEdit()

        Try
            t.Clear()

            ' Changes are sent only when the data set has changes and no row errors. GetChanges
            ' yields just the changed rows; its first table is renamed SystemParam before being
            ' passed to DataGlobals.Tables.Update.
            If mdsSystemParam.HasChanges AndAlso (mdsSystemParam.HasErrors = False) Then
                t = mdsSystemParam.GetChanges.Tables(0)
                t.TableName = "SystemParam"

                DataGlobals.Tables.Update(t)

                ' Marking both the change copy and the source as accepted resets the row states,
                ' so the same edits are not sent again.
                t.AcceptChanges()
                mdsSystemParam.AcceptChanges()
            End If

        Catch ex As Exception
            ' The failure is reported, the base close still runs, and the changes remain pending
            ' in mdsSystemParam.
            MsgBox(m_sMsg_Caught_exception & ex.Message)
            MyBase.OnClosed(e)
            Return
        End Try
        MyBase.OnClosed(e)

    End Sub

    ''' <summary>
    ''' Binds the Value property of most text boxes to SystemParam columns in mdsSystemParam.
    ''' AutoLogOff and the two purge-day fields are copied into Text once instead, so only the
    ''' checks in OnClosed see their edits. Load calls this after SetupComboBoxes because the enable
    ''' rules below read combo box state.
    ''' </summary>
    Private Sub SetupTxtBoxes()
        'Populate the text boxes with the system parameters.
        txtParamRooms.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.ResOverridePassword"))
        txtParamCancel.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.CancelDays"))
        txtParamINTL.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.InterDialingDigits"))
        txtParamLD.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.LongDistanceDigits"))

        ' Copied rather than bound; OnClosed compares this text with the row value to detect an
        ' edit.
        txtParamAuto.Text = CStr(mdsSystemParam.Tables("SystemParam").Rows(0).Item("AutoLogOff"))   'AutoLogOff type smallint

        txtReportsCurrencySymbol.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.ReportsCurrencySymbol"))
        txtForfietAmount.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.DepForfeitAmt"))
        txtFinancial2nd.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.RefundsOverAmt"))
        txtGuest1st.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.FreeNightEquals"))
        txtGuestFree.DataBindings.Add(New Binding("Value", mdsSystemParam, "SystemParam.FreeNightExpires"))

        txtAllocDropDays.DataBindings.Add(New Binding("Value", mdsSystemParam, "Systemparam.AllocDropDays"))

        txtParamOrderRmDays.DataBindings.Add(New Binding("Value", mdsSystemParam, "Systemparam.DaysForLeastUsedRm"))
        txtCheckoutTime.DataBindings.Add(New Binding("Value", mdsSystemParam, "Systemparam.MaxLateCheckoutTime"))
        txtMCI_Cutoff.DataBindings.Add(New Binding("Value", mdsSystemParam, "Systemparam.MCI_Cutoff"))

        ' Relies on the combo box already being set up. When index 0 is selected, the day count
        ' box is disabled.
        If cboOrderRoomsByLeast.SelectedIndex = 0 Then              'The databindings change the value back to null when the user sets it to no in prosetup
            txtParamOrderRmDays.Enabled = False
        Else
            txtParamOrderRmDays.Enabled = True
        End If

        ' PEP-2022-01-04
        txtCorpRepURL.DataBindings.Add(New Binding("Value", mdsSystemParam, "Systemparam.wsURL"))
        txtAutoUpgradeURL.DataBindings.Add(New Binding("Value", mdsSystemParam, "Systemparam.wsAutoUpgradeURL"))
        ' 2022-05-06 - Tester Issue # 1137 - Properly Disable URL for the AutoUpgrade
        If VM_EmpLogIn.EmployeeID = 1 Then
            txtAutoUpgradeURL.Enabled = True
        Else
            txtAutoUpgradeURL.Enabled = False
        End If

        ' Copied as text rather than bound; OnClosed checks the range before any save.
        txtDaysToPurgeCC.Text = CStr(mdsSystemParam.Tables("SystemParam").Rows(0).Item("DaysToPurgeCC"))

        txtDaysToPurgeDL.Text = CStr(mdsSystemParam.Tables("SystemParam").Rows(0).Item("DaysToPurgeDL"))   'CIXL-73 2018-05-03

        ' A non-blank financial currency disables the report currency symbol box. Trim makes a
        ' value of only spaces count as blank.
        If Trim(cboFinancialCurrency.Text) <> "" Then
            txtReportsCurrencySymbol.Enabled = False
        Else
            txtReportsCurrencySymbol.Enabled = True
        End If

    End Sub

End Class
