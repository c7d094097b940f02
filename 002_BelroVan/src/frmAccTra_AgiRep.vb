' Builds a travel-agent aging report (current, 30, 60, 90+ day and balance amounts) up to an end
' date, limited to an IATA range picked in two combos, and shows it in a grid with a separate
' totals grid. Load fills the end date and combos, then ShowData fetches the table into mdtAgiRep,
' filters its default view, styles the grid and fills the totals from GetReportTable. Refresh
' reruns ShowData, and Print passes the same filtered rows to PrintAccounts, which fills a Crystal
' report. The combos and mdtAgiRep are shared by the filter, totals and print paths, and
' m_sPrinterName keeps the chosen printer between prints. Option Compare Text makes the string
' comparisons in this file, such as the printer-name check, ignore case.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Public Class frmAccTra_AgiRep

    ''' <summary>
    ''' Caption and message strings used by the grids, the totals row, the report parameters and the
    ''' message boxes; they are public fields, so other code can replace them before they are read.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_TAID As String = "TAID"
    Public m_sMsg_IATA_Num As String = "IATA #"
    Public m_sMsg_AGENCY_NAME As String = "AGENCY NAME"
    Public m_sMsg_CURRENT As String = "CURRENT"
    Public m_sMsg_DAYS As String = "DAYS"
    Public m_sMsg_BALANCE As String = "BALANCE"
    Public m_sMsg_TOTALS As String = "TOTALS"
    Public m_sMsg_START As String = "START"
    Public m_sMsg_END As String = "END"
    Public m_sMsg_There_are_no_data_to_print As String = "There are no data to print"
    Public m_sMsg_No_Data As String = "No Data"
    Public m_sMsg_0x817e6c24_Please_Enter_Valid_End_Date As String = "Please Enter Valid End Date!"

    Dim marrPriInv As ArrayList
    ''' <summary>
    ''' Starts as an empty table, so CalcTotals can test Rows.Count before any data has been
    ''' fetched; ShowData replaces it on each load or refresh.
    ''' </summary>
    Dim mdtAgiRep As New DataTable
    ''' <summary>
    ''' Lists bound to the start and end combos; index 0 of each is a sentinel entry with ID 0 that
    ''' means no bound on that side of the IATA range.
    ''' </summary>
    Dim marrIATAstart As ArrayList
    Dim marrIATAend As ArrayList
    Dim marrMemId As ArrayList
    ''' <summary>
    ''' Print state: the flag selects which branch PrintAccounts uses, and the printer name is kept
    ''' so later prints can skip the dialog.
    ''' </summary>
    Dim m_bDisplayPrintDialog As Boolean
    Dim m_sPrinterName As String

    ''' <summary>
    ''' Translated once when the form is created and sent to the report as the ReportLocation
    ''' parameter.
    ''' </summary>
    Private m_sApplicationArea As String = Globals.Translate.Translate_sStr("ACCOUNTING", False)

    '*******************************************************************
    'Name: frmAccCLAcc_AgiRep_Load
    'Date created: 7/1/04
    'Inputs: sender As System.Object, e As System.EventArgs
    'Returns: None
    '*******************************************************************
    Private Sub frmAccCLAcc_AgiRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' The end date must hold a parsable date before ShowData runs, because ShowData converts
        ' it with CDate; the combos must be loaded first too, because SetFilter reads their
        ' SelectedValue.
        txtEndDate.Text = Format(Utility.AccountingTimeStamp(), VM_Date.VM_DateInfo.dtShortFormat)
        LoadCombo()
        ShowData()

    End Sub

    '*******************************************************************
    'Name: grdStyle
    'Date created: 12/19/03
    'Inputs: None
    'Returns: None
    '*******************************************************************
    Private Sub grdStyle()

        ' Must run after the grid is bound, because the columns being styled come from the bound
        ' table.
        With grdAcc_AgiRep

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Width 0 hides the TAID column, and the loop below leaves it unlocked, since it
            ' starts at index 1; every other column becomes read-only.
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            .Splits(0).DisplayColumns(1).Width = 100
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(2).Width = 235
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


            ' Columns 3 to 7 are the money columns (current, 30, 60, 90+ and balance), shown with
            ' the currency number format.
            .Columns(3).NumberFormat = "Currency"
            .Columns(4).NumberFormat = "Currency"
            .Columns(5).NumberFormat = "Currency"
            .Columns(6).NumberFormat = "Currency"
            .Columns(7).NumberFormat = "Currency"

            Dim i As Integer
            For i = 1 To (.Columns.Count) - 1
                .Splits(0).DisplayColumns(i).Locked = True
            Next

            ' Captions replace the source column names; the day-bucket captions are built by
            ' prefixing the translated DAYS word, e.g. "30 " & "DAYS".
            .Columns(0).Caption = m_sMsg_TAID
            .Columns(1).Caption = m_sMsg_IATA_Num
            .Columns(2).Caption = m_sMsg_AGENCY_NAME
            .Columns(3).Caption = m_sMsg_CURRENT
            .Columns(4).Caption = "30 " & m_sMsg_DAYS
            .Columns(5).Caption = "60 " & m_sMsg_DAYS
            .Columns(6).Caption = "90+ " & m_sMsg_DAYS
            .Columns(7).Caption = m_sMsg_BALANCE
            .Splits(0).ColumnCaptionHeight = 30

        End With

    End Sub

    '*******************************************************************
    'Name: DrawgrdTotals
    'Date created: 1/26/04
    'Date last modified: 10/02/04
    'Inputs: None
    'Returns: None
    '*******************************************************************
    Private Sub DrawgrdTotals()

        'this is necessary to avoid definition exceptions
        grdTotals.Clear()

        ' Row 0 holds the headers and row 1 holds the totals; column 0 is the label column, and
        ' columns 1 to 5 line up under grid columns 3 to 7.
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

        ' PaintGrid is applied to header row 0, from column 0 to the last column.
        Call PaintGrid(grdTotals, 0, 0, 0, grdTotals.Cols.Count - 1, -1, -1, -1, -1)

        ' The widths 100, 100, 100, 100 and 94 of columns 1 to 5 match grid columns 3 to 7, so
        ' each total sits under its own column; the wide column 0 spans the columns to their left.
        grdTotals.Cols(0).Width = 358
        grdTotals.Cols(1).Width = 100
        grdTotals.Cols(2).Width = 100
        grdTotals.Cols(3).Width = 100
        grdTotals.Cols(4).Width = 100
        grdTotals.Cols(5).Width = 94

        grdTotals.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        grdTotals.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

    End Sub

    '*******************************************************************
    'Name: CalcTotals
    'Date created: 10/19/05
    'Inputs: dtFiltered (optional)
    'Returns: None
    '*******************************************************************
    Private Sub CalcTotals(Optional ByRef dtFiltered As DataTable = Nothing)

        ' Decimals start at 0, so when no branch below runs, the totals row shows zero amounts.
        Dim dTotalCurrent As Decimal
        Dim dTotal30Days As Decimal
        Dim dTotal60Days As Decimal
        Dim dTotal90Days As Decimal
        Dim dTotalBalance As Decimal

        ' With no table passed in, the sums come from every fetched row; ShowData always passes
        ' GetReportTable, so in practice the filtered branch is the one used.
        If IsNothing(dtFiltered) AndAlso mdtAgiRep.Rows.Count > 0 Then

            ' Only rows with an IATA value are summed. Math.Round uses banker's rounding by
            ' default, e.g. 10.125 becomes 10.12 and 10.135 becomes 10.14.
            dTotalCurrent = mdtAgiRep.Compute("Sum(CURRENT)", "IATA IS NOT NULL")
            dTotalCurrent = Math.Round(dTotalCurrent, 2)

            dTotal30Days = mdtAgiRep.Compute("Sum([30 DAYS])", "IATA IS NOT NULL")
            dTotal30Days = Math.Round(dTotal30Days, 2)

            dTotal60Days = mdtAgiRep.Compute("Sum([60 DAYS])", "IATA IS NOT NULL")
            dTotal60Days = Math.Round(dTotal60Days, 2)

            dTotal90Days = mdtAgiRep.Compute("Sum([90+ DAYS])", "IATA IS NOT NULL")
            dTotal90Days = Math.Round(dTotal90Days, 2)

            dTotalBalance = mdtAgiRep.Compute("Sum(BALANCE)", "IATA IS NOT NULL")
            dTotalBalance = Math.Round(dTotalBalance, 2)

        ElseIf dtFiltered.Rows.Count > 0 Then

            ' Summing the filtered copy makes the totals match the rows shown and printed for the
            ' selected IATA range.
            dTotalCurrent = dtFiltered.Compute("Sum(CURRENT)", "IATA IS NOT NULL")
            dTotalCurrent = Math.Round(dTotalCurrent, 2)

            dTotal30Days = dtFiltered.Compute("Sum([30 DAYS])", "IATA IS NOT NULL")
            dTotal30Days = Math.Round(dTotal30Days, 2)

            dTotal60Days = dtFiltered.Compute("Sum([60 DAYS])", "IATA IS NOT NULL")
            dTotal60Days = Math.Round(dTotal60Days, 2)

            dTotal90Days = dtFiltered.Compute("Sum([90+ DAYS])", "IATA IS NOT NULL")
            dTotal90Days = Math.Round(dTotal90Days, 2)

            dTotalBalance = dtFiltered.Compute("Sum(BALANCE)", "IATA IS NOT NULL")
            dTotalBalance = Math.Round(dTotalBalance, 2)

        End If

        ' Cell (0,0) is left blank above the TOTALS label.
        grdTotals(0, 1) = m_sMsg_CURRENT
        grdTotals(0, 2) = "30 " & m_sMsg_DAYS
        grdTotals(0, 3) = "60 " & m_sMsg_DAYS
        grdTotals(0, 4) = "90+ " & m_sMsg_DAYS
        grdTotals(0, 5) = m_sMsg_BALANCE

        grdTotals(1, 0) = m_sMsg_TOTALS
        ' The "C" format uses the current culture's currency symbol and decimals.
        grdTotals(1, 1) = Format$(dTotalCurrent, "C")
        grdTotals(1, 2) = Format$(dTotal30Days, "C")
        grdTotals(1, 3) = Format$(dTotal60Days, "C")
        grdTotals(1, 4) = Format$(dTotal90Days, "C")
        grdTotals(1, 5) = Format$(dTotalBalance, "C")

    End Sub


    '*******************************************************************
    'Name: btnCal_Click
    'Date created: 7/1/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub btnCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCal2.Click

        ' The calculator works out a position for the calendar relative to the clicked button; the
        ' Using block disposes it once Top and Left are set.
        Using Positioner As New CalendarPositionCalculator(sender, Cal)

            Cal.Top = Positioner.GetTop
            Cal.Left = Positioner.GetLeft

        End Using

        ' Each click toggles the calendar, so a second click hides it again.
        Cal.Visible = Not Cal.Visible

        ' Preselects the date already typed, when it parses; otherwise the calendar keeps whatever
        ' it last selected.
        If Not txtEndDate.Text = "" AndAlso IsDate(txtEndDate.Text) = True Then
            Cal.SelectionStart = txtEndDate.Text
            Cal.SelectionEnd = txtEndDate.Text
        End If

        ' "Today" is marked from the accounting timestamp rather than the machine clock, matching
        ' the default end date.
        Cal.TodayDate = Utility.AccountingTimeStamp().Date

        If Cal.Visible = True Then
            Cal.BringToFront()
        End If

    End Sub

    '*******************************************************************
    'Name: Cal_DateSelected
    'Date created: 7/1/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub Cal_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal.DateSelected

        ' With a single-day selection, e.End equals e.Start; the chosen date is written back in
        ' the same short format used at load.
        txtEndDate.Text = Format(e.End, VM_Date.VM_DateInfo.dtShortFormat)
        Cal.Visible = False

    End Sub


    '*******************************************************************
    'Name: txtEndDate_Validating
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        ' This only warns: e.Cancel is not set, so focus can still leave. The bad text stays, and
        ' ShowData's CDate will then raise, which btnRefresh_Click shows in a message box.
        If txtEndDate.Text <> "" Then
            If Not IsDate(txtEndDate.Text) Then
                MsgBox(m_sMsg_0x817e6c24_Please_Enter_Valid_End_Date)
            End If
        End If
    End Sub

    '*******************************************************************
    'Name: LoadCombo
    'Inputs: None
    'Returns: None
    '*******************************************************************
    Private Sub LoadCombo()

        ' Each combo gets its own list, because two combos bound to one list share one binding
        ' position and would change together.
        marrIATAstart = Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        ' The sentinel with ID 0 goes at index 0, so it is the default selection and stands for an
        ' open lower bound in the filters.
        marrIATAstart.Insert(0, New ComboArray(m_sMsg_START, 0))

        With cboStaAcc
            .DataSource = marrIATAstart
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' The handler is added on each call, so LoadCombo is expected to run once; it is only
            ' called from Load.
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With

        marrIATAend = Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        marrIATAend.Insert(0, New ComboArray(m_sMsg_END, 0))

        With cboEndAcc
            .DataSource = marrIATAend
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With

    End Sub

    '*******************************************************************
    'Name: cboStaAcc_Leave
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboStaAcc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStaAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    '*******************************************************************
    'Name: cboStaAcc_KeyUp
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboStaAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboStaAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboStaAcc, e)
    End Sub

    '*******************************************************************
    'Name: cboStaAcc_Click
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboStaAcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStaAcc.Click
        ' Click and Enter reuse the same AutoCompleteCombo_Leave routine as the Leave handler.
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    '*******************************************************************
    'Name: cboStaAcc_Enter
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboStaAcc_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStaAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    '*******************************************************************
    'Name: cboEndAcc_Leave
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboEndAcc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEndAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    '*******************************************************************
    'Name: cboEndAcc_KeyUp
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboEndAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEndAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboEndAcc, e)
    End Sub

    '*******************************************************************
    'Name: cboEndAcc_Click
    'Date created: 7/2/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboEndAcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEndAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    '*******************************************************************
    'Name: cboEndAcc_Enter
    'Date created: 7/16/04
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub cboEndAcc_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEndAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    '*******************************************************************
    'Name: ShowData
    'Date created: 7/2/04
    'Inputs: None
    'Returns: None
    '*******************************************************************
    Private Sub ShowData()

        ' Unbinding first stops the grid from holding the old table while mdtAgiRep is replaced.
        grdAcc_AgiRep.DataSource = Nothing

        ' The range runs from the default date to the typed end date; text that is not a date
        ' makes CDate throw here.
        mdtAgiRep = TravelAgent.GetTAAgiRep(VM_Date.gdatDefaultDate, CDate(txtEndDate.Text))

        ' The grid binds to the table, which displays through its DefaultView, so this RowFilter
        ' decides which rows appear.
        SetFilter(mdtAgiRep.DefaultView)

        grdAcc_AgiRep.DataSource = mdtAgiRep

        grdStyle()

        ' Must come before CalcTotals, because DrawgrdTotals clears the totals grid and sets up
        ' its rows and columns.
        DrawgrdTotals()

        CalcTotals(GetReportTable)

    End Sub

    '*******************************************************************
    'Name: SetFilter
    'Inputs: dvFilter
    'Returns: None
    '*******************************************************************
    Private Sub SetFilter(ByRef dvFilter As DataView)

        ' Builds a RowFilter from the combo bounds, e.g. start 1000 and end 2000 give "IATA >=
        ' '1000' AND IATA <= '2000'"; with both combos on the sentinel, the filter is empty and
        ' every row shows.
        Dim sFilter As String = ""

        If Not cboStaAcc.SelectedValue = 0 Then
            ' Single quotes in the description are doubled so the literal stays valid, e.g. A'B
            ' becomes 'A''B'.
            sFilter = "IATA >= '" & Replace(CType(cboStaAcc.SelectedItem, ComboArray).Description, "'", "''") & "'"
        End If

        If Not cboEndAcc.SelectedValue = 0 Then
            If sFilter <> "" Then
                sFilter = sFilter & " AND "
            End If
            sFilter = sFilter & "IATA <= '" & Replace(CType(cboEndAcc.SelectedItem, ComboArray).Description, "'", "''") & "'"
        End If

        'Show data based on the filters
        dvFilter.RowFilter = sFilter

    End Sub

    '*******************************************************************
    'Name: GetReportTable
    'Inputs: None
    'Returns: DataTable
    '*******************************************************************
    Private Function GetReportTable() As DataTable

        Dim sFilter As String = ""
        Dim dtReport As New DataTable("TAAgiRep")
        Dim drReport As DataRow
        Dim dvFiltered As DataView
        Dim drvCurrent As DataRowView

        ' Copy then Clear keeps the schema of the fetched table but drops its rows, so the report
        ' table has the same column names.
        dtReport = mdtAgiRep.Copy
        dtReport.Clear()

        ' Same filter rules as SetFilter; the two must stay in step, or the totals and printout
        ' would cover different rows from the grid.
        If Not cboStaAcc.SelectedValue = 0 Then
            sFilter = "IATA >= '" & Replace(CType(cboStaAcc.SelectedItem, ComboArray).Description, "'", "''") & "'"
        End If

        If Not cboEndAcc.SelectedValue = 0 Then
            If sFilter <> "" Then
                sFilter = sFilter & " AND "
            End If
            sFilter = sFilter & "IATA <= '" & Replace(CType(cboEndAcc.SelectedItem, ComboArray).Description, "'", "''") & "'"
        End If

        ' A separate view sorted by IATA, so report rows come out in IATA order whatever the
        ' grid's own sort.
        dvFiltered = New DataView(mdtAgiRep, sFilter, "IATA", DataViewRowState.CurrentRows)

        ' Only the listed columns are copied; other columns, such as TAID, keep their defaults in
        ' the report rows.
        For Each drvCurrent In dvFiltered
            drReport = dtReport.NewRow
            drReport("IATA") = drvCurrent("IATA")
            drReport("AGENCYNAME") = drvCurrent("AGENCYNAME")
            drReport("CURRENT") = drvCurrent("CURRENT")
            drReport("30 DAYS") = drvCurrent("30 DAYS")
            drReport("60 DAYS") = drvCurrent("60 DAYS")
            drReport("90+ DAYS") = drvCurrent("90+ DAYS")
            drReport("BALANCE") = drvCurrent("BALANCE")
            dtReport.Rows.Add(drReport)
        Next

        ' Marks the added rows as unchanged before the table is handed to the totals or the
        ' report.
        dtReport.AcceptChanges()

        Return dtReport

    End Function

    '*******************************************************************
    'Name: bntPrint_Click
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub bntPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntPrint.Click

        Dim dtReport As New DataTable

        ' DoEvents lets the wait cursor paint before the report work starts.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        dtReport = GetReportTable()

        ' The flag is always True here, so PrintAccounts reuses m_sPrinterName. On the first print
        ' the name is Nothing, Trim gives "", and the dialog opens; after a printer is chosen,
        ' later prints go straight to it with one copy.
        m_bDisplayPrintDialog = True
        Try
            ' Errors from building or printing the report end in a message box; the Boolean result
            ' is not used.
            PrintAccounts(dtReport)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()

    End Sub

    '*******************************************************************
    'Name: PrintAccounts
    'Inputs: New Account Activity table 
    'Returns: Error code (boolean value)
    '*******************************************************************
    Private Function PrintAccounts(ByRef dtReport As DataTable) As Boolean

        Dim dtClosedReport As New DataTable
        Dim CRD As ReportDocument
        Dim prtDsp As New PrintDialog
        Dim iCopies As Integer
        Dim sPrinter As String

        ' Defaults to True, and stays True when there are no rows and only the message box is
        ' shown.
        PrintAccounts = True

        If dtReport.Rows.Count > 0 Then

            CRD = ReportFactory.Get("TAAcctAging", False, False)
            Try
                CRD.SetDataSource(dtReport)

                ' Parameter names must match the ones defined in the report.
                CRD.SetParameterValue("HotelName", Utility.GetHotelName & VM_Date._Now)
                CRD.SetParameterValue("AuditDate", Utility.AccountingTimeStamp().ToShortDateString)
                ' The StartDate parameter receives the end date text.
                CRD.SetParameterValue("StartDate", txtEndDate.Text)
                CRD.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                CRD.SetParameterValue("ReportLocation", m_sApplicationArea)

                ' If either bound is set, both descriptions are used, so an unset side shows its
                ' sentinel text, e.g. "IATA #START - #2000" when only the end is chosen.
                If Not cboStaAcc.SelectedValue = 0 Or Not cboEndAcc.SelectedValue = 0 Then
                    CRD.SetParameterValue("IATA#", m_sMsg_IATA_Num & Trim(CType(cbostaAcc.SelectedItem, ComboArray).Description) & " - #" & Trim(CType(cboEndAcc.SelectedItem, ComboArray).Description))
                Else
                    CRD.SetParameterValue("IATA#", m_sMsg_ALL)
                End If

                CRD.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

                ' A new PrinterSettings starts on the system default printer, which the other
                ' branch uses as the target.
                prtDsp.Document = New Printing.PrintDocument
                prtDsp.PrinterSettings = New Printing.PrinterSettings

                If m_bDisplayPrintDialog = True Then
                    CRD.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    CRD.PrintOptions.PrinterName = prtDsp.PrinterSettings.PrinterName
                    m_sPrinterName = prtDsp.PrinterSettings.PrinterName
                End If

                ' The dialog opens when the stored name is blank or differs from the report's
                ' target; otherwise the report prints straight away.
                If CRD.PrintOptions.PrinterName <> m_sPrinterName Or _
                            Trim(m_sPrinterName) = String.Empty Then

                    If prtDsp.ShowDialog = Windows.Forms.DialogResult.OK Then

                        sPrinter = prtDsp.PrinterSettings.PrinterName
                        m_sPrinterName = sPrinter
                        iCopies = prtDsp.PrinterSettings.Copies
                        CRD.PrintOptions.PrinterName = sPrinter
                        ' Prints the chosen number of copies, collated, from page 1 to page 999.
                        CRD.PrintToPrinter(iCopies, True, 1, 999)

                        PrintAccounts = True
                    Else
                        ' A cancelled dialog prints nothing and returns False.
                        PrintAccounts = False
                    End If

                Else

                    CRD.PrintToPrinter(1, True, 1, 999)
                    PrintAccounts = True

                End If

            Finally
                ' Runs even when printing throws, so the report is closed and its data source
                ' cleared before the exception reaches bntPrint_Click.
                CRD.Close()
                CRD.SetDataSource(Nothing)
            End Try

        Else
            MsgBox(m_sMsg_There_are_no_data_to_print, MsgBoxStyle.Information, m_sMsg_No_Data)
        End If


    End Function

    '*******************************************************************
    'Name: btnRefresh_MouseEnter
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub btnRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        ' Hover swaps the button image between the _B and _G variants from the same translated
        ' image set.
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    '*******************************************************************
    'Name: btnRefresh_MouseLeave
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub btnRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    '*******************************************************************
    'Name: btnRefresh_Click
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' Errors from ShowData, such as an unparsable end date, are shown as messages instead of
        ' ending the handler.
        Try
            ShowData()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Resets the image to the _G variant after the click.
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub

    '*******************************************************************
    'Name: PictureBox2_MouseEnter
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles bntPrint.MouseEnter
        ' Same hover image swap as the refresh button, for the print button.
        bntPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    '*******************************************************************
    'Name: PictureBox2_MouseLeave
    'Inputs: sender,e
    'Returns: None
    '*******************************************************************
    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles bntPrint.MouseLeave
        bntPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

End Class
