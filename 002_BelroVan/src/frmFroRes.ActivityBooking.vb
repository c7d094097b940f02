' Handles the activities section of the reservation form. It keeps per-row tax and subtotal in the
' activity detail grid, sums them into currency text boxes and limits what can be typed into grid
' cells. Pressing Delete removes a booked activity, saves, logs the deletion and reloads. A lookup
' date is checked against the arrival and departure dates before the activity list is reloaded,
' and availability is checked for each booked row. The methods share the fixed column positions of
' grdResActivityDetail, the table mdtResActivityDetails (grid row i matches table row i-1, since
' grid row 0 is the header), gResID and mdBeginDate. Option Compare Text makes string comparisons
' here case-insensitive.
Option Compare Text


Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Imports VM = BelroVan
Imports VMB = BelroVan.Business


Partial Public Class frmFroRes
    Inherits Form

#Region "Activity"
    ''' <summary>
    ''' Tax is computed from the charge in column 16, then column 18 is set to charge plus tax. For
    ''' example, a charge of 50 and a tax of 4 give a subtotal of 54. Each step has its own Try, so
    ''' a failed tax lookup leaves column 17 unchanged and the subtotal is still attempted. All
    ''' errors are swallowed.
    ''' </summary>
    Private Sub CalculateActivityTaxAndSubtotal(ByVal intRow As Integer)
        Try
            With grdResActivityDetail
                Try
                    If CDbl(.Item(intRow, 16)) > 0 Then
                        ' The tax comes from the business layer, using the key in column 2, the
                        ' charge, and the current reservation and group IDs.
                        .Item(intRow, 17) = VMB.Activity.CalcActivityTax(CInt(.Item(intRow, 2)), CDbl(.Item(intRow, 16)), gResID, gResGroupID)
                    Else
                        ' A zero or negative charge gets zero tax without calling the business
                        ' layer.
                        .Item(intRow, 17) = 0.0
                    End If
                Catch ex As Exception

                End Try

                Try
                    .Item(intRow, 18) = CDbl(.Item(intRow, 16) + .Item(intRow, 17))
                Catch ex As Exception
                End Try

            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds up charge, tax and subtotal over every data row and shows them as currency in the
    ''' current culture. For example, two rows with charges 50 and 30, taxes 4 and 2.4, and
    ''' subtotals 54 and 32.4 show 80, 6.4 and 86.4.
    ''' </summary>
    Private Sub CalculateActivityTotal()
        Try
            Dim dCharge, dTax, dTotal As Double
            Dim i As Integer
            dCharge = 0
            dTax = 0
            dTotal = 0

            With grdResActivityDetail
                ' Starts at row 1 because row 0 is the grid header.
                For i = 1 To .Rows.Count - 1
                    ' Cells that are Nothing, DBNull or blank are skipped rather than counted as
                    ' zero, so empty rows do not throw on CDbl.
                    If .Item(i, 16) IsNot Nothing AndAlso .Item(i, 16) IsNot DBNull.Value AndAlso CStr(.Item(i, 16)).Trim <> "" Then dCharge = dCharge + CDbl(.Item(i, 16))
                    If .Item(i, 17) IsNot Nothing AndAlso .Item(i, 17) IsNot DBNull.Value AndAlso CStr(.Item(i, 17)).Trim <> "" Then dTax = dTax + CDbl(.Item(i, 17))
                    If .Item(i, 18) IsNot Nothing AndAlso .Item(i, 18) IsNot DBNull.Value AndAlso CStr(.Item(i, 18)).Trim <> "" Then dTotal = dTotal + CDbl(.Item(i, 18))
                Next i
            End With

            txtActivityCharge.Text = Format(dCharge, "C")
            txtActivityTax.Text = Format(dTax, "C")
            txtActivityTotal.Text = Format(dTotal, "C")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Limits the text editor of column 19 to 100 characters. Other columns keep their default
    ''' editor settings.
    ''' </summary>
    Private Sub grdResActivityDetail_SetupEditor _
        (ByVal sender As Object, _
         ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
         Handles grdResActivityDetail.SetupEditor
        Dim EditBox As TextBox

        Try
            ' If the editor cannot be treated as a TextBox, the error is swallowed and no limit is
            ' set.
            If e.Col = 19 Then
                'Get an instance of the editing TextBox.
                EditBox = grdResActivityDetail.Editor

                'Make sure the instance of the editor was created.
                If Not EditBox Is Nothing Then
                    'Set the maximum length.
                    EditBox.MaxLength = 100
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' On the Delete key, the user is asked to confirm with the text of column 4. The row is then
    ''' marked deleted in the bound table, saved, logged, and both activity grids are reloaded.
    ''' </summary>
    Private Sub grdResActivityDetail_KeyUp _
        (ByVal sender As Object, ByVal e As KeyEventArgs) _
        Handles grdResActivityDetail.KeyUp
        Try
            Dim strResActivityDetailID As String
            Dim intResActivityDetailID As Integer
            If e.KeyCode = Keys.Delete Then
                ' Row 0 is the header, so only data rows can be deleted.
                If grdResActivityDetail.Row > 0 AndAlso grdResActivityDetail.Row <= grdResActivityDetail.Rows.Count - 1 Then
                    If MsgBox(m_sMsg_Remove_Activity_From_Reservation & ": " & Trim(grdResActivityDetail.GetDataDisplay(grdResActivityDetail.Row, 4)) & "?", MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete) = MsgBoxResult.Yes Then
                        ' A non-blank value in column 20 blocks the deletion with the
                        ' posted-activity message. This check is skipped when the cursor is in
                        ' column 0.
                        If grdResActivityDetail.Col <> 0 AndAlso grdResActivityDetail.Item(grdResActivityDetail.Row, 20) IsNot Nothing AndAlso grdResActivityDetail.Item(grdResActivityDetail.Row, 20) IsNot DBNull.Value AndAlso CStr(grdResActivityDetail.Item(grdResActivityDetail.Row, 20)).Trim <> "" Then
                            MsgBox(m_sMsg_No_changes_are_allowed_to_Posted_Activity, MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If

                        strResActivityDetailID = ""
                        ' The detail ID is read from grid column 0 first. If that is blank, it
                        ' falls back to the matching table row, which is at index Row - 1.
                        If grdResActivityDetail.Item(grdResActivityDetail.Row, 0) IsNot Nothing AndAlso grdResActivityDetail.Item(grdResActivityDetail.Row, 0) IsNot DBNull.Value AndAlso CStr(grdResActivityDetail.Item(grdResActivityDetail.Row, 0)).Trim <> "" Then
                            strResActivityDetailID = grdResActivityDetail.Item(grdResActivityDetail.Row, 0)
                        ElseIf mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1).Item("ResActivityDetailID") IsNot Nothing AndAlso mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1).Item("ResActivityDetailID") IsNot DBNull.Value Then
                            strResActivityDetailID = mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1).Item("ResActivityDetailID")
                        Else
                            strResActivityDetailID = ""
                        End If

                        If strResActivityDetailID <> "" Then
                            ' A non-numeric ID throws here, and the handler at the end shows the
                            ' exception message.
                            intResActivityDetailID = Integer.Parse(strResActivityDetailID)
                        End If

                        ' The row must be marked deleted before SaveResActivityData, so that
                        ' UpdateByDataTable sends the deletion.
                        mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1).Delete()
                        ' Only rows that already had a positive ID get a modification-log entry. A
                        ' row with no ID leaves the integer at 0 and is not logged.
                        If intResActivityDetailID > 0 Then
                            BelroVan.Business.Reservation.AddResModLog(gResID, "", m_sMsg_0x6947829d_Activity_Deleted_For_Res & CStr(gResID), m_sMsg_0x227f8d38_DetailID & intResActivityDetailID.ToString, BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID)
                        End If

                        ' After the save, edit mode is turned off, the rate info is updated, and
                        ' both grids are reloaded from the saved data.
                        SaveResActivityData()
                        mblnEditMode = False

                        UpdateRateInfo()

                        LoadResActivityDetails(False)
                        LoadActivityDetails(False)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub grdResActivityDetail_BeforeEdit _
    (ByVal sender As Object, _
     ByVal e As RowColEventArgs) _
     Handles grdResActivityDetail.BeforeEdit

    End Sub

    Private Sub grdResActivityDetail_KeyPressEdit _
        (ByVal sender As Object, _
         ByVal e As KeyPressEditEventArgs) _
         Handles grdResActivityDetail.KeyPressEdit

        ' Columns 11, 12 and 13 accept only digits, the decimal point, Backspace and Chr(127).
        ' Setting Handled stops any other keystroke from reaching the cell.
        If e.Col = 11 OrElse e.Col = 12 OrElse e.Col = 13 Then
            Select Case e.KeyChar
                Case ControlChars.Back, "."c, _
                     "0"c, "1"c, "2"c, "3"c, _
                     "4"c, "5"c, "6"c, "7"c, _
                     "8"c, "9"c
                    ' legit character

                Case Chr(127)
                    'Allow Function+BackArrow

                Case Else
                    ' filter everything else
                    e.Handled = True
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens or closes the calendar popup, first moving its selection to the typed lookup date when
    ''' that text parses as a date.
    ''' </summary>
    Private Sub btnCal3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCal3.Click
        Try
            If IsDate(txtSDDate.Text) Then
                Me.Cal2.SelectionStart = CDate(txtSDDate.Text)
            End If

            Me.Cal2.Visible = Not (Me.Cal2.Visible)
            If Me.Cal2.Visible Then Me.Cal2.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the calendar, then applies the chosen date as the activity lookup date if it falls
    ''' within the stay.
    ''' </summary>
    Private Sub Cal2_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateSelected
        Try
            Me.Cal2.Visible = False

            ' Does nothing when no reservation is loaded.
            If gResID <= 0 Or Len(txtResID.Text) = 0 Then Exit Sub

            Try
                ' The chosen date must not fall before arrival or after departure, and both ends
                ' count. With arrival on the 10th and departure on the 14th, the 9th gives
                ' DateDiff = 1 and is rejected, while the 14th gives 0 and is accepted.
                If DateDiff(DateInterval.Day, e.Start, CDate(txtArrival.Text)) > 0 OrElse DateDiff(DateInterval.Day, CDate(txtDeparture.Text), e.Start) > 0 Then
                    MsgBox(m_sMsg_Please_select_valid_activity_lookup_date_within_arrival_date_and_departure_date, MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Catch ex As Exception
                ' Arrival or departure text that cannot be parsed as a date shows the same
                ' message.
                MsgBox(m_sMsg_Please_select_valid_activity_lookup_date_within_arrival_date_and_departure_date, MsgBoxStyle.OkOnly)
                Exit Sub
            End Try
            ' The date is written back in short format and then parsed into mdBeginDate, which
            ' LoadActivity uses to reload the list.
            txtSDDate.Text = e.Start.ToShortDateString

            mdBeginDate = CDate(txtSDDate.Text)
            LoadActivity(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same in-stay check as the calendar to a typed lookup date. On failure it brings
    ''' the activities group to the front and puts focus back in the box.
    ''' </summary>
    Private Sub txtSDDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDDate.Validated
        Try
            ' An empty box or no loaded reservation skips validation and reload.
            If gResID <= 0 Or Len(txtResID.Text) = 0 Or Len(txtSDDate.Text) = 0 Then Exit Sub

            If DateDiff(DateInterval.Day, CDate(txtSDDate.Text), CDate(txtArrival.Text)) > 0 OrElse DateDiff(DateInterval.Day, CDate(txtDeparture.Text), CDate(txtSDDate.Text)) > 0 Then
                MsgBox(m_sMsg_Please_select_valid_activity_lookup_date_within_arrival_date_and_departure_date, MsgBoxStyle.OkOnly)
                grpActivities.BringToFront()
                txtSDDate.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ' Text that cannot be parsed as a date gets the out-of-range message and refocus.
            MsgBox(m_sMsg_Please_select_valid_activity_lookup_date_within_arrival_date_and_departure_date, MsgBoxStyle.OkOnly)
            grpActivities.BringToFront()
            txtSDDate.Focus()
            Exit Sub
        End Try
        ' This is reached only after the typed date passed the range check.
        mdBeginDate = CDate(txtSDDate.Text)
        LoadActivity(False)

    End Sub

    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        ' Enter (Chr 13) runs the validation at once, without waiting for focus to leave the box.
        If e.KeyChar = Chr(13) Then
            txtSDDate_Validated(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Puts the activities tab in edit mode and hides both show-existing buttons. When no
    ''' activities are booked, it shows the details group and the reserve button, and it loads the
    ''' activity list if that list is also empty or the caller asked to add a new activity.
    ''' </summary>
    Private Sub SetExistingActvTab(ByVal blnAddNewActv As Boolean)
        Try

            If gResID <= 0 Then Exit Sub

            mblnEditMode = True

            btnShowExistingActv.Visible = False
            btnShowExistingActv1.Visible = False

            ' A count below 2 means only the header row exists.
            If grdResActivityDetail.Rows.Count < 2 Then
                grpresactvdetails.BringToFront()
                btnShowExistingActv.Visible = False
                btnReserveNewActv.Visible = True

                If grdActivities.Rows.Count < 2 OrElse blnAddNewActv Then
                    LoadActivity(False)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both show-existing buttons. Brings the booked-activity details to the front and
    ''' hides the four arrow images.
    ''' </summary>
    Private Sub btnShowExistingActv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowExistingActv.Click, btnShowExistingActv1.Click
        Try
            If gResID <= 0 Then Exit Sub
            grpresactvdetails.BringToFront()
            btnShowExistingActv.Visible = False
            btnReserveNewActv.Visible = True

            pbArrowL.Visible = False
            pbArrowLL.Visible = False
            pbArrowR.Visible = False
            pbArrowRR.Visible = False

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns True or throws. The exception message names the limit, and RowSel is set to the
    ''' failing row. With one or no grid row, the result is True without any check.
    ''' </summary>
    Private Function ValidateResActivityAvail(ByVal blnDtChangedDuringModify As Boolean) As Boolean
        Dim strAdultCount As String = CStr(0)
        Dim strChildCount As String = CStr(0)
        Dim strInfantCount As String = CStr(0)
        Dim intACount, intRowNum, intActTotalAvail As Integer
        Dim dBeginDate, dEndDate As Date
        Dim dBeginTime, dEndTime As Date
        Dim intDD As Integer = 0

        If grdResActivityDetail.Rows.Count <= 1 Then
            ValidateResActivityAvail = True
            Exit Function
        End If

        ' For an existing reservation whose arrival date was changed, intDD is the day shift from
        ' the stored arrival date to the typed one. For example, stored 10th and typed 12th give
        ' 2, and every row's dates move by 2 days.
        If blnDtChangedDuringModify AndAlso mbNewRes = False Then
            If Not mdsFroRes.Tables("Reservation") Is Nothing AndAlso _
               mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate")) AndAlso _
                   mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate") <> txtArrival.Text Then
                    intDD = CInt(DateDiff(DateInterval.Day, CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate")), CDate(txtArrival.Text)))
                End If
            End If
        End If

        With grdResActivityDetail
            For i As Integer = 1 To .Rows.Count - 1
                intACount = 0
                strAdultCount = CStr(0)
                strChildCount = CStr(0)
                strInfantCount = CStr(0)
                If .Item(i, 0) IsNot Nothing AndAlso .Item(i, 0) IsNot DBNull.Value AndAlso CStr(.Item(i, 0)).Trim <> "" Then intACount = CInt(CDbl(.Item(i, 0)))
                If .Item(i, 2) IsNot Nothing AndAlso .Item(i, 2) IsNot DBNull.Value AndAlso CStr(.Item(i, 2)).Trim <> "" Then intRowNum = CInt(.Item(i, 2)) Else intRowNum = 0
                If .Item(i, 13) IsNot Nothing AndAlso .Item(i, 13) IsNot DBNull.Value AndAlso CStr(.Item(i, 13)).Trim <> "" Then strAdultCount = CStr(CDbl(.Item(i, 13)))
                If .Item(i, 14) IsNot Nothing AndAlso .Item(i, 14) IsNot DBNull.Value AndAlso CStr(.Item(i, 14)).Trim <> "" Then strChildCount = CStr(CDbl(.Item(i, 14)))
                If .Item(i, 15) IsNot Nothing AndAlso .Item(i, 15) IsNot DBNull.Value AndAlso CStr(.Item(i, 15)).Trim <> "" Then strInfantCount = CStr(CDbl(.Item(i, 15)))

                ' Without a date change, the cell's own date is used. Otherwise the date is
                ' shifted by intDD, which is 0 when the arrival date did not move.
                If Not blnDtChangedDuringModify AndAlso .Item(i, 6) IsNot Nothing AndAlso .Item(i, 6) IsNot DBNull.Value AndAlso CStr(.Item(i, 6)).Trim <> "" Then
                    dBeginDate = CDate(.Item(i, 6))
                Else
                    dBeginDate = DateAdd(DateInterval.Day, intDD, CDate(.Item(i, 6)))
                End If

                If Not blnDtChangedDuringModify AndAlso .Item(i, 7) IsNot Nothing AndAlso .Item(i, 7) IsNot DBNull.Value AndAlso CStr(.Item(i, 7)).Trim <> "" Then
                    dEndDate = CDate(.Item(i, 7))
                Else
                    dEndDate = DateAdd(DateInterval.Day, intDD, CDate(.Item(i, 7)))
                End If

                ' The start and end times in columns 8 and 9 are combined with the row's possibly
                ' shifted date to form the full time window for the availability query.
                If .Item(i, 8) IsNot Nothing AndAlso .Item(i, 8) IsNot DBNull.Value AndAlso CStr(.Item(i, 8)).Trim <> "" Then _
                    dBeginTime = CDate(dBeginDate.ToShortDateString & " " & .Item(i, 8))

                If .Item(i, 9) IsNot Nothing AndAlso .Item(i, 9) IsNot DBNull.Value AndAlso CStr(.Item(i, 9)).Trim <> "" Then _
                    dEndTime = CDate(dEndDate.ToShortDateString & " " & .Item(i, 9))

                ' Availability is asked for the key in column 2, with column 0 passed as the count
                ' argument.
                intActTotalAvail = VMB.Activity.GetActivityAvail(intRowNum, dBeginDate, dEndDate, dBeginTime, dEndTime, 0, intACount, CStr(0))
                ' When column 13 is positive, the available amount must cover column 10.
                If CDbl(strAdultCount) > 0 AndAlso intActTotalAvail < CInt(.Item(i, 10)) Then
                    .RowSel = i
                    Throw New Exception(m_sMsg_Exceeds_Total_Available_Items_for_this_Activity_Avail & CStr(intActTotalAvail) & "). " & m_sMsg_Please_check_activities)
                End If

                ' When column 14 or 15 is positive, the available amount must cover columns 11 and
                ' 12 combined. For example, 5 available against 3 + 3 throws.
                If CDbl(strChildCount) > 0 Or CDbl(strInfantCount) > 0 Then
                    If intActTotalAvail < (CInt(.Item(i, 11)) + CInt(.Item(i, 12))) Then
                        .RowSel = i
                        Throw New Exception(m_sMsg_Adult_Child_Count_Exceeds_Total_Available_Items_for_this_Activity_Avail & CStr(intActTotalAvail) & "). " & m_sMsg_Please_check_activities)
                    End If
                End If
            Next
        End With

        ValidateResActivityAvail = True
    End Function

    ''' <summary>
    ''' FinishEditing commits any open cell edit into the bound table before UpdateByDataTable
    ''' writes all pending changes. When the table is Nothing, nothing happens.
    ''' </summary>
    Private Sub SaveResActivityData()
        If Not mdtResActivityDetails Is Nothing Then
            grdResActivityDetail.FinishEditing()
            Call VMB.Globals.SQLServer.UpdateByDataTable(mdtResActivityDetails, "")
        End If
    End Sub

    ''' <summary>
    ''' Shared by both reserve buttons. Brings the activity list forward for booking, switches the
    ''' pair of buttons so the user can go back to existing activities, and hides the arrow images.
    ''' </summary>
    Private Sub btnReserveNewActv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReserveNewActv.Click, btnReserveNewActv1.Click
        Try
            If gResID <= 0 Then Exit Sub
            grpActivities.BringToFront()
            Me.grdActivities.BringToFront()
            btnShowExistingActv1.Visible = True
            btnReserveNewActv1.Visible = False


            pbArrowL.Visible = False
            pbArrowLL.Visible = False
            pbArrowR.Visible = False
            pbArrowRR.Visible = False

        Catch ex As Exception
        End Try

    End Sub

#End Region


End Class
