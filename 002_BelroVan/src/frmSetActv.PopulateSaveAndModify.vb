' Moves a single activity record between the form's controls and the mdtActivity DataTable, in
' both directions, and puts the form into edit mode. PopulateActivity reads row 0 into text boxes,
' combos and check boxes, choosing which groups to fill by frequency (timed interval, revolving,
' rental) and by charge type. sbSaveData writes the controls back to row 0 or to a newly appended
' row, then passes the table to Globals.SQLServer.UpdateByDataTable. The flags mblnAddNew,
' mblnPopulateRec and mblnRecordSaved are shared with the rest of the class; mblnAddNew decides
' whether a save appends, and both PopulateActivity and btnModify_Click clear it. The Option lines
' make string comparisons case-insensitive and allow the implicit Object conversions used
' throughout.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports System.Windows.Forms

Partial Public Class frmSetActv
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the first row of mdtActivity only, guarding every column against DBNull
    ''' so a null column leaves its control untouched. Fields that belong to other frequencies or
    ''' charge types are reset to no selection or blank, so values from a previous record are not
    ''' carried over. Afterwards the form is left in view mode with btnAddNew shown and mblnAddNew
    ''' cleared.
    ''' </summary>
    Private Sub PopulateActivity()
        Try
            ' Raised before any control is touched and lowered only after the Try block, so it
            ' covers every assignment below, including the direct handler call.
            mblnPopulateRec = True
            Dim iActivityInfoRow As Integer = 0

            ' With no table or no rows the method returns here. This skips both the fill and the
            ' state changes after End Try (btnAddNew, mblnAddNew, EnableControls).
            If mdtActivity Is Nothing OrElse mdtActivity.Rows.Count = 0 Then Exit Sub

            ' Run before the copy; each column below is written only when non-null, so whatever
            ' these calls reset stays reset for null columns.
            ClearFrequencyFields()
            ClearCode()

            If mdtActivity.Rows(iActivityInfoRow)("ActivityCode") IsNot DBNull.Value Then txtActvCode.Text = mdtActivity.Rows(iActivityInfoRow)("ActivityCode")
            If mdtActivity.Rows(iActivityInfoRow)("Description") IsNot DBNull.Value Then txtDescription.Text = mdtActivity.Rows(iActivityInfoRow)("Description")
            If mdtActivity.Rows(iActivityInfoRow)("AcctCodeID") IsNot DBNull.Value Then cboAccountingCode.SelectedValue = CInt(mdtActivity.Rows(iActivityInfoRow)("AcctCodeID"))

            If mdtActivity.Rows(iActivityInfoRow)("ActivityFrequencyID") IsNot DBNull.Value Then
                cboFrequency.SelectedValue = CInt(mdtActivity.Rows(iActivityInfoRow)("ActivityFrequencyID"))
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which
                ' WinForms fires only for user changes. The handler is therefore called directly,
                ' with Nothing arguments, to apply its logic for the loaded frequency.
                cboFrequency_SelectionChangeCommitted(Nothing, Nothing)
            End If

            ' CStr then CBool accepts either a stored Boolean or its text form such as "True". A
            ' value that can't convert throws into the Catch, and the columns after it are not
            ' filled.
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnSunday") IsNot DBNull.Value Then chkSunday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnSunday")))
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnMonday") IsNot DBNull.Value Then chkMonday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnMonday")))
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnTueday") IsNot DBNull.Value Then chkTuesday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnTueday")))
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnWednesday") IsNot DBNull.Value Then chkWednesday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnWednesday")))
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnThrusday") IsNot DBNull.Value Then chkThrusday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnThrusday")))
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnFriday") IsNot DBNull.Value Then chkFriday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnFriday")))
            If mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnSaturday") IsNot DBNull.Value Then chkSaturday.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnSaturday")))
            ' Dates and times are assigned as raw objects; Option Strict Off lets them convert to
            ' text implicitly with the current culture's default format.
            If mdtActivity.Rows(iActivityInfoRow)("StartDate") IsNot DBNull.Value Then txtStartDate.Text = mdtActivity.Rows(iActivityInfoRow)("StartDate")
            If mdtActivity.Rows(iActivityInfoRow)("EndDate") IsNot DBNull.Value Then txtEndDate.Text = mdtActivity.Rows(iActivityInfoRow)("EndDate")
            If mdtActivity.Rows(iActivityInfoRow)("StartTime") IsNot DBNull.Value Then cboStartTime.Text = mdtActivity.Rows(iActivityInfoRow)("StartTime")
            If mdtActivity.Rows(iActivityInfoRow)("EndTime") IsNot DBNull.Value Then cboEndTime.Text = mdtActivity.Rows(iActivityInfoRow)("EndTime")

            ' Only TimedInterval records use time slots 2 to 5. For other frequencies every extra
            ' slot combo is reset with SelectedValue -1 so a previous record's times don't remain.
            If cboFrequency.SelectedValue = Activity.ActivityFrequency.TimedInterval Then
                If mdtActivity.Rows(iActivityInfoRow)("StartTime2") IsNot DBNull.Value Then cboStartTime2.Text = mdtActivity.Rows(iActivityInfoRow)("StartTime2")
                If mdtActivity.Rows(iActivityInfoRow)("EndTime2") IsNot DBNull.Value Then cboEndTime2.Text = mdtActivity.Rows(iActivityInfoRow)("EndTime2")
                If mdtActivity.Rows(iActivityInfoRow)("StartTime3") IsNot DBNull.Value Then cboStartTime3.Text = mdtActivity.Rows(iActivityInfoRow)("StartTime3")
                If mdtActivity.Rows(iActivityInfoRow)("EndTime3") IsNot DBNull.Value Then cboEndTime3.Text = mdtActivity.Rows(iActivityInfoRow)("EndTime3")
                If mdtActivity.Rows(iActivityInfoRow)("StartTime4") IsNot DBNull.Value Then cboStartTime4.Text = mdtActivity.Rows(iActivityInfoRow)("StartTime4")
                If mdtActivity.Rows(iActivityInfoRow)("EndTime4") IsNot DBNull.Value Then cboEndTime4.Text = mdtActivity.Rows(iActivityInfoRow)("EndTime4")
                If mdtActivity.Rows(iActivityInfoRow)("StartTime5") IsNot DBNull.Value Then cboStartTime5.Text = mdtActivity.Rows(iActivityInfoRow)("StartTime5")
                If mdtActivity.Rows(iActivityInfoRow)("EndTime5") IsNot DBNull.Value Then cboEndTime5.Text = mdtActivity.Rows(iActivityInfoRow)("EndTime5")
            Else
                cboStartTime2.SelectedValue = -1
                cboStartTime3.SelectedValue = -1
                cboStartTime4.SelectedValue = -1
                cboStartTime5.SelectedValue = -1
                cboEndTime2.SelectedValue = -1
                cboEndTime3.SelectedValue = -1
                cboEndTime4.SelectedValue = -1
                cboEndTime5.SelectedValue = -1
            End If

            If cboFrequency.SelectedValue = Activity.ActivityFrequency.RevolvingAttraction Then
                ' Pads the duration to two digits, e.g. 5 becomes "05"; on save, CInt("05") turns
                ' it back into 5.
                If mdtActivity.Rows(iActivityInfoRow)("RevolvingDuration") IsNot DBNull.Value Then cboRevDuration.Text = String.Format("{0:D2}", CInt(mdtActivity.Rows(iActivityInfoRow)("RevolvingDuration")))
            Else
                cboRevDuration.SelectedValue = -1
            End If

            If mdtActivity.Rows(iActivityInfoRow)("InternalComment") IsNot DBNull.Value Then txtInternalComments.Text = mdtActivity.Rows(iActivityInfoRow)("InternalComment")
            ' N0 shows a whole number with group separators, e.g. 1234 becomes "1,234" under a
            ' culture that groups with commas.
            If mdtActivity.Rows(iActivityInfoRow)("TotalQty") IsNot DBNull.Value Then txtTotalItems.Text = String.Format("{0:N0}", CInt(mdtActivity.Rows(iActivityInfoRow)("TotalQty")))

            If cboFrequency.SelectedValue = Activity.ActivityFrequency.RentalActivity Then
                If mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins") IsNot DBNull.Value Then
                    ' Periods over 60 minutes display in hours and the rest in minutes, so 90
                    ' shows "1.5" with the hour unit while exactly 60 stays "60" minutes. The
                    ' division is floating-point, so 100 shows a long decimal that sbSaveData
                    ' multiplies back and rounds to 100.
                    If CInt(mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins")) > 60 Then
                        cboMinRentalPeriod.Text = m_sMsg_UC_HR
                        txtMinRentalPeriod.Text = CInt(mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins")) / 60
                    Else
                        cboMinRentalPeriod.Text = m_sMsg_Mins
                        txtMinRentalPeriod.Text = mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins")
                    End If
                End If
                ' The N format keeps two decimals, e.g. 12.5 becomes "12.50".
                If mdtActivity.Rows(iActivityInfoRow)("MinRentalCharge") IsNot DBNull.Value Then txtMinRentalCharge.Text = String.Format("{0:N}", CDbl(mdtActivity.Rows(iActivityInfoRow)("MinRentalCharge")))
                If mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins") IsNot DBNull.Value Then
                    If CInt(mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins")) > 60 Then
                        cboAddlIncrement.Text = m_sMsg_UC_HR
                        txtAddlIncrement.Text = CInt(mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins")) / 60
                    Else
                        cboAddlIncrement.Text = m_sMsg_Mins
                        txtAddlIncrement.Text = mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins")
                    End If
                End If
                If mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementCharge") IsNot DBNull.Value Then txtAddlIncrementCharge.Text = String.Format("{0:N}", CDbl(mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementCharge")))
                ' Rental records carry no charge type, so the charge fields are emptied here; the
                ' non-rental block below is skipped for them.
                cboChargeType.SelectedValue = -1
                txtItemCharge.Text = ""
                txtCostPerAdult.Text = ""
                txtCostPerChild.Text = ""
            Else
                ' For non-rental records the rental units, minimum period and minimum charge are
                ' reset. The charge-type block below then fills the per-item or per-adult/child
                ' prices.
                cboMinRentalPeriod.SelectedValue = -1
                cboAddlIncrement.SelectedValue = -1
                txtMinRentalCharge.Text = ""
                txtMinRentalPeriod.Text = ""
            End If

            If Not cboFrequency.SelectedValue = Activity.ActivityFrequency.RentalActivity Then
                If mdtActivity.Rows(iActivityInfoRow)("ActivityChargeTypeID") IsNot DBNull.Value Then cboChargeType.SelectedValue = CInt(mdtActivity.Rows(iActivityInfoRow)("ActivityChargeTypeID"))

                ' Only the price boxes that match the loaded charge type get values, and the
                ' others are blanked. A charge type that is neither value leaves all three boxes
                ' unchanged.
                If cboChargeType.SelectedValue = Activity.ActivityChargeType.PerAdultChildCharge Then
                    txtItemCharge.Text = ""
                    If mdtActivity.Rows(iActivityInfoRow)("PerAdultCharge") IsNot DBNull.Value Then txtCostPerAdult.Text = String.Format("{0:N}", CDbl(mdtActivity.Rows(iActivityInfoRow)("PerAdultCharge")))
                    If mdtActivity.Rows(iActivityInfoRow)("PerChildCharge") IsNot DBNull.Value Then txtCostPerChild.Text = String.Format("{0:N}", CDbl(mdtActivity.Rows(iActivityInfoRow)("PerChildCharge")))
                ElseIf cboChargeType.SelectedValue = Activity.ActivityChargeType.PerItemCharge Then
                    If mdtActivity.Rows(iActivityInfoRow)("PerItemCharge") IsNot DBNull.Value Then txtItemCharge.Text = String.Format("{0:N}", CDbl(mdtActivity.Rows(iActivityInfoRow)("PerItemCharge")))
                    txtCostPerAdult.Text = ""
                    txtCostPerChild.Text = ""
                End If
            End If

            If mdtActivity.Rows(iActivityInfoRow)("AllowCashCustomers") IsNot DBNull.Value Then chkAllowCashCust.Checked = CBool(CStr(mdtActivity.Rows(iActivityInfoRow)("AllowCashCustomers")))

        Catch ex As Exception
            ' The error is shown and the rest of the fill is abandoned. Execution still continues
            ' below, so the form reaches view mode with whatever was filled so far.
            MsgBox(ex.Message)
        End Try

        ' Reached after a completed fill or a caught error, but not after the early Exit Sub.
        btnAddNew.Visible = True

        mblnAddNew = False
        EnableControls(True)
        mblnPopulateRec = False

        ' The revolving duration is editable only for RevolvingAttraction, the only frequency for
        ' which sbSaveData stores a duration.
        If cboFrequency.SelectedValue = Activity.ActivityFrequency.RevolvingAttraction Then cboRevDuration.Enabled = True Else cboRevDuration.Enabled = False

        ' Enables the price boxes that match the charge type and clears the others. Any exception
        ' in this block is swallowed without a message.
        Try
            Select Case cboChargeType.SelectedValue
                Case Activity.ActivityChargeType.PerItemCharge
                    txtItemCharge.Enabled = True
                    txtCostPerAdult.Enabled = False
                    txtCostPerChild.Enabled = False
                    txtCostPerAdult.Text = ""
                    txtCostPerChild.Text = ""
                Case Activity.ActivityChargeType.PerAdultChildCharge
                    txtItemCharge.Enabled = False
                    txtItemCharge.Text = ""
                    txtCostPerAdult.Enabled = True
                    txtCostPerChild.Enabled = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the controls into mdtActivity and writes the table through
    ''' Globals.SQLServer.UpdateByDataTable. In add-new mode, or when the table is empty, a new row
    ''' is appended and filled; otherwise row 0 is overwritten. Any exception, including a failed
    ''' CDate, CInt or CDbl on user text, removes an appended row, shows the message and leaves
    ''' mblnRecordSaved False.
    ''' </summary>
    Private Sub sbSaveData()
        Dim blnRowAdded As Boolean = False
        Try
            ' Cleared first so a caller reading it after a failure sees False; it becomes True
            ' only once the update call returns.
            mblnRecordSaved = False
            Dim iActivityInfoRow As Integer = 0

            If mdtActivity.Rows.Count = 0 OrElse mblnAddNew Then
                mdtActivity.Rows.Add(mdtActivity.NewRow())
                blnRowAdded = True
                ' After Rows.Add the count is at least 1, so both branches give the index of the
                ' new last row: a count of 1 gives 0, and a count of 3 gives 2.
                iActivityInfoRow = IIf(mdtActivity.Rows.Count > 1, mdtActivity.Rows.Count - 1, 0)
            End If

            mdtActivity.Rows(iActivityInfoRow)("ActivityCode") = txtActvCode.Text
            mdtActivity.Rows(iActivityInfoRow)("Description") = txtDescription.Text
            mdtActivity.Rows(iActivityInfoRow)("AcctCodeID") = cboAccountingCode.SelectedValue
            mdtActivity.Rows(iActivityInfoRow)("ActivityFrequencyID") = cboFrequency.SelectedValue
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnSunday") = chkSunday.Checked
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnMonday") = chkMonday.Checked
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnTueday") = chkTuesday.Checked
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnWednesday") = chkWednesday.Checked
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnThrusday") = chkThrusday.Checked
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnFriday") = chkFriday.Checked
            mdtActivity.Rows(iActivityInfoRow)("ActivityAllowedOnSaturday") = chkSaturday.Checked
            ' CDate on blank or unparseable text throws, which sends control to the Catch before
            ' any database write.
            mdtActivity.Rows(iActivityInfoRow)("StartDate") = CDate(txtStartDate.Text)
            mdtActivity.Rows(iActivityInfoRow)("EndDate") = CDate(txtEndDate.Text)
            ' IIf evaluates both arguments and returns Object. Blank or whitespace-only time text
            ' is stored as DBNull; any other text is stored as entered.
            mdtActivity.Rows(iActivityInfoRow)("StartTime") = IIf(cboStartTime.Text.Trim <> "", cboStartTime.Text, DBNull.Value)
            mdtActivity.Rows(iActivityInfoRow)("EndTime") = IIf(cboEndTime.Text.Trim <> "", cboEndTime.Text, DBNull.Value)

            ' The extra slots are written only for TimedInterval; for other frequencies this save
            ' sets them to DBNull.
            If cboFrequency.SelectedValue = Activity.ActivityFrequency.TimedInterval Then
                mdtActivity.Rows(iActivityInfoRow)("StartTime2") = IIf(cboStartTime2.Text.Trim <> "", cboStartTime2.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("EndTime2") = IIf(cboEndTime2.Text.Trim <> "", cboEndTime2.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("StartTime3") = IIf(cboStartTime3.Text.Trim <> "", cboStartTime3.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("EndTime3") = IIf(cboEndTime3.Text.Trim <> "", cboEndTime3.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("StartTime4") = IIf(cboStartTime4.Text.Trim <> "", cboStartTime4.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("EndTime4") = IIf(cboEndTime4.Text.Trim <> "", cboEndTime4.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("StartTime5") = IIf(cboStartTime5.Text.Trim <> "", cboStartTime5.Text, DBNull.Value)
                mdtActivity.Rows(iActivityInfoRow)("EndTime5") = IIf(cboEndTime5.Text.Trim <> "", cboEndTime5.Text, DBNull.Value)
            Else
                mdtActivity.Rows(iActivityInfoRow)("StartTime2") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("EndTime2") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("StartTime3") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("EndTime3") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("StartTime4") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("EndTime4") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("StartTime5") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("EndTime5") = DBNull.Value
            End If

            If cboFrequency.SelectedValue = Activity.ActivityFrequency.RevolvingAttraction Then
                ' CInt on the combo text, e.g. "05" becomes 5; a blank duration throws into the
                ' Catch.
                mdtActivity.Rows(iActivityInfoRow)("RevolvingDuration") = CInt(cboRevDuration.Text)
            Else
                mdtActivity.Rows(iActivityInfoRow)("RevolvingDuration") = DBNull.Value
            End If

            mdtActivity.Rows(iActivityInfoRow)("InternalComment") = txtInternalComments.Text
            ' CInt on the displayed total; a blank box throws here.
            mdtActivity.Rows(iActivityInfoRow)("TotalQty") = CInt(txtTotalItems.Text)


            If cboFrequency.SelectedValue = Activity.ActivityFrequency.RentalActivity Then
                ' Option Compare Text makes this unit comparison case-insensitive. Hours convert
                ' to whole minutes, with CInt rounding to the nearest: 1.5 hours gives 90, and
                ' 0.26 hours gives 15.6, which rounds to 16.
                If cboMinRentalPeriod.Text = m_sMsg_UC_HR Then
                    mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins") = CInt(CDbl(txtMinRentalPeriod.Text) * 60)
                Else
                    mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins") = CInt(txtMinRentalPeriod.Text)
                End If

                ' A blank charge is saved as 0 rather than DBNull, unlike a blank time.
                If txtMinRentalCharge.Text.Trim = "" Then
                    mdtActivity.Rows(iActivityInfoRow)("MinRentalCharge") = 0
                Else
                    mdtActivity.Rows(iActivityInfoRow)("MinRentalCharge") = CDbl(txtMinRentalCharge.Text)
                End If

                If cboAddlIncrement.Text = m_sMsg_UC_HR Then
                    mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins") = CInt(CDbl(txtAddlIncrement.Text) * 60)
                Else
                    mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins") = CInt(txtAddlIncrement.Text)
                End If

                If txtAddlIncrementCharge.Text.Trim = "" Then
                    mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementCharge") = 0
                Else
                    mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementCharge") = CDbl(txtAddlIncrementCharge.Text)
                End If
            Else
                mdtActivity.Rows(iActivityInfoRow)("MinRentalPeriodInMins") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("MinRentalCharge") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementPeriodInMins") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("AdditionalIncrementCharge") = DBNull.Value
            End If

            ' Non-rental records store the charge type and all three prices, with blank prices
            ' saved as 0. Rental records set all four to DBNull, so each saved row keeps only one
            ' pricing scheme.
            If cboFrequency.SelectedValue <> Activity.ActivityFrequency.RentalActivity Then
                mdtActivity.Rows(iActivityInfoRow)("ActivityChargeTypeID") = cboChargeType.SelectedValue

                If txtItemCharge.Text.Trim = "" Then
                    mdtActivity.Rows(iActivityInfoRow)("PerItemCharge") = 0
                Else
                    mdtActivity.Rows(iActivityInfoRow)("PerItemCharge") = CDbl(txtItemCharge.Text)
                End If

                If txtCostPerAdult.Text.Trim = "" Then
                    mdtActivity.Rows(iActivityInfoRow)("PerAdultCharge") = 0
                Else
                    mdtActivity.Rows(iActivityInfoRow)("PerAdultCharge") = CDbl(txtCostPerAdult.Text)
                End If

                If txtCostPerChild.Text.Trim = "" Then
                    mdtActivity.Rows(iActivityInfoRow)("PerChildCharge") = 0
                Else
                    mdtActivity.Rows(iActivityInfoRow)("PerChildCharge") = CDbl(txtCostPerChild.Text)
                End If
            Else
                mdtActivity.Rows(iActivityInfoRow)("ActivityChargeTypeID") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("PerItemCharge") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("PerAdultCharge") = DBNull.Value
                mdtActivity.Rows(iActivityInfoRow)("PerChildCharge") = DBNull.Value
            End If

            mdtActivity.Rows(iActivityInfoRow)("AllowCashCustomers") = chkAllowCashCust.Checked

            ' Hands the whole table, including the edited or appended row, to Globals.SQLServer in
            ' one call. An exception from it triggers the same rollback as a conversion error.
            Globals.SQLServer.UpdateByDataTable(mdtActivity, "")

            ' Set only after the update returns, so the Catch can tell an unsaved appended row
            ' from a saved one.
            mblnRecordSaved = True

            btnAddNew.Visible = False
            pbSave.Enabled = True
            mblnAddNew = False
        Catch ex As Exception
            ' Removes the last row, which is the one appended above when blnRowAdded is True. An
            ' edit of row 0 is not undone, so the changed values stay in the table.
            If blnRowAdded AndAlso Not mblnRecordSaved Then mdtActivity.Rows.RemoveAt(mdtActivity.Rows.Count - 1)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the form from view to edit mode. Clearing mblnAddNew makes the next sbSaveData
    ''' overwrite row 0 instead of appending, and the activities grid is disabled so it can't be
    ''' used while editing.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnAddNew.Visible = False
        mblnAddNew = False
        pbSave.Enabled = True

        EnableControls(True)

        ' Applies the same rule as the end of PopulateActivity: the revolving duration is editable
        ' only for RevolvingAttraction.
        If cboFrequency.SelectedValue = Activity.ActivityFrequency.RevolvingAttraction Then cboRevDuration.Enabled = True Else cboRevDuration.Enabled = False

        Me.grdActivities.Enabled = False
    End Sub

End Class
