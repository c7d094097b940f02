' Edits the tax setup: system-wide tax settings held in one SystemParam row, the accounting codes
' used as revenue, flat and sales taxes, and tax-exempt codes, which appear only for the
' Italy-local setting. Load fetches the accounting codes, the system parameters and the revenue
' tax report order. It then fills the text boxes, the check boxes and four C1 grids, whose code
' columns show AcctCode but store AcctCodeID. Text box and check box handlers write straight into
' the SystemParam row, while grid edits stay in each grid's own table and set a per-grid modified
' flag. On close the row is saved, and the grids are copied back onto the accounting code, report
' order and exempt code tables only if a flag is set; toggling Tax Inclusive instead writes
' percents, and may run SQL, at once. Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetProTax

    ''' <summary>
    ''' Texts for the message boxes, prompts and grid captions this form shows; the code below
    ''' refers to these fields rather than to literals.
    ''' </summary>
    Public m_sMsg_28_NEW_REV_TAX_P_is_not_valid As String = "NEW REV. TAX % is not valid."
    Public m_sMsg_22_The_Date_is_not_valid As String = "The Date is not valid."
    Public m_sMsg_80_This_option_will_only_allow_one_revenue As String = "This option will only allow one revenue tax, the rest will be removed. Continue?"
    Public m_sMsg_32_Cannot_update_System_Parameters As String = "Cannot update System Parameters."
    Public m_sMsg_22_Could_not_setup_grids As String = "Could not setup grids."
    Public m_sMsg_29_Could_not_load_System_tables As String = "Could not load System Business.Globals.Tables."
    Public m_sMsg_9_LC_as_a_tax As String = "as a tax."
    Public m_sMsg_14_Can_not_assign As String = "Can not assign"
    Public m_sMsg_14_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_14_No_Delete As String = "No Deletions"
    Public m_sMsg_20_Delete_posting_code As String = "Delete posting code?"
    Public m_sMsg_20_Delete_exempt_code As String = "Delete exempt code?"
    Public m_sMsg_20_Delete_exempt_code_disallowed As String = "Deletion of exempt codes are dis-allowed?"
    Public m_sMsg_6_UC_AMOUNT As String = "AMOUNT"
    Public m_sMsg_8_Caution As String = "Caution!"
    Public m_sMsg_65_Deleting_a_revenue_tax_may_affect_curre As String = "Deleting a revenue tax may affect current reservations. Continue?"
    Public m_sMsg_67_Only_one_revenue_tax_is_allowed_when_Ta As String = "Only one revenue tax is allowed when Tax Inclusive flag is checked."
    Public m_sMsg_16_Data_entry_error As String = "Data entry error"
    Public m_sMsg_23_Accounting_code_in_use As String = "Accounting code in use."
    Public m_sMsg_23_Tax_Exempt_code_in_use As String = "Tax exempt code in use."
    Public m_sMsg_2_UC_NO As String = "NO"
    Public m_sMsg_3_UC_YES As String = "YES"
    Public m_sMsg_15_UC_POST_SEPARATELY As String = "POST SEPARATELY"
    Public m_sMsg_10_UC_PERCENTAGE As String = "PERCENTAGE"
    Public m_sMsg_12_UC_DEDUCTION As String = "DEDUCTION CODE"
    Public m_sMsg_12_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_9_UC_ACCT_CODE As String = "ACCT CODE"
    Public m_sMsg_10_UC_ACCT_TYPE As String = "TYPE"
    Public m_sMsg_4_Post As String = "Post"
    Public m_sMsg_7_Percent As String = "Percent"
    Public m_sMsg_8_AcctCode As String = "AcctCode"
    Public m_sMsg_31_Error_Updating_Accounting_Codes As String = "Error Updating Accounting Codes"
    Public m_sMsg_39_Error_Updating_Revenue_Tax_Report_Order As String = "Error Updating Revenue Tax Report Order"
    Public m_sMsg_36_Caught_exception_in_saving_SysParams As String = "Caught exception in saving SysParams"

    ''' <summary>
    ''' Zero-based slots into _gridMods, one per grid. It is kept apart from GridType, whose values
    ''' start at 1 and pick the grid that GetEntryCount scans.
    ''' </summary>
    Private Enum ControlId
        Flat
        Revenue
        Sales
        Exempt
    End Enum

    ''' <summary>
    ''' Picks the grid that GetEntryCount scans for duplicate codes.
    ''' </summary>
    Private Enum GridType
        Revenue = 1
        Flat = 2
        Sales = 3
        Exempt = 4
    End Enum

    ''' <summary>
    ''' Filled by LoadSystemTables. Its first table holds the single row that the text boxes and
    ''' check boxes read at load and write back through their handlers and through SaveSystemParam.
    ''' </summary>
    Private _systemParam As DataSet = New DataSet()
    ''' <summary>
    ''' Every accounting code row. The grid drop-downs and grid contents are filtered views of it,
    ''' and OnClosed writes AcctRevTypeID, TaxPercent, ChargeAmount, PostSeparately and
    ''' DeductionCodeID back into it.
    ''' </summary>
    Private _accountingCodes As DataSet = New DataSet()
    ''' <summary>
    ''' Filled by GetExemptionGridData, not by LoadSystemTables. When exempt codes are not shown it
    ''' stays an empty DataSet, and OnClosed skips it because it reports no changes.
    ''' </summary>
    Private _taxExemptCodes As DataSet = New DataSet
    ''' <summary>
    ''' Slot table for revenue taxes. Column 1 of each row holds the AcctCodeID placed in that slot,
    ''' or DBNull for an empty slot; rows created here get 1 to 5 in column 0. GetRevenueGridData
    ''' reads rows 0 to 4 and UpdateRevTaxReportOrder writes them.
    ''' </summary>
    Private _revTaxReportOrder As DataSet = New DataSet()
    ''' <summary>
    ''' View of type-1 revenue codes built in GetRevenueGridData; grdRevenue_BeforeColUpdate uses
    ''' its Count to refuse code changes while Tax Inclusive is checked.
    ''' </summary>
    Private _revenueCodes As DataView = New DataView
    ''' <summary>
    ''' Per-grid modified flags indexed by ControlId. OnClosed copies grid data back only if any
    ''' flag is True, and each grid's Before* handlers overwrite their own flag.
    ''' </summary>
    Private ReadOnly _gridMods(4) As Boolean
    ''' <summary>
    ''' Grid data tables, replaced by the Get*GridData functions and bound to their grids; OnClosed
    ''' walks their row counts when copying grid values back.
    ''' </summary>
    Private _revenueTable As System.Data.DataTable = New DataTable("mrTable")
    Private _flatTable As System.Data.DataTable = New DataTable("mfTable")
    Private _salesTable As System.Data.DataTable = New DataTable("msTable")
    Private _exemptionTable As System.Data.DataTable = New DataTable("meTable")
    ''' <summary>
    ''' True until the matching Setupgrd* routine has built its drop-down value items once; the
    ''' Get*GridData functions take their full-load branch only while it is True.
    ''' </summary>
    Private _isRevenuePendingSetup As Boolean = True
    Private _isFlatPendingSetup As Boolean = True
    Private _isSalesPendingSetup As Boolean = True
    Private _isExemptionPendingSetup As Boolean = True
    ''' <summary>
    ''' Tracks whether the form is active. The flat and revenue grids show their duplicate-code
    ''' message only while it is True; it is False from FormClosing onward, so a duplicate found
    ''' then is refused without a message.
    ''' </summary>
    Private _formHasFocus As Boolean
    ''' <summary>
    ''' True only while Load runs, so change handlers raised when Load fills the controls neither
    ''' write back into the SystemParam row nor prompt the user.
    ''' </summary>
    Private _isFormLoading As Boolean = False
    ''' <summary>
    ''' Set when LoadSystemTables fails; Load then closes the form and OnClosed skips every save.
    ''' </summary>
    Private _loadFailed As Boolean = False
    ''' <summary>
    ''' Read once in the constructor; decides whether the exempt code group and the deduction
    ''' columns of the sales and revenue grids are shown.
    ''' </summary>
    Private ReadOnly _isItalyLocal As Boolean = False

    Public Sub New()
        InitializeComponent()
        _isItalyLocal = Globals.Country.IsItalyLocal
    End Sub

    ''' <summary>
    ''' Copies the SystemParam row into the text boxes: a null value shows as an empty box, except
    ''' TaxName, which shows GST.
    ''' </summary>
    Private Sub SetupTxtBoxes()
        ' Grab current values of the following from System table SystemParam

        Dim r As DataRow = _systemParam.Tables(0).Rows(0)

        txtAutoExempt.Text = CStr(IIf(r("TaxExemptDays") Is DBNull.Value, String.Empty, r("TaxExemptDays")))
        Me.txtTaxChange.Text = CStr(IIf(r("EffectiveRevTaxInclusiveDate") Is DBNull.Value, String.Empty, r("EffectiveRevTaxInclusiveDate")))
        Me.txtNewTaxPercent.Text = CStr(IIf(r("EffectiveRevTaxInclusiveNewPercent") Is DBNull.Value, String.Empty, r("EffectiveRevTaxInclusiveNewPercent")))
        Me.txtTaxName.Text = CStr(IIf(r("TaxName") Is DBNull.Value, "GST", r("TaxName")))

        r = Nothing
    End Sub

    Private Sub SetupCheckBoxes()
        ' Only the login with EmployeeID 1 can change Tax Inclusive; for everyone else the box
        ' only shows the stored value.
        Me.ChkTaxInclusive.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1

        Dim r As DataRow = _systemParam.Tables(0).Rows(0)

        ' Runs while _isFormLoading is True, so the CheckedChanged handlers these assignments
        ' raise do not write back into the row.
        Me.cbCompedNights.Checked = CBool(r("TaxExemptComps"))
        Me.cbFreeNights.Checked = CBool(r("TaxExemptFreeNights"))
        Me.ChkTaxInclusive.Checked = CBool(r("TaxInclusive"))

        r = Nothing
    End Sub

    ''' <summary>
    ''' Works directly on the database in one batch, not on the form's DataSets.
    ''' </summary>
    Private Shared Sub RemovedExtraRevenueTaxCodes()
        ' Codes held in report order slots after the first get AcctRevTypeID 6, and only then are
        ' those slots emptied. The order matters, because the first statement finds the codes
        ' through the very slots the second statement clears.
        Dim sSQL As String = " Update AccountingCode Set AcctRevTypeID = 6 Where AcctCodeID In (Select AcctCodeID from RevTaxReportOrder Where RTOrderID > 1 and AcctCodeID Is Not Null)" & vbCrLf
        sSQL &= " Update RevTaxReportOrder Set AcctCodeID = Null Where RTOrderID > 1"
        Globals.SQLServer.ExecSQL(sSQL)
    End Sub

    ''' <summary>
    ''' Counts filled report order slots in the database, not in the form's tables. When the query
    ''' gives no usable result it returns 2, so DoWhenTaxInclusiveChecked still asks the user before
    ''' going on.
    ''' </summary>
    Private Shared Function GetRevenueTaxCount() As Integer
        Dim dt As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select Count(*) From RevTaxReportOrder Where AcctCodeID IS NOT NULL", "NewTable")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then Return CInt(dt.Rows(0)(0))
        Return 2
    End Function

    Private Function GridsModified() As Boolean
        ' True if any grid handler last accepted an edit or a delete for its grid.
        Return _gridMods.Any(Function(b) b)
    End Function

    ' This function counts entries in the specified grid.
    ' The columnIdx argument can be useful in the event new columns are added, due to changes
    ' in the SalesTaxCode data table.
    Private Function GetEntryCount(gridId As GridType, entry As String, columnIdx As Integer) As Integer
        ' A GridType outside these cases falls through, and the function returns the Integer
        ' default of 0.
        Select Case gridId
            Case GridType.Flat : Return CalculateEntryCount(grdFlat, columnIdx, entry)

            Case GridType.Revenue : Return CalculateEntryCount(grdRevenue, columnIdx, entry)

            Case GridType.Sales : Return CalculateEntryCount(grdSales, columnIdx, entry)

            Case GridType.Exempt : Return CalculateEntryCount(grdExempt, columnIdx, entry)
        End Select
    End Function

    ''' <summary>
    ''' Example: the entry "TAX1" matches a cell showing " tax1 ", since the cell is trimmed and
    ''' both sides are upper-cased; the entry itself is not trimmed here, so callers pass it already
    ''' trimmed.
    ''' </summary>
    Private Function CalculateEntryCount(grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, column As Integer, entry As String) As Integer
        Dim row = 0
        Dim count = 0
        While (row < grid.RowCount)
            ' Matching trims and ignores case, and every row of the grid (RowCount)
            ' is compared. Callers pass the column's display text and treat a count above one as
            ' a duplicate.
            If Trim$(UCase$(Trim$(grid.Columns(column).CellText(row)))) = UCase$(entry) Then
                count = count + 1
            End If
            row = row + 1
        End While
        Return count
    End Function

    ''' <summary>
    ''' A checked Tax Inclusive box enables the new-percent box, the change-date box, the calendar
    ''' button and the tax name box; an unchecked box disables all four.
    ''' </summary>
    Private Sub UpdateTaxInclusiveControlDisplay()
        Dim enabled = ChkTaxInclusive.Checked
        txtNewTaxPercent.Enabled = enabled
        txtTaxChange.Enabled = enabled
        pbArrivalEnd.Enabled = enabled
        txtTaxName.Enabled = enabled
    End Sub

    ' The grid gets updated with a revised tax percent when the user changes the
    ' value of the chkTaxInclusive checkbox.
    ' The modified percent value will be stored in SysParam.TaxPercent when the form
    ' is closed and/or by the form's Check Code validation function.
    Private Function ChangePercentInGrid(dPercent As Double, bUp As Boolean) As Double

        ' If the Tax Inclusive flag is not checked, then this function has no
        ' effect on the tax percent amount.
        If Not ChkTaxInclusive.Checked Then
            ' With Tax Inclusive unchecked, grids show stored percents unchanged, both when
            ' loading and when saving.
            Return dPercent
        Else
            ' TAX INCLUSIVE ENABLED!
            ' If bUp flag is true (given value needs to be Increased by percent),
            ' then calculate value as follows:
            If bUp Then
                ' Grosses up a stored rate for display: 10 gives 100 * 10 / 90 = 11.11. The other
                ' branch reverses it on save: 11.11 / 1.1111 = 9.999 after rounding to three
                ' places, so a load-and-save round trip can shift the last digit.
                Return Math.Round((100 * dPercent / (100 - dPercent)), 2)
            Else
                ' If bUp flag is false (given value needs to be decreased by percent),
                ' then calculate the value as follows:
                Return Math.Round((dPercent / (1 + (dPercent / 100))), 3)
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads the three DataSets the rest of the form depends on. Any failure sets _loadFailed,
    ''' which stops Load and makes OnClosed skip saving.
    ''' </summary>
    Private Sub LoadSystemTables()

        Try
            ' Get General Ledger Accounting Codes
            _accountingCodes = Business.Management.GetAccountingCodes()

            'Get System Parameters
            _systemParam = Business.Management.GetSystemParam()

            ' Get Revenue Tax Report Order
            _revTaxReportOrder = Business.Management.GetRevTaxReportOrder()

        Catch ex As Exception
            _loadFailed = True
            MsgBox(m_sMsg_29_Could_not_load_System_tables & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the revenue grid first, then the flat, sales and exempt grids. An exception in one
    ''' grid stops the grids after it, and a single message reports it.
    ''' </summary>
    Private Sub SetupGrids()
        Try
            SetupgrdRevenue()
            SetupgrdFlat()
            SetupgrdSales()
            SetupgrdExempt()

        Catch ex As Exception
            MsgBox(m_sMsg_22_Could_not_setup_grids & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Saves on close in a fixed order. Validate commits the focused control, SaveSystemParam
    ''' copies the text boxes into the SystemParam row, and that row is written. Grid data is copied
    ''' back only when GridsModified is True: revenue, flat and sales codes are reset to type 6, and
    ''' codes still present in a grid are then set to 1, 2 or 3. The report order is saved inside
    ''' this path, and exempt and accounting codes are saved at its end.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim dt As System.Data.DataTable
        Dim dt2 As System.Data.DataTable
        Dim iRow As Integer
        dt = New DataTable
        ' After a failed load the tables may be incomplete, so nothing is saved.
        If _loadFailed Then
            MyBase.OnClosed(e)
            Exit Sub
        End If

        ' Raises Validating on the focused control, such as txtAutoExempt, so its last value
        ' reaches the row before the save.
        Me.Validate()

        SaveSystemParam()
        ' Ends any edit the binding context holds on the SystemParam table before HasChanges is
        ' checked.
        Me.BindingContext(_systemParam, "SystemParam").EndCurrentEdit()
        Try
            If _systemParam.HasChanges AndAlso Not _systemParam.HasErrors Then
                Globals.Tables.Update(_systemParam.Tables(0))
                _systemParam.AcceptChanges()
            End If

        Catch ex As System.Exception
            ' A failed SystemParam save only shows this message; the grid saves below still run.
            MsgBox(m_sMsg_36_Caught_exception_in_saving_SysParams & ": " & ex.Message)
        End Try


        If GridsModified() Then
            ' Commits each grid's pending cell edit into its bound table so the loops below read
            ' final values.
            grdFlat.UpdateData()
            grdRevenue.UpdateData()
            grdSales.UpdateData()
            grdExempt.UpdateData()

            ' Resets every code currently typed 1, 2 or 3 to 6. The loops below set the type again
            ' for each code still in a grid, so a code cleared from every grid ends up as 6.
            For iRow = 0 To _accountingCodes.Tables(0).Rows.Count - 1
                If _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 1 _
                    OrElse _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 2 _
                    OrElse _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 3 Then
                    _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 6
                End If
            Next

            'Then update it for all that are still revenue taxes
            For iCount As Integer = 0 To _revenueTable.Rows.Count - 1
                For iRow = 0 To _accountingCodes.Tables(0).Rows.Count - 1
                    ' Column 0 stores AcctCodeID, but with Translate on, CellText returns the
                    ' AcctCode shown in the drop-down, which is why it is compared with the
                    ' AcctCode field. Blank rows match no code.
                    If _accountingCodes.Tables(0).Rows(iRow)("AcctCode") = grdRevenue.Columns(0).CellText(iCount) Then
                        _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 1
                        ' A blank percent leaves TaxPercent unchanged. Otherwise the shown percent
                        ' is passed with bUp False to undo the gross-up applied at load.
                        If grdRevenue.Columns(1).CellText(iCount) <> "" Then _
                            _accountingCodes.Tables(0).Rows(iRow)("TaxPercent") = ChangePercentInGrid(Convert.ToDecimal(grdRevenue.Columns(1).CellText(iCount)), False)

                        ' Column 2's value items store the strings True and False, which CBool
                        ' reads.
                        _accountingCodes.Tables(0).Rows(iRow)("PostSeparately") = CBool(grdRevenue.Columns(2).CellValue(iCount))
                        ' The blank deduction item has value 0, and load shows a null
                        ' DeductionCodeID as 0, so both a blank cell and 0 are saved as null.
                        If String.IsNullOrWhiteSpace((grdRevenue.Columns(3).CellValue(iCount))) OrElse (grdRevenue.Columns(3).CellValue(iCount)) = 0 Then
                            _accountingCodes.Tables(0).Rows(iRow)("DeductionCodeID") = DBNull.Value
                        Else
                            _accountingCodes.Tables(0).Rows(iRow)("DeductionCodeID") = grdRevenue.Columns(3).CellValue(iCount)
                        End If
                    End If
                Next
            Next

            dt.Clear()

            ' Saved before the flat, sales and exempt copies below; its database write has its own
            ' Try, so a failure there only shows a message and the copies below still run.
            UpdateRevTaxReportOrder()

            '* _FLAT GRID_
            For iCount As Integer = 0 To _flatTable.Rows.Count - 1
                For iRow = 0 To _accountingCodes.Tables(0).Rows.Count - 1
                    ' Flat rows set type 2 and ChargeAmount. The amount comes from CellValue, the
                    ' stored value, not from the currency text the column displays.
                    If _accountingCodes.Tables(0).Rows(iRow)("AcctCode") = grdFlat.Columns(0).CellText(iCount) Then
                        _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 2
                        If grdFlat.Columns(1).CellText(iCount) <> "" Then _
                            _accountingCodes.Tables(0).Rows(iRow)("ChargeAmount") = Convert.ToDecimal(grdFlat.Columns(1).CellValue(iCount))
                    End If
                Next
            Next

            '* _SALES GRID_
            ' Transfer updated Sales table to AccountingCodes table
            For iCount As Integer = 0 To _salesTable.Rows.Count - 1
                For iRow = 0 To _accountingCodes.Tables(0).Rows.Count - 1
                    ' Sales rows set type 3 and convert the percent back as the revenue rows do;
                    ' the deduction code is in column 2 here rather than column 3.
                    If _accountingCodes.Tables(0).Rows(iRow)("AcctCode") = grdSales.Columns(0).CellText(iCount) Then
                        _accountingCodes.Tables(0).Rows(iRow)("AcctRevTypeID") = 3
                        If grdSales.Columns(1).CellText(iCount) <> "" Then _
                             _accountingCodes.Tables(0).Rows(iRow)("TaxPercent") = ChangePercentInGrid(Convert.ToDecimal(grdSales.Columns(1).CellText(iCount)), False)
                        If String.IsNullOrEmpty(grdSales.Columns(2).CellValue(iCount)) OrElse grdSales.Columns(2).CellValue(iCount) = 0 Then
                            _accountingCodes.Tables(0).Rows(iRow)("DeductionCodeID") = DBNull.Value
                        Else
                            _accountingCodes.Tables(0).Rows(iRow)("DeductionCodeID") = grdSales.Columns(2).CellValue(iCount)
                        End If
                    End If
                Next
            Next

            '_EXEMPTION GRID
            ' Transfer updated Exemptions to TaxExemptCodes table
            For iCount As Integer = 0 To _exemptionTable.Rows.Count - 1
                ' Looks for an existing exempt code by its text. When the loop ends without Exit
                ' For, iRow equals the row count, which the check below reads as not found.
                For iRow = 0 To _taxExemptCodes.Tables(0).Rows.Count - 1
                    If _taxExemptCodes.Tables(0).Rows(iRow)("TaxExemptCode") = grdExempt.Columns(0).CellText(iCount) Then
                        ' Column 1 stores the nature code ID behind its drop-down text, so CInt
                        ' reads the ID.
                        _taxExemptCodes.Tables(0).Rows(iRow)("TaxExemptNature") = CInt(grdExempt.Columns(1).CellValue(iCount))
                        _taxExemptCodes.Tables(0).Rows(iRow)("TaxExemptCodeDesc") = grdExempt.Columns(2).CellText(iCount)
                        Exit For
                    End If
                Next
                If iRow > _taxExemptCodes.Tables(0).Rows.Count - 1 Then
                    ' A new exempt code is added only with a code, a numeric nature above 0 and a
                    ' description; an incomplete row is dropped without a message.
                    If grdExempt.Columns(0).CellText(iCount) <> "" AndAlso IsNumeric(grdExempt.Columns(1).CellValue(iCount)) AndAlso CInt(grdExempt.Columns(1).CellValue(iCount)) > 0 AndAlso grdExempt.Columns(2).CellText(iCount) <> "" Then
                        Dim dr(3) As Object
                        ' Values are placed by column position of the exempt codes table, so this
                        ' depends on that table's column order; position 0 is set to 0.
                        dr(0) = 0
                        dr(1) = grdExempt.Columns(0).CellText(iCount)
                        dr(2) = CInt(grdExempt.Columns(1).CellValue(iCount))
                        dr(3) = grdExempt.Columns(2).CellText(iCount)
                        _taxExemptCodes.Tables(0).Rows.Add(dr)
                    End If
                End If
            Next

            Try
                ' Exempt codes are written first. If that throws, the Catch below also skips the
                ' accounting codes and the deduction code update.
                If _taxExemptCodes.HasChanges AndAlso (Not _taxExemptCodes.HasErrors) Then
                    Globals.Tables.Update(_taxExemptCodes.Tables(0))
                    _taxExemptCodes.AcceptChanges()
                End If
                If _accountingCodes.HasChanges() Then
                    ' Only the changed accounting code rows are sent, in a copy renamed
                    ' AccountingCode; accepting changes on both the copy and the source marks the
                    ' rows as saved.
                    dt2 = _accountingCodes.GetChanges.Tables(0)
                    dt2.TableName = "AccountingCode"
                    If Not _accountingCodes.HasErrors Then
                        Globals.Tables.Update(dt2)
                        dt2.AcceptChanges()
                        _accountingCodes.AcceptChanges()
                    End If
                End If
                ' For the Italy-local setting the VAT exemption service then updates deduction
                ' codes. It runs only after both saves above succeed, since an exception there
                ' jumps to the Catch.
                If Globals.Country.IsItalyLocal() Then
                    Dim vatService = New Business.VatExemptionValidationService()
                    vatService.UpdateDeductionCodes()
                End If
            Catch ex As System.Exception
                MsgBox(m_sMsg_31_Error_Updating_Accounting_Codes & ": " & ex.Message)
            End Try

        End If
        ' Reached on every path except a failed load, which calls the base method earlier.
        MyBase.OnClosed(e)

    End Sub

    ' Enforces precision to not exceed the given total digits and digits after the decimal point.
    Private Function EnforcePrecision(value As Decimal, total As Integer, after As Integer) As Decimal
        ' Counts the characters of the value's string form, less one when it holds a '.', and
        ' divides by 10 once for each character beyond total, then rounds to after places with
        ' midpoints away from zero. A minus sign counts as a character. Example with total 3 and
        ' after 4: 12345 has two extra digits and becomes 123.45; with total 19, 2.71828 is only
        ' rounded, to 2.7183.
        Dim sRet As Decimal = value
        Dim dc As Integer = 0
        Dim sVal As String = value
        Dim iLen As Integer = Len(sVal)
        Dim lDec As Integer = InStr(value, ".")

        Dim i As Integer = 0
        If lDec > 0 Then dc = 1

        If (iLen - dc - total) > 0 Then i = (iLen - dc - total)

        While i > 0
            sRet /= 10
            i -= 1
        End While
        sRet = Math.Round(sRet, after, MidpointRounding.AwayFromZero)

        Return sRet

    End Function

    ''' <summary>
    ''' Accepts anything IsNumeric accepts, or text with exactly one slash and a number on each
    ''' side, such as "3/4"; blank input is rejected.
    ''' </summary>
    Private Function IsInputNumeric(input As String) As Boolean
        If String.IsNullOrWhiteSpace(input) Then Return False
        If IsNumeric(input) Then Return True
        Dim fraction = CStr(input).Split("/")
        Return fraction.Length = 2 AndAlso IsNumeric(fraction.First) AndAlso IsNumeric(fraction.Last)
    End Function

    ' Converts text accepted by IsInputNumeric, including a fraction such as "3/4", to a Decimal.
    Private Function InputToDecimal(input As String) As Decimal
        ' Example: "3/4" is not numeric as a whole, so it is split and gives 3 / 4 = 0.75. Call
        ' only after IsInputNumeric has passed, since other text fails the conversion.
        If IsNumeric(input) Then Return CDec(input)
        Dim fraction = CStr(input).Split("/")
        Return CDec(fraction.First) / CDec(fraction.Last)
    End Function

    ''' <summary>
    ''' Runs on close as a final copy of the three tax-inclusive text boxes into the SystemParam
    ''' row, repeating what their Leave handlers do. Empty boxes store null, and an empty tax name
    ''' falls back to GST; text that is not a valid date or number leaves the stored value
    ''' unchanged.
    ''' </summary>
    Private Sub SaveSystemParam()

        Try
            ' An empty box clears the field; the next If then does not run, because empty text is
            ' not a date.
            If txtTaxChange.Text.Length = 0 Then
                _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveDate") = DBNull.Value
            End If
            If (IsDate(txtTaxChange.Text) AndAlso _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveDate") <> txtTaxChange.Text) Then
                _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveDate") = txtTaxChange.Text
            End If

            If Len(txtNewTaxPercent.Text) = 0 Then
                _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveNewPercent") = DBNull.Value
            End If
            If (IsNumeric(txtNewTaxPercent.Text) AndAlso _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveNewPercent") <> txtNewTaxPercent.Text) Then
                _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveNewPercent") = txtNewTaxPercent.Text
            End If
            _systemParam.Tables(0).Rows(0)("TaxName") = If(Len(txtTaxName.Text) = 0, "GST", txtTaxName.Text)

        Catch e As Exception
            MsgBox(m_sMsg_32_Cannot_update_System_Parameters & vbNewLine & vbNewLine & e.Message & vbNewLine & e.StackTrace)
        End Try

    End Sub

    ' Function needs to be updated when AccountingPostingTypes changes (from flat to %, or less)
    Private Function IsValidSalesTax(sAccCode As String) As Boolean
        Dim iCount As Integer
        Dim bRet As Boolean = False
        Try
            ' Stops at the first code with this AcctCode. It is valid when its posting type is
            ' null or 2; any other posting type, a code not found, or an exception gives False.
            For iCount = 0 To _accountingCodes.Tables(0).Rows.Count - 1
                If Not _accountingCodes.Tables(0).Rows(iCount)("AcctCode") = sAccCode Then
                    Continue For
                End If
                If Not IsDBNull(_accountingCodes.Tables(0).Rows(iCount)("AcctPostingTypeID")) Then
                    If _accountingCodes.Tables(0).Rows(iCount)("AcctPostingTypeID") <> 2 Then
                        bRet = False
                        Exit For
                    End If
                End If
                bRet = True
                Exit For
            Next
        Catch e As Exception
            bRet = False
        End Try
        Return bRet

    End Function

    ''' <summary>
    ''' Runs right after Tax Inclusive is toggled and writes each revenue code's TaxPercent from the
    ''' percent shown in the grid, saving the whole accounting code table after each match. If the
    ''' box is now checked, the shown value is treated as gross and reduced, so 10 becomes 10 / 1.1
    ''' = 9.091; if unchecked, it is stored as shown. Nothing is written when grid row 0 has no
    ''' percent.
    ''' </summary>
    Private Function SaveTaxPercentAfterTaxInclChanged() As Boolean

        Dim bSuccess As Boolean = True
        Dim dPercent As Decimal
        Dim iRow As Integer
        Dim iCount As Integer
        Try
            If (grdRevenue.Columns(1).CellText(0) <> "") Then
                For iCount = 0 To _revenueTable.Rows.Count - 1
                    For iRow = 0 To _accountingCodes.Tables(0).Rows.Count - 1
                        If _accountingCodes.Tables(0).Rows(iRow)("AcctCode") = grdRevenue.Columns(0).CellText(iCount) Then
                            dPercent = Convert.ToDecimal(grdRevenue.Columns(1).CellText(iCount))
                            If ChkTaxInclusive.Checked Then
                                _accountingCodes.Tables(0).Rows(iRow)("TaxPercent") = Math.Round(dPercent / (1 + (dPercent / 100)), 3)
                            Else
                                _accountingCodes.Tables(0).Rows(iRow)("TaxPercent") = dPercent
                            End If
                            Globals.Tables.Update(_accountingCodes.Tables(0))
                            _accountingCodes.AcceptChanges()
                        End If
                    Next
                Next
            End If

        Catch e As Exception
            bSuccess = False
            MsgBox(m_sMsg_31_Error_Updating_Accounting_Codes & ": " & e.Message)
        Finally
            ' Returns False only after an exception, which has already shown a message.
            SaveTaxPercentAfterTaxInclChanged = bSuccess
        End Try
    End Function

    ''' <summary>
    ''' Order matters: the system tables must load before the check boxes, text boxes and grids read
    ''' them, and _isFormLoading stays True until all of them are filled.
    ''' </summary>
    Private Sub frmSetProTax_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        _formHasFocus = True
        _isFormLoading = True

        LoadSystemTables()
        If _loadFailed Then
            ' Closing is queued with BeginInvoke so it runs after Load returns; OnClosed then sees
            ' _loadFailed and skips saving.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End If

        SetupCheckBoxes()
        ' Called after SetupCheckBoxes so the enabled state follows the loaded Tax Inclusive
        ' value.
        UpdateTaxInclusiveControlDisplay()
        SetupTxtBoxes()
        SetupGrids()
        _isFormLoading = False
    End Sub

    ''' <summary>
    ''' These handlers keep _formHasFocus in step: Activated and Enter set it, while Deactivate,
    ''' LostFocus and FormClosing clear it.
    ''' </summary>
    Private Sub frmSetProTax_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        _formHasFocus = True
    End Sub

    Private Sub frmSetProTax_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        _formHasFocus = False
    End Sub

    Private Sub frmSetProTax_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        _formHasFocus = False
    End Sub

    Private Sub frmSetProTax_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        _formHasFocus = True
    End Sub

    Private Sub frmSetProTax_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        _formHasFocus = False
    End Sub

    Private Sub txtTaxChange_Leave(sender As Object, e As EventArgs) Handles txtTaxChange.Leave
        If Not _isFormLoading Then
            ' An empty box is allowed and stores null; any other text must parse as a date, or the
            ' message shows and focus returns to the box.
            If IsDate(txtTaxChange.Text) Or Len(txtTaxChange.Text) = 0 Then
                _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveDate") = IIf(Len(txtTaxChange.Text) = 0, DBNull.Value, txtTaxChange.Text)
            Else
                MsgBox(m_sMsg_22_The_Date_is_not_valid)
                txtTaxChange.Focus()
            End If
        End If
    End Sub

    Private Sub txtNewTaxPercent_Leave(sender As Object, e As EventArgs) Handles txtNewTaxPercent.Leave
        If Not _isFormLoading Then
            ' Same rule for the new percent: empty stores null, numeric text is stored as typed,
            ' and anything else shows the message and keeps focus here.
            If IsNumeric(txtNewTaxPercent.Text) Or Len(txtNewTaxPercent.Text) = 0 Then
                _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveNewPercent") = IIf(Len(txtNewTaxPercent.Text) = 0, DBNull.Value, txtNewTaxPercent.Text)
            Else
                MsgBox(m_sMsg_28_NEW_REV_TAX_P_is_not_valid)
                txtNewTaxPercent.Focus()
            End If
        End If
    End Sub

    Private Sub txtTaxName_Leave(sender As Object, e As EventArgs) Handles txtTaxName.Leave
        If Not _isFormLoading Then
            ' An empty tax name is stored as GST, matching the default SetupTxtBoxes shows for
            ' null.
            _systemParam.Tables(0).Rows(0)("TaxName") = IIf(Len(txtTaxName.Text) = 0, "GST", txtTaxName.Text)
        End If
    End Sub

    Private Sub cbCompedNights_CheckedChanged(sender As Object, e As EventArgs) Handles cbCompedNights.CheckedChanged
        ' Written only after load, because Load's own assignment of Checked also raises this
        ' event.
        If Not _isFormLoading Then _systemParam.Tables(0).Rows(0)("TaxExemptComps") = cbCompedNights.Checked
    End Sub

    Private Sub cbFreeNights_CheckedChanged(sender As Object, e As EventArgs) Handles cbFreeNights.CheckedChanged
        If Not _isFormLoading Then _systemParam.Tables(0).Rows(0)("TaxExemptFreeNights") = cbFreeNights.Checked
    End Sub

    Private Sub txtAutoExempt_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtAutoExempt.Validating
        ' Blank, non-numeric or below-1 input is replaced by 0, so "-3" and "abc" both become "0";
        ' the text is then stored as it stands.
        If txtAutoExempt.Text = String.Empty OrElse Not IsNumeric(txtAutoExempt.Text) OrElse CInt(txtAutoExempt.Text) < 1 Then
            txtAutoExempt.Text = "0"
        End If

        _systemParam.Tables(0).Rows(0)("TaxExemptDays") = txtAutoExempt.Text
    End Sub

    ''' <summary>
    ''' Toggles the calendar. When it opens, it is set to Business.Utility.AccountingTimeStamp() and
    ''' brought in front of other controls; exceptions are ignored.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(sender As Object, e As EventArgs) Handles pbArrivalEnd.Click
        Try
            ' Visible and Enabled flip together, so a second click hides and disables the calendar
            ' again.
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles DateSelected: puts the start date in the box and the row, then hides and disables
    ''' the calendar even if that fails.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            txtTaxChange.Text = e.Start
            _systemParam.Tables(0).Rows(0)("EffectiveRevTaxInclusiveDate") = txtTaxChange.Text
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Called when Tax Inclusive is checked. If the database has more than one filled report order
    ''' slot, the user must agree to keep only the first. No unchecks the box and clears both texts;
    ''' Yes runs RemovedExtraRevenueTaxCodes and blanks grid rows 1 to 4, keeping row 0.
    ''' </summary>
    Private Sub DoWhenTaxInclusiveChecked()

        txtTaxName.Enabled = True
        ' If more than one revenue tax, then inform user I can not support taxes inclusive, and that "all but one" will be reset to 0.

        If GetRevenueTaxCount() > 1 Then 'Count more than just the first one.

            If MsgBox(m_sMsg_80_This_option_will_only_allow_one_revenue, MsgBoxStyle.YesNo, m_sMsg_8_Caution) = MsgBoxResult.No Then
                ' Setting Checked to False raises ChkTaxInclusive_CheckedChanged again, so the
                ' unchecked branch runs nested before the outer handler continues with the now
                ' unchecked box.
                ChkTaxInclusive.Checked = False
                txtNewTaxPercent.Text = String.Empty
                txtTaxChange.Text = String.Empty
                Exit Sub
            Else
                'Delete all but the first
                RemovedExtraRevenueTaxCodes()
                ' Rows 1 to 4 exist because GetRevenueGridData pads the table to at least five
                ' rows.
                For lCount As Integer = 1 To 4
                    With _revenueTable.Rows(lCount)
                        .Item("AcctCode") = String.Empty
                        .Item("Percent") = String.Empty
                        .Item("Post") = String.Empty
                        .Item("DeductionCodeID") = String.Empty
                    End With
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' After load, unchecking clears the new-percent and change-date boxes, and checking may prompt
    ''' through DoWhenTaxInclusiveChecked. Either way the flag goes into the SystemParam row and
    ''' revenue percents are saved at once; the control display is refreshed even during load.
    ''' </summary>
    Private Sub ChkTaxInclusive_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTaxInclusive.CheckedChanged
        If Not _isFormLoading Then
            If Not ChkTaxInclusive.Checked Then
                txtNewTaxPercent.Text = ""
                txtTaxChange.Text = ""
            Else
                DoWhenTaxInclusiveChecked()
            End If
            _systemParam.Tables(0).Rows(0)("TaxInclusive") = ChkTaxInclusive.Checked
            ' Runs on every change after load, including the nested one raised when the user
            ' declines in DoWhenTaxInclusiveChecked.
            SaveTaxPercentAfterTaxInclChanged()
        End If
        UpdateTaxInclusiveControlDisplay()
    End Sub

    ''' <summary>
    ''' Shown only for the Italy-local setting. Otherwise the group is hidden and _exemptionTable
    ''' stays empty, so OnClosed's exempt loop does nothing.
    ''' </summary>
    Private Sub SetupgrdExempt()

        If Not _isItalyLocal Then
            grpExemptCodes.Visible = False
            Exit Sub
        End If
        grpExemptCodes.Visible = True
        _exemptionTable = GetExemptionGridData()
        ' The exempt grid is the only one that allows new rows; the other three grids are set to
        ' refuse them.
        grdExempt.AllowAddNew = True

        With grdExempt
            .DataSource = _exemptionTable
            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            .BackColor = Business.Utility.GridBkgrColor

            ' Set width, center col cap
            .Splits(0).ColumnCaptionHeight = 30

            'sets the width for the first column
            .Columns(0).Caption = m_sMsg_9_UC_ACCT_CODE
            .Splits(0).DisplayColumns(0).Width = 120
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' sets the width for the second column
            .Columns(1).Caption = m_sMsg_10_UC_ACCT_TYPE
            .Splits(0).DisplayColumns(1).Width = 240
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            ' enable drop-down list
            .Splits(0).DisplayColumns(1).DropDownList = True

            'sets the width for the third column
            .Columns(2).Caption = m_sMsg_12_UC_DESCRIPTION
            .Splits(0).DisplayColumns(2).Width = 380
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center


            ' Drop-down items are added only while _isExemptionPendingSetup is True, so a repeat
            ' call does not add them again.
            If _isExemptionPendingSetup Then
                ' With Translate on, a cell stores an item's Value, an ID, and shows its
                ' DisplayValue; CellValue returns the ID and CellText the shown text, which
                ' OnClosed relies on.
                .Columns(1).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                .Columns(1).ValueItems.Translate = True

                'exempt codes
                Dim ExemptTypeID As System.Data.DataView = New DataView(Business.Management.GetTaxExemptNatureCodes().Tables(0), String.Empty, "NatureCode, NatureCodeDesc", DataViewRowState.CurrentRows)

                ' Each item shows ComboDesc and stores NatureCodeID as text; the view is sorted by
                ' NatureCode and then NatureCodeDesc.
                For iLoop As Integer = 0 To ExemptTypeID.Count - 1
                    Dim vLimit As New C1.Win.C1TrueDBGrid.ValueItem
                    .Columns(1).ValueItems.Values.Add(vLimit)
                    vLimit.DisplayValue = ExemptTypeID(iLoop)("ComboDesc")
                    vLimit.Value = CStr(ExemptTypeID(iLoop)("NatureCodeID"))
                Next

                _isExemptionPendingSetup = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' On first setup, loads exempt codes sorted by code into a three-column table and pads it with
    ''' blank rows up to index 3, so at least four rows show. Example: two codes give rows 0 and 1,
    ''' plus blanks for rows 2 and 3.
    ''' </summary>
    Private Function GetExemptionGridData() As System.Data.DataTable
        Dim iLoop As Integer
        Dim dc As System.Data.DataColumn = New System.Data.DataColumn
        Dim dr As System.Data.DataRow
        Dim iRecords As Integer

        Dim meTable As System.Data.DataTable = New DataTable("meTable")

        ' After setup, only blank rows are built, one for each index from the grid's current row
        ' count up to 3.
        If Not _isExemptionPendingSetup Then 'grid already loadded, just add any new rows.
            For iLoop = grdExempt.Splits(0).Rows.Count To 3
                dr = _exemptionTable.NewRow
                dr.Item("AcctCode") = ""
                dr.Item("Type") = ""
                dr.Item("Description") = ""
                meTable.Rows.Add(dr)
            Next
        Else
            ' Loaded here rather than in LoadSystemTables, so it is filled only when the exempt
            ' grid is set up.
            _taxExemptCodes = Business.Management.GetTaxExemptCodes()
            Dim taxExemptCodes As System.Data.DataView = New DataView(_taxExemptCodes.Tables(0), "", "TaxExemptCode", DataViewRowState.CurrentRows)

            ' Setup the 3 columns
            dc.ColumnName = "AcctCode"
            meTable.Columns.Add(dc)

            Dim dc2 As System.Data.DataColumn = New System.Data.DataColumn
            dc2.ColumnName = "Type"
            meTable.Columns.Add(dc2)

            Dim dc3 As System.Data.DataColumn = New System.Data.DataColumn
            dc3.ColumnName = "Description"
            meTable.Columns.Add(dc3)

            ' Append the tax exempt codes to the grid
            For iLoop = 0 To taxExemptCodes.Count - 1
                dr = meTable.NewRow()
                ' Type holds the nature code ID, which column 1's drop-down shows as its
                ' description.
                dr.Item("AcctCode") = taxExemptCodes(iLoop)("TaxExemptCode")
                dr.Item("Type") = taxExemptCodes(iLoop)("TaxExemptNature")
                dr.Item("Description") = taxExemptCodes(iLoop)("TaxExemptCodeDesc")
                meTable.Rows.Add(dr)
                iRecords = iRecords + 1
            Next
            For iLoop = iRecords To 3
                dr = meTable.NewRow()
                dr.Item("AcctCode") = ""
                dr.Item("Type") = ""
                dr.Item("Description") = ""
                meTable.Rows.Add(dr)
            Next
        End If

        Return meTable
    End Function

    Private Sub grdExempt_BeforeColUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdExempt.BeforeColUpdate
        ' Refuses an exempt code already used in another row; only column 0 is checked for
        ' duplicates.
        If e.ColIndex = 0 AndAlso GetEntryCount(GridType.Exempt, Trim$(grdExempt.Columns(0).Text), 0) > 1 Then
            MsgBox(m_sMsg_23_Tax_Exempt_code_in_use, MsgBoxStyle.OkOnly, m_sMsg_16_Data_entry_error)
            e.Cancel = True
        End If
    End Sub

    Private Sub grdExempt_BeforeInsert(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExempt.BeforeInsert

        ' Cancelled by default; the insert goes ahead only with a code and a description, and the
        ' exempt flag follows the outcome.
        e.Cancel = True
        _gridMods(ControlId.Exempt) = False

        If Trim$(grdExempt.Columns(0).Text) = "" OrElse Trim$(grdExempt.Columns(2).Text) = "" Then
            Exit Sub
        End If

        e.Cancel = False
        _gridMods(ControlId.Exempt) = True
    End Sub

    Private Sub grdExempt_BeforeUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExempt.BeforeUpdate

        ' Same rule as BeforeInsert for an edited row; the type column is not checked here, but
        ' OnClosed adds a new code only with a nature above 0.
        e.Cancel = True
        _gridMods(ControlId.Exempt) = False

        If Trim$(grdExempt.Columns(0).Text) = "" OrElse Trim$(grdExempt.Columns(2).Text) = "" Then
            Exit Sub
        End If
        e.Cancel = False
        _gridMods(ControlId.Exempt) = True

    End Sub

    Private Sub grdExempt_BeforeDelete(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExempt.BeforeDelete
        ' Exempt codes cannot be deleted from the grid; every delete is cancelled with a message.
        e.Cancel = True
        MsgBox(m_sMsg_20_Delete_exempt_code_disallowed, MsgBoxStyle.OkOnly, m_sMsg_14_No_Delete)
    End Sub

    ''' <summary>
    ''' Binds the flat grid and, on first setup only, fills the code drop-down with active
    ''' guest-ledger debit codes of AcctTypeID 1 whose type is 2 or 6, the type OnClosed gives codes
    ''' that no grid holds. Each item shows AcctCode and stores AcctCodeID.
    ''' </summary>
    Private Sub SetupgrdFlat()

        _flatTable = GetFlatGridData()
        grdFlat.AllowAddNew = False

        With grdFlat

            .DataSource = _flatTable
            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            .BackColor = Business.Utility.GridBkgrColor

            'sets the width for the 1st column
            .Splits(0).DisplayColumns(0).Width = 120

            'sets the width for the 2nd column
            .Splits(0).DisplayColumns(1).Width = 180

            'formats the 1st two cols
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False

            ' Sets column Headers and Numberformat
            .Columns(0).Caption = m_sMsg_9_UC_ACCT_CODE
            .Columns(1).Caption = m_sMsg_6_UC_AMOUNT
            .Columns(1).NumberFormat = "General Number"

            'center the column caption's
            .Splits(0).ColumnCaptionHeight = 30

            'sets a drop down for Acc. Code
            .Splits(0).DisplayColumns(0).DropDownList = True

            ' This overrides the General Number format set above on the same column, so amounts
            ' show as currency.
            .Splits(0).DisplayColumns(1).DataColumn.NumberFormat = "Currency"

            If _isFlatPendingSetup Then
                .Columns(0).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                .Columns(0).ValueItems.Translate = True

                ' Only allow Charge items with posting = Vision_Flat to be set up in Setup

                Dim flatAccCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 and isdebit = 1 and AcctTypeID = 1 and Active = 1 and AcctRevTypeID in (6,2)", "AcctCode", DataViewRowState.CurrentRows)

                For iLoop As Integer = 0 To flatAccCodes.Count - 1
                    Dim vLimit As New C1.Win.C1TrueDBGrid.ValueItem
                    .Columns(0).ValueItems.Values.Add(vLimit)
                    vLimit.DisplayValue = flatAccCodes(iLoop)("AcctCode")
                    vLimit.Value = CStr(flatAccCodes(iLoop)("AcctCodeID"))
                Next
                _isFlatPendingSetup = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' On full load, lists guest-ledger codes of type 2 with their ChargeAmount, then pads with
    ''' blank rows up to index 2, so at least three rows show.
    ''' </summary>
    Private Function GetFlatGridData() As DataTable
        Dim dc As System.Data.DataColumn = New DataColumn
        Dim dr As System.Data.DataRow
        Dim iLoop As Integer
        Dim iRecords As Integer = 0

        Dim mfTable As New DataTable("mfTable")

        If Not _isFlatPendingSetup Then

            For iLoop = grdFlat.Splits(0).Rows.Count To 2
                dr = _flatTable.NewRow
                dr.Item("AcctCode") = ""
                dr.Item("Amount") = ""
                mfTable.Rows.Add(dr)
            Next
        Else
            ' The row source is wider than the drop-down filter: any guest-ledger code already
            ' typed 2 is shown, whether or not it is active or a debit.
            Dim flatCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 and AcctRevTypeID = 2", "AcctCode", DataViewRowState.CurrentRows)

            ' Setup the 2 columns
            dc.ColumnName = "AcctCode"
            mfTable.Columns.Add(dc)

            Dim dc3 As New DataColumn
            dc3.ColumnName = "Amount"
            mfTable.Columns.Add(dc3)

            ' Append the gl account codes of Flat Taxes to the grid
            For iLoop = 0 To flatCodes.Count - 1
                dr = mfTable.NewRow()
                ' The cell holds AcctCodeID; the drop-down's Translate shows it as AcctCode.
                dr.Item("AcctCode") = flatCodes(iLoop)("AcctCodeID")
                dr.Item("Amount") = flatCodes(iLoop)("ChargeAmount")
                mfTable.Rows.Add(dr)
                iRecords = iRecords + 1
            Next

            For iLoop = iRecords To 2
                dr = mfTable.NewRow()
                dr.Item("AcctCode") = ""
                dr.Item("Amount") = ""
                mfTable.Rows.Add(dr)

            Next
        End If

        Return mfTable
    End Function

    Private Sub grdFlat_BeforeColUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdFlat.BeforeColUpdate
        ' Refuses a code already used in another flat row. The message shows only while the form
        ' has focus, but the edit is cancelled either way.
        If e.ColIndex = 0 AndAlso GetEntryCount(GridType.Flat, Trim$(grdFlat.Columns(0).Text), 0) > 1 Then
            If _formHasFocus Then
                MsgBox(m_sMsg_23_Accounting_code_in_use, MsgBoxStyle.OkOnly, m_sMsg_16_Data_entry_error)
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub grdFlat_BeforeInsert(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdFlat.BeforeInsert
        ' A row is accepted only with a code and a positive numeric amount. The flag is set to the
        ' result of this latest check, so a refused row sets it back to False.
        Dim bAns As Boolean = HaveValidFlatChanges()
        _gridMods(ControlId.Flat) = bAns
        If Not bAns Then e.Cancel = True
    End Sub

    Private Sub grdFlat_BeforeUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdFlat.BeforeUpdate
        Dim bAns As Boolean = HaveValidFlatChanges()
        _gridMods(ControlId.Flat) = bAns
        If Not bAns Then e.Cancel = True
    End Sub

    Private Function HaveValidFlatChanges() As Boolean
        Return HaveValidGridChanges(grdFlat)
    End Function

    Private Sub grdFlat_BeforeDelete(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdFlat.BeforeDelete
        ' A delete needs Yes, and the answer also sets the flat modified flag.
        Dim ans As MsgBoxResult = MsgBox(m_sMsg_20_Delete_posting_code, MsgBoxStyle.YesNo, m_sMsg_14_Confirm_Delete)
        _gridMods(ControlId.Flat) = If(ans = MsgBoxResult.No, False, True)
        If ans = MsgBoxResult.No Then e.Cancel = True
    End Sub


    ''' <summary>
    ''' Checks columns 0 and 1 of the current row: both must be non-blank, and column 1 must be
    ''' numeric and above 0. Example: "0" and "-2" fail, while "5.5" passes.
    ''' </summary>
    Private Function HaveValidGridChanges(grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid) As Boolean
        Dim bRet As Boolean = True

        ' if Account Code is blank or Amount is blank then no data is transfered.
        If Trim$(grid.Columns(0).Text) = "" OrElse Trim$(grid.Columns(1).Text) = "" Then
            bRet = False
        ElseIf Not IsNumeric(Trim$(grid.Columns(1).Text)) Then  ' if amount is not numeric then no data is transfered.
            bRet = False
        ElseIf CDec(Trim$(grid.Columns(1).Text)) <= 0 Then
            bRet = False
        End If
        Return bRet
    End Function


    ''' <summary>
    ''' Binds the sales grid with code, percent and deduction columns; the deduction column is shown
    ''' only for the Italy-local setting. On first setup, column 0 lists active debit codes of type
    ''' 3 or 6 with posting type 2, and column 2 lists a blank item followed by the matching credit
    ''' codes (IsDebit = 0).
    ''' </summary>
    Private Sub SetupgrdSales()

        _salesTable = GetSalesGridData()
        grdSales.AllowAddNew = False

        Dim iLoop As Integer

        With grdSales
            .DataSource = _salesTable
            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            .BackColor = Business.Utility.GridBkgrColor

            'sets the width for the 1st column
            .Splits(0).DisplayColumns(0).Width = 100

            'sets the width for the 2nd column
            .Splits(0).DisplayColumns(1).Width = 100

            'formats the 1st two cols
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Sets column Headers and Numberformat
            .Columns(0).Caption = m_sMsg_9_UC_ACCT_CODE 'was UC_TAX
            .Columns(1).Caption = m_sMsg_10_UC_PERCENTAGE
            .Columns(1).NumberFormat = "Decimal"

            'center the column caption's
            .Splits(0).ColumnCaptionHeight = 30

            'sets a drop down for Acc. Code
            .Splits(0).DisplayColumns(0).DropDownList = True

            'sets the number format for column 2
            .Splits(0).DisplayColumns(1).DataColumn.NumberFormat = "Decimal"
            .Splits(0).DisplayColumns(2).Width = 120
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(2).Visible = _isItalyLocal

            .Columns(2).Caption = m_sMsg_12_UC_DEDUCTION
            .Splits(0).DisplayColumns(2).DropDownList = True

            If _isSalesPendingSetup = True Then
                .Columns(0).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                .Columns(0).ValueItems.Translate = True
                Dim salesAccCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 And IsDebit = 1 And AcctTypeID = 1 And Active = 1 And AcctRevTypeID In (3,6) And AcctPostingTypeID = 2", "AcctCode", DataViewRowState.CurrentRows)

                For iLoop = 0 To salesAccCodes.Count - 1
                    Dim myValueItem As New C1.Win.C1TrueDBGrid.ValueItem
                    grdSales.Columns(0).ValueItems.Values.Add(myValueItem)
                    myValueItem.DisplayValue = salesAccCodes.Item(iLoop)("AcctCode")
                    myValueItem.Value = CStr(salesAccCodes.Item(iLoop)("AcctCodeID"))
                Next

                With grdSales.Columns(2)
                    .ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                    .ValueItems.Translate = True

                    Dim myValueItem As New C1.Win.C1TrueDBGrid.ValueItem
                    myValueItem.DisplayValue = ""
                    ' Value 0 is the blank choice; OnClosed saves it as a null DeductionCodeID.
                    myValueItem.Value = 0
                    .ValueItems.Values.Add(myValueItem)

                    Dim salesDeductionCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 And IsDebit = 0 And AcctTypeID = 1 And Active = 1 And AcctRevTypeID In (3,6) And AcctPostingTypeID = 2", "AcctCode", DataViewRowState.CurrentRows)

                    For iLoop = 0 To salesDeductionCodes.Count - 1
                        Dim vLimit As New C1.Win.C1TrueDBGrid.ValueItem
                        grdSales.Columns(2).ValueItems.Values.Add(vLimit)
                        vLimit.DisplayValue = salesDeductionCodes.Item(iLoop)("AcctCode")
                        vLimit.Value = CStr(salesDeductionCodes.Item(iLoop)("AcctCodeID"))
                    Next
                End With

                _isSalesPendingSetup = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' On full load, lists guest-ledger debit codes of type 3, showing each TaxPercent through
    ''' ChangePercentInGrid and a null DeductionCodeID as 0, which matches the blank drop-down item.
    ''' It then pads with blank rows up to iDataDefault, 9, so at least ten rows show.
    ''' </summary>
    Private Function GetSalesGridData() As DataTable
        Dim salesTbl As New DataTable("msTable")
        Dim dc As System.Data.DataColumn = New DataColumn
        Dim dr As System.Data.DataRow
        Dim iRecords As Integer = 0
        Dim iLoop As Integer
        Dim iDataDefault As Integer = 9

        If Not _isSalesPendingSetup Then
            For iLoop = grdSales.Splits(0).Rows.Count To iDataDefault
                dr = _salesTable.NewRow()
                dr("AcctCode") = ""
                dr("Percent") = ""
                dr("DeductionCodeID") = ""
                salesTbl.Rows.Add(dr)
            Next
        Else
            ' Only debit codes of type 3 are loaded; this filter checks neither posting type nor
            ' Active, unlike the drop-down.
            Dim salesTaxCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 And IsDebit = 1 And AcctRevTypeID = 3", "AcctCode", DataViewRowState.CurrentRows)

            ' Setup the 3 columns
            dc.ColumnName = "AcctCode"
            salesTbl.Columns.Add(dc)

            Dim dc3 As System.Data.DataColumn = New DataColumn
            dc3.ColumnName = "Percent"
            salesTbl.Columns.Add(dc3)

            Dim dcDeduction As DataColumn = New DataColumn
            dcDeduction.ColumnName = "DeductionCodeID"
            salesTbl.Columns.Add(dcDeduction)

            ' Append the gl account codes of Sales Taxes to the grid
            For iLoop = 0 To salesTaxCodes.Count - 1

                dr = salesTbl.NewRow()
                dr("AcctCode") = salesTaxCodes(iLoop)("AcctCodeID")
                ' A null TaxPercent leaves the cell empty, and OnClosed then keeps the stored
                ' percent.
                If Not IsDBNull(salesTaxCodes(iLoop)("TaxPercent")) Then
                    dr("Percent") = ChangePercentInGrid(CDbl(salesTaxCodes.Item(iLoop)("TaxPercent")), True)
                End If
                If salesTaxCodes.Item(iLoop)("DeductionCodeID") Is DBNull.Value Then
                    dr("DeductionCodeID") = 0
                Else
                    dr("DeductionCodeID") = salesTaxCodes.Item(iLoop)("DeductionCodeID")
                End If
                salesTbl.Rows.Add(dr)
                iRecords = iRecords + 1

            Next
            For iLoop = iRecords To iDataDefault
                dr = salesTbl.NewRow()
                dr.Item("AcctCode") = ""
                dr.Item("Percent") = ""
                dr.Item("DeductionCodeID") = ""
                salesTbl.Rows.Add(dr)

            Next
        End If
        Return salesTbl
    End Function

    ''' <summary>
    ''' Text of a sales cell as it was when editing began; grdSales_BeforeColUpdate puts it back
    ''' when a percent is rejected.
    ''' </summary>
    Private grdSales_EditCol As String

    Private Sub grdSales_BeforeColEdit(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdSales.BeforeColEdit
        ' Saved before each cell edit, whatever the column.
        grdSales_EditCol = grdSales.Columns(e.ColIndex).Text
    End Sub

    Private Sub grdSales_BeforeColUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdSales.BeforeColUpdate
        ' Only the code and percent columns are checked; edits to the deduction column pass
        ' without checks.
        If e.ColIndex < 0 OrElse e.ColIndex > 1 Then Return
        Select Case e.ColIndex

            Case 0 'Account code
                ' Both checks run, so a code that is both duplicated and not posting type 2 shows
                ' two messages before the edit is cancelled.
                If GetEntryCount(GridType.Sales, Trim$(grdSales.Columns(0).Text), 0) > 1 Then
                    MsgBox(m_sMsg_23_Accounting_code_in_use, MsgBoxStyle.OkOnly, m_sMsg_16_Data_entry_error)
                    e.Cancel = True
                End If

                ' Accounting codes must be of POSTING=2.
                If Not IsValidSalesTax(Trim$(grdSales.Columns(0).Text)) Then
                    MsgBox(m_sMsg_14_Can_not_assign & " " & Trim$(grdSales.Columns(0).Text) & " " & m_sMsg_9_LC_as_a_tax)
                    e.Cancel = True
                End If

            Case 1 'tax percent.  Make sure it is numeric.
                If IsInputNumeric(grdSales.Columns(1).Text) Then
                    ' Accepted input is stored rounded to four decimals, so "3/4" becomes 0.75 and
                    ' 7.123456 becomes 7.1235.
                    grdSales.Columns(1).Text = EnforcePrecision(InputToDecimal(grdSales.Columns(1).Text), 19, 4)
                Else
                    grdSales.Columns(1).Text = grdSales_EditCol
                    e.Cancel = True
                End If

        End Select
    End Sub

    Private Sub grdSales_BeforeInsert(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSales.BeforeInsert
        Dim bAns As Boolean = HaveValidSalesChanges()
        _gridMods(ControlId.Sales) = bAns
        If Not bAns Then e.Cancel = True
    End Sub

    Private Sub grdSales_BeforeUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSales.BeforeUpdate
        Dim bAns As Boolean = HaveValidSalesChanges()
        _gridMods(ControlId.Sales) = bAns
        If Not bAns Then e.Cancel = True
    End Sub

    Private Function HaveValidSalesChanges() As Boolean
        Return HaveValidGridChanges(grdSales)
    End Function

    Private Sub grdSales_BeforeDelete(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSales.BeforeDelete
        Dim ans As MsgBoxResult = MsgBox(m_sMsg_20_Delete_posting_code, MsgBoxStyle.YesNo, m_sMsg_14_Confirm_Delete)
        _gridMods(ControlId.Sales) = If(ans = MsgBoxResult.No, False, True)
        If ans = MsgBoxResult.No Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Binds the revenue grid with code, percent, post-separately and deduction columns. On first
    ''' setup, column 0 lists active debit codes of type 1 or 6, column 3 lists a blank item plus
    ''' credit codes with posting type 2, and column 2 lists a YES/NO pair stored as the strings
    ''' True and False.
    ''' </summary>
    Private Sub SetupgrdRevenue()

        _revenueTable = GetRevenueGridData()

        grdRevenue.AllowAddNew = False

        With grdRevenue
            .DataSource = _revenueTable
            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            .BackColor = Business.Utility.GridBkgrColor

            'sets the width for the 1st column
            .Splits(0).DisplayColumns(0).Width = 100

            'sets the width for the 2nd column
            .Splits(0).DisplayColumns(1).Width = 95

            'sets the width for the 3rd
            .Splits(0).DisplayColumns(2).Width = 95

            'formats the 1st three cols
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False

            ' Sets column Headers and Numberformat
            .Columns(0).Caption = m_sMsg_9_UC_ACCT_CODE
            .Columns(1).Caption = m_sMsg_10_UC_PERCENTAGE
            .Columns(1).NumberFormat = "General Number"
            .Columns(2).Caption = m_sMsg_15_UC_POST_SEPARATELY 'was uc_post

            'center the column caption's
            .Splits(0).ColumnCaptionHeight = 30

            'sets a drop down for ACC. code
            .Splits(0).DisplayColumns(0).DropDownList = True

            'sets a drop down for the third column
            .Splits(0).DisplayColumns(2).DropDownList = True

            'set fourth column attributes
            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(3).Visible = _isItalyLocal

            .Columns(3).Caption = m_sMsg_12_UC_DEDUCTION
            .Splits(0).DisplayColumns(3).DropDownList = True

            If _isRevenuePendingSetup Then

                .Columns(0).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                .Columns(0).ValueItems.Translate = True

                ' Only allow Revenue_Tax
                Dim revenueCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 And IsDebit = 1 And AcctTypeID = 1 And Active = 1 And AcctRevTypeID In (1,6)", "AcctCode", _
                                   DataViewRowState.CurrentRows)
                Dim iLoop As Integer
                For iLoop = 0 To revenueCodes.Count - 1
                    Dim myValueItem As New C1.Win.C1TrueDBGrid.ValueItem
                    grdRevenue.Columns(0).ValueItems.Values.Add(myValueItem)
                    myValueItem.DisplayValue = revenueCodes.Item(iLoop)("AcctCode")
                    myValueItem.Value = CStr(revenueCodes.Item(iLoop)("AcctCodeID"))
                Next

                With grdRevenue.Columns(3)
                    .ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                    .ValueItems.Translate = True

                    Dim myValueItem As New C1.Win.C1TrueDBGrid.ValueItem
                    myValueItem.DisplayValue = ""
                    ' As in the sales grid, value 0 is the blank choice that OnClosed saves as a
                    ' null DeductionCodeID.
                    myValueItem.Value = 0
                    .ValueItems.Values.Add(myValueItem)

                    Dim revenueDeductionCodes As DataView = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 And IsDebit = 0 And AcctTypeID = 1 And Active = 1 And AcctRevTypeID In (1,6) And AcctPostingTypeID = 2", "AcctCode", DataViewRowState.CurrentRows)

                    For iLoop = 0 To revenueDeductionCodes.Count - 1
                        Dim vLimit As New C1.Win.C1TrueDBGrid.ValueItem
                        vLimit.DisplayValue = revenueDeductionCodes.Item(iLoop)("AcctCode")
                        vLimit.Value = CStr(revenueDeductionCodes.Item(iLoop)("AcctCodeID"))
                        grdRevenue.Columns(3).ValueItems.Values.Add(vLimit)
                    Next
                End With
                With grdRevenue.Columns(2)
                    .ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
                    .ValueItems.Translate = True
                    Dim myValueItem As New C1.Win.C1TrueDBGrid.ValueItem
                    grdRevenue.Columns(2).ValueItems.Values.Add(myValueItem)
                    myValueItem.DisplayValue = m_sMsg_3_UC_YES
                    myValueItem.Value = "True"

                    Dim myValueItem2 As New C1.Win.C1TrueDBGrid.ValueItem
                    grdRevenue.Columns(2).ValueItems.Values.Add(myValueItem2)
                    myValueItem2.DisplayValue = m_sMsg_2_UC_NO
                    myValueItem2.Value = "False"
                End With

                _isRevenuePendingSetup = False

            End If
        End With
    End Sub
    ''' <summary>
    ''' On full load, builds rows in report order from the type-1 codes. A type-1 code held in no
    ''' slot is not shown; blank rows are appended afterwards up to index 4.
    ''' </summary>
    Private Function GetRevenueGridData() As System.Data.DataTable
        Dim iRecords As Integer = 0
        Dim iLoop As Integer
        Dim dr As System.Data.DataRow
        Dim row As Integer
        Dim revenueTbl As New DataTable("mrTable")

        'FILL GRID in report order, or insert blank rows:
        If Not _isRevenuePendingSetup Then
            'FILL GRID BLANKS HERE: only rows left to fill
            For iLoop = grdRevenue.Splits(0).Rows.Count To 4
                dr = _revenueTable.NewRow
                dr.Item("AcctCode") = String.Empty
                dr.Item("Percent") = String.Empty
                dr.Item("Post") = String.Empty
                dr.Item("DeductionCodeID") = String.Empty
                revenueTbl.Rows.Add(dr)
            Next
        Else
            ' first five rows reserved for revenue tax codes in report order
            _revenueCodes = New DataView(_accountingCodes.Tables(0), "GuestLedger = 1 And IsDebit = 1 And AcctTypeID = 1 And AcctRevTypeID = 1", "AcctCode", DataViewRowState.CurrentRows)

            ' Setup the 4 columns
            Dim dc As System.Data.DataColumn = New System.Data.DataColumn
            dc.ColumnName = "AcctCode"
            revenueTbl.Columns.Add(dc)

            Dim dc2 As System.Data.DataColumn = New DataColumn
            dc2.ColumnName = "Percent"
            revenueTbl.Columns.Add(dc2)

            Dim dc3 As System.Data.DataColumn = New DataColumn
            dc3.ColumnName = "Post"
            revenueTbl.Columns.Add(dc3)

            Dim dc4 As DataColumn = New DataColumn
            dc4.ColumnName = "DeductionCodeID"
            revenueTbl.Columns.Add(dc4)

            ' Each slot that holds a code adds the next row, so empty slots close up: with codes
            ' in slots 1 and 3, the grid shows them in rows 0 and 1, and UpdateRevTaxReportOrder
            ' later writes them back to slots 1 and 2.
            For row = 0 To 4
                For iLoop = 0 To _revenueCodes.Count - 1
                    ' An empty report order table, or a null slot, ends the scan for that slot; a
                    ' slot holding a code is compared with every revenue code.
                    If (_revTaxReportOrder.Tables(0) Is Nothing) OrElse
                        (_revTaxReportOrder.Tables(0).Rows.Count = 0) OrElse (_revTaxReportOrder.Tables(0).Rows(row)(1) Is DBNull.Value) Then
                        Exit For
                    End If
                    ' Column 1 of the slot row is compared with each code's AcctCodeID; a match
                    ' adds one row, showing the grossed-up percent and a null deduction code as 0.
                    If _revTaxReportOrder.Tables(0).Rows(row)(1) = _revenueCodes(iLoop)("AcctCodeID") Then
                        dr = revenueTbl.NewRow()
                        dr.Item("AcctCode") = _revenueCodes(iLoop)("AcctCodeID")
                        dr.Item("Percent") = ChangePercentInGrid(CDbl(_revenueCodes(iLoop)("TaxPercent")), True)
                        dr.Item("Post") = _revenueCodes(iLoop)("PostSeparately")
                        If _revenueCodes(iLoop)("DeductionCodeID") Is DBNull.Value Then
                            dr("DeductionCodeID") = 0
                        Else
                            dr("DeductionCodeID") = _revenueCodes(iLoop)("DeductionCodeID")
                        End If
                        revenueTbl.Rows.Add(dr)
                        iRecords = iRecords + 1
                    End If
                Next
            Next

            ' Pads the table to at least five rows; with three codes, rows 3 and 4 are blank.
            For iLoop = iRecords To 4
                dr = revenueTbl.NewRow()
                dr.Item("AcctCode") = String.Empty
                dr.Item("Percent") = String.Empty
                dr.Item("Post") = String.Empty
                dr.Item("DeductionCodeID") = String.Empty
                revenueTbl.Rows.Add(dr)
            Next

        End If
        Return revenueTbl
    End Function


    ''' <summary>
    ''' Text of a revenue cell when editing began, restored when a percent is rejected.
    ''' </summary>
    Private grdRevenue_EditCol As String
    Private Sub grdRevenue_BeforeColEdit(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdRevenue.BeforeColEdit
        grdRevenue_EditCol = grdRevenue.Columns(e.ColIndex).Text
    End Sub

    Private Sub grdRevenue_BeforeColUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdRevenue.BeforeColUpdate
        If e.ColIndex = 0 Then
            If GetEntryCount(GridType.Revenue, Trim$(grdRevenue.Columns(0).Text), 0) > 1 Then
                If _formHasFocus Then
                    MsgBox(m_sMsg_23_Accounting_code_in_use, MsgBoxStyle.OkOnly, m_sMsg_16_Data_entry_error)
                End If
                e.Cancel = True
            End If

            ' While Tax Inclusive is checked, any code change is refused if the type-1 view built
            ' at load has any row, even when the duplicate check above passed.
            If ChkTaxInclusive.Checked And _revenueCodes.Count > 0 Then
                MsgBox(m_sMsg_67_Only_one_revenue_tax_is_allowed_when_Ta)
                e.Cancel = True
                grdRevenue.DataChanged = False
                Exit Sub
            End If
        ElseIf (e.ColIndex = 1) Then
            If IsInputNumeric(grdRevenue.Columns(1).Text) Then
                grdRevenue.Columns(1).Text = EnforcePrecision(InputToDecimal(grdRevenue.Columns(1).Text), 19, 4)
            Else
                grdRevenue.Columns(1).Text = grdRevenue_EditCol
                e.Cancel = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Unlike the shared HaveValidGridChanges, revenue rows also need a non-blank post-separately
    ''' column; otherwise the same blank, numeric and above-0 checks apply.
    ''' </summary>
    Private Sub grdRevenue_BeforeInsert(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRevenue.BeforeInsert

        ' if Account Code is blank or Amount is blank then no data is transfered.
        If (Trim$(grdRevenue.Columns(0).Text) = "") OrElse (Trim$(grdRevenue.Columns(1).Text) = "") OrElse (Trim$(grdRevenue.Columns(2).Text) = "") Then
            e.Cancel = True
            _gridMods(ControlId.Revenue) = False
        ElseIf Not IsNumeric(Trim$(grdRevenue.Columns(1).Text)) Then   ' if amount is not numeric then no data is transfered.
            e.Cancel = True
            _gridMods(ControlId.Revenue) = False
        ElseIf CDec(Trim$(grdRevenue.Columns(1).Text)) <= 0 Then
            e.Cancel = True
            _gridMods(ControlId.Revenue) = False
        Else
            _gridMods(ControlId.Revenue) = True
        End If

    End Sub

    ''' <summary>
    ''' Same checks as BeforeInsert; on failure the current column moves to the code column for a
    ''' blank cell and to the percent column for a bad percent.
    ''' </summary>
    Private Sub grdRevenue_BeforeUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRevenue.BeforeUpdate
        ' if Account Code is blank or Amount is blank then no data is transfered.
        If (Trim$(grdRevenue.Columns(0).Text) = "") OrElse (Trim$(grdRevenue.Columns(1).Text) = "") OrElse (Trim$(grdRevenue.Columns(2).Text) = "") Then
            e.Cancel = True
            _gridMods(ControlId.Revenue) = False
            grdRevenue.Col = 0
        ElseIf Not IsNumeric(Trim$(grdRevenue.Columns(1).Text)) Then   ' if amount is not numeric then no data is transfered.
            e.Cancel = True
            _gridMods(ControlId.Revenue) = False
            grdRevenue.Col = 1
        ElseIf CDec(Trim$(grdRevenue.Columns(1).Text)) <= 0 Then
            e.Cancel = True
            _gridMods(ControlId.Revenue) = False
            grdRevenue.Col = 1
        Else
            _gridMods(ControlId.Revenue) = True
        End If
    End Sub

    Private Sub grdRevenue_BeforeDelete(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRevenue.BeforeDelete
        ' A confirmed delete sets the revenue flag so OnClosed saves; No cancels and leaves the
        ' flag as it was.
        If MsgBox(m_sMsg_65_Deleting_a_revenue_tax_may_affect_curre, MsgBoxStyle.YesNo, m_sMsg_8_Caution) = MsgBoxResult.No Then
            e.Cancel = True
        Else
            _gridMods(ControlId.Revenue) = True
        End If
    End Sub

    ''' <summary>
    ''' Writes grid rows 0 to 4 into report order slots 1 to 5. An empty table gets five new rows
    ''' numbered 1 to 5; otherwise rows 0 to 4 are overwritten in place, so the table must then hold
    ''' at least five rows. Example: codes in grid rows 0 and 1 fill slots 1 and 2, and the other
    ''' three slots become null.
    ''' </summary>
    Private Sub UpdateRevTaxReportOrder()
        Dim iLoop As Integer

        ' get table definition for DB update
        Dim dt As DataTable = _revTaxReportOrder.Tables(0)
        dt.TableName = "RevTaxReportOrder"


        If _revTaxReportOrder.Tables(0).Rows.Count() = 0 Then
            For iLoop = 0 To 4
                Dim dr As DataRow = dt.NewRow()
                dr.Item(0) = iLoop + 1
                ' CellValue gives the stored AcctCodeID behind the drop-down text; a blank row
                ' gives an empty value, which becomes a null slot.
                If grdRevenue.Columns(0).CellValue(iLoop) <> "" Then
                    dr.Item(1) = CInt(grdRevenue.Columns(0).CellValue(iLoop))
                Else
                    dr.Item(1) = DBNull.Value
                End If
                dt.Rows.Add(dr)
            Next
        Else
            For iLoop = 0 To 4
                If grdRevenue.Columns(0).CellValue(iLoop) <> "" Then
                    _revTaxReportOrder.Tables(0).Rows(iLoop)(1) = CInt(grdRevenue.Columns(0).CellValue(iLoop))
                Else
                    _revTaxReportOrder.Tables(0).Rows(iLoop)(1) = DBNull.Value
                End If
            Next
        End If

        ' Rows with errors are not sent; a failed update shows a message and leaves the changes
        ' pending.
        If _revTaxReportOrder.HasErrors = False Then
            Try
                Globals.Tables.Update(dt)
                dt.AcceptChanges()
                _revTaxReportOrder.AcceptChanges()
            Catch ex As Exception
                MsgBox(m_sMsg_39_Error_Updating_Revenue_Tax_Report_Order & ": " & ex.Message)
            End Try
        End If
    End Sub

End Class
