' Sets up and tears down the discount-code setup form. On load it fills the discount-code,
' blackout and accounting-code tables and sets up the grids. It then copies the weekday and
' weekend confirm and cancel codes, the rate-level flag and the fixed-discount limits from the
' first system-parameter row into the controls. On close it commits pending grid edits and writes
' back only the changed rows of the discount-code and blackout tables. SetupgrdPackagecboBoxes
' builds the lists behind the drop-downs and the four weekday/weekend combos, most of them headed
' by a blank entry with ID -1, the value Load selects when a setting is null.
Option Compare Text

Imports BelroVan.Business

Imports Utility = BelroVan.Business.Utility

Partial Public Class frmSetRatDis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists bound to the confirm and cancel combos, kept as fields so they stay alive while the
    ''' form shows them. The weekday and weekend combos get separate list objects so each has its
    ''' own binding position, and a selection in one does not move the other.
    ''' </summary>
    Dim mArrConfirmCodeW, mArrConfirmCodeE As ArrayList, _
        marrCXLCodeW, marrCXLCodeE, marrCXLCode, _
        marrConfirmCode As ArrayList

    ''' <summary>
    ''' Returns one more than the number of rows in the column that match sEntry, so the
    ''' entry being checked is counted too. For example, two existing matches give 3. Matching
    ''' ignores case and surrounding spaces.
    ''' </summary>
    Private Function GetEntryCount(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        ' Option Compare Text already makes the equality below case-insensitive. Only the cell
        ' text is trimmed, and sEntry is compared exactly as passed.
        Dim i As Integer, iCount As Integer

        ' Starts at 1 so the result counts the entry itself; with no matching rows, or an empty
        ' grid, the result is 1.
        iCount = 1
        For i = 0 To grdDiscountCode.RowCount - 1
            If Trim(UCase(Trim(grdDiscountCode.Columns(iColumn).CellText(i)))) = UCase(sEntry) Then
                iCount = iCount + 1
            End If
        Next i
        Return iCount
    End Function

    Private Sub frmSetRatDis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_bFormHasFocus = True
        bIsNewRow = False

        ' Rows come back sorted by DiscountCode, so the first row is the lowest code.
        dtDiscountCode = Business.Management.DiscountCodeSetup(" ORDER BY DiscountCode ")
        dtBlockout = Globals.Tables.DiscountBlockOut("")
        dtAccountingCode = Globals.Tables.AccountingCode("where guestLedger = 1 and AcctTypeID = 1 and active = 1 and AcctRevTypeID = 6")

        SetupgrdDiscountCode()
        ' DiscountCodeID is set only when a row exists; with an empty table it keeps whatever
        ' value it already held.
        If dtDiscountCode.Rows.Count > 0 Then
            DiscountCodeID = dtDiscountCode.Rows(0).Item(0)
        End If
        SetupgrdBlackout()

        ' A null parameter maps to -1, the ID of the blank entry at the head of each code list, so
        ' a missing setting shows as an empty choice. IIf evaluates both branches, but both are
        ' plain reads of the same row.
        cboWD_ConfirmCodeID.SelectedValue = IIf(mdtSysParam.Rows(0)("WD_ConfirmCodeID") Is DBNull.Value, -1, mdtSysParam.Rows(0)("WD_ConfirmCodeID"))
        cboWE_ConfirmCodeID.SelectedValue = IIf(mdtSysParam.Rows(0)("WE_ConfirmCodeID") Is DBNull.Value, -1, mdtSysParam.Rows(0)("WE_ConfirmCodeID"))
        cboWD_CXLCodeID.SelectedValue = IIf(mdtSysParam.Rows(0)("WD_CXLCodeID") Is DBNull.Value, -1, mdtSysParam.Rows(0)("WD_CXLCodeID"))
        cboWE_CXLCodeID.SelectedValue = IIf(mdtSysParam.Rows(0)("WE_CXLCodeID") Is DBNull.Value, -1, mdtSysParam.Rows(0)("WE_CXLCodeID"))
        ' The checkbox can be changed only by the employee whose ID is 1; everyone else sees the
        ' stored value read-only.
        chkRateLevelEnabled.Checked = mdtSysParam.Rows(0)("RateLevelEnabled")
        chkRateLevelEnabled.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1

        ' "#0.00" always shows at least one integer digit and two decimals, e.g. 5 becomes "5.00"
        ' and 0.5 becomes "0.50".
        txtFixedDiscountMax.Text = Format(mdtSysParam.Rows(0)("FixedDiscountMax"), "#0.00")
        txtFixedDiscountMin.Text = Format(mdtSysParam.Rows(0)("FixedDiscountMin"), "#0.00")
        txtFixedDiscountDelta.Text = Format(mdtSysParam.Rows(0)("FixedDiscountDelta"), "#0.00")
        ' Non-supervisors can see the fixed-discount limits but cannot edit them.
        If Not Globals.VM_EmpLogIn.Supervisor Then
            txtFixedDiscountMax.Enabled = False
            txtFixedDiscountMin.Enabled = False
            txtFixedDiscountDelta.Enabled = False
        End If
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        m_bFormHasFocus = False
        ' Commits any cell still being edited into the bound table; without this, GetChanges would
        ' miss the last edit.
        grdDiscountCode.UpdateData()
        Try
            ' GetChanges returns Nothing when nothing changed, so the update is skipped. Each
            ' table is saved in its own Try, so a failed discount-code save still lets the
            ' blackout save run.
            If Not dtDiscountCode.GetChanges Is Nothing Then Globals.Tables.Update(dtDiscountCode.GetChanges)
        Catch eX As Exception
            MsgBox(m_sMsg_16_Caught_exception & ": " & eX.Message)
        End Try

        grdBlackout.UpdateData()
        Try
            If Not dtBlockout.GetChanges Is Nothing Then Globals.Tables.Update(dtBlockout.GetChanges)
        Catch eX As Exception
            MsgBox(m_sMsg_16_Caught_exception & ": " & eX.Message)
        End Try
        ' Called last so the Closed event is raised only after both saves have been attempted.
        MyBase.OnClosed(e)
    End Sub

    Private Sub SetupgrdPackagecboBoxes()

        '  AcctCode
        '-----------------------------------------------------------------------
        marrAcctCodes = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "GuestLedger = 1 And AcctTypeID = 1 And AcctPostingTypeID = 1  AND AcctRevTypeID = 6 And IsDebit = 0 And Active = 1", "AcctCode", True)
        ' A blank entry with ID -1 goes first so a row can be left without an account code.
        Dim C1CodeInit As New ComboArray("", -1)
        marrAcctCodes.Insert(0, C1CodeInit)
        cboAcctCode.DataSource = marrAcctCodes    ' Set the data source
        cboAcctCode.DisplayMember = "Description"
        cboAcctCode.ValueMember = "ID"
        cboAcctCode.ValueTranslate = True
        ' Column 0 holds the ID and is hidden; only the description column is shown.
        ' ValueTranslate makes the grid show the description for the stored ID.
        cboAcctCode.DisplayColumns(0).Visible = False
        cboAcctCode.DisplayColumns(1).Width = 125
        cboAcctCode.Width = 85
        cboAcctCode.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboAcctCode.ColumnHeaders = False
        cboAcctCode.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        Try
            marrDiscType = New ArrayList
            ' Each Insert goes to index 0, so the final order is Flat Amt (2), % Disc (1),
            ' Excp/Fixed (0).
            marrDiscType.Insert(0, New ComboArray("Excp/Fixed", 0))
            marrDiscType.Insert(0, New ComboArray("% Disc", 1))
            marrDiscType.Insert(0, New ComboArray("Flat Amt", 2))
            cboDiscountType.DataSource = marrDiscType    ' Set the data source
            cboDiscountType.DisplayMember = "Description"
            cboDiscountType.ValueMember = "ID"
            cboDiscountType.ValueTranslate = True
            cboDiscountType.DisplayColumns(0).Visible = False
            cboDiscountType.DisplayColumns(1).Width = 125
            cboDiscountType.Width = 85
            cboDiscountType.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
            cboDiscountType.ColumnHeaders = False
            cboDiscountType.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        Catch
            'Nothing to worry about.
        End Try

        ' An exception anywhere in this block leaves every list after the failing step unbound,
        ' and a message is shown.
        Try
            '--- Confirm Codes
            marrConfirmCode = Utility.BuildComboArray( _
                    "TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", _
                    "", "", "", "ConfCode", True)
            ' The drop-down lists are sorted by code text (confirm) and by ListOrderID (cancel),
            ' while the weekday/weekend combo lists below are sorted by ID.
            marrConfirmCode.Insert(0, New ComboArray("", -1))
            '---- CXL Codes
            marrCXLCode = Utility.BuildComboArray( _
                    "TW_CXLCode", "CodeDesc", "TW_CXLCodeID", _
                    "", "", "", "ListOrderID", True)
            marrCXLCode.Insert(0, New ComboArray("", -1))

            '  MyComboConfirm
            '---------------------------------------------------------------------------------------------------------------
            MyComboConfirm.DataSource = marrConfirmCode    ' Set the data source
            MyComboConfirm.DisplayMember = "Description"
            MyComboConfirm.ValueMember = "ID"
            MyComboConfirm.ValueTranslate = True
            MyComboConfirm.DisplayColumns(0).Visible = False
            MyComboConfirm.DisplayColumns(1).Width = 125
            MyComboConfirm.Width = 85
            MyComboConfirm.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
            MyComboConfirm.ColumnHeaders = False
            MyComboConfirm.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            '  MyComboCXL
            '---------------------------------------------------------------------------------------------------------------
            MyComboCXL.DataSource = marrCXLCode    ' Set the data source
            MyComboCXL.DisplayMember = "Description"
            MyComboCXL.ValueMember = "ID"
            MyComboCXL.ValueTranslate = True
            MyComboCXL.DisplayColumns(0).Visible = False
            MyComboCXL.DisplayColumns(1).Width = 125
            MyComboCXL.Width = 85
            MyComboCXL.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
            MyComboCXL.ColumnHeaders = False
            MyComboCXL.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            '--- Confirm Codes - Weekdays
            mArrConfirmCodeW = Utility.BuildComboArray( _
                    "TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", _
                    "", "", "", "TW_ConfirmationCodeID", True)
            ' The weekday and weekend lists come from identical queries but are built as separate
            ' objects (see the field comment).
            mArrConfirmCodeW.Insert(0, New ComboArray("", -1))
            '--- Confirm Codes - Weekends
            mArrConfirmCodeE = Utility.BuildComboArray( _
                    "TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", _
                    "", "", "", "TW_ConfirmationCodeID", True)
            mArrConfirmCodeE.Insert(0, New ComboArray("", -1))

            '---- CXL Codes - Weekdays
            marrCXLCodeW = Utility.BuildComboArray( _
                    "TW_CXLCode", "CodeDesc", "TW_CXLCodeID", _
                    "", "", "", "TW_CXLCodeID", True)
            marrCXLCodeW.Insert(0, New ComboArray("", -1))
            '---- CXL Codes - Weekends
            marrCXLCodeE = Utility.BuildComboArray( _
                    "TW_CXLCode", "CodeDesc", "TW_CXLCodeID", _
                    "", "", "", "TW_CXLCodeID", True)
            marrCXLCodeE.Insert(0, New ComboArray("", -1))

            With cboWD_ConfirmCodeID
                .DataSource = mArrConfirmCodeW
                .DisplayMember = "Description"
                .ValueMember = "ID"
                ' 0 is only an initial selection; Load then sets the stored parameter value, or -1
                ' for blank.
                .SelectedValue = 0
            End With
            ' Adds the shared key handler to each of the four combos.
            AddHandler cboWD_ConfirmCodeID.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

            With cboWE_ConfirmCodeID
                .DataSource = mArrConfirmCodeE
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboWE_ConfirmCodeID.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

            With cboWD_CXLCodeID
                .DataSource = marrCXLCodeW
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboWD_CXLCodeID.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

            With cboWE_CXLCodeID
                .DataSource = marrCXLCodeE
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboWE_CXLCodeID.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        Catch eX As Exception
            MsgBox(m_sMsg_16_Caught_exception & ": " & eX.Message)
        End Try
        Try
            ' No blank entry is inserted here, so the rate-level list holds only the RateLevel
            ' rows, sorted by CodeTW.
            marrRateLevel = Utility.BuildComboArray("RateLevel", "CodeTW", "RateLevelID", "", "", "", "CodeTW", True)
            MyComboRateLevel.DataSource = marrRateLevel
            MyComboRateLevel.DisplayMember = "Description"
            MyComboRateLevel.ValueMember = "ID"
            MyComboRateLevel.ValueTranslate = True
            MyComboRateLevel.DisplayColumns(0).Visible = False
            MyComboRateLevel.DisplayColumns(1).Width = 125
            MyComboRateLevel.Width = 85
            MyComboRateLevel.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
            MyComboRateLevel.ColumnHeaders = False
            MyComboRateLevel.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        Catch ex As Exception
            MsgBox(m_sMsg_16_Caught_exception & ": " & ex.Message)

        End Try


    End Sub

End Class
