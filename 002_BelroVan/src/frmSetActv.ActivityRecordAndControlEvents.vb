' Handles the activity setup form's record lookup and control events. SetActivityID reads the
' selected grid row's ID into m_intActivityID. GetActivityRecord then loads that activity's stored
' row into mdtActivity. The timing, day, frequency and delete handlers compare edits against that
' stored row and call the reservation checks. A field edit on an existing activity that already
' has reservations sets mblnValidated to False. The closing handler reads mblnValidated after
' ValidateData to decide whether to save or cancel the close.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System

Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form

    Private Enum CalMode As Integer
        StartDate = 0
        EndDate = 1
        Both = 2
    End Enum

    Public Delegate Sub LoadMDIChildEventHandler(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    'Local variable(s) to hold property value(s)

    Private Sub SetActivityID()

        Try
            Dim iCtr As Int32 = 0

            ' Reset first so that a grid holding only the header row, or a failed read, leaves the
            ' ID at 0.
            m_intActivityID = 0

            With grdActivities
                'Validate that we have a record to populate
                If (.Rows.Count > 1) Then
                    ' RowSel 0 is the header row, so it falls back to the first data row: with
                    ' RowSel 0 the ID is read from row 1.
                    iCtr = .RowSel
                    If iCtr = 0 Then iCtr = 1
                    ' Column 0 holds the activity ID; empty, DBNull or missing display text keeps
                    ' the ID at 0.
                    If .GetDataDisplay(iCtr, 0) IsNot String.Empty AndAlso _
                        .GetDataDisplay(iCtr, 0) IsNot System.DBNull.Value AndAlso _
                        .GetDataDisplay(iCtr, 0) IsNot Nothing Then
                        ' If the display text is not numeric, the conversion throws and the outer
                        ' Catch leaves the ID at the 0 set above.
                        m_intActivityID = CType(.GetDataDisplay(iCtr, 0), Int32)
                    Else
                        m_intActivityID = 0
                    End If
                End If
            End With

        Catch Excep As Exception
        End Try

    End Sub

    Private Sub GetActivityRecord()

        Try
            ' A fresh empty table replaces the previous activity's row first, so a failed query
            ' leaves Rows.Count at 0 and the LostFocus and frequency checks skip their comparison.
            mdtActivity = New DataTable

            Dim params(0) As System.Data.SqlClient.SqlParameter

            Try
                'Add Parameters
                params(0) = New System.Data.SqlClient.SqlParameter("@intActivityID", m_intActivityID)
                ' The lookup is keyed by m_intActivityID, so SetActivityID must run before this
                ' for the selected row to be fetched.
                mdtActivity = Business.Globals.SQLServer.ExecSPReturnDT("usp_VM_GetActivity", params, "Activity")

            Catch excep As Exception

            End Try

        Catch Excep As Exception
        End Try

    End Sub

    Private Sub txtAddlIncrement_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddlIncrement.LostFocus

        Dim lngAddlIncrement As Integer = 0

        Try

            ' Only an existing activity whose stored increment is not null is checked; new records
            ' and null values skip the reservation test.
            If mblnAddNew = False AndAlso (Not mdtActivity Is Nothing AndAlso mdtActivity.Rows.Count > 0) AndAlso mdtActivity.Rows(0).Item("AdditionalIncrementPeriodInMins") IsNot DBNull.Value Then

                ' An hour unit is converted to minutes to match the stored column: "2" with the
                ' hour unit gives 120. Non-numeric text makes CInt throw and the Catch ends the
                ' check silently.
                If cboAddlIncrement.Text = m_sMsg_UC_HR Then
                    lngAddlIncrement = CInt(txtAddlIncrement.Text) * 60
                Else
                    lngAddlIncrement = CInt(txtAddlIncrement.Text)
                End If

                ' The warning fires only when the value differs from the stored one. The typed
                ' text is not reverted; the field is flagged invalid and refocused.
                If lngAddlIncrement <> CInt(mdtActivity.Rows(0).Item("AdditionalIncrementPeriodInMins")) Then
                    'Check to see if any reservations are booked against this specific activity
                    If Business.Activity.GetMaxReservedCountForActv(m_intActivityID) > 0 Then
                        MsgBox(m_sMsg_97_Active_Reservations_has_booked_this_act, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                        mblnValidated = False
                        txtAddlIncrement.Focus()
                    End If
                End If

            End If

        Catch Excep As Exception
        End Try

    End Sub

    Private Sub txtMinRentalPeriod_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinRentalPeriod.LostFocus

        Dim lngMinRentalPeriod As Integer = 0

        Try

            ' Same rule as the additional increment: skip new records and null stored values,
            ' compare in minutes, and flag only a changed value.
            If mblnAddNew = False AndAlso (Not mdtActivity Is Nothing AndAlso mdtActivity.Rows.Count > 0) AndAlso mdtActivity.Rows(0).Item("MinRentalPeriodInMins") IsNot DBNull.Value Then

                If cboMinRentalPeriod.Text = m_sMsg_UC_HR Then
                    ' Hours to minutes, e.g. "3" with the hour unit becomes 180 before comparison
                    ' with MinRentalPeriodInMins.
                    lngMinRentalPeriod = CInt(txtMinRentalPeriod.Text) * 60
                Else
                    lngMinRentalPeriod = CInt(txtMinRentalPeriod.Text)
                End If

                If lngMinRentalPeriod <> CInt(mdtActivity.Rows(0).Item("MinRentalPeriodInMins")) Then
                    'Check to see if any reservations are booked against this specific activity
                    If Business.Activity.GetMaxReservedCountForActv(m_intActivityID) > 0 Then
                        MsgBox(m_sMsg_97_Active_Reservations_has_booked_this_act, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                        mblnValidated = False
                        txtMinRentalPeriod.Focus()
                    End If
                End If

            End If

        Catch Excep As Exception

        End Try

    End Sub

    Private Sub grdActivities_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdActivities.KeyUp
        Dim intHoldRow As Integer

        Try

            ' Delete key flow: confirm, refuse if the activity is in use, refuse unless the
            ' logged-in employee ID is 1, delete, then rebuild the grid.
            If e.KeyCode = Keys.Delete Then

                ' Row 0 is the header, so only rows 1 through Rows.Count - 1 count as records.
                If grdActivities.Row > 0 AndAlso grdActivities.Row <= grdActivities.Rows.Count - 1 Then  'is this really a record
                    ' The prompt shows the trimmed text of column 2 of the highlighted row.
                    If MsgBox(m_sMsg_Delete_Activity & ": " & Trim(grdActivities.GetDataDisplay(grdActivities.Row, 2)) & "?", MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete) = MsgBoxResult.Yes Then
                        intHoldRow = grdActivities.Row

                        'Check if the related ActivityID of activity has been used by a reservation.  If so then Do not allow deleting.
                        If Business.Activity.ActivityUsageCount(m_intActivityID) > 0 Then
                            MsgBox(m_sMsg_Activity_is_in_use, MsgBoxStyle.Information, m_sMsg_16_UC_REQUEST_CANCELED)
                            Exit Sub
                        End If

                        'VALIDATE PRIVILEGE
                        If Business.Globals.VM_EmpLogIn.EmployeeID <> 1 Then
                            MsgBox(m_sMsg_46_You_are_not_authorized_to_delete_the_ac, MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                        Try
                            Dim strSQL As String

                            ' The ID is an Int32, so it is concatenated into the statement as
                            ' plain digits.
                            strSQL = "DELETE FROM Activity Where ActivityID = " & CStr(m_intActivityID)
                            Business.Globals.SQLServer.ExecSQL(strSQL)

                            ' Cleared so later lookups and checks no longer refer to the deleted
                            ' activity.
                            m_intActivityID = 0

                        Catch e1 As Exception
                            ' On failure the error goes through ExceptionHandler and the grid and
                            ' fields are left as they were.
                            ExceptionHandler.CatchError(e1, m_sMsg_15_LC_delete_activity, False)
                            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_14_Delete_failed)
                            Exit Sub
                        End Try

                        ' The code fields are cleared and the grid is rebuilt from the database
                        ' before a new row is chosen.
                        ClearCode()
                        ClearFrequencyFields()
                        SetupActvGrid()

                        'Look for first row. set selection if avail, else disable all code fields
                        If grdActivities.Rows.Count > 1 Then    'Are there activities to select from?
                            grdActivities.RowSel = 1
                            grdActivities.Row = 1
                        Else
                            ' With no activities left, the code fields are disabled and the method
                            ' exits before the grid is re-enabled.
                            EnableControls(False)
                            Exit Sub
                        End If

                        grdActivities.Enabled = True

                    End If
                End If
            End If

        Catch Excep As Exception
        End Try
    End Sub

    Private Sub grdActivities_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdActivities.MouseMove
        Dim strData As String = ""

        'are we on the grid
        If grdActivities.MouseRow >= 0 Then
            ' Tooltips are shown only for columns 2 and 22.
            If grdActivities.MouseCol = 2 OrElse grdActivities.MouseCol = 22 Then

                ' The tooltip is rebuilt only when the mouse enters a different cell, not on every
                ' move within the same cell.
                If grdActivities.MouseRow <> mintMouseRow OrElse grdActivities.MouseCol <> mintMouseCol Then
                    mintMouseRow = grdActivities.MouseRow
                    mintMouseCol = grdActivities.MouseCol

                    ' The previous ToolTip is disposed so that only one is ever attached to the
                    ' grid.
                    If mttToolTip IsNot Nothing Then mttToolTip.Dispose()

                    mttToolTip = New ToolTip
                    mttToolTip.ShowAlways = True
                    mttToolTip.AutoPopDelay = 3000
                    mttToolTip.InitialDelay = 400
                    mttToolTip.ReshowDelay = 400
                    mttToolTip.ShowAlways = True

                    ' A DBNull or missing cell value leaves the tooltip text empty.
                    If (Not grdActivities.GetData(mintMouseRow, mintMouseCol) Is DBNull.Value) AndAlso (Not grdActivities.GetData(mintMouseRow, mintMouseCol) Is Nothing) Then
                        strData = grdActivities.GetData(mintMouseRow, mintMouseCol)
                    End If

                    mttToolTip.SetToolTip(grdActivities, strData)
                    ' The position was already recorded above, so the tracking below is skipped.
                    Exit Sub
                End If
            End If
        End If

        ' Positions over other columns are recorded too, so returning to a tooltip cell counts as
        ' a new cell and rebuilds the tip.
        mintMouseRow = grdActivities.MouseRow
        mintMouseCol = grdActivities.MouseCol

    End Sub

    Private Sub frmSetActv_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Closing validates and saves only when adding a record or when the activity list has
        ' rows.
        If mblnAddNew OrElse mdtActivities.Rows.Count <> 0 Then
            ValidateData()

            If mblnValidated Then
                sbSaveData()
            Else
                ' Failed validation cancels the close and keeps the form open for correction.
                e.Cancel = True
                Exit Sub
            End If
            ' After a successful save the grid is rebuilt and the saved flag is reset for the next
            ' edit.
            If mblnRecordSaved = True Then
                SetupActvGrid()
                mblnRecordSaved = False
                grdActivities.Enabled = True
            End If
        End If

    End Sub

    Private Sub DaysOfActvChanged()

        Try
            ' Suppressed while loading, building the grid or populating a record, when checkbox
            ' changes come from code rather than the user.
            If mblnFormLoad OrElse mblnSettingupGrid OrElse mblnPopulateRec Then Exit Sub

            If mblnAddNew Then Exit Sub

            'Check to see if any reservations are booked against this specific activity
            If Business.Activity.GetMaxReservedCountForActv(m_intActivityID) > 0 Then
                ' The checkbox is not re-ticked; only mblnValidated is cleared, so closing will
                ' fail validation.
                MsgBox(m_sMsg_86_Active_Reservations_has_booked_this_act, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                mblnValidated = False
            End If

        Catch excep As Exception
        End Try

    End Sub

    Private Sub chkSunday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSunday.CheckedChanged
        ' Only unticking a day triggers the check; ticking one does not.
        If chkSunday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub chkMonday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonday.CheckedChanged
        If chkMonday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub chkTuesday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTuesday.CheckedChanged
        If chkTuesday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub chkWednesday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWednesday.CheckedChanged
        If chkWednesday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub chkThrusday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThrusday.CheckedChanged
        If chkThrusday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub chkFriday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFriday.CheckedChanged
        If chkFriday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub chkSaturday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaturday.CheckedChanged
        If chkSaturday.Checked = False Then DaysOfActvChanged()
    End Sub

    Private Sub cboFrequency_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrequency.SelectionChangeCommitted
        'Check to see if any reservations are booked against this specific activity
        Try

            ' Only an existing activity with a stored, non-null frequency is compared.
            If mblnAddNew = False AndAlso (Not mdtActivity Is Nothing AndAlso mdtActivity.Rows.Count > 0) AndAlso (Not IsDBNull(mdtActivity.Rows(0).Item("ActivityFrequencyID"))) Then

                If cboFrequency.SelectedValue <> CInt(mdtActivity.Rows(0).Item("ActivityFrequencyID")) Then

                    'Check to see if any reservations are booked against this specific activity
                    If Business.Activity.GetMaxReservedCountForActv(m_intActivityID) > 0 Then
                        MsgBox(m_sMsg_Active_Reservations_has_booked_this_activi, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                        ' The selection is reverted to the stored frequency, and Return skips the
                        ' group enabling below so the groups stay as they were.
                        cboFrequency.SelectedValue = CInt(mdtActivity.Rows(0).Item("ActivityFrequencyID"))
                        cboFrequency.Focus()
                        Return
                    End If
                End If

            End If

        Catch excep As Exception

        End Try

        Try

            ' All groups are disabled first and then enabled per frequency; a value matching no
            ' case leaves them all disabled.
            grpSetTimes.Enabled = False
            grpOpenTimes.Enabled = False
            grpItemCharge.Enabled = False

            cboRevDuration.Enabled = False

            Select Case cboFrequency.SelectedValue
                'case (single time, per timeslot)
                Case Business.Activity.ActivityFrequency.SingleTimeEntirePeriod, Business.Activity.ActivityFrequency.SingleTimePerTimeslot
                    grpItemCharge.Enabled = True
                Case Business.Activity.ActivityFrequency.SpecifiedTimesOnlyEntirePeriod
                    grpSetTimes.Enabled = True
                    grpItemCharge.Enabled = True
                Case Business.Activity.ActivityFrequency.OpenTimes
                    grpOpenTimes.Enabled = True
                    ' Open times take no item charge, so that group stays off.
                    grpItemCharge.Enabled = False
            End Select

            ' The reservation duration applies only to the per-timeslot frequency; any other
            ' choice disables it and sets its value to -1.
            If cboFrequency.SelectedValue = Business.Activity.ActivityFrequency.SingleTimePerTimeslot Then
                cboRevDuration.Enabled = True
            Else
                cboRevDuration.Enabled = False
                cboRevDuration.SelectedValue = -1
            End If

        Catch excep As Exception

        End Try

    End Sub

    Private Sub cboChargeType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChargeType.SelectionChangeCommitted
        Try

            ' A rate uses the single item charge and blanks the per-adult and per-child costs;
            ' age-dependent pricing does the reverse. Other values change nothing.
            Select Case cboChargeType.SelectedValue

                Case Business.Activity.ActivityChargeType.Rate
                    txtItemCharge.Enabled = True
                    txtCostPerAdult.Enabled = False
                    txtCostPerChild.Enabled = False
                    txtCostPerAdult.Text = ""
                    txtCostPerChild.Text = ""

                Case Business.Activity.ActivityChargeType.AgeDependent
                    txtItemCharge.Enabled = False
                    txtItemCharge.Text = ""
                    txtCostPerAdult.Enabled = True
                    txtCostPerChild.Enabled = True
            End Select

        Catch excep As Exception

        End Try
    End Sub

End Class 'frmSetActv
