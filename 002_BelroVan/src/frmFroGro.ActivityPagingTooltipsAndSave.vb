' Pages the reservation's activity list a week at a time toward departure, shows hover tooltips on
' two activity grids, and saves one edited activity-detail row. The two MouseMove handlers share
' one ToolTip field, each keeping its own last row and column so a tooltip is rebuilt only when
' the pointer enters a new cell. Saving reads the live editor text for the column being edited, so
' it relies on being called while that editor still holds the new value. Option Compare Text makes
' the string comparisons here case-insensitive.
Option Compare Text

Imports VB = Microsoft.VisualBasic

Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Shared.Services

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

    '#24657 FroGro:

    Private Sub pbArrowRR_Click(sender As System.Object, e As System.EventArgs) Handles pbArrowRR.Click
        ' Paging stops once the start date has reached the departure date.
        If Not txtSDDate.Text.Trim = txtDeparture.Text.Trim Then
            Try
                ' Stays of seven days or fewer have nothing to page. If either date fails to
                ' parse, the exception is swallowed and paging continues.
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 7 Then
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' With no start date yet, the window jumps straight to departure.
            If txtSDDate.Text = "" Then
                txtSDDate.Text = txtDeparture.Text
            ElseIf CInt(DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 7, CDate(txtSDDate.Text)), CDate(txtDeparture.Text))) > 0 Then
                txtSDDate.Text = DateAdd(DateInterval.Day, 7, CDate(txtSDDate.Text)).ToShortDateString()
            End If
            ' The list is reloaded even when the start date did not move.
            mdBeginDate = CDate(txtSDDate.Text)
            LoadActivityDetails(True)
        End If
    End Sub

    Private Sub grdActivities_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdActivities.MouseMove
        Dim lStrTooltip As String
        ' Row 0 and negative rows (pointer off the data rows) never get a tooltip.
        If grdActivities.MouseRow > 0 Then
            If grdActivities.MouseCol = 3 OrElse grdActivities.MouseCol = 16 Then
                ' Repeated moves within the same cell keep the current tooltip instead of
                ' recreating it.
                If grdActivities.MouseRow <> mintMouseRow OrElse grdActivities.MouseCol <> mintMouseCol Then
                    mintMouseRow = grdActivities.MouseRow
                    mintMouseCol = grdActivities.MouseCol
                    ' A new ToolTip is built per cell, so the previous one is disposed first; it
                    ' may belong to either grid, since both handlers share this field.
                    If mttToolTip IsNot Nothing Then
                        mttToolTip.Dispose()
                    End If
                    mttToolTip = New ToolTip
                    mttToolTip.ShowAlways = True
                    mttToolTip.AutoPopDelay = 3000
                    mttToolTip.InitialDelay = 400
                    mttToolTip.ReshowDelay = 400
                    mttToolTip.ShowAlways = True
                    ' A null or DBNull cell leaves the text Nothing, so the tooltip shows no text.
                    If grdActivities.GetData(mintMouseRow, mintMouseCol) IsNot DBNull.Value AndAlso Not grdActivities.GetData(mintMouseRow, mintMouseCol) Is Nothing Then
                        lStrTooltip = CStr(grdActivities.GetData(mintMouseRow, mintMouseCol))
                    End If
                    mttToolTip.SetToolTip(grdActivities, lStrTooltip)
                    ' The return skips the position update below, which was already done above.
                    Return
                End If
            End If
        End If
        ' Moving over other cells still records the position, so returning to a tooltip column
        ' always counts as a change.
        mintMouseRow = grdActivities.MouseRow
        mintMouseCol = grdActivities.MouseCol
    End Sub

    Private Sub grdResActivityDetail_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdResActivityDetail.MouseMove
        Dim lstrtooltip As String
        Dim lstrString As String

        ' Columns 4 and 19 show the cell's own value, while column 16 shows a charge summary built
        ' from other columns.
        If grdResActivityDetail.MouseRow > 0 Then
            If grdResActivityDetail.MouseCol = 4 OrElse grdResActivityDetail.MouseCol = 16 OrElse grdResActivityDetail.MouseCol = 19 Then

                'display tooltip
                If grdResActivityDetail.MouseRow <> mintActvMouseRow OrElse grdResActivityDetail.MouseCol <> mintActvMouseCol Then
                    'remember current location.
                    mintActvMouseRow = grdResActivityDetail.MouseRow
                    mintActvMouseCol = grdResActivityDetail.MouseCol

                    'dispose of existing tt
                    If mttToolTip IsNot Nothing Then
                        mttToolTip.Dispose()
                    End If
                    mttToolTip = New ToolTip
                    mttToolTip.ShowAlways = True
                    mttToolTip.AutoPopDelay = 3000
                    mttToolTip.InitialDelay = 400
                    mttToolTip.ReshowDelay = 400
                    mttToolTip.ShowAlways = True

                    If grdResActivityDetail.MouseCol = 4 OrElse grdResActivityDetail.MouseCol = 19 Then
                        If (grdResActivityDetail.GetData(mintActvMouseRow, mintActvMouseCol) IsNot DBNull.Value) AndAlso (Not grdResActivityDetail.GetData(mintActvMouseRow, mintActvMouseCol) Is Nothing) Then
                            lstrtooltip = CStr(grdResActivityDetail.GetData(mintActvMouseRow, mintActvMouseCol))
                        End If
                    Else
                        With grdResActivityDetail
                            ' The summary is built only when column 2 of the row has display text.
                            If .GetDataDisplay(mintActvMouseRow, 2) IsNot String.Empty AndAlso .GetDataDisplay(mintActvMouseRow, 2) IsNot DBNull.Value AndAlso .GetDataDisplay(mintActvMouseRow, 2) IsNot Nothing Then
                                'Tooltip for Activity charges, Ticket #24237
                                lstrString = ""
                                ' Each non-blank column adds one "label: value" line. With only
                                ' the item charge (13) and posted date (20) filled, the tooltip
                                ' has two lines.
                                If .GetDataDisplay(mintActvMouseRow, 13).Trim <> "" Then
                                    lstrString = lstrString + m_sMsg_0x417ba7db_ChargeItem + ": " + .GetDataDisplay(mintActvMouseRow, 13) + ControlChars.NewLine
                                End If
                                If .GetDataDisplay(mintActvMouseRow, 14).Trim <> "" Then
                                    lstrString = lstrString + m_sMsg_0x17b36dd0_ChargeAdult + ": " + .GetDataDisplay(mintActvMouseRow, 14) + ControlChars.NewLine
                                End If
                                If .GetDataDisplay(mintActvMouseRow, 15).Trim <> "" Then
                                    lstrString = lstrString + m_sMsg_0x17b1b1c0_ChargeChild + ": " + .GetDataDisplay(mintActvMouseRow, 15) + ControlChars.NewLine
                                End If
                                If .GetDataDisplay(mintActvMouseRow, 20).Trim <> "" Then
                                    lstrString = lstrString + m_sMsg_0x236470a1_Posted_Date + ": " + .GetDataDisplay(mintActvMouseRow, 20) + ControlChars.NewLine
                                End If

                                lstrtooltip = lstrString
                            End If
                        End With
                    End If
                    mttToolTip.SetToolTip(grdResActivityDetail, lstrtooltip)
                    Return
                End If
            End If
        End If
        mintActvMouseRow = grdResActivityDetail.MouseRow
        mintActvMouseCol = grdResActivityDetail.MouseCol
    End Sub

    ''' <summary>
    ''' Saves passed on column in resactivitydtl table
    ''' </summary>
    ''' <param name="row">The row index.</param>
    ''' <param name="col">The col index.</param>
    ''' <remarks></remarks>
    Private Sub SaveEditedResActivityData(ByVal row As Integer, ByVal col As Integer)

        Dim lint_ActivityBookingID As Integer
        Dim ldt_PostedDate As Date
        Dim lstr_SuppliedActivitybookingID As String = ""
        Dim lint_Quantity As Integer
        Dim lint_Adults As Integer
        Dim lint_Children As Integer
        Dim lint_Infants As Integer

        ' Each field comes from the row's stored cell, except the column being edited, whose value
        ' is read from the editor.
        With grdResActivityDetail
            'grab these values regardless of which cell was changed
            If .GetData(row, 0) IsNot DBNull.Value AndAlso Not .GetData(row, 0) Is Nothing Then
                If Not CStr(.Item(row, 0)) = "" Then
                    lint_ActivityBookingID = CInt(.Item(row, 0))
                End If
            End If

            'posted date
            If .GetData(row, 20) IsNot DBNull.Value AndAlso Not .GetData(row, 20) Is Nothing Then
                If Not CStr(.Item(row, 20)) = "" Then
                    ldt_PostedDate = CDate(.Item(row, 20))
                End If
            End If

            'Supplied activityBookingID
            If col = 19 Then
                If (.Editor.Text IsNot Nothing) OrElse (Not .Editor.Text.Trim = "") Then
                    lstr_SuppliedActivitybookingID = .Editor.Text
                End If
            Else
                If .GetData(row, 19) IsNot DBNull.Value AndAlso Not .GetData(row, 19) Is Nothing Then
                    lstr_SuppliedActivitybookingID = CStr(.Item(row, 19))
                End If
            End If

            ' Quantity comes from column 21 and stays 0 when blank.
            If .GetData(row, 21) IsNot DBNull.Value AndAlso Not .GetData(row, 21) Is Nothing Then
                If Not CStr(.Item(row, 21)) = "" Then
                    lint_Quantity = CInt(CStr(.Item(row, 21)))
                End If
            End If


            ' For adults, children and infants, blank editor text leaves the count 0, while
            ' non-numeric text makes CInt throw.
            If col = 10 Then
                If .Editor.Text IsNot Nothing AndAlso .Editor.Text.Trim <> "" Then
                    lint_Adults = CInt(.Editor.Text)
                End If
            Else
                If .GetData(row, 10) IsNot DBNull.Value AndAlso Not .GetData(row, 10) Is Nothing Then
                    lint_Adults = CInt(.Item(row, 10))
                End If
            End If

            If col = 11 Then
                If .Editor.Text IsNot Nothing AndAlso .Editor.Text.Trim <> "" Then
                    lint_Children = CInt(.Editor.Text)
                End If
            Else
                If .GetData(row, 11) IsNot DBNull.Value AndAlso Not .GetData(row, 11) Is Nothing Then
                    lint_Children = CInt(.Item(row, 11))
                End If
            End If

            If col = 12 Then
                If .Editor.Text IsNot Nothing AndAlso .Editor.Text.Trim <> "" Then
                    lint_Infants = CInt(.Editor.Text)
                End If
            Else
                If .GetData(row, 12) IsNot DBNull.Value AndAlso Not .GetData(row, 12) Is Nothing Then
                    lint_Infants = CInt(.Item(row, 12))
                End If
            End If

                ' Columns 2, 3, 6–9 and the charges in 13–15 are converted without null checks, so
                ' they must hold values or the conversion throws. Each passenger count is passed
                ' beside its charge column: adults with 13, children with 14, infants with 15.
                Activity.SaveResActivityDetail(0, _
                              modMain.gGroupID, _
                              CInt(.Item(row, 2)), _
                              CInt(.Item(row, 3)), _
                              CDate(.Item(row, 6)), _
                              CDate(.Item(row, 7)), _
                              CStr(.Item(row, 8)), _
                              CStr(.Item(row, 9)), _
                              lint_Adults, _
                              CDbl(.Item(row, 13)), _
                              lint_Children, _
                              CDbl(.Item(row, 14)), _
                              lint_Infants, _
                              CDbl(.Item(row, 15)), _
                              ldt_PostedDate, _
                              lstr_SuppliedActivitybookingID, _
                              lint_ActivityBookingID, _
                              lint_Quantity)
        End With
    End Sub

End Class
