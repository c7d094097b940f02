' Keeps a group's activity reservations in step with the grid grdResActivityDetail and its backing
' table mdtResActivityDetails, and checks them against availability. A delete from the grid
' removes the table row, logs a change record, saves the table and reloads both activity views.
' Picking or typing a service date inside the arrival-to-departure window reloads the activity
' list for that date. ValidateResActivityAvail rechecks each reserved row against availability,
' shifting dates when the arrival has moved. Most handlers first require a loaded group (gGroupID
' above zero), and several swallow errors without a message. With Option Compare Text, string
' equality tests in this file ignore case.
Option Compare Text

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums the charge, tax and total columns (16, 17, 18) over every data row, starting at 1 to
    ''' skip the header row, and skips null or blank cells. For example, column 16 values 10, blank
    ''' and 5.5 give 15.5, shown in the current culture's currency format. A non-numeric cell makes
    ''' CDbl throw, so the text boxes keep their old values and CheckBalance is not called.
    ''' </summary>
    Private Sub CalculateActivityTotal()
        Try
            Dim dTotalCharge As Double = 0
            Dim dTotalTax As Double = 0
            Dim dGrandTotal As Double = 0

            With grdResActivityDetail
                For i As Integer = 1 To grdResActivityDetail.Rows.Count - 1
                    'Total charge 
                    If .Item(i, 16) IsNot Nothing AndAlso .Item(i, 16) IsNot DBNull.Value Then
                        If CStr(.Item(i, 16)).Trim <> "" Then
                            dTotalCharge = CDbl(dTotalCharge) + CDbl(.Item(i, 16))
                        End If
                    End If
                    'Total tax
                    If .Item(i, 17) IsNot Nothing AndAlso .Item(i, 17) IsNot DBNull.Value Then
                        If CStr(.Item(i, 17)).Trim <> "" Then
                            dTotalTax = CDbl(dTotalTax) + CDbl(.Item(i, 17))
                        End If
                    End If
                    'total total

                    If .Item(i, 18) IsNot Nothing AndAlso .Item(i, 18) IsNot DBNull.Value Then
                        If CStr(.Item(i, 18)).Trim <> "" Then
                            dGrandTotal = CDbl(dGrandTotal) + CDbl(.Item(i, 18))
                        End If
                    End If

                Next
            End With

            txtActivityCharge.Text = Format(dTotalCharge, "C")
            txtActivityTax.Text = Format(dTotalTax, "C")
            txtActivityTotal.Text = Format(dGrandTotal, "C")
            ' Runs only after all three totals are written, so the balance check sees the new
            ' figures.
            CheckBalance()
        Catch ex As System.Exception

        End Try

    End Sub
    Private Sub grdResActivityDetail_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grdResActivityDetail.KeyUp
        Dim sReservationDetailID As String
        Dim nResDetailID As Integer
        Try
            ' Acts only on Delete with a data row selected; row 0 is the header.
            If e.KeyCode = Keys.Delete AndAlso grdResActivityDetail.Row > 0 AndAlso grdResActivityDetail.Row <= grdResActivityDetail.Rows.Count - 1 Then
                Dim vReturnValue As Integer = MsgBox(m_sMsg_Remove_Activity_From_Grou & ": " & Trim(CStr(grdResActivityDetail.GetDataDisplay(grdResActivityDetail.Row, 4))) & "?", MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete)
                If vReturnValue = vbYes Then
                    ' The lock in column 20 is checked only when the current column is not 0. A
                    ' non-blank value there blocks the delete.
                    If grdResActivityDetail.Col <> 0 Then
                        If grdResActivityDetail.Item(grdResActivityDetail.Row, 20) IsNot Nothing AndAlso grdResActivityDetail.Item(grdResActivityDetail.Row, 20) IsNot DBNull.Value AndAlso CStr(grdResActivityDetail.Item(grdResActivityDetail.Row, 20)).Trim <> "" Then
                            MsgBox(m_sMsg_No_changes_are_allowed_to)
                            Exit Sub
                        End If
                    End If
                    sReservationDetailID = ""
                    ' The ID is read from grid column 0 first. If that is blank, it falls back to
                    ' the table row at Row - 1, since grid row n maps to table row n - 1 here.
                    If grdResActivityDetail.Item(grdResActivityDetail.Row, 0) IsNot Nothing AndAlso grdResActivityDetail.Item(grdResActivityDetail.Row, 0) IsNot DBNull.Value AndAlso CStr(grdResActivityDetail.Item(grdResActivityDetail.Row, 0)).Trim <> "" Then
                        sReservationDetailID = grdResActivityDetail.Item(grdResActivityDetail.Row, 0)
                    Else
                        If mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1)("ResActivityDetailID") IsNot Nothing AndAlso mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1)("ResActivityDetailID") IsNot DBNull.Value Then
                            sReservationDetailID = mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1)("ResActivityDetailID")
                        Else
                            sReservationDetailID = ""
                        End If
                    End If

                    If sReservationDetailID <> "" Then
                        ' A non-numeric ID throws here, before the row is deleted. The outer
                        ' handler shows its message, and nothing changes.
                        nResDetailID = Integer.Parse(sReservationDetailID)
                    End If

                    ' DataRow.Delete marks the row for removal, and the save below sends it. A row
                    ' that was only added is dropped outright.
                    mdtResActivityDetails.Rows(grdResActivityDetail.Row - 1).Delete()

                    ' nResDetailID stays 0 when no ID was found, so an unsaved row leaves no
                    ' "Activity Deleted" record.
                    If nResDetailID > 0 Then
                        AddNewModDetailRow("Activity Deleted", "", "DetailID:" & nResDetailID.ToString())
                    End If

                    ' Saves before the reloads, because LoadResActivityDetails rebuilds the grid
                    ' from stored data and would otherwise bring the row back.
                    SaveResActivityData()
                    mblnEditMode = False
                    LoadResActivityDetails(False)
                    LoadActivityDetails(False)
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub grdResActivityDetail_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdResActivityDetail.BeforeEdit

    End Sub

    ''' <summary>
    ''' For column 19, caps the text editor at 100 characters. If the editor is not a TextBox, the
    ''' cast throws and the catch ignores it.
    ''' </summary>
    Private Sub grdResActivityDetail_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdResActivityDetail.SetupEditor
        Try

            If e.Col = 19 Then
                Dim tbPackageID As TextBox = CType(Me.grdResActivityDetail.Editor, TextBox)
                If Not (tbPackageID Is Nothing) Then
                    tbPackageID.MaxLength = 100
                End If
            End If
        Catch ex As System.Exception

        End Try

    End Sub
    ''' <summary>
    ''' In the count columns 11 to 13, only digits, backspace, the delete character (127) and a
    ''' period get through. Setting Handled drops any other key, and other columns are not filtered.
    ''' </summary>
    Private Sub grdResActivityDetail_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles grdResActivityDetail.KeyPressEdit
        If e.Col = 11 OrElse e.Col = 12 OrElse e.Col = 13 Then
            Select Case e.KeyChar
                Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, vbBack, ChrW(127), "."c
                Case Else
                    e.Handled = True
            End Select
        Else
            Return
        End If

    End Sub


    ''' <summary>
    ''' Seeds the calendar with the current service date when that text parses, then toggles the
    ''' calendar's visibility. It is brought to the front when shown so it is not hidden behind the
    ''' panels.
    ''' </summary>
    Private Sub btnCal3_Click(sender As Object, e As EventArgs) Handles btnCal3.Click
        Try

            If IsDate(txtSDDate.Text) Then Cal2.SelectionStart = CDate(txtSDDate.Text)

            Cal2.Visible = Not (Cal2.Visible)
            If Cal2.Visible Then
                Cal2.BringToFront()
            End If

        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message, exc.GetType.ToString)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The calendar is hidden first, so it closes even when the picked date is rejected.
    ''' </summary>
    Private Sub Cal2_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateSelected
        Try
            Cal2.Visible = False
            'make sure group header has been selected.
            If gGroupID <= 0 Or Len(Me.txtGroupID.Text) = 0 Then
                Exit Sub
            End If

            Try
                ' Rejects dates outside the stay, both ends inclusive. DateDiff(picked, arrival) >
                ' 0 means the date is before arrival. For example, arrival on the 5th and a pick
                ' on the 3rd gives 2, which is rejected. An unparseable arrival or departure
                ' throws, and the inner catch shows the same message.
                If DateDiff(DateInterval.Day, CDate(e.Start.ToShortDateString), CDate(txtArrival.Text)) > 0 OrElse DateDiff(DateInterval.Day, CDate(txtDeparture.Text), CDate(e.Start.ToShortDateString)) > 0 Then
                    MsgBox(m_sMsg_Please_select_valid_activ_lookup)
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(m_sMsg_Please_select_valid_activ_lookup)
                Exit Sub
            End Try

            ' Writes the text box before mdBeginDate, because mdBeginDate is parsed back from it
            ' and LoadActivity runs afterwards.
            txtSDDate.Text = e.Start.ToShortDateString


            mdBeginDate = CDate(txtSDDate.Text)
            LoadActivity(False)
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Applies a typed service date with the same window check as the calendar. On failure the
    ''' activities panel is raised and focus returns to the box so the user can correct it.
    ''' </summary>
    Private Sub txtSDDate_Validated(sender As Object, e As EventArgs) Handles txtSDDate.Validated
        If gGroupID <= 0 Or Len(Me.txtGroupID.Text) = 0 Or Len(Me.txtSDDate.Text) = 0 Then
            Exit Sub
        End If
        Try
            If DateDiff(DateInterval.Day, CDate(Me.txtSDDate.Text), CDate(txtArrival.Text)) > 0 OrElse DateDiff(DateInterval.Day, CDate(txtDeparture.Text), CDate(Me.txtSDDate.Text)) > 0 Then
                MsgBox(m_sMsg_Please_select_valid_activ_lookup)
                grpActivities.BringToFront()
                txtSDDate.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_Please_select_valid_activ_lookup)
            grpActivities.BringToFront()
            txtSDDate.Focus()
            Exit Sub
        End Try

        ' Parsing the date and going back through its short-date text drops any time part that was
        ' typed.
        mdBeginDate = CDate(Me.txtSDDate.Text).ToShortDateString
        LoadActivity(False)

    End Sub

    ''' <summary>
    ''' Enter runs the validation directly, so the date is applied without leaving the box. The
    ''' KeyPressEventArgs is passed on as the EventArgs parameter.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtSDDate_Validated(sender, e)
        End If

    End Sub

    Private Sub btnNewResActivity_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnViewActivityAvail_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnBackToReserveActv_Click(sender As Object, e As EventArgs)
        Try
            If gGroupID <= 0 Then Exit Sub

            grpGroupActvdetails.BringToFront()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Checks every reserved row against current availability. It throws an exception whose message
    ''' names the shortfall, after setting RowSel to the offending row, and returns True on every
    ''' path that does not throw, including an empty grid.
    ''' </summary>
    Private Function ValidateResActivityAvail(ByVal blnDtChangedDuringModify As Boolean) As Boolean
        Dim iActivityID As Integer
        Dim iSDID As Integer
        Dim ActAvail As Integer
        Dim dAdultCharge, dChildCharge, dChargeTotals As String
        dAdultCharge = 0
        dChildCharge = 0
        dChargeTotals = 0
        Dim dmbActivityBegin As Date
        Dim dmbActivityEnd As Date
        Dim dmbSDBegin As Date
        Dim dmbSDEnd As Date
        Dim iDateChangecount As Integer = 0
        With grdResActivityDetail
            If .Rows.Count <= 1 Then
                Return True
            End If

            ' Finds the shift only for an existing group whose stored arrival differs from the
            ' arrival now on screen. For example, stored arrival on the 10th and new arrival on
            ' the 12th give 2. Otherwise the shift stays 0.
            If blnDtChangedDuringModify AndAlso (mbNewGroup = False) AndAlso mdsFroGro.Tables("GroupAllocation") IsNot Nothing AndAlso mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 AndAlso Not IsDBNull(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate")) AndAlso mdsFroGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate") <> txtArrival.Text Then
                iDateChangecount = CType(DateDiff(DateInterval.Day, CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate")), CDate(txtArrival.Text)), Integer)
            End If
            For iRow As Integer = 1 To .Rows.Count - 1
                iActivityID = 0
                dAdultCharge = 0
                dChildCharge = 0
                dChargeTotals = 0
                If .Item(iRow, 0) IsNot Nothing AndAlso .Item(iRow, 0) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 0)).Trim <> "" Then
                    ' Column 0 is read through a Double and narrowed to Integer.
                    iActivityID = CType(.Item(iRow, 0), Double)
                End If
                If .Item(iRow, 2) IsNot Nothing AndAlso .Item(iRow, 2) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 2)).Trim <> "" Then
                    iSDID = CInt(.Item(iRow, 2))
                Else
                    iSDID = 0
                End If

                If .Item(iRow, 13) IsNot Nothing AndAlso .Item(iRow, 13) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 13)).Trim <> "" Then
                    dAdultCharge = CType(.Item(iRow, 13), Double)
                End If

                If .Item(iRow, 14) IsNot Nothing AndAlso .Item(iRow, 14) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 14)).Trim <> "" Then
                    dChildCharge = CType(.Item(iRow, 14), Double)
                End If
                If .Item(iRow, 15) IsNot Nothing AndAlso .Item(iRow, 15) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 15)).Trim <> "" Then
                    dChargeTotals = CType(.Item(iRow, 15), Double)
                End If


                ' Without a date change, the row's own begin date in column 6 is used. With a
                ' change, the date is moved by iDateChangecount days, so a row beginning on the
                ' 15th is checked as the 17th in the example above.
                If blnDtChangedDuringModify = False AndAlso .Item(iRow, 6) IsNot Nothing AndAlso .Item(iRow, 6) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 6)).Trim <> "" Then
                    dmbActivityBegin = CDate(.Item(iRow, 6))
                Else
                    dmbActivityBegin = DateAdd(DateInterval.Day, iDateChangecount, CDate(.Item(iRow, 6)))
                End If

                If blnDtChangedDuringModify = False AndAlso .Item(iRow, 7) IsNot Nothing AndAlso .Item(iRow, 7) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 7)).Trim <> "" Then
                    dmbActivityEnd = CDate(.Item(iRow, 7))
                Else
                    dmbActivityEnd = DateAdd(DateInterval.Day, iDateChangecount, CDate(.Item(iRow, 7)))
                End If
                ' Service start and end times are built from the shifted begin and end dates plus
                ' the time text in columns 8 and 9. If a time cell is blank, the value from the
                ' previous row is kept.
                If .Item(iRow, 8) IsNot Nothing AndAlso .Item(iRow, 8) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 8)).Trim <> "" Then
                    dmbSDBegin = CDate(dmbActivityBegin.ToShortDateString & " " & .Item(iRow, 8))
                End If
                If .Item(iRow, 9) IsNot Nothing AndAlso .Item(iRow, 9) IsNot DBNull.Value AndAlso CStr(.Item(iRow, 9)).Trim <> "" Then
                    dmbSDEnd = CDate(dmbActivityEnd.ToShortDateString & " " & .Item(iRow, 9))
                End If

                ' Asks the business layer how many places are free for this schedule, activity and
                ' time window.
                ActAvail = Business.Activity.GetActivityAvail(iSDID, dmbActivityBegin, dmbActivityEnd, dmbSDBegin, dmbSDEnd, 0, iActivityID, "")

                ' Adult count (column 10) is checked only when the row has an adult charge.
                If (CDbl(dAdultCharge) > 0) AndAlso ActAvail < CInt(.Item(iRow, 10)) Then
                    .RowSel = iRow
                    Throw New System.Exception(m_sMsg_Exceeds_Total_Available_I & "(" & m_sMsg_Avail & ":" & ActAvail & ").   " & m_sMsg_Please_check_activities)
                End If
                ' When there is a child charge or a total charge, adults in column 11 plus
                ' children in column 12 must fit. For example, 3 + 3 against an availability of 5
                ' throws.
                If CDbl(dChildCharge) > 0 Or CDbl(dChargeTotals) > 0 Then
                    If (ActAvail < CInt(.Item(iRow, 11)) + CInt(.Item(iRow, 12))) Then
                        .RowSel = iRow
                        Throw New System.Exception(m_sMsg_Adult_And_Child_Count_Exc & " (" & m_sMsg_Avail & ":" & ActAvail & ")")
                    End If
                End If

            Next
        End With
        Return True
    End Function
    ''' <summary>
    ''' FinishEditing commits a cell still being edited into the table first. Without it, the last
    ''' typed value would be missing from the update.
    ''' </summary>
    Private Sub SaveResActivityData()
        If mdtResActivityDetails IsNot Nothing Then
            grdResActivityDetail.FinishEditing()
            Business.Globals.SQLServer.UpdateByDataTable(mdtResActivityDetails, "")
        End If
    End Sub
    ''' <summary>
    ''' Handles both Show Existing buttons. It brings the reserved-activity panel forward, swaps
    ''' which button is offered, and hides the four arrow images.
    ''' </summary>
    Private Sub btnShowExistingActv_Click(sender As Object, e As EventArgs) Handles btnShowExistingActv.Click, btnShowExistingActv1.Click
        Try
            If gGroupID <= 0 Then Exit Sub

            grpGroupActvdetails.BringToFront()

            btnShowExistingActv.Visible = False
            btnReserveNewActv.Visible = True
            pbArrowL.Visible = False
            pbArrowLL.Visible = False
            pbArrowR.Visible = False
            pbArrowRR.Visible = False

        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnShowActvGrid_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnShowActvDetailGrid_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Handles both Reserve New buttons. It raises the activity panel and list, swaps which button
    ''' is offered, and hides the arrows.
    ''' </summary>
    Private Sub btnReserveNewActv_Click(sender As Object, e As EventArgs) Handles btnReserveNewActv.Click, btnReserveNewActv1.Click
        Try
            If gGroupID <= 0 Then Exit Sub

            grpActivities.BringToFront()
            grdActivities.BringToFront()

            btnShowExistingActv1.Visible = True
            btnReserveNewActv1.Visible = False
            pbArrowL.Visible = False
            pbArrowLL.Visible = False
            pbArrowR.Visible = False
            pbArrowRR.Visible = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Skips SetActivityID and the detail reload while mblnSettingupGrid is set, so a double-click
    ''' during a grid rebuild only switches the view.
    ''' </summary>
    Private Sub grdActivities_DoubleClick(sender As Object, e As EventArgs) Handles grdActivities.DoubleClick
        Try
            If gGroupID <= 0 Then Exit Sub

            If Not mblnSettingupGrid Then
                SetActivityID()
                LoadActivityDetails(True)
            End If
            grdActivityDetails.BringToFront()
            btnReserveNewActv1.Visible = True
            btnShowExistingActv1.Visible = True

            Try
                ' The arrows show only for stays longer than 7 days. If either date does not
                ' parse, the inner catch leaves the arrows as they were.
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 7 Then
                    pbArrowL.Visible = False
                    pbArrowLL.Visible = False
                    pbArrowR.Visible = False
                    pbArrowRR.Visible = False
                Else
                    pbArrowL.Visible = True
                    pbArrowLL.Visible = True
                    pbArrowR.Visible = True
                    pbArrowRR.Visible = True
                End If
            Catch exc As Exception

            End Try


        Catch ex As Exception

        End Try

    End Sub
End Class
