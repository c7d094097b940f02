' Shows a city-ledger aging report: accounts with their current, 30, 60 and 90-plus day amounts
' and balance as of an end date, with per-bucket totals, and prints it. On load the end date is
' set to the accounting date and the account and member-code combos get a leading START, END or
' ALL entry. The aging base is read back from CityLedger, then ShowData runs. ShowData fetches the
' table into mdtAgiRep, filters its default view from the combos, binds and styles the grid, then
' rebuilds the totals grid. Option Compare Text makes this file's string comparisons, such as the
' empty-text checks, ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frmAccCLAcc_AgiRep

    ''' <summary>
    ''' Captions, headings and sentinel labels used by the grids, combos and messages. grdStyle and
    ''' the totals code read them on every ShowData, but the combo sentinels are read only once, at
    ''' load.
    ''' </summary>
    Public m_sMsg_END As String = "END"
    Public m_sMsg_START As String = "START"
    Public m_sMsg_ALL As String = "ALL"

    Public m_sMsg_CL_ACCT As String = "C/L ACCT"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_ACCOUNT_NAME As String = "ACCOUNT NAME"
    Public m_sMsg_CURRENT As String = "CURRENT"
    Public m_sMsg_DAYS As String = "DAYS"

    Public m_sMsg_BALANCE As String = "BALANCE"
    Public m_sMsg_TOTALS As String = "TOTALS"

    Public m_sMsg_Please_Enter_Valid_End_Date As String = "Please Enter Valid End Date!"

    Public m_sMsg_0x7a1b09f0_ACCOUNTING As String = "ACCOUNTING"
    Private marrPriInv As ArrayList
    ''' <summary>
    ''' The table from the last fetch. ShowData replaces it and the grid binds to its DefaultView,
    ''' while CalcTotals and GetReportTable read the table directly.
    ''' </summary>
    Private mdtAgiRep As New DataTable
    ''' <summary>
    ''' Separate lists for the start and end combos: two combos bound to one list would share a
    ''' currency position, so picking a start account would move the end one too.
    ''' </summary>
    Private marrCLAcct As ArrayList
    Private marrCLAcct1 As ArrayList
    Private marrMemId As ArrayList

    ''' <summary>
    ''' Order matters here. The end date, combos and aging base must all be set before ShowData,
    ''' because the fetch reads the date and aging index and SetFilter reads the combos' selected
    ''' values.
    ''' </summary>
    Private Sub frmAccCLAcc_AgiRep_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Globals.Translate.TranslateForm(Me)
        To_day()
        FillupSelection()
        DropCbo()

        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the stored
        ' base is not written back here.
        cboAgingBase.SelectedIndex = CityLedger.GetAgingBase
        ShowData()
    End Sub

    ''' <summary>
    ''' Styles the grid by column position, so it must run after the DataSource is set. It expects
    ''' at least eight columns in the order the captions name: account, code, name, current, three
    ''' day buckets, balance.
    ''' </summary>
    Private Sub grdStyle()
        With grdAcc_AgiRep
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 120
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            .Splits(0).DisplayColumns(1).Width = 60
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(2).Width = 155
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(4).Width = 100
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(5).Width = 100
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(6).Width = 100
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(7).Width = 94
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            'set the amount columns' number format to currency
            .Columns(3).NumberFormat = "Currency"
            .Columns(4).NumberFormat = "Currency"
            .Columns(5).NumberFormat = "Currency"
            .Columns(6).NumberFormat = "Currency"
            .Columns(7).NumberFormat = "Currency"

            ' Every column but the first becomes read-only; the loop runs to the last bound
            ' column, so columns beyond the eight styled ones are locked too.
            For x = 1 To .Columns.Count - 1
                .Splits(0).DisplayColumns(x).Locked = True
            Next
            .Columns(0).Caption = m_sMsg_CL_ACCT
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(2).Caption = m_sMsg_ACCOUNT_NAME

            .Columns(3).Caption = m_sMsg_CURRENT
            .Columns(4).Caption = "30 " + m_sMsg_DAYS
            .Columns(5).Caption = "60 " + m_sMsg_DAYS
            .Columns(6).Caption = "90 " + m_sMsg_DAYS
            .Columns(7).Caption = m_sMsg_BALANCE

            .Splits(0).ColumnCaptionHeight = 30
        End With
    End Sub

    ''' <summary>
    ''' Resets the totals grid to a header row and a values row of six columns. The five amount
    ''' widths match the main grid's columns 3 to 7, so each total sits under its column. It clears
    ''' the cells, so CalcTotals must run after it.
    ''' </summary>
    Private Sub DrawgrdTotals()

        grdTotals.Clear()
        grdTotals.Rows.Count = 2
        grdTotals.Cols.Count = 6
        grdTotals.AllowEditing = False
        grdTotals.Rows(0).Height = 30

        grdTotals.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTotals.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTotals.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTotals.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTotals.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTotals.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        modUtilities.PaintGrid(grdTotals, 0, 0, 0, grdTotals.Cols.Count - 1, -1, -1, -1, -1)

        grdTotals.Cols(0).Width = 358
        grdTotals.Cols(1).Width = 100
        grdTotals.Cols(2).Width = 100
        grdTotals.Cols(3).Width = 100
        grdTotals.Cols(4).Width = 100
        grdTotals.Cols(5).Width = 94

        'disable sorting on Totals grid and row position
        grdTotals.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        grdTotals.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
    End Sub

    ''' <summary>A column's total over the accounts (Compute answers DBNull when no row matches).</summary>
    Private Function SumOf(ByVal sExpr As String) As Decimal
        Dim o As Object = mdtAgiRep.Compute(sExpr, "CLAcct IS NOT NULL")
        Return If(IsDBNull(o), 0D, CDec(o))
    End Function

    ''' <summary>
    ''' Totals come from the whole of mdtAgiRep, not from the filtered view, so a start, end or
    ''' member-code filter does not change them.
    ''' </summary>
    Private Sub CalcTotals()

        ' Rows with a null CLAcct are left out of every total; with no account the totals are 0.
        Dim dCurrent As Decimal = SumOf("Sum(CURRENT)")
        ' Decimal.Round rounds half to even: a sum of 10.005 becomes 10.00 and 10.015 becomes
        ' 10.02.
        dCurrent = Decimal.Round(dCurrent, 2)
        ' Column names holding a space or plus sign must be bracketed in a Compute expression.
        Dim d30days As Decimal = SumOf("Sum([30 DAYS])")
        d30days = Decimal.Round(d30days, 2)
        Dim d60Days As Decimal = SumOf("Sum([60 DAYS])")
        d60Days = Decimal.Round(d60Days, 2)
        Dim d90Days As Decimal = SumOf("Sum([90+ DAYS])")
        d90Days = Decimal.Round(d90Days, 2)
        Dim dBalance As Decimal = SumOf("Sum(BALANCE)")
        dBalance = Decimal.Round(dBalance, 2)

        grdTotals(0, 1) = m_sMsg_CURRENT
        grdTotals(0, 2) = "30 " + m_sMsg_DAYS
        grdTotals(0, 3) = "60 " + m_sMsg_DAYS
        grdTotals(0, 4) = "90+ " + m_sMsg_DAYS
        grdTotals(0, 5) = m_sMsg_BALANCE

        grdTotals(1, 0) = m_sMsg_TOTALS
        ' The "C" format writes the amount in the current culture's currency form.
        grdTotals(1, 1) = Format(dCurrent, "C")
        grdTotals(1, 2) = Format(d30days, "C")
        grdTotals(1, 3) = Format(d60Days, "C")
        grdTotals(1, 4) = Format(d90Days, "C")
        grdTotals(1, 5) = Format(dBalance, "C")
    End Sub

    ''' <summary>
    ''' The same click shows or hides the calendar. When the box holds a valid date the calendar
    ''' opens on it; otherwise its selection stays as it was. Today is marked with the accounting
    ''' date rather than the machine clock.
    ''' </summary>
    Private Sub btnCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        Using CalSizePos As New CalendarPositionCalculator(CType(sender, Control), Cal)
            Cal.Top = CalSizePos.GetTop()
            Cal.Left = CalSizePos.GetLeft()
        End Using

        Cal.Visible = Not Cal.Visible

        If txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) Then
            Cal.SelectionStart = CDate(txtEndDate.Text)
            Cal.SelectionEnd = CDate(txtEndDate.Text)
        End If

        Cal.TodayDate = Utility.AccountingTimeStamp.Date

        If Cal.Visible Then Cal.BringToFront()
    End Sub

    Private Sub Cal_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal.DateSelected
        ' e.End is taken; for a single-day pick it equals the start.
        txtEndDate.Text = e.End.ToShortDateString
        Cal.Visible = False
    End Sub

    ''' <summary>
    ''' Only warns: e.Cancel is never set, so focus still leaves an invalid date, and ShowData then
    ''' falls back to the default date.
    ''' </summary>
    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        If txtEndDate.Text <> "" AndAlso Not IsDate(txtEndDate.Text) Then
            MsgBox(m_sMsg_Please_Enter_Valid_End_Date)
        End If
    End Sub

    ''' <summary>
    ''' Puts the accounting timestamp's date in the end-date box in short-date form; Load calls it
    ''' before the first fetch.
    ''' </summary>
    Public Function To_day() As Date

        txtEndDate.Text = Utility.AccountingTimeStamp.Date.ToShortDateString

    End Function


    ''' <summary>
    ''' Each list gets a sentinel with ID 0 at index 0, and SetFilter and GetReportTable read ID 0
    ''' as no bound for that combo. So the combos open on START, END and ALL and every row shows.
    ''' </summary>
    Private Sub FillupSelection()

        ' The filters compare each item's Description against CLAcct, treating it as the account
        ' code.
        marrCLAcct = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)

        marrCLAcct.Insert(0, New ComboArray(m_sMsg_START, 0))
        With cboStaAcc
            .DataSource = marrCLAcct
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With


        marrCLAcct1 = Utility.BuildComboArray("cityLedger", "CLAcct", "CLID", "", "", "", "", True)
        marrCLAcct1.Insert(0, New ComboArray(m_sMsg_END, 0))
        With cboEndAcc
            .DataSource = marrCLAcct1
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With


        marrMemId = Utility.BuildComboArray("CLMemberCode", "MemberCode", "MemberCodeID", "", "", "", "", True)
        marrMemId.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        With cboMemCode
            .DataSource = marrMemId
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

    End Sub


    ''' <summary>
    ''' Called once from Load. AddHandler adds a further subscription on each call, so calling it
    ''' again would run ComboKeyDown twice per key.
    ''' </summary>
    Private Sub DropCbo()
        AddHandler cboStaAcc.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboEndAcc.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboMemCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Leave, Click and Enter all route to the same AutoCompleteCombo_Leave routine, and KeyUp to
    ''' its KeyUp routine; the end-account combo below is wired the same way.
    ''' </summary>
    Private Sub cboStaAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    Private Sub cboStaAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboStaAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboStaAcc, e)
    End Sub

    Private Sub cboStaAcc_Click(sender As Object, e As EventArgs) Handles cboStaAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    Private Sub cboStaAcc_Enter(sender As Object, e As EventArgs) Handles cboStaAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    Private Sub cboEndAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    Private Sub cboEndAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEndAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboEndAcc, e)
    End Sub

    Private Sub cboEndAcc_Click(sender As Object, e As EventArgs) Handles cboEndAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    Private Sub cboEndAcc_Enter(sender As Object, e As EventArgs) Handles cboEndAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    Private Sub ShowData()
        ' Unbinds the grid first so no old view stays bound while mdtAgiRep is replaced.
        grdAcc_AgiRep.DataSource = Nothing
        If IsDate(txtEndDate.Text) Then
            mdtAgiRep = CityLedger.GetSpCLAgiRep(CDate(txtEndDate.Text), cboAgingBase.SelectedIndex)
        Else
            ' Without a valid end date in the box the fetch uses the global default date.
            mdtAgiRep = CityLedger.GetSpCLAgiRep(Globals.VM_Date.gdatDefaultDate, cboAgingBase.SelectedIndex)
        End If

        ' This is the same DefaultView object the grid binds to, so the filter is in place before
        ' binding. grdStyle then styles the new columns, and the totals grid is redrawn before it
        ' is filled.
        Dim dView As DataView = mdtAgiRep.DefaultView
        SetFilter(dView)
        grdAcc_AgiRep.DataSource = mdtAgiRep.DefaultView
        grdStyle()
        DrawgrdTotals()
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Builds a RowFilter from the three combos joined by AND; with all three on their sentinels it
    ''' stays empty and every row shows. Account bounds are inclusive string comparisons, so with
    ''' start A100 and end A200 the account A1000 is kept, because A1 sorts before A2. Doubling
    ''' single quotes keeps an apostrophe inside the quoted literal.
    ''' </summary>
    Private Sub SetFilter(ByRef dvFilter As DataView)
        Dim sFilter As String = ""

        If cboMemCode.SelectedValue <> 0 Then
            sFilter = "MemberCode = '" & CType(cboMemCode.SelectedItem, ComboArray).Description.Replace("'", "''") & "'"
        End If
        If cboStaAcc.SelectedValue <> 0 Then
            If sFilter <> "" Then sFilter += " AND "
            sFilter += "CLAcct >= '" & CType(cboStaAcc.SelectedItem, ComboArray).Description.Replace("'", "''") & "'"
        End If

        If cboEndAcc.SelectedValue <> 0 Then
            If sFilter <> "" Then sFilter += " AND "
            sFilter += "CLAcct <= '" & CType(cboEndAcc.SelectedItem, ComboArray).Description.Replace("'", "''") & "'"
        End If
        dvFilter.RowFilter = sFilter
    End Sub

    Private Sub btnRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub btnRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Any error from the fetch or binding is shown as a message instead of leaving the
        ' handler.
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowData()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Returns the button to its leave image after the click.
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles bntPrint.MouseEnter
        bntPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles bntPrint.MouseLeave
        bntPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Rebuilds the same filter as SetFilter, so the two must stay in step. The filter runs against
    ''' mdtAgiRep itself, sorted by CLAcct, so the printout lists matching rows in account order.
    ''' The combos are read now, but the table is from the last ShowData, so date or aging-base
    ''' changes since then are not in it.
    ''' </summary>
    Private Function GetReportTable() As DataTable
        Dim strFilterExpr As String = ""
        Dim dt As New DataTable("CLAgiRep")
        ' Copy then Clear keeps the schema of mdtAgiRep with no rows; the columns assigned below
        ' are filled, the account's ID (CLID) among them.
        dt = mdtAgiRep.Copy()

        dt.Clear()

        Dim dr As DataRow

        If cboMemCode.SelectedValue <> 0 Then
            strFilterExpr = "MemberCode = '" & CType(cboMemCode.SelectedItem, ComboArray).Description.Replace("'", "''") & "'"
        End If
        If cboStaAcc.SelectedValue <> 0 Then
            If strFilterExpr <> "" Then strFilterExpr += " AND "
            strFilterExpr += "CLAcct >= '" & CType(cboStaAcc.SelectedItem, ComboArray).Description.Replace("'", "''") & "'"
        End If

        If cboEndAcc.SelectedValue <> 0 Then
            If strFilterExpr <> "" Then strFilterExpr += " AND "
            strFilterExpr += "CLAcct <= '" & CType(cboEndAcc.SelectedItem, ComboArray).Description.Replace("'", "''") & "'"
        End If

        ' CurrentRows leaves out deleted rows, and the sort orders rows by account code text.
        Dim dv As New DataView(mdtAgiRep, strFilterExpr, "CLAcct", DataViewRowState.CurrentRows)
        For Each drv As DataRowView In dv
            dr = dt.NewRow()
            dr("CLAcct") = drv("CLAcct")
            dr("MemberCode") = drv("MemberCode")
            dr("Company") = drv("Company")
            dr("CURRENT") = drv("CURRENT")
            dr("30 DAYS") = drv("30 DAYS")
            dr("60 DAYS") = drv("60 DAYS")
            dr("90+ DAYS") = drv("90+ DAYS")
            dr("BALANCE") = drv("BALANCE")
            dr("CLID") = drv("CLID")
            dt.Rows.Add(dr)
        Next
        ' AcceptChanges marks the copied rows Unchanged before the table is handed to the report.
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Needs a valid date in the end-date box, since CDate converts it for AsOfDate and nothing
    ''' here catches a failed conversion.
    ''' </summary>
    Private Sub bntPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntPrint.Click

        Dim AcctRep As New CLAcctAging
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the report table is built.
        Application.DoEvents()
        Dim dt As DataTable = GetReportTable()
        AcctRep.AcctTable = dt
        AcctRep.ApplicationArea = "ACCOUNTING"
        AcctRep.ShowPrintDialog = True
        AcctRep.AsOfDate = CDate(txtEndDate.Text)
        AcctRep.PrintAccounts()
        Windows.Forms.Cursor.Current = Cursors.Arrow
        Application.DoEvents()
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Fires only for user picks. The choice is stored through SetAgingBase, but the grid is not
    ''' refetched, so it takes effect on the next refresh. Index -1 means no selection and is not
    ''' stored.
    ''' </summary>
    Private Sub cboAgingBase_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAgingBase.SelectionChangeCommitted
        If cboAgingBase.SelectedIndex >= 0 Then
            CityLedger.SetAgingBase(cboAgingBase.SelectedIndex)
        End If
    End Sub
End Class
