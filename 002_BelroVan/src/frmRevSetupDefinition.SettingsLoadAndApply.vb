' Moves revenue-management setup between database-backed tables and this form's controls. On Load,
' the lookup lists are filled first, and then the alert, room-type, general-setting, competitor
' and tiering data are loaded, so LoadGeneralSettings can select items that already exist in the
' combos. The general settings live in the shared dtGeneralSettings table as
' Description/ParamValue pairs: LoadGeneralSettings copies them into controls and ApplyChanges
' copies them back. When the form closes, OnClosed commits pending grid edits, runs ApplyChanges
' and then writes each table through Globals.Tables.Update. Option Compare Text makes the string
' comparisons and Select Case matches below ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Shared.Services
Partial Public Class frmRevSetupDefinition
    Inherits System.Windows.Forms.Form

    ' Translation

    Public Sub LoadGeneralSettings()
        'Used DataTable to retrieve data from tblRevMgmtSetupGeneralSettings
        Dim nRow As Integer, nRows As Integer
        Dim sField As String
        Dim Channel As Object
        Dim Ratetype As Object
        ' Replaces dtGeneralSettings with a fresh fetch and sends each row, by its Description
        ' key, to one control. Rows with unlisted keys are ignored. A key missing from the table
        ' leaves its control unchanged. A key that appears twice is applied twice, so the later
        ' row wins.
        dtGeneralSettings = RevMan.GetRevMgmtSetupGeneralSettings("All")
        For nRow = 0 To dtGeneralSettings.Rows.Count - 1
            sField = dtGeneralSettings.Rows(nRow).Item("Description")
            ' Matching ignores case under Option Compare Text, so a stored key of "ratelevel1"
            ' still lands in the first case.
            Select Case sField
                Case "RateLevel1"
                    txtRatelevel1.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()
                Case "RateLevel2"
                    txtRatelevel2.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()

                Case "RateLevel3"
                    txtRatelevel3.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()
                Case "RateLevel4"
                    txtRatelevel4.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()
                Case "RateLevel5"
                    txtRatelevel5.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()

                Case "RoomType"
                    ' The stored value is a RoomTypeID, read back as text; as an Integer it
                    ' matches the ValueMember bound in LoadRoomTypes (none stored is 0).
                    cboRoomType.SelectedValue = CInt(Val(dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString()))
                Case "Forecastdays"
                    txtForecast.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()
                Case "Historical"
                    ' SelectedItem only selects an entry equal to the stored cell value; if no
                    ' list item equals it, the current selection stays.
                    cboHistorical.SelectedItem = dtGeneralSettings.Rows(nRow).Item("ParamValue")
                Case "Competitor"
                    cboReport.SelectedItem = dtGeneralSettings.Rows(nRow).Item("ParamValue")
                Case "AllCompRateLow"
                    ' DataRow column lookup by name falls back to a case-insensitive match, so
                    ' "Paramvalue" reaches the same ParamValue column.
                    txtRateFrom.Text = dtGeneralSettings.Rows(nRow).Item("Paramvalue").ToString().Trim()
                Case "AllCompRateHigh"
                    txtRateTo.Text = dtGeneralSettings.Rows(nRow).Item("Paramvalue").ToString().Trim()
                Case "Comp Set ID"
                    txtCompSet.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString().Trim()
                Case "Channel"
                    ' Index 0, the first item added in the Load handler, is the default. The loop
                    ' switches to the stored channel only when it equals a list item. For example,
                    ' a stored "Expedia" matches the item "expedia" because the comparison ignores
                    ' case. A blank or unknown value keeps the default.
                    cboChannel.SelectedIndex = 0
                    For Each Channel In cboChannel.Items
                        If dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim = Channel.ToString Then
                            cboChannel.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim
                        End If
                    Next
                Case "Rate Type"
                    ' Uses the same default-then-match scheme as Channel, against the YES/NO
                    ' items; any other stored value leaves YES selected.
                    CboRateType.SelectedIndex = 0
                    For Each Ratetype In CboRateType.Items
                        If dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim = Ratetype.ToString Then
                            CboRateType.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim
                        End If
                    Next
                Case "ForecastTrendAdj"
                    ' The stored text is the list index written by ApplyChanges, converted
                    ' implicitly to Integer, so "1" selects the second entry. A value outside the
                    ' list's index range raises an exception here.
                    cboForecastTrendAdj.SelectedIndex = dtGeneralSettings.Rows(nRow).Item("ParamValue")
                Case "ApplyEqualizer"
                    cboApplyEqualizer.SelectedIndex = dtGeneralSettings.Rows(nRow).Item("ParamValue")
                Case "NumWeeksTrending"
                    ' Selects by text: a stored "6" picks the item "6" at index 4, which
                    ' ApplyChanges turns back into 4 + 2 = 6.
                    cboNumWeeksTrending.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim
                Case "OccLevelMed"
                    ' OccLevelMed and OccLevelHi reach their text boxes only when their rows
                    ' already exist in the table; ApplyChanges never creates those rows.
                    txtOccLevelMed.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim
                Case "OccLevelHi"
                    txtOccLevelHi.Text = dtGeneralSettings.Rows(nRow).Item("ParamValue").ToString.Trim
            End Select
        Next nRow
    End Sub

    ''' <summary>
    ''' Copies the control values into dtGeneralSettings and turns short dates in dtHighOccAlerts
    ''' into full dates. It changes only the in-memory tables; OnClosed persists them afterwards.
    ''' The first block adds a row for each known key that is missing. The loop after it then
    ''' overwrites every recognised row, so each of those keys ends up holding the current control
    ''' value.
    ''' </summary>
    Public Sub ApplyChanges()

        Dim nRow As Integer, nRows As Integer
        Dim sField As String
        Dim parse_date() As String
        Dim new_date As DateTime
        Dim newrow As DataRow

        ' update general_setting table.  save in datatable for group of update.
        ' For rate level one
        If dtGeneralSettings.Select("Description='RateLevel1'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "RateLevel1"
            newrow("Paramvalue") = txtRatelevel1.Text.Trim()
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For rate level two
        If dtGeneralSettings.Select("Description='RateLevel2'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "RateLevel2"
            newrow("Paramvalue") = txtRatelevel2.Text.Trim()
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For rate level three
        If dtGeneralSettings.Select("Description='RateLevel3'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "RateLevel3"
            newrow("Paramvalue") = txtRatelevel3.Text.Trim()
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For rate level four
        If dtGeneralSettings.Select("Description='RateLevel4'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "RateLevel4"
            newrow("Paramvalue") = txtRatelevel4.Text.Trim()
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For rate level five
        If dtGeneralSettings.Select("Description='RateLevel5'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "RateLevel5"
            newrow("Paramvalue") = txtRatelevel5.Text.Trim
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For Room Type
        If dtGeneralSettings.Select("Description='RoomType'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "RoomType"
            newrow("Paramvalue") = cboRoomType.SelectedValue
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For forecast days
        If dtGeneralSettings.Select("Description='Forecastdays'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "Forecastdays"
            newrow("Paramvalue") = txtForecast.Text
            dtGeneralSettings.Rows.Add(newrow)
        End If

        ' For Historical
        If dtGeneralSettings.Select("Description='Historical'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "Historical"
            newrow("Paramvalue") = cboHistorical.SelectedItem
            dtGeneralSettings.Rows.Add(newrow)
        End If

        If dtGeneralSettings.Select("Description='Comp Set ID'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "Comp Set ID"
            newrow("Paramvalue") = txtCompSet.Text
            dtGeneralSettings.Rows.Add(newrow)
        End If

        If dtGeneralSettings.Select("Description='Channel'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "Channel"
            newrow("Paramvalue") = cboChannel.SelectedItem
            dtGeneralSettings.Rows.Add(newrow)
        End If

        If dtGeneralSettings.Select("Description='Rate Type'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "Rate Type"
            newrow("Paramvalue") = CboRateType.SelectedItem
            dtGeneralSettings.Rows.Add(newrow)
        End If

        ' For Rate Range -From
        If dtGeneralSettings.Select("Description='AllCompRateLow'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "AllCompRateLow"
            newrow("Paramvalue") = txtRateFrom.Text
            dtGeneralSettings.Rows.Add(newrow)
        End If
        ' For Rate Range -To
        If dtGeneralSettings.Select("Description='AllCompRateHigh'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "AllCompRateHigh"
            newrow("Paramvalue") = txtRateTo.Text
            dtGeneralSettings.Rows.Add(newrow)
        End If
        If dtGeneralSettings.Select("Description='Competitor'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "Competitor"
            newrow("Paramvalue") = cboReport.SelectedItem
            dtGeneralSettings.Rows.Add(newrow)
        End If


        ' No selection (SelectedIndex -1) is stored as "0", the same as choosing the first entry,
        ' so a later load selects index 0.
        If dtGeneralSettings.Select("Description='ForecastTrendAdj'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "ForecastTrendAdj"
            If cboForecastTrendAdj.SelectedIndex < 0 Then
                newrow("Paramvalue") = "0"
            Else
                newrow("Paramvalue") = cboForecastTrendAdj.SelectedIndex.ToString()
            End If
            dtGeneralSettings.Rows.Add(newrow)
        End If

        If dtGeneralSettings.Select("Description='ApplyEqualizer'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "ApplyEqualizer"
            If cboApplyEqualizer.SelectedIndex < 0 Then
                newrow("Paramvalue") = "0"
            Else
                newrow("Paramvalue") = cboApplyEqualizer.SelectedIndex.ToString()
            End If

            dtGeneralSettings.Rows.Add(newrow)
        End If

        If dtGeneralSettings.Select("Description='NumWeeksTrending'").Length = 0 Then
            newrow = dtGeneralSettings.NewRow
            newrow("Description") = "NumWeeksTrending"
            ' The list runs from "2" to "12", so index + 2 gives the displayed number: index 0
            ' stores "2" and index 10 stores "12". With nothing selected, the default is "4".
            If cboNumWeeksTrending.SelectedIndex < 0 Then
                newrow("Paramvalue") = "4"
            Else
                newrow("Paramvalue") = (cboNumWeeksTrending.SelectedIndex + 2).ToString()
            End If
            dtGeneralSettings.Rows.Add(newrow)
        End If

        ' In this second pass, every row whose key is recognised gets the current control value,
        ' including rows just added above. OccLevelMed and OccLevelHi are updated only when their
        ' rows already exist.
        For nRows = 0 To dtGeneralSettings.Rows.Count - 1
            sField = dtGeneralSettings.Rows(nRows).Item("Description")
            Select Case sField
                Case "RateLevel1"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRatelevel1.Text.Trim()
                Case "RateLevel2"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRatelevel2.Text.Trim()
                Case "RateLevel3"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRatelevel3.Text.Trim()
                Case "RateLevel4"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRatelevel4.Text.Trim()
                Case "RateLevel5"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRatelevel5.Text.Trim()
                Case "RoomType"
                    ' SelectedValue is the bound RoomTypeID, which LoadGeneralSettings reads back
                    ' through Val and CInt.
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = cboRoomType.SelectedValue
                Case "Forecastdays"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtForecast.Text.Trim()
                Case "Historical"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = cboHistorical.SelectedItem
                Case "Comp Set ID"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtCompSet.Text.Trim()
                Case "Rate Type"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = CboRateType.SelectedItem
                Case "Channel"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = cboChannel.SelectedItem
                Case "AllCompRateLow"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRateFrom.Text.Trim()
                Case "AllCompRateHigh"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = txtRateTo.Text.Trim()
                Case "Competitor"
                    dtGeneralSettings.Rows(nRows).Item("ParamValue") = cboReport.SelectedItem
                Case "ForecastTrendAdj"
                    If cboForecastTrendAdj.SelectedIndex < 0 Then
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = "0"
                    Else
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = cboForecastTrendAdj.SelectedIndex.ToString().Trim()
                    End If
                Case "ApplyEqualizer"
                    If cboApplyEqualizer.SelectedIndex < 0 Then
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = "0"
                    Else
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = cboApplyEqualizer.SelectedIndex.ToString().Trim()
                    End If
                Case "NumWeeksTrending"
                    If cboNumWeeksTrending.SelectedIndex < 0 Then
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = "4"
                    Else
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = (cboNumWeeksTrending.SelectedIndex + 2).ToString().Trim()
                    End If
                Case "OccLevelMed"
                    ' only save the numeric value:
                    If (IsNumeric(txtOccLevelMed.Text) AndAlso CInt(txtOccLevelMed.Text) > 0) Then
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = CInt(txtOccLevelMed.Text)
                    End If

                Case "OccLevelHi"
                    If (IsNumeric(txtOccLevelHi.Text) AndAlso CInt(txtOccLevelHi.Text) > 0) Then
                        dtGeneralSettings.Rows(nRows).Item("ParamValue") = CInt(txtOccLevelHi.Text)
                    End If

            End Select
        Next nRows

        Dim strStartDate, strEndDate As String
        ' Any parse failure is caught by the Catch below and ends the loop, so rows after the
        ' failing one keep their original text. Examples are an empty cell, which splits into one
        ' blank part, or "02/30" under a month-first format.
        Try
            ' update high_occ_alerts table
            For nRows = 0 To dtHighOccAlerts.Rows.Count - 1
                If IsDBNull((dtHighOccAlerts.Rows(nRows).Item(3))) <> True Then
                    strStartDate = Trim(dtHighOccAlerts.Rows(nRows).Item(3))
                    If Len(strStartDate) <= 5 Then
                        parse_date = dtHighOccAlerts.Rows(nRows).Item(3).Split("/")
                        ' With a MM/DD/YYYY short format, "03/15" becomes 15 March of the current
                        ' year. With any other format the first part is the day, so "15/03" gives
                        ' the same date.
                        If UCase(Globals.VM_Date.VM_DateInfo.dtShortFormat) = "MM/DD/YYYY" Then
                            new_date = New DateTime(Date.Now.Year, CInt(parse_date(0)), CInt(parse_date(1)))
                        Else
                            new_date = New DateTime(Date.Now.Year, CInt(parse_date(1)), CInt(parse_date(0)))
                        End If
                        dtHighOccAlerts.Rows(nRows).Item("StartDate") = new_date
                    End If
                End If
                If IsDBNull((dtHighOccAlerts.Rows(nRows).Item(4))) <> True Then
                    strEndDate = Trim(dtHighOccAlerts.Rows(nRows).Item(4))
                    If Len(strEndDate) <= 5 Then
                        parse_date = dtHighOccAlerts.Rows(nRows).Item(4).Split("/")
                        If UCase(Globals.VM_Date.VM_DateInfo.dtShortFormat) = "MM/DD/YYYY" Then
                            new_date = New DateTime(Date.Now.Year, CInt(parse_date(0)), CInt(parse_date(1)))
                        Else
                            new_date = New DateTime(Date.Now.Year, CInt(parse_date(1)), CInt(parse_date(0)))
                        End If
                        dtHighOccAlerts.Rows(nRows).Item("EndDate") = new_date
                    End If
                End If
            Next nRows
        Catch ex As Exception
        End Try
    End Sub

    Private Function ConvertRateType()
    End Function

    Public Sub LoadRoomTypes()
        ' Binds the combo to the room-type table with RoomTypeID as its value, which
        ' LoadGeneralSettings relies on when it sets SelectedValue. The Load handler therefore
        ' calls this first.
        dtRoomType = Business.Management.GetRoomTypeConfigDT()
        cboRoomType.Items.Clear()
        cboRoomType.DataSource = dtRoomType
        cboRoomType.DisplayMember = "RoomType"
        cboRoomType.ValueMember = "RoomTypeID"
        cboRoomType.Refresh()
    End Sub

    Private Sub frmRevSetupDefinition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs first. The fixed label and group texts assigned further down come
        ' afterwards and replace whatever the translation set.
        Globals.Translate.TranslateForm(Me)

        ' The channel and rate-type items must exist before LoadGeneralSettings runs, because its
        ' matching loops and SelectedIndex = 0 defaults read them.
        cboChannel.Items.Clear()
        cboChannel.Items.Add("bookingdotcom")
        cboChannel.Items.Add("expedia")

        CboRateType.Items.Clear()
        CboRateType.Items.Add("YES")
        CboRateType.Items.Add("NO")

        Label7.Text = "Subscription #"
        Label8.Text = "OTA"
        Label12.Text = "BAR"
        gbRevcasterSettings.Text = "OTA Insight Settings"

        cboNumWeeksTrending.Items.Clear()
        ' Items start at "2", so each item's index plus 2 equals its number; ApplyChanges depends
        ' on this when it saves NumWeeksTrending.
        cboNumWeeksTrending.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})

        LoadHighOccAlerts()
        LoadPacingThresholdAlerts()

        LoadRoomTypes()

        ' Changing cboReport's selection here raises cboReport_SelectedIndexChanged. That sets the
        ' competitor grid's enabled state and the rate range visibility before LoadCompetitors
        ' runs.
        LoadGeneralSettings()

        ' dtGeneralSettings - datatable
        ' general_setting table is populated in the General_setting tab as a list of field names and values.
        ' I did it this way instead in case we need to maintain these values globally for other scripts or reports

        LoadCompetitors()
        LoadRateLevelTiering()

        'DEV-2527 - limit access to back-end settings to the system user
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            ' The optimize and update buttons are shown only when the logged-in EmployeeID is 1;
            ' for any other user they are hidden.
            btnOptimize.Visible = True
            btnUpdate.Visible = True
        Else
            btnOptimize.Visible = False
            btnUpdate.Visible = False
        End If


    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim ex As Exception
        ' UpdateData commits any edit still pending in each grid to its bound table, so the
        ' Tables.Update calls below include it.
        grdHighOccAlerts.UpdateData()
        grdPacingThresholdAlerts.UpdateData()
        grdCompetitors.UpdateData()
        grdRateLevelTiering.UpdateData()

        Try
            ' ApplyChanges must run before the writes so dtGeneralSettings and the alert dates
            ' hold the form's current values. The first exception shows a message and skips the
            ' remaining updates. The form still closes, because MyBase.OnClosed runs after the
            ' Try.
            ApplyChanges()
            Globals.Tables.Update(dtHighOccAlerts)
            Globals.Tables.Update(dtPacingThresholdAlerts)
            Globals.Tables.Update(dtCompetitors)
            Globals.Tables.Update(dtRateLevelTiering)
            Globals.Tables.Update(dtGeneralSettings)
        Catch ex
            MsgBox(m_sMsg_Caught_Exp & ": " & ex.Message)
        End Try
        MyBase.OnClosed(e)
    End Sub
    Private Sub cboReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReport.SelectedIndexChanged
        ' Index 0 shows the rate range boxes that feed the AllCompRateLow and AllCompRateHigh
        ' settings, and disables the competitor grid. Any other index, including -1 for no
        ' selection, does the reverse.
        If cboReport.SelectedIndex = 0 Then
            grdCompetitors.Enabled = False
            Label1.Visible = True
            lblRateFrom.Visible = True
            lblRateTo.Visible = True
            txtRateFrom.Visible = True
            txtRateTo.Visible = True
        Else
            grdCompetitors.Enabled = True
            Label1.Visible = False
            lblRateFrom.Visible = False
            lblRateTo.Visible = False
            txtRateFrom.Visible = False
            txtRateTo.Visible = False
        End If
    End Sub

    Private Sub grdCompetitors_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCompetitors.BeforeUpdate
        ' When the column 2 flag is set, columns 3 and 4 must both be numeric, and column 3 must
        ' be strictly lower: 90 and 120 pass, while 120 and 120 are rejected. Setting e.Cancel
        ' keeps the row from being committed.
        If grdCompetitors.Columns(2).Value = True Then
            If RTrim(grdCompetitors.Columns(3).Text) = "" OrElse RTrim(grdCompetitors.Columns(4).Text) = "" _
                OrElse Not IsNumeric(RTrim(grdCompetitors.Columns(3).Text)) OrElse Not IsNumeric(RTrim(grdCompetitors.Columns(4).Text)) Then
                MsgBox(m_sMsg_From_To_Reqd, MsgBoxStyle.OkOnly, m_sMsg_Data_Entry_Error)
                e.Cancel = True
            ElseIf CInt(RTrim(grdCompetitors.Columns(3).Text)) >= CInt(RTrim(grdCompetitors.Columns(4).Text)) Then
                MsgBox(m_sMsg_From_Not_Less, MsgBoxStyle.OkOnly, m_sMsg_Data_Entry_Error)
                e.Cancel = True
            End If
        ElseIf grdCompetitors.Columns(2).Value = False Then
            grdCompetitors.Columns(3).Text = ""
            grdCompetitors.Columns(4).Text = ""
        End If
    End Sub
End Class
