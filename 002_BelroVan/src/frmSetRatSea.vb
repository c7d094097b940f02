' Lets the user maintain rate seasons (start date, end date, description) in a grid bound to a
' DataSet from Business.Management, and choose how monthly periods count days, which is written
' straight back to the system parameter table. Grid events check each row before it is committed:
' all fields set, start not after end, no overlap with saved rows; deletes need confirmation and a
' business check. UpdateBWTW saves season edits and, when Globals.LicenseKey.CRZalriTro2 is set,
' sends the queued "~"-delimited season strings in m_aCmdList through Globals.DeviceServer, then
' empties the queue. Closing saves only when no two consecutive seasons are more than one day
' apart; the Copy button saves, runs frmSetRatCopySeason, queues commands for the new range, saves
' again and reloads.
Option Compare Text
Option Explicit On 

Imports System
Imports System.Collections
Imports System.Data
Imports System.Windows.Forms
Imports BelroVan.Business

Public Class frmSetRatSea
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reruns the gap check on each read and refreshes m_bDataValid, which the MouseLeave cursor
    ''' handler reads; the message shows only when a gap string came back, and Trim turns the unset
    ''' string into "" when there is none.
    ''' </summary>
    Public ReadOnly Property DataValid() As Boolean
        Get
            Dim sDateRange As String
            m_bDataValid = SeasonDatesValid(sDateRange)
            If Trim(sDateRange).Length > 0 Then
                MsgBox(m_sMsg_50_Seasons_may_not_be_separated_by_more_th & vbCrLf & vbCrLf & sDateRange)
            End If
            Return m_bDataValid
        End Get
    End Property

    ''' <summary>
    ''' Also called directly by pbCopy_Click after a copy, so it rebuilds all state: it refetches
    ''' seasons, rebinds the grid, reapplies the layout and reselects the day-count combo.
    ''' </summary>
    Private Sub frmSetRatSea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' m_bLoading stays True while the combo is set from stored values, so
        ' cboNumDays_SelectedIndexChanged does not write the value just read back to the database.
        m_bLoading = True
        m_bShowedWarning = False

        m_bDataValid = False

        'changed to fix 11-15-07
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")

        mdsSeason = Business.Management.GetSeason()
        mdtSeasonCopy = mdsSeason.Tables(0).Copy()
        mdtSystem = Globals.Tables.SystemParam("")

        grdSeason.DataSource = mdsSeason
        grdSeason.DataMember = mdsSeason.Tables(0).TableName

        SetupgrdSeason()

        ' Combo index 0 means calendar months and 1, 2, 3 mean 28, 30, 31 days; e.g. MonthlyIsCal
        ' False with MonthlyNumDays 30 selects index 2. Any other day count leaves nothing
        ' selected, and with no system row the combo keeps its old selection.
        If Not (mdtSystem Is Nothing) AndAlso mdtSystem.Rows.Count > 0 Then
            If mdtSystem.Rows(0).Item("MonthlyIsCal") Then
                cboNumDays.SelectedIndex = 0
            Else
                Select Case CInt(mdtSystem.Rows(0).Item("MonthlyNumDays"))
                    Case 28
                        cboNumDays.SelectedIndex = 1
                    Case 30
                        cboNumDays.SelectedIndex = 2
                    Case 31
                        cboNumDays.SelectedIndex = 3
                    Case Else
                        cboNumDays.SelectedIndex = -1
                End Select
            End If
        End If

        m_bLoading = False

    End Sub

    Protected Sub SetupTables()
    End Sub
    Private m_bLoading As Boolean

    ''' <summary>
    ''' Saves pending season edits, then flushes the command queue; with no edits it only flushes.
    ''' Order matters: the ModifiedCurrent view must be read before AcceptChanges, because after it
    ''' no row counts as modified and no commands would be queued.
    ''' </summary>
    Private Sub UpdateBWTW()
        Dim drv As DataRowView
        Dim sSeason As String
        Dim dtTemp As New DataTable

        Dim sel As Object
        Dim dtCurrentDate As DateTime = Utility.AccountingTimeStamp().Date

        Try

            If mdsSeason.HasChanges() Then

                If Globals.LicenseKey.CRZalriTro2 Then
                    ' Picks edited rows with a real SeasonID that start on or after the current
                    ' accounting date; the date is written with the invariant culture as MM/dd/yy
                    ' inside # so the filter parses the same under any regional setting.
                    Dim dv As New DataView(mdsSeason.Tables(0), "SeasonID > 0 AND StartDate >= #" & dtCurrentDate.ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#", "SeasonID", DataViewRowState.ModifiedCurrent)

                    For Each drv In dv
                        If Not drv.IsNew Then
                            ' Payload format is start date "~" end date "~0~", both as MM/dd/yy.
                            sSeason = Format(CDate(drv("StartDate")).Date, "MM/dd/yy") & "~" & Format(CDate(drv("EndDate")).Date, "MM/dd/yy") & "~0~"
                            ' Each Insert(0) goes to the front, so the four end up ordered PRATE,
                            ' PSTATUS, PSPECIFIC, PGUARANTEE; with two edited rows, the second
                            ' row's four come before the first row's.
                            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PGUARANTEE))
                            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PSPECIFIC))
                            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PSTATUS))
                            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PRATE))

                        End If
                    Next
                End If

                ' update database
                Dim ds As DataSet = mdsSeason.GetChanges()
                Business.Management.UpdateDataSet(ds, "Season")

                ' Marks the saved rows unchanged so HasChanges is False and the next call does not
                ' save them again.
                mdsSeason.AcceptChanges()
            End If

            If Globals.LicenseKey.CRZalriTro2 Then
                ' Sends items in list order; each item's ID picks the function code and its
                ' Description is the payload. IDs not matched here, such as PCLOSE and POPEN, are
                ' skipped.
                For Each sel In m_aCmdList
                    Select Case CType(sel.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            Debug.WriteLine("PGUARANTEE  " & sel.Description)
                            Globals.DeviceServer.sbSend(enFNCodesToTW.RateSeasonGuarantee, sel.Description)
                        Case eCmdType.POVERALL
                            Debug.WriteLine("POVERALL  " & sel.Description)
                            Globals.DeviceServer.sbSend(enFNCodesToTW.RateSeasonOverall, sel.Description)
                        Case eCmdType.PRATE
                            Debug.WriteLine("PRATE  " & sel.Description)
                            Globals.DeviceServer.sbSend(enFNCodesToTW.RateSeasonDefine, sel.Description)
                        Case eCmdType.PSPECIFIC
                            Debug.WriteLine("PSPECIFIC  " & sel.Description)
                            Globals.DeviceServer.sbSend(enFNCodesToTW.RateSeasonSpecific, sel.Description)
                        Case eCmdType.PSTATUS
                            Debug.WriteLine("PSTATUS  " & sel.Description)
                            Globals.DeviceServer.sbSend(enFNCodesToTW.RateSeasonStatus, sel.Description)
                    End Select
                Next
            End If

        Catch Ex As Exception
            ' Errors from saving or sending are only shown, not rethrown, so a closing form still
            ' closes.
            MsgBox(m_sMsg_16_Caught_exception & ": " & Ex.Message)

        Finally
            ' Runs even after an error, so queued commands are never resent on a later call;
            ' without the license flag they are dropped unsent.
            m_aCmdList.Clear()
        End Try

    End Sub

    ' changed to fix 04-06-07
    Private mdsSeason As New DataSet
    ' changed to fix 04-06-07
    Private mdtSeasonCopy As New DataTable
    ' changed to fix 04-06-07
    Private mdtSystem As New DataTable

    ''' <summary>
    ''' Column 0 holds the season ID used by delete, copy and the overlap check and is hidden;
    ''' columns 1 to 3 are start date, end date and description. Rerun after each rebind in
    ''' AfterUpdate.
    ''' </summary>
    Private Sub SetupgrdSeason()
        With grdSeason
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(1).Width = 150
            .Splits(0).DisplayColumns(2).Width = 150

            ' changed to fix 04-11-07
            .Splits(0).DisplayColumns(3).Width = 280

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' changed to fix 04-11-07
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_10_UC_START_DATE
            .Columns(2).Caption = m_sMsg_8_UC_END_DATE
            .Columns(3).Caption = m_sMsg_11_UC_DESCRIPTION

            ' changed to fix 11-05-07
            .Columns("StartDate").NumberFormat = "Short Date"
            ' changed to fix 11-05-07
            .Columns("EndDate").NumberFormat = "Short Date"

            'CORRECT TI078: ALLOW DATE INPUT
            '10-27-99 use textbox to allow only dates (no time!)
            .Columns("StartDate").EnableDateTimeEditor = False
            ' With the date-time editor off, dates are typed as text; BeforeColUpdate checks that
            ' each one converts.
            .Columns("EndDate").EnableDateTimeEditor = False

        End With

    End Sub

    Private miMessage As Integer
    ''' <summary>
    ''' Grid row index of the current row, kept by RowColChange; the overlap check skips this row so
    ''' a row is not compared with itself.
    ''' </summary>
    Private mgrdSeasonRow As Integer

    ''' <summary>
    ''' Rejects a row with any empty field or a start after its end, then tests it against the other
    ''' grid rows. Rows with a null ID are not yet saved and are skipped. The upper bound Count - 3
    ''' leaves the last two entries of the split's row collection out of the comparison.
    ''' </summary>
    Private Sub grdSeason_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSeason.BeforeUpdate
        If grdSeason.Columns(1).Text = "" Or grdSeason.Columns(2).Text = "" Or grdSeason.Columns(3).Text = "" Then
            MsgBox(m_sMsg_24_All_fields_are_required, , m_sMsg_16_Data_entry_error)
            e.Cancel = True
        ElseIf CDate(grdSeason.Columns(1).Text) > CDate(grdSeason.Columns(2).Text) Then
            MsgBox(m_sMsg_43_Season_Start_Date_is_greater_than_End_D, , m_sMsg_16_Data_entry_error)
            e.Cancel = True
        Else            ' check for duplicate date range
            Dim i As Integer
            For i = 0 To CType(grdSeason.Splits(0).Rows, System.Collections.CollectionBase).Count - 3
                If Not grdSeason.Columns(0).CellValue(i) Is DBNull.Value Then
                    ' e.g. If (10-02-99 >= 10-01-99  And 10-02-99 <= 10-05-99) Or
                    '          (10-03-99 >= 10-01-99 And 10-03-99 <= 10-05-99) Then
                    If i <> mgrdSeasonRow Then
                        ' Overlap when the edited start or the edited end falls inside row i's
                        ' range, ends included; e.g. an existing range of days 1 to 5 and an edit
                        ' of days 2 to 3 is rejected by this first test.
                        If CDate(grdSeason.Columns(1).Value) >= CDate(grdSeason.Columns(1).CellValue(i)) And
                            CDate(grdSeason.Columns(1).Value) <= CDate(grdSeason.Columns(2).CellValue(i)) Then
                            MsgBox(m_sMsg_27_Date_range_must_not_overlap & ": " &
                            grdSeason.Columns(1).Text & " " & m_sMsg_3_UC_AND & " " & grdSeason.Columns(2).CellText(i))
                            e.Cancel = True
                            Exit Sub
                        End If
                        If CDate(grdSeason.Columns(2).Value) >= CDate(grdSeason.Columns(1).CellValue(i)) And
                            CDate(grdSeason.Columns(2).Value) <= CDate(grdSeason.Columns(2).CellValue(i)) Then
                            MsgBox(m_sMsg_27_Date_range_must_not_overlap & ": " &
                            grdSeason.Columns(2).Text & " " & m_sMsg_3_UC_AND & " " & grdSeason.Columns(1).CellText(i))
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub grdSeason_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdSeason.RowColChange
        mgrdSeasonRow = grdSeason.Row
    End Sub

    ''' <summary>
    ''' Cancels unless the user answers Yes. A row with an empty ID has not been saved and is
    ''' deleted without the CanDeleteSeason check; a saved row is kept if the business layer reports
    ''' the season in use.
    ''' </summary>
    Private Sub grdSeason_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSeason.BeforeDelete
        Dim iRet As Integer

        iRet = MsgBox(m_sMsg_11_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_8_Caution)

        If iRet = MsgBoxResult.Yes Then
            If grdSeason.Columns(0).Text <> "" Then
                If Not Business.Management.CanDeleteSeason(CInt(grdSeason.Columns(0).Text)) Then
                    MsgBox(m_sMsg_34_Can_not_delete_row_Season_in_use, MsgBoxStyle.OkOnly, m_sMsg_12_Delete_error)
                    e.Cancel = True
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Converts the typed start or end text only to see whether it is a date; the result is
    ''' discarded, and a failed conversion cancels the edit with a message. The description column
    ''' is not checked, and an empty cell passes here and is caught by BeforeUpdate.
    ''' </summary>
    Private Sub grdSeason_BeforeColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdSeason.BeforeColUpdate
        Try

            Select Case e.ColIndex
                Case 1
                    If grdSeason.Columns(1).Value <> "" Then
                        Dim datVal As DateTime
                        datVal = Convert.ToDateTime(grdSeason.Columns(1).Value)
                    End If
                Case 2
                    If grdSeason.Columns(2).Value <> "" Then
                        Dim datVal As DateTime
                        datVal = Convert.ToDateTime(grdSeason.Columns(2).Value)
                    End If
            End Select

        Catch ex As Exception
            'Field Update Error
            e.Cancel = True
            MsgBox(m_sMsg_18_Only_dates_allowed)

        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen mode into the first system row: calendar months with 0 days, or a fixed
    ''' 28, 30 or 31 days. Index -1 matches no case and writes nothing.
    ''' </summary>
    Private Sub cboNumDays_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboNumDays.SelectedIndexChanged
        If m_bLoading Then Return

        Select Case cboNumDays.SelectedIndex
            Case 0
                mdtSystem.Rows(0).Item("MonthlyIsCal") = True
                mdtSystem.Rows(0).Item("MonthlyNumDays") = 0
            Case 1
                mdtSystem.Rows(0).Item("MonthlyIsCal") = False
                mdtSystem.Rows(0).Item("MonthlyNumDays") = 28
            Case 2
                mdtSystem.Rows(0).Item("MonthlyIsCal") = False
                mdtSystem.Rows(0).Item("MonthlyNumDays") = 30
            Case 3
                mdtSystem.Rows(0).Item("MonthlyIsCal") = False
                mdtSystem.Rows(0).Item("MonthlyNumDays") = 31
        End Select

        ' Saves only when the row holds changes, then refetches the table so mdtSystem matches
        ' what is stored.
        If Not mdtSystem.GetChanges() Is Nothing Then
            Globals.Tables.Update(mdtSystem.GetChanges())
            mdtSystem.AcceptChanges()
            mdtSystem = Globals.Tables.SystemParam("")
        End If

    End Sub

    ''' <summary>
    ''' Command kinds stored as the ID of each ComboArray in m_aCmdList; UpdateBWTW maps them to
    ''' device function codes.
    ''' </summary>
    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum
    ''' <summary>
    ''' Queue of ComboArray commands, filled by UpdateBWTW and pbCopy_Click and sent and emptied by
    ''' UpdateBWTW.
    ''' </summary>
    Private m_aCmdList As New ArrayList

    ''' <summary>
    ''' The first UpdateBWTW saves pending edits, so the selected season is stored with an ID before
    ''' it is copied. Copying needs a selected row with a non-null ID; otherwise the dialog is
    ''' disposed unshown.
    ''' </summary>
    Private Sub pbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim sSeason As String

        Dim frmCopy As New frmSetRatCopySeason

        UpdateBWTW()


        If Not grdSeason.Columns(0).Value Is Nothing AndAlso Not IsDBNull(grdSeason.Columns(0).Value) Then
            With frmCopy
                .SourceSeasonID = CInt(grdSeason.Columns(0).Value)
                .SourceStartDate = CDate(grdSeason.Columns(1).Value)
                .SourceEndDate = CDate(grdSeason.Columns(2).Value)
            End With
        Else
            MsgBox(m_sMsg_30_Please_select_a_season_to_copy)
            frmCopy.Dispose()
            Exit Sub
        End If

        ' open dialog to select first day and last day
        Dim iRet As DialogResult = frmCopy.ShowDialog()
        If iRet = DialogResult.OK Then
            ' Builds the same start~end~0~ payload as UpdateBWTW from the dialog's start and end
            ' text boxes.
            sSeason = Format(CDate(frmCopy.txtStartDate.Text).Date, "MM/dd/yy") & "~" & Format(CDate(frmCopy.txtEndDate.Text).Date, "MM/dd/yy") & "~0~"

            ' Queued here regardless of the license flag; UpdateBWTW sends them only when the flag
            ' is set and clears them either way.
            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PGUARANTEE))
            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PSPECIFIC))
            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PSTATUS))
            m_aCmdList.Insert(0, New ComboArray(sSeason, eCmdType.PRATE))

            UpdateBWTW()
            ' Reloads so the grid shows the season the copy created and the day-count combo is
            ' reselected.
            frmSetRatSea_Load(Nothing, Nothing)
        End If
        frmCopy.Dispose()

    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    ''' <summary>
    ''' Hover swaps the copy picture to the "pbCopy_C" image; MouseLeave puts back "pbCopy_G", the
    ''' one Load sets.
    ''' </summary>
    Private Sub pbCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    ''' <summary>
    ''' Sorts the current rows by StartDate (deleted rows excluded) and compares each season's end
    ''' with the next season's start; a gap over one day is invalid. E.g. an end on day 10 with the
    ''' next start on day 12 gives DateDiff 2, invalid, while day 11 gives 1, valid. Overlaps are
    ''' not flagged here. Only the last gap found is kept in sDateRange, which is left as passed
    ''' when all are valid. Zero or one row is always valid.
    ''' </summary>
    Private Function SeasonDatesValid(ByRef sDateRange As String) As Boolean
        Dim iCount As Integer
        Dim datCurStart As Date
        Dim datCurEnd As Date
        Dim datNextStart As Date
        Dim datNextEnd As Date
        Dim bValid As Boolean = True
        Dim dv As New DataView(mdsSeason.Tables("Season"), "", "StartDate", DataViewRowState.CurrentRows)

        For iCount = 0 To dv.Count - 2
            datCurStart = dv(iCount).Item("StartDate")
            datCurEnd = dv(iCount).Item("EndDate")

            datNextStart = dv(iCount + 1).Item("StartDate")
            datNextEnd = dv(iCount + 1).Item("EndDate")

            If DateDiff(DateInterval.Day, datCurEnd, datNextStart) > 1 Then
                bValid = False
                sDateRange = m_sMsg_0x55365993_Seasons & ": " & datCurStart.ToShortDateString() & " - " & datCurEnd.ToShortDateString() & "  " & m_sMsg_0x000045a4_AND & "  " & datNextStart.ToShortDateString() & " - " & datNextEnd.ToShortDateString()
            End If
        Next

        Return bValid
    End Function

    ''' <summary>
    ''' Saves only when the seasons have no gaps; otherwise the close is cancelled and the last gap
    ''' found is shown, so the form stays open until the gaps are closed.
    ''' </summary>
    Private Sub frmSetRatSea_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        Dim sDateRange As String
        m_bDataValid = SeasonDatesValid(sDateRange)
        If m_bDataValid Then
            UpdateBWTW()
        Else
            e.Cancel = True
            If Trim(sDateRange).Length > 0 Then
                MsgBox(m_sMsg_50_Seasons_may_not_be_separated_by_more_th & vbCrLf & vbCrLf & sDateRange)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a wait cursor when the pointer leaves while m_bDataValid is False; Load sets it False
    ''' and only DataValid and Closing set it again. MouseEnter restores the arrow.
    ''' </summary>
    Private Sub frmSetRatSea_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        If Not m_bDataValid Then
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub frmSetRatSea_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        Cursor.Current = Cursors.Arrow
    End Sub

    Private m_bShowedWarning As Boolean
    Private m_bDataValid As Boolean

    ''' <summary>
    ''' After each committed row edit, rebinds the grid to the table's default view sorted by
    ''' StartDate; clearing DataSource first forces the rebind, and SetupgrdSeason then reapplies
    ''' layout and captions.
    ''' </summary>
    Private Sub grdSeason_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSeason.AfterUpdate
        Dim dv As DataView = mdsSeason.Tables("Season").DefaultView

        dv.Sort = "StartDate ASC"
        grdSeason.DataSource = Nothing
        grdSeason.DataSource = dv

        SetupgrdSeason()

    End Sub

    ''' <summary>
    ''' While any CR interface is active, new rows cannot be typed in; new seasons must come from
    ''' Copy, which queues the commands that announce them.
    ''' </summary>
    Private Sub grdSeason_BeforeInsert(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSeason.BeforeInsert
        If Globals.LicenseKey.IsAnyCRActive() Then
            e.Cancel = True
            MsgBox(m_sMsg_51_Cannot_create_new_season_with_CRS_Inter & vbCrLf + vbCrLf +
                   m_sMsg_17_Use_Copy_instead)
        End If
    End Sub

    ''' <summary>
    ''' Message texts shown by this form's prompts and grid captions; as instance fields, the value
    ''' held when a prompt runs is what appears.
    ''' </summary>
    Public m_sMsg_50_Seasons_may_not_be_separated_by_more_th As String = "Seasons may not be separated by more than one day."
    Public m_sMsg_16_Caught_exception As String = "Caught exception"
    Public m_sMsg_10_UC_START_DATE As String = "START DATE"
    Public m_sMsg_8_UC_END_DATE As String = "END DATE"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_24_All_fields_are_required As String = "All fields are required."
    Public m_sMsg_16_Data_entry_error As String = "Data entry error"
    Public m_sMsg_43_Season_Start_Date_is_greater_than_End_D As String = "Season Start Date is greater than End Date."
    Public m_sMsg_27_Date_range_must_not_overlap As String = "Date range must not overlap"
    Public m_sMsg_3_UC_AND As String = "AND"
    Public m_sMsg_11_Delete_Row As String = "Delete Row?"
    Public m_sMsg_8_Caution As String = "Caution!"
    Public m_sMsg_34_Can_not_delete_row_Season_in_use As String = "Can not delete row. Season in use."
    Public m_sMsg_12_Delete_error As String = "Delete error"
    Public m_sMsg_18_Only_dates_allowed As String = "Only dates allowed"
    Public m_sMsg_30_Please_select_a_season_to_copy As String = "Please select a season to copy"
    Public m_sMsg_51_Cannot_create_new_season_with_CRS_Inter As String = "Cannot create new season with CRS Interface Active!"
    Public m_sMsg_17_Use_Copy_instead As String = "Use Copy instead."
    Public m_sMsg_0x55365993_Seasons As String = "Seasons"
    Public m_sMsg_0x000045a4_AND As String = "AND"
End Class
