' Shows and edits a budget grid of weekday and weekend occupancy and ADR figures, either one row
' per month or daily rows fetched for one month, which arrow buttons step through. Load restores
' the saved budget kind and calls LoadBudget. Changing the kind and pressing the arrows also go
' through LoadBudget, which saves pending edits of the current table before fetching the next one.
' BeforeColUpdate range-checks edited cells, and OnClosed saves both the budget and the chosen
' kind. Option Compare Text makes the string "=" and Select Case tests here ignore case, so
' "monthly" matches "Monthly".
Option Compare Text

Imports BelroVan.Business

Public Class frmRevSetupBudget

    ''' <summary>
    ''' Message and caption texts used by grid setup and cell validation; being public fields, they
    ''' can be reassigned from outside the form before use.
    ''' </summary>
    Public m_sMsg_Invalid_Dec As String = "Only Decimal Values between 0 and 100"
    Public m_sMsg_Invalid_Val_100 As String = "The value should be between 0 and 100."
    Public m_sMsg_Invalid_Val_1000 As String = "The value should be between 0 and 1000."
    Public m_sMsg_Caption_Weekday As String = "Weekday"
    Public m_sMsg_Caption_Weekend As String = "Weekend"
    Public m_sMsg_Caption_ADR As String = "ADR"
    Public m_sMsg_Caption_Occ As String = "Occ %"
    Public m_sMsg_Caption_Date As String = "Date"
    Public m_sMsg_Caption_DOW As String = "DOW"
    Public m_sMsg_Caption_Month As String = "Month"
    Public m_sMsg_Exp As String = "Caught exception"

    ''' <summary>
    ''' Bound to grdBudget; LoadBudget replaces it on every reload, so its pending edits must be
    ''' saved first.
    ''' </summary>
    Dim dtBudget As New DataTable ' Budget datatable.
    Dim dtSetupBudget As New DataTable ' Saved Budget datatable.
    ''' <summary>
    ''' Holds the BudgetVal setting row: read in Load, written back in OnClosed.
    ''' </summary>
    Dim dtGeneralSettings As New DataTable
    ''' <summary>
    ''' Month abbreviation and year of the daily view; an empty month or a zero year makes
    ''' LoadBudget fall back to the accounting date.
    ''' </summary>
    Private sMonth As String
    Private iYear As Integer

    ''' <summary>
    ''' Saves the current table's edits, fetches the monthly or daily budget for the combo's kind,
    ''' binds it and lays out the seven grid columns.
    ''' </summary>
    Public Sub LoadBudget()

        ' GetChanges returns Nothing when nothing was edited, so it is tested before Count;
        ' without this save, edits would be dropped when dtBudget is replaced below.
        If Not dtBudget.GetChanges Is Nothing Then
            If dtBudget.GetChanges.Rows.Count > 0 Then
                Globals.Tables.Update(dtBudget)
            End If
        End If

        ' Index 1 is the daily kind and index 0 the monthly kind, the same mapping Load and
        ' OnClosed use.
        If (cboBudgetType.SelectedIndex = 1) Then
            txtMonth.Visible = True
            pbArrowL.Visible = True
            pbArrowR.Visible = True

            If Len(sMonth) = 0 Then sMonth = Utility.AccountingTimeStamp.Date.ToString("MMM")
            If iYear = 0 Then iYear = Utility.AccountingTimeStamp.Date.Year

            ' ChangeMonth later splits this text at the comma to find the shown month and year.
            txtMonth.Text = Globals.Translate.Translate_sStr(sMonth, False) & ", " & iYear

            ' The fixed day and year only let the month abbreviation be parsed for its number,
            ' e.g. "Mar" with iYear 2024 gives the date string "2024-3-01".
            dtBudget = RevMan.GetBudget(iYear & "-" & Convert.ToDateTime("01-" & sMonth & "-2011").Month & "-01")
        Else
            txtMonth.Visible = False
            pbArrowL.Visible = False
            pbArrowR.Visible = False

            dtBudget = RevMan.GetBudgetMonthly()
        End If

        ' Column positions 0 to 6 below assume the budget table has at least seven columns in this
        ' order.
        With grdBudget
            .DataSource = dtBudget
            .Rebind(True)

            .AllowColMove = False
            .AllowAddNew = False

            ' colors
            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' the column resize
            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(1).Width = 100
            .Splits(0).DisplayColumns(2).Width = 40
            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(4).Width = 100
            .Splits(0).DisplayColumns(5).Width = 100
            .Splits(0).DisplayColumns(6).Width = 100

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False
            .Splits(0).DisplayColumns(6).AllowSizing = False

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Daily rows show a short date and the day of week; monthly rows show "Month, Year" in
            ' column 1 and hide column 2.
            If (cboBudgetType.SelectedIndex = 1) Then
                .Columns(1).Caption = m_sMsg_Caption_Date
                .Columns(1).NumberFormat = "Short Date"
                .Columns(2).Caption = m_sMsg_Caption_DOW
            Else
                .Columns(1).Caption = m_sMsg_Caption_Month
                .Columns(1).NumberFormat = "MMMM, yyyy"

                ' Width 0 together with Visible False keeps the unused column from taking space.
                .Splits(0).DisplayColumns(2).Width = 0
                .Splits(0).DisplayColumns(2).Visible = False

            End If

            ' Each caption is split over two lines with vbNewLine, which is why the caption height
            ' is raised to 30.
            .Columns(3).Caption = m_sMsg_Caption_Weekday & vbNewLine & m_sMsg_Caption_Occ
            .Columns(4).Caption = m_sMsg_Caption_Weekend & vbNewLine & m_sMsg_Caption_Occ
            .Columns(5).Caption = m_sMsg_Caption_Weekday & vbNewLine & m_sMsg_Caption_ADR
            .Columns(6).Caption = m_sMsg_Caption_Weekend & vbNewLine & m_sMsg_Caption_ADR
            .Splits(0).ColumnCaptionHeight = 30

            ' Date and day columns are locked so only the four value columns can be edited.
            .Splits(0).DisplayColumns(1).Locked = True
            .Splits(0).DisplayColumns(2).Locked = True

        End With

    End Sub

    ''' <summary>
    ''' Commits the grid, records the chosen budget kind and saves both tables before the form
    ''' finishes closing.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Pushes a cell still being edited into dtBudget so the save below includes it.
        grdBudget.UpdateData()

        Try

            'Here we can update these tables only.

            If dtGeneralSettings.Select("Description='BudgetVal'").Length = 0 Then
                ''Insert
                Dim drNew As DataRow
                drNew = dtGeneralSettings.NewRow
                drNew.Item("Description") = "BudgetVal"
                If (cboBudgetType.SelectedIndex = 0) Then
                    drNew.Item("Paramvalue") = "Monthly"
                Else
                    drNew.Item("Paramvalue") = "Daily"
                End If
                dtGeneralSettings.Rows.Add(drNew)
            Else
                ' A BudgetVal row exists, so the value of the table's first row is overwritten.
                If (cboBudgetType.SelectedIndex = 0) Then
                    dtGeneralSettings.Rows(0).Item("Paramvalue") = "Monthly"
                Else
                    dtGeneralSettings.Rows(0).Item("Paramvalue") = "Daily"
                End If

            End If

            ' The budget table is saved after the setting change, and any failure in either save
            ' is reported but does not stop the close.
            Globals.Tables.Update(dtBudget)
            Globals.Tables.Update(dtGeneralSettings)

        Catch ex As Exception
            MsgBox(m_sMsg_Exp & ": " & ex.Message())
        End Try
        ' Runs even after an exception, since the Catch only shows a message.
        MyBase.OnClosed(e)

    End Sub

    ''' <summary>
    ''' Restores the saved budget kind and sets the starting month before the first load.
    ''' </summary>
    Private Sub frmRevSetupBudget_Load(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) Handles MyBase.Load

        'core translator
        Globals.Translate.TranslateForm(Me)

        dtGeneralSettings = RevMan.GetRevMgmtSetupGeneralSettings("BudgetVal")

        ' The budget kind saved when the screen last closed (BudgetVal), daily when none is saved.
        If dtGeneralSettings.Rows.Count > 0 AndAlso dtGeneralSettings.Rows(0).Item("Paramvalue").ToString() = "Monthly" Then
            ' Setting SelectedIndex raises SelectedIndexChanged when the index changes, so
            ' LoadBudget can already run here before sMonth is assigned; its own defaults cover
            ' that.
            Me.cboBudgetType.SelectedIndex = 0 'Monthly
        Else
            Me.cboBudgetType.SelectedIndex = 1 'Daily
        End If

        ' Resets the month to the accounting date's month; the label written next is replaced by
        ' LoadBudget's translated text.
        sMonth = Utility.AccountingTimeStamp.Date.ToString("MMM")

        txtMonth.Text = sMonth & ", " & Utility.AccountingTimeStamp.Date.Year

        LoadBudget()
    End Sub

    ''' <summary>
    ''' Each switch between monthly and daily saves pending edits and rebinds the grid via
    ''' LoadBudget.
    ''' </summary>
    Private Sub cboBudgetType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBudgetType.SelectedIndexChanged

        LoadBudget()

    End Sub

    ''' <summary>
    ''' Validates an edited cell before it is written: occupancy columns 3 and 4 must lie in 0–100,
    ''' ADR columns 5 and 6 in 0–1000; other columns pass unchecked.
    ''' </summary>
    Private Sub grdBudget_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdBudget.BeforeColUpdate

        Select Case e.ColIndex

            Case 3
                ' Convert.ToDecimal is only there to fail on non-numeric text, e.g. "abc", which
                ' jumps to InvalidValue; DBNull skips the conversion.
                On Error GoTo InvalidValue
                Dim dTemp As Decimal
                If grdBudget.Columns(e.ColIndex).Value IsNot DBNull.Value Then
                    dTemp = Convert.ToDecimal(grdBudget.Columns(e.ColIndex).Value)
                End If

                ' For example, 150 in column 3 shows the 0–100 message and cancels the edit,
                ' keeping the old value.
                If grdBudget.Columns(e.ColIndex).Value < 0 Or _
                   grdBudget.Columns(e.ColIndex).Value > 100 Then 'invalid value, entered a value < 0 or > 100
                    MsgBox(m_sMsg_Invalid_Val_100) : e.Cancel = True
                End If

            Case 4
                On Error GoTo InvalidValue
                Dim dTemp As Decimal
                If grdBudget.Columns(e.ColIndex).Value IsNot DBNull.Value Then
                    dTemp = Convert.ToDecimal(grdBudget.Columns(e.ColIndex).Value)
                End If

                If grdBudget.Columns(e.ColIndex).Value < 0 Or _
                  grdBudget.Columns(e.ColIndex).Value > 100 Then 'invalid value, entered a value < 0 or > 100
                    MsgBox(m_sMsg_Invalid_Val_100) : e.Cancel = True
                End If

            ' ADR columns allow up to 1000, so 150 passes here.
            Case 5
                On Error GoTo InvalidValue
                Dim dTemp As Decimal
                If grdBudget.Columns(e.ColIndex).Value IsNot DBNull.Value Then
                    dTemp = Convert.ToDecimal(grdBudget.Columns(e.ColIndex).Value)
                End If

                If grdBudget.Columns(e.ColIndex).Value < 0 Or _
                    grdBudget.Columns(e.ColIndex).Value > 1000 Then 'invalid value, entered a value < 0 or > 1000
                    MsgBox(m_sMsg_Invalid_Val_1000) : e.Cancel = True
                End If


            Case 6
                On Error GoTo InvalidValue
                Dim dTemp As Decimal
                If grdBudget.Columns(e.ColIndex).Value IsNot DBNull.Value Then
                    dTemp = Convert.ToDecimal(grdBudget.Columns(e.ColIndex).Value)
                End If

                If grdBudget.Columns(e.ColIndex).Value < 0 Or _
                    grdBudget.Columns(e.ColIndex).Value > 1000 Then 'invalid value, entered a value < 0 or > 1000
                    MsgBox(m_sMsg_Invalid_Val_1000) : e.Cancel = True
                End If

        End Select
        ' Stops a valid edit from falling through into the error handler below.
        Exit Sub

' Reached only through On Error, when a value cannot be converted to Decimal; the edit is
' cancelled.
InvalidValue:
        e.Cancel = True
        MsgBox(m_sMsg_Invalid_Dec)
        e.Cancel = True
    End Sub

    Private Sub pbArrowR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbArrowR.Click
        ChangeMonth(True)
    End Sub

    Private Sub pbArrowL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbArrowL.Click
        ChangeMonth(False)
    End Sub

    ''' <summary>
    ''' Moves the daily view one month right or left, based on the label text, then saves edits and
    ''' reloads.
    ''' </summary>
    Private Sub ChangeMonth(bRight As Boolean)
        Dim sMonth_Year() As String
        Dim sTxt As String

        Cursor.Current = Cursors.WaitCursor

        ' The label reads "Mon, Year"; part 0 is the month abbreviation and part 1 the year with a
        ' leading space, which CInt accepts.
        sMonth_Year = Me.txtMonth.Text.Split(","c)
        sTxt = sMonth_Year(0)

        ' The year only changes when stepping across January or December; if no case matches,
        ' sMonth stays unchanged and the same month is reloaded.
        Select Case sTxt
            Case "Jan"
                If bRight Then
                    sMonth = "Feb"
                Else
                    sMonth = "Dec"
                    ' For example, "Jan, 2024" stepped left gives "Dec" and year 2023.
                    iYear = CInt(sMonth_Year(1)) - 1
                End If

            Case "Feb"
                If bRight Then
                    sMonth = "Mar"
                Else
                    sMonth = "Jan"
                End If

            Case "Mar"
                If bRight Then
                    sMonth = "Apr"
                Else
                    sMonth = "Feb"
                End If

            Case "Apr"
                If bRight Then
                    sMonth = "May"
                Else
                    sMonth = "Mar"
                End If

            Case "May"
                If bRight Then
                    sMonth = "Jun"
                Else
                    sMonth = "Apr"
                End If

            Case "Jun"
                If bRight Then
                    sMonth = "Jul"
                Else
                    sMonth = "May"
                End If

            Case "Jul"
                If bRight Then
                    sMonth = "Aug"
                Else
                    sMonth = "Jun"
                End If

            Case "Aug"
                If bRight Then
                    sMonth = "Sep"
                Else
                    sMonth = "Jul"
                End If

            Case "Sep"
                If bRight Then
                    sMonth = "Oct"
                Else
                    sMonth = "Aug"
                End If

            Case "Oct"
                If bRight Then
                    sMonth = "Nov"
                Else
                    sMonth = "Sep"
                End If

            Case "Nov"
                If bRight Then
                    sMonth = "Dec"
                Else
                    sMonth = "Oct"
                End If

            Case "Dec"
                If bRight Then
                    sMonth = "Jan"
                    ' For example, "Dec, 2024" stepped right gives "Jan" and year 2025.
                    iYear = CInt(sMonth_Year(1)) + 1
                Else
                    sMonth = "Nov"
                End If

        End Select

        ' Commits any open cell edit so LoadBudget saves it before replacing the table.
        grdBudget.UpdateData()

        LoadBudget()

        Cursor.Current = Cursors.Default

    End Sub

End Class
