' Option Compare Text makes every string comparison in this file case-insensitive, including the
' Select Case matches on control and type names. The code records which system-parameter controls
' the user has changed, handles control-specific events, and opens the localization setup dialogs.
' The first mouse-down on a control with the handler attached sets m_bLoaded and detaches that
' handler. From then on, Leave and SelectedIndexChanged events pass the control's Name to
' UpdateModifiedStatus, which sets the matching slot of m_lCtrlsModified. Other handlers validate
' the purge-day boxes, enable or hide dependent controls, and warn about purge delays or a needed
' logoff. The Italy setup dialog reads and writes row 0 of the first table of mdsSystemParam.
Option Compare Text

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports BelroVan.Controls.Grid
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Partial Public Class frmSetProPar
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Enums"
    ''' <summary>
    ''' Each value is a slot in m_lCtrlsModified, and UpdateModifiedStatus writes matching literal
    ''' numbers (txtAutoExempt = 25 sets m_lCtrlsModified(25)), so renumbering a member means
    ''' editing those literals too.
    ''' </summary>
    Private Enum eCTRL_ID
        grdFlat = 0
        grdRevenue = 1
        grdSales = 2
        cbCompedNights = 3
        cboFinancialBudget = 4
        cboFinancialComparison = 5
        cboFinancialCurrency = 6
        cboFinancialPeriods = 7
        cboForfietCode = 8
        cboForfietType = 9
        cboModulesForeign = 10
        cboModulesOwner = 11
        cboModulesRM = 12
        cboRedeemCode = 13
        cboTimeFormat = 14
        cbSun = 15
        cbMon = 16
        cbTues = 17
        cbWed = 18
        cbThurs = 19
        cbFri = 20
        cbSat = 21
        cbFreeNights = 22
        cboDateFormat = 23
        cboDateWeek = 24
        txtAutoExempt = 25
        txtFinancial2nd = 26
        txtForfietAmount = 27
        txtGuest1st = 28
        txtGuestFree = 29
        txtParamAuto = 30
        txtParamCancel = 31
        txtParamINTL = 32
        txtParamLD = 33
        txtParamRooms = 34
        cboPostRmTax = 35
        chkReqAddr1 = 36
        chkReqAddr2 = 37
        chkReqCity = 38
        chkReqState = 39
        chkReqZip = 40
        chkReqPhone = 41
        cboAllocDropCode = 42
        txtAllocDropDays = 43
        cboDfltLang = 44
        cboRoomOrder = 45
        txtParamOrderRmDays = 46
        cboSuppressMtdYtd = 47
        cboVarFmt = 48
        txtCheckoutTime = 49
        txtDaysToPurgeCC = 50
        txtDaysToPurgeDL = 51
        cboFinancialCurrencyCode = 52
        cboResAlterGrpAlloc = 53
        cbocboForecastComparisons = 54
        cboPurgeReservationYears = 55
        cboPurgeFinancialYears = 56
        chkRateLevelEnabled = 57
        txtReportsCurrencySymbol = 58
        cboPaperSize = 59
        chkReqEmail = 60
        chkItalyLocal = 61
        chkOmitRoomType = 62
        localizationCombo = 63
        txtMCI_Cutoff = 64
    End Enum

#End Region

#Region "Properties"

#End Region

#Region "Methods"
#Region "Event Handlers"
    ''' <summary>
    ''' m_bLoaded starts the change tracking, so edits made before the user's first click on one of
    ''' these controls are never flagged. The handler then removes itself from that control, so for
    ''' those types its work runs once per control; for a DataColumnBox it removes
    ''' AddedKeyDownHandler instead.
    ''' </summary>
    Protected Sub AddedMouseDownHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not m_bLoaded Then
            m_bLoaded = True
        End If
        ' GetType.Name is the short name of the runtime type, so a subclass with another name
        ' matches no case and keeps its handler attached.
        Dim sNameOfObject As String = sender.GetType.Name

        Select Case sNameOfObject
            Case "DataColumnBox"
                RemoveHandler CType(sender, BelroVan.Controls.DataColumnBox).KeyDown, AddressOf AddedKeyDownHandler
            Case "TextBox"
                RemoveHandler CType(sender, TextBox).MouseDown, AddressOf AddedMouseDownHandler
            Case "CheckBox"
                RemoveHandler CType(sender, CheckBox).MouseDown, AddressOf AddedMouseDownHandler
            Case "ComboBox"
                RemoveHandler CType(sender, ComboBox).MouseDown, AddressOf AddedMouseDownHandler
        End Select

    End Sub

    ''' <summary>
    ''' Maps a control name to its m_lCtrlsModified slot and only ever sets flags to True; names
    ''' with no case are ignored. Some case names differ from the enum member names:
    ''' "EmailReq4DirectCheckIn" sets slot 60 (chkReqEmail), "cboOrderRoomsByLeast" sets 45
    ''' (cboRoomOrder) and "cboForecastComparisons" sets 54.
    ''' </summary>
    Private Sub UpdateModifiedStatus(ByVal sName As String)

        Select Case sName
            Case "txtAutoExempt"
                m_lCtrlsModified(25) = True
            Case "txtFinancial2nd"
                m_lCtrlsModified(26) = True
            Case "txtForfietAmount"
                m_lCtrlsModified(27) = True
            Case "txtGuest1st"
                m_lCtrlsModified(28) = True
            Case "txtGuestFree"
                m_lCtrlsModified(29) = True
            Case "txtParamAuto"
                m_lCtrlsModified(30) = True
            Case "txtParamCancel"
                m_lCtrlsModified(31) = True
            Case "txtParamINTL"
                m_lCtrlsModified(32) = True
            Case "txtParamLD"
                m_lCtrlsModified(33) = True
            Case "txtParamRooms"
                m_lCtrlsModified(34) = True
            Case "cboDateFormat"
                m_lCtrlsModified(23) = True
            Case "cboDateWeek"
                m_lCtrlsModified(24) = True
            Case "cboFinancialBudget"
                m_lCtrlsModified(4) = True
            Case "cboVarFmt"
                m_lCtrlsModified(48) = True
            Case "cboForecastComparisons"
                m_lCtrlsModified(54) = True
            Case "cboFinancialComparison"
                m_lCtrlsModified(5) = True
            Case "cboFinancialCurrency"
                m_lCtrlsModified(6) = True
            Case "cboFinancialPeriods"
                m_lCtrlsModified(7) = True
            Case "cboForfietCode"
                m_lCtrlsModified(8) = True
            Case "cboForfietType"
                m_lCtrlsModified(9) = True
            Case "cboModulesForeign"
                m_lCtrlsModified(10) = True
            Case "cboModulesOwner"
                m_lCtrlsModified(11) = True
            Case "cboModulesRM"
                m_lCtrlsModified(12) = True
            Case "cboPostRmTax"
                m_lCtrlsModified(35) = True
            Case "cboRedeemCode"
                m_lCtrlsModified(13) = True
            Case "cboDfltLang"
                m_lCtrlsModified(44) = True
            Case "chkReqAddr1"
                m_lCtrlsModified(36) = True
            Case "chkReqAddr2"
                m_lCtrlsModified(37) = True
            Case "chkReqCity"
                m_lCtrlsModified(38) = True
            Case "chkReqState"
                m_lCtrlsModified(39) = True
            Case "chkReqZip"
                m_lCtrlsModified(40) = True
            Case "chkReqPhone"
                m_lCtrlsModified(41) = True
            Case "chkItalyLocal"
                m_lCtrlsModified(61) = True
            Case "chkOmitRoomType"
                m_lCtrlsModified(62) = True
            Case "localizationCombo"
                m_lCtrlsModified(63) = True
            Case "EmailReq4DirectCheckIn"
                m_lCtrlsModified(60) = True
            Case "cboAllocDropCode"
                m_lCtrlsModified(42) = True
            Case "txtAllocDropDays"
                m_lCtrlsModified(43) = True
            Case "cboOrderRoomsByLeast"
                m_lCtrlsModified(45) = True
            Case "txtParamOrderRmDays"
                m_lCtrlsModified(46) = True
            Case "cboSuppressMtdYtd"
                m_lCtrlsModified(47) = True
            Case "txtCheckoutTime"
                m_lCtrlsModified(49) = True
            Case "txtMCI_Cutoff"
                m_lCtrlsModified(64) = True
            Case "txtDaysToPurgeCC"
                m_lCtrlsModified(50) = True
            Case "txtDaysToPurgeDL"
                m_lCtrlsModified(51) = True
            Case "cboFinancialCurrencyCode"
                m_lCtrlsModified(52) = True
            Case "cboResAlterGrpAlloc"
                m_lCtrlsModified(53) = True
            Case "txtReportsCurrencySymbol"
                m_lCtrlsModified(58) = True
            Case "cboPaperSize"
                m_lCtrlsModified(59) = True
                ' Besides flagging the change, the chosen paper size goes to ReportFactory at
                ' once.
                ReportFactory.PaperSize = cboPaperSize.SelectedValue
            Case "cboPurgeReservationYears"
                m_lCtrlsModified(55) = True
            Case "cboPurgeFinancialYears"
                m_lCtrlsModified(56) = True
        End Select
    End Sub

    ''' <summary>
    ''' Casting sender to Control requires every control wired to this handler to be a Control, and
    ''' nothing is flagged until AddedMouseDownHandler has set m_bLoaded.
    ''' </summary>
    Protected Sub AddedLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        ' AddedLeaveHandler is used when a control which previously did not trigger
        ' m_lCtrlsModified is likely to be modified.  

        If m_bLoaded Then

            ' Determine whether specific multi item controls were modified. 
            UpdateModifiedStatus(CType(sender, Control).Name)

        End If

    End Sub

    ''' <summary>
    ''' Shares UpdateModifiedStatus with AddedLeaveHandler, so a control is flagged the same way
    ''' whichever of the two events reaches it first. Flagging twice is harmless.
    ''' </summary>
    Private Sub AddedHandler_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bLoaded Then

            ' Determine whether specific multi item controls were modified. 
            UpdateModifiedStatus(CType(sender, Control).Name)

        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires for user selections, not for SelectedIndex set in code. The
    ''' days box is shown only for the first and fourth items (indices 0 and 3). For example, index
    ''' 1 hides it. This handler does not flag the control as modified.
    ''' </summary>
    Private Sub cboAllocDropCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAllocDropCode.SelectionChangeCommitted
        Select Case cboAllocDropCode.SelectedIndex
            Case 0, 3
                Me.txtAllocDropDays.Visible = True
            Case Else
                Me.txtAllocDropDays.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' A non-blank currency (after trimming) rewrites Label9 with that code and locks the report
    ''' currency symbol box. A blank one only unlocks the box and leaves Label9 as it was.
    ''' </summary>
    Private Sub cboFinancialCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFinancialCurrency.SelectedIndexChanged
        If Trim(cboFinancialCurrency.Text) <> "" Then
            Label9.Text = m_sMsg_2ND_CODE_FOR_REFUNDS_OVER + Trim(cboFinancialCurrency.Text) + " " + m_sMsg_AMT
            txtReportsCurrencySymbol.Enabled = False
        Else
            txtReportsCurrencySymbol.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Index 0 forces the days value to 0 and locks the box. Any other index unlocks it and keeps
    ''' whatever value it held.
    ''' </summary>
    Private Sub cboOrderRoomsByLeast_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrderRoomsByLeast.SelectionChangeCommitted
        If cboOrderRoomsByLeast.SelectedIndex = 0 Then
            txtParamOrderRmDays.Text = CStr(0)
            txtParamOrderRmDays.Enabled = False
        Else
            txtParamOrderRmDays.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box until the value passes. m_bDataValid is shared with
    ''' the DL validator, so it reflects whichever validation ran last. With a credit card license
    ''' that is not tokenize-only, the range is 90 to 365; otherwise it is 1 to 365. For example, 60
    ''' fails in the first case and passes in the second.
    ''' </summary>
    Private Sub txtDaysToPurgeCC_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDaysToPurgeCC.Validating
        If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly Then
            ' OrElse stops at the IsNumeric test, so CInt never sees non-numeric text. CInt rounds
            ' decimals to even, so "100.5" is checked as 100.
            If Not IsNumeric(txtDaysToPurgeCC.Text) OrElse CInt(txtDaysToPurgeCC.Text) < 90 OrElse CInt(txtDaysToPurgeCC.Text) > 365 Then
                MsgBox(m_sMsg_CC_Purge_must_be_Zero_or_between_90_and_365, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_BelroVan_System_Param)
                m_bDataValid = False
                e.Cancel = True
            Else
                m_bDataValid = True
            End If
        Else
            If Not IsNumeric(txtDaysToPurgeCC.Text) OrElse CInt(txtDaysToPurgeCC.Text) < 1 OrElse CInt(txtDaysToPurgeCC.Text) > 365 Then
                MsgBox(m_sMsg_CC_Purge_must_be_Zero_or_between_1_and_365, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_BelroVan_System_Param)
                m_bDataValid = False
                e.Cancel = True
            Else
                m_bDataValid = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The accepted values are 0 or 30 through 365. For example, 0 and 30 pass, 15 fails the final
    ''' clause, and 400 fails the upper bound. Because the first test uses OrElse, the
    ''' non-short-circuit And is only reached with numeric text.
    ''' </summary>
    Private Sub txtDaysToPurgeDL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDaysToPurgeDL.Validating
        If Not IsNumeric(txtDaysToPurgeDL.Text) OrElse CInt(txtDaysToPurgeDL.Text) < 0 OrElse CInt(txtDaysToPurgeDL.Text) > 365 _
        OrElse (CInt(txtDaysToPurgeDL.Text) > 0 And CInt(txtDaysToPurgeDL.Text) < 30) Then
            MsgBox(m_sMsg_DL_Purge_must_be_Zero_or_between_30_and_365, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_BelroVan_System_Param)
            m_bDataValid = False
            e.Cancel = True
        Else
            m_bDataValid = True
        End If
    End Sub

    ''' <summary>
    ''' Compares against the value loaded in the dataset, not the combo's previous selection. With 5
    ''' stored, choosing 3 warns, while choosing 0 or 7 does not. The warning neither blocks nor
    ''' flags the change.
    ''' </summary>
    Private Sub cboPurgeFinancialYears_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPurgeFinancialYears.SelectionChangeCommitted
        If mdsSystemParam.Tables(0).Rows(0).Item("Purge_Financial_Years") > CInt(cboPurgeFinancialYears.SelectedItem) AndAlso CInt(cboPurgeFinancialYears.SelectedItem) > 0 Then
            MsgBox(m_sMsg_Changing_this_setting_may_cause_time_delay & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_Please_notify_your_Night_Auditor_of_the_anticipated_delay_which_should_not_exceed_30_minutes)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as the financial purge: it warns only when the new year count is
    ''' positive and below the stored Purge_Reservation_Years.
    ''' </summary>
    Private Sub cboPurgeReservationYears_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPurgeReservationYears.SelectionChangeCommitted
        If mdsSystemParam.Tables(0).Rows(0).Item("Purge_Reservation_Years") > CInt(cboPurgeReservationYears.SelectedItem) AndAlso CInt(cboPurgeReservationYears.SelectedItem) > 0 Then
            MsgBox(m_sMsg_Changing_this_setting_may_cause_time_delay & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_Please_notify_your_Night_Auditor_of_the_anticipated_delay_which_should_not_exceed_30_minutes)
        End If
    End Sub

    ''' <summary>
    ''' Shows the logoff notice on every committed language selection, even if the same language is
    ''' chosen again. Flagging is left to the added handlers.
    ''' </summary>
    Private Sub cboDfltLang_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDfltLang.SelectionChangeCommitted
        MessageBox.Show(m_sMsg_Please_exit_system_and_re, m_sMsg_Please_Logoff, MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' ComboBox1's index is compared directly with Localization, so the combo items must stay in
    ''' enum order. An index other than Italy or Mexico does nothing.
    ''' </summary>
    Private Sub btnItalySetup_Click(sender As Object, e As EventArgs) Handles btnItalySetup.Click
        If Not ComboBox1.SelectedIndex = Localization.None Then
            Select Case ComboBox1.SelectedIndex
                Case Localization.Italy
                    ItalySetup()
                Case Localization.Mexico
                    MexTaxSetup()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The setup button appears only for Mexico or Italy, and the combo narrows from 134 to 64
    ''' pixels wide to make room for it. Slot 63 is flagged on every index change, without the
    ''' m_bLoaded check the added handlers use.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim selectedIndex As Integer = ComboBox1.SelectedIndex
        btnItalySetup.Visible = selectedIndex = Localization.Mexico Or selectedIndex = Localization.Italy
        If selectedIndex = Localization.Mexico Or selectedIndex = Localization.Italy Then
            ComboBox1.Size = New Size(64, 21)
        Else
            ComboBox1.Size = New Size(134, 21)
        End If

        UpdateModifiedStatus("localizationCombo")
    End Sub

    ''' <summary>
    ''' The dialog starts from the stored OmitRoomType and OmitCityLookup values and is shown
    ''' modally. Afterwards, only values that differ are written back to row 0 and passed to
    ''' UpdateModifiedStatus.
    ''' </summary>
    Private Sub ItalySetup()
        Dim setupForm = New frmItalySetup
        setupForm.OmitRoomType = CBool(mdsSystemParam.Tables(0).Rows(0).Item("OmitRoomType"))
        setupForm.OmitCityLookup = CBool(mdsSystemParam.Tables(0).Rows(0).Item("OmitCityLookup"))
        setupForm.ShowDialog(Me)

        ' CBool normalizes the stored field so it can be compared with the dialog's Boolean
        ' property.
        If CBool(mdsSystemParam.Tables(0).Rows(0).Item("OmitRoomType")) <> setupForm.OmitRoomType Then
            mdsSystemParam.Tables(0).Rows(0).Item("OmitRoomType") = setupForm.OmitRoomType
            UpdateModifiedStatus("chkOmitRoomType")
        End If

        If CBool(mdsSystemParam.Tables(0).Rows(0).Item("OmitCityLookup")) <> setupForm.OmitCityLookup Then
            mdsSystemParam.Tables(0).Rows(0).Item("OmitCityLookup") = setupForm.OmitCityLookup
            UpdateModifiedStatus("OmitCityLookup")
        End If
        ' Disposal is needed because ShowDialog does not dispose the form when it closes.
        setupForm.Dispose()
    End Sub

    ''' <summary>
    ''' FormsHelper builds the Mexico dialog, and Using disposes it. Nothing is read back or flagged
    ''' here, so any settings are handled inside that form.
    ''' </summary>
    Private Sub MexTaxSetup()
        Using setupForm = BelroVan.Container.FormsHelper.Create(Of frmMexicoSetup)()
            setupForm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The values double as ComboBox1 item indices, so reordering the combo items or this enum
    ''' changes which setup runs and when the button shows.
    ''' </summary>
    Public Enum Localization As Integer
        None = 0
        Mexico = 1
        Italy = 2
    End Enum

#End Region

#End Region

End Class
