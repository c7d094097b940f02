' Collects an export date range and an export format (Text or Csv) in a modal dialog. The caller
' reads Format, Dates and DialogResult after it closes. The constructor picks the starting range:
' the previous calendar month, a single day, or a range the caller supplies. The two date pickers'
' change handlers keep the start date no later than the end date. Submit fills Format and Dates
' and returns OK.
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts

Public Class FrmExportSettings
    Private ReadOnly _singleDate As Boolean

    Public Enum ExportFormat
        Text
        Csv
    End Enum

    Public Sub New()
        InitializeComponent()
        SetupDefaultDatePickers()
        SetupExportFormatCombo()
    End Sub

    Public Sub New(singleDate As Boolean)
        InitializeComponent()
        ' _singleDate must be set before SetupDefaultDatePickers, because the default range reads
        ' it to decide the end date.
        _singleDate = singleDate
        SetupDefaultDatePickers()
        dtpEnd.Enabled = Not singleDate
        SetupExportFormatCombo()
    End Sub

    Public Sub New(dateRanges As DateRange)
        InitializeComponent()
        SetupDatePickers(dateRanges)
        SetupExportFormatCombo()
    End Sub

    Public Property Format As ExportFormat

    Public Property Dates As DateRange

    Private Sub SetupExportFormatCombo()
        ' The list order must match the ExportFormat enum, because the submit handler casts
        ' SelectedIndex straight to that enum (0 is Text, 1 is Csv).
        ComboBox1.DataSource = New String() {"Text", "Csv"}
    End Sub

    Private Sub SetupDefaultDatePickers()
        Dim fromDate As DateTime = Utility.AccountingTimeStamp()
        ' Subtracting the day of the month gives the last day of the previous month, despite the
        ' variable name. For example, 15 Mar 2024 becomes 29 Feb 2024.
        Dim firstOfMonth As DateTime = fromDate.AddDays(-fromDate.Day)
        Dim maxDaysInMonth As Integer = DateTime.DaysInMonth(firstOfMonth.Year, firstOfMonth.Month)
        ' This steps back to day 1 of that month: 29 Feb plus (-29 + 1) days is 1 Feb 2024. So the
        ' default range is 1 Feb to 29 Feb, or 1 Feb to 1 Feb in single-date mode.
        Dim lastOfLastMonth As DateTime = firstOfMonth.AddDays((-maxDaysInMonth) + 1)

        Dim defaultRange As New DateRange With {
            .StartDate = lastOfLastMonth,
            .EndDate = If(_singleDate, lastOfLastMonth, firstOfMonth)}

        SetupDatePickers(defaultRange)
    End Sub

    Private Sub SetupDatePickers(range As DateRange)
        dtpStart.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat

        dtpStart.Value = range.StartDate
        dtpEnd.Value = range.EndDate
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Dim selectedDates As New DateRange With {
            .StartDate = dtpStart.Value,
            .EndDate = If(_singleDate, dtpStart.Value, dtpEnd.Value)}

        Format = DirectCast(ComboBox1.SelectedIndex, ExportFormat)
        DialogResult = DialogResult.OK
        Me.Dates = selectedDates

        Close()
    End Sub

    Private Sub dtpStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpStart.ValueChanged
        ' Each handler only moves the other picker when the order is broken. The nested
        ' ValueChanged that this fires finds its own condition false, so the two handlers don't
        ' loop.
        If dtpStart.Value > dtpEnd.Value Then
            dtpEnd.Value = dtpStart.Value
        End If
    End Sub

    Private Sub dtpEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpEnd.ValueChanged
        If dtpEnd.Value < dtpStart.Value Then
            dtpStart.Value() = dtpEnd.Value
        End If
    End Sub
End Class
