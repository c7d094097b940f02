' Handles events for two activity grids on the form. When a multi-column selection is made in the
' activity detail grid, it is narrowed to one column unless the selected activity is "Daily". The
' other handler validates edits to the item, adult and child counts in the reservation activity
' grid, checks them against Activity.GetActivityAvail and writes the subtotal to column 16. It
' then saves the row and recalculates tax (column 17), the row total (column 18) and the overall
' total. Option Compare Text makes every string comparison here case-insensitive, so "daily"
' matches "Daily" and blank checks ignore case.
Option Compare Text

#Region " Imports Statements "
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports BelroVan.Components.Scheduler
Imports BelroVan.Shared
Imports ElectronicLocks.Common
Imports BelroVan.Components.CrystalReports
Imports BelroVan.Container
Imports BelroVan.Shared.Contracts
Imports BelroVan.Data.Transaction
#End Region

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Grid Events "

    ''' <summary>
    ''' Limits a selection in grdActivityDetails to the starting column when the activity chosen in
    ''' grdActivities has a column 4 value other than "Daily". Any exception is swallowed, so a
    ''' failure leaves the user's selection as it was.
    ''' </summary>
    Private Sub grdActivityDetails_AfterSelChange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles grdActivityDetails.AfterSelChange
        Dim iStartCol, iEndCol, iStartRow, iEndRow As Integer

        Try
            ' Reads column 4 of the row selected in grdActivities. A null, DBNull or blank value
            ' leaves the selection untouched.
            If grdActivities.Item(grdActivities.RowSel, 4) IsNot Nothing AndAlso grdActivities.Item(grdActivities.RowSel, 4) IsNot DBNull.Value AndAlso Convert.ToString(grdActivities.Item(grdActivities.RowSel, 4)).Trim <> "" Then
                iStartCol = e.NewRange.c1
                iEndCol = e.NewRange.c2
                iStartRow = e.NewRange.r1
                iEndRow = e.NewRange.r2

                ' Only a selection spanning more than one column is narrowed. A "Daily" activity
                ' may select across columns freely.
                If iStartCol <> iEndCol AndAlso Convert.ToString(grdActivities.Item(grdActivities.RowSel, 4)) <> "Daily" Then
                    ' Keeps the selected rows r1 to r2 but collapses the columns to iStartCol. For
                    ' example, rows 2 to 5 over columns 3 to 6 become rows 2 to 5 in column 3. If
                    ' Select raises this event again, start and end columns are equal, so the
                    ' condition fails and no further reselect happens.
                    rgSelectedRange = grdActivityDetails.GetCellRange(iStartRow, iStartCol, iEndRow, iStartCol)
                    grdActivityDetails.Select(rgSelectedRange, True)
                End If

            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates an edit in grdResActivityDetail before it is committed. Setting e.Cancel keeps the
    ''' editor open. Exiting without cancelling commits the editor's current text, which several
    ''' branches overwrite first. Columns 10, 11 and 12 hold item, adult and child counts. Columns
    ''' 13 to 15 hold the matching rates, and column 19 is saved without checks.
    ''' </summary>
    Private Sub grdResActivityDetail_ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles grdResActivityDetail.ValidateEdit

        ' The handler sets this flag around saving and recalculation. A ValidateEdit that arrives
        ' while it is set clears it and returns without validating.
        If mblnSaveGroupActvMode Then
            mblnSaveGroupActvMode = False
            Exit Sub
        End If

        Dim intResActvtyDetailID As Integer
        Dim strActivityRate, strAdultRate, strChildRate As String
        Dim dtStartDate, dtEndDate, dtActivitySDate, dtActivityEDate As DateTime
        Try
            ' A non-blank column 20 locks the row. Any typed text is blanked and the edit commits
            ' empty, with a message and no cancel. Column 0 is exempt from this check.
            If e.Col <> 0 AndAlso grdResActivityDetail.Item(e.Row, 20) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 20) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 20)).Trim <> "" Then
                If grdResActivityDetail.Editor.Text.Trim <> "" Then
                    grdResActivityDetail.Editor.Text = ""
                    MsgBox(m_sMsg_No_changes_are_allowed_to)
                End If
                Exit Sub
            End If

            ' A row with no activity ID in column 2 accepts no edits except in column 0. Typed
            ' text is blanked as for locked rows.
            If e.Col <> 0 AndAlso (grdResActivityDetail.Item(e.Row, 2) Is Nothing OrElse grdResActivityDetail.Item(e.Row, 2) Is DBNull.Value OrElse Convert.ToString(grdResActivityDetail.Item(e.Row, 2)).Trim = "") Then
                If grdResActivityDetail.Editor.Text.Trim <> "" Then
                    grdResActivityDetail.Editor.Text = ""
                    MsgBox(m_sMsg_Please_select_valid_Activ)
                End If
                Exit Sub
            End If

            ' Column 0 holds the detail ID and is converted through CDbl into an Integer. A blank
            ' cell leaves it at 0 before it is passed to GetActivityAvail.
            If grdResActivityDetail.Item(e.Row, 0) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 0) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 0)).Trim <> "" Then
                intResActvtyDetailID = CDbl(grdResActivityDetail.Item(e.Row, 0))
            End If

            ' The activity ID goes into the form-level field miSelActivityID, so later code sees
            ' the activity of the last validated row.
            If grdResActivityDetail.Item(e.Row, 2) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 2) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 2)).Trim <> "" Then
                miSelActivityID = grdResActivityDetail.Item(e.Row, 2)
            Else
                miSelActivityID = 0
            End If


            ' Rates default to "0" when their columns are blank. Later code compares and
            ' multiplies these strings as numbers through implicit conversion.
            strActivityRate = 0
            strAdultRate = 0
            strChildRate = 0

            If grdResActivityDetail.Item(e.Row, 13) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 13) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 13)).Trim <> "" Then
                strActivityRate = CStr(CDbl(grdResActivityDetail.Item(e.Row, 13)))
            End If

            If grdResActivityDetail.Item(e.Row, 14) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 14) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 14)).Trim <> "" Then
                strAdultRate = CStr(CDbl(grdResActivityDetail.Item(e.Row, 14)))
            End If

            If grdResActivityDetail.Item(e.Row, 15) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 15) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 15)).Trim <> "" Then
                strChildRate = CStr(CDbl(grdResActivityDetail.Item(e.Row, 15)))
            End If

            ' A blank date column leaves the variable at DateTime's default value, and that
            ' default is what gets passed to GetActivityAvail.
            If grdResActivityDetail.Item(e.Row, 6) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 6) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 6)).Trim <> "" Then
                dtStartDate = grdResActivityDetail.Item(e.Row, 6)
            End If

            If grdResActivityDetail.Item(e.Row, 7) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 7) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 7)).Trim <> "" Then
                dtEndDate = grdResActivityDetail.Item(e.Row, 7)
            End If

            ' Combines the short date from column 6 with the time text in column 8. For example, a
            ' date of 5 March and "10:30 AM" yield that date at 10:30. An unparsable time throws,
            ' and the Catch cancels the edit.
            If grdResActivityDetail.Item(e.Row, 8) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 8) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 8)).Trim <> "" Then
                dtActivitySDate = CDate(dtStartDate.ToShortDateString & " " & grdResActivityDetail.Item(e.Row, 8))
            End If

            If grdResActivityDetail.Item(e.Row, 9) IsNot Nothing AndAlso grdResActivityDetail.Item(e.Row, 9) IsNot DBNull.Value AndAlso Convert.ToString(grdResActivityDetail.Item(e.Row, 9)).Trim <> "" Then
                dtActivityEDate = CDate(dtEndDate.ToShortDateString & " " & grdResActivityDetail.Item(e.Row, 9))
            End If

            ' Editing the item count and editing adult or child counts are mutually exclusive by
            ' rate. Items may be nonzero only when the activity rate is nonzero. Adults and
            ' children may be nonzero only when it is zero.
            Select Case e.Col
                ' Number of items, priced by the activity rate in column 13.
                Case 10
                    Dim strNoOfItems As String = ""
                    If grdResActivityDetail.Item(e.Row, e.Col) IsNot Nothing Then
                        strNoOfItems = Convert.ToString(grdResActivityDetail.Item(e.Row, e.Col))
                    End If
                    ' An unchanged value skips every check, the save and the recalculation.
                    If grdResActivityDetail.Editor.Text.Trim <> strNoOfItems Then


                        ' An empty count is refused only when the activity is priced per item.
                        If grdResActivityDetail.Editor.Text.Trim = "" AndAlso strActivityRate <> 0 Then
                            e.Cancel = True
                            MsgBox(m_sMsg_Please_enter_Number_of_It)
                            Exit Sub

                        End If

                        ' An activity with no per-item rate takes no item count. The editor is
                        ' forced to 0 and the edit commits as 0 without cancelling.
                        If grdResActivityDetail.Editor.Text <> "" AndAlso grdResActivityDetail.Editor.Text <> "0" AndAlso CDbl(strActivityRate.Trim) = 0 Then
                            grdResActivityDetail.Editor.Text = 0
                            MsgBox(m_sMsg_Invalid_Entry_please_ent)
                            Exit Sub

                        ElseIf grdResActivityDetail.Editor.Text = "" OrElse grdResActivityDetail.Editor.Text = "0" Then
                            ' Empty or 0 with a zero rate is accepted as is and nothing is
                            ' recalculated.
                            If CDbl(strActivityRate.Trim) = 0 Then
                                Exit Sub
                            End If
                        End If

                        ' Text that CInt cannot convert throws, and the outer Catch then reports it
                        ' and cancels the edit. A 0 only reaches this point when the activity rate
                        ' is nonzero, and it is refused.
                        If CInt(grdResActivityDetail.Editor.Text.Trim) = 0 Then
                            e.Cancel = True
                            MsgBox(m_sMsg_Number_of_Items_cant_be)
                            Exit Sub

                        Else
                            Dim iAvailQty As Integer
                            ' Asks for the quantity still available for this activity over the
                            ' row's dates and times. The row's own detail ID is passed along with
                            ' the other arguments.
                            iAvailQty = Activity.GetActivityAvail(miSelActivityID, dtStartDate, dtEndDate, dtActivitySDate, dtActivityEDate, 0, intResActvtyDetailID, "")
                            ' Exceeding availability restores the previous cell text in the editor
                            ' rather than cancelling, so the old value is committed again.
                            If iAvailQty < CInt(grdResActivityDetail.Editor.Text.Trim) Then
                                MsgBox(m_sMsg_Exceeds_Total_Available_I & "(" & m_sMsg_Avail & ":" & iAvailQty & ")")
                                grdResActivityDetail.Editor.Text = strNoOfItems
                                Exit Sub
                            End If

                        End If

                        ' Subtotal equals count times activity rate. For example, 3 items at a
                        ' rate of 25 give 75.
                        grdResActivityDetail.Item(e.Row, 16) = CInt(grdResActivityDetail.Editor.Text.Trim) * strActivityRate

                        ' The flag wraps the save and recalculation so that a ValidateEdit raised
                        ' meanwhile returns at once. It is cleared afterwards, or in the Catch if
                        ' any step throws.
                        mblnSaveGroupActvMode = True
                        SaveEditedResActivityData(e.Row, e.Col)
                        mblnEditMode = False
                        CalculateActivityTaxAndSubtotal(e.Row)
                        CalculateActivityTotal()
                        mblnSaveGroupActvMode = False
                    End If

                ' Number of adults, priced by the adult rate in column 14 together with the child
                ' count in column 12.
                Case 11
                    Dim strAdults As String = ""
                    If grdResActivityDetail.Item(e.Row, e.Col) IsNot Nothing Then
                        strAdults = Convert.ToString(grdResActivityDetail.Item(e.Row, e.Col))
                    End If
                    If grdResActivityDetail.Editor.Text.Trim <> strAdults Then
                        If grdResActivityDetail.Editor.Text.Trim = "" Then
                            ' Blank is refused when either the adult or the child rate is nonzero.
                            If CDbl(strAdultRate) <> 0 OrElse CDbl(strChildRate) <> 0 Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Please_enter_Number_of_Ad)
                                Exit Sub
                            End If
                        End If

                        ' Adults are rejected for an activity priced per item. The editor is
                        ' forced to 0 and committed.
                        If grdResActivityDetail.Editor.Text <> "" AndAlso grdResActivityDetail.Editor.Text <> "0" AndAlso CDbl(strActivityRate.Trim) <> 0 Then
                            grdResActivityDetail.Editor.Text = 0
                            MsgBox(m_sMsg_Invalid_Entry_please_entry)
                            Exit Sub

                        ElseIf grdResActivityDetail.Editor.Text = "" OrElse grdResActivityDetail.Editor.Text = "0" Then
                            If CDbl(strActivityRate.Trim) <> 0 Then
                                Exit Sub
                            End If
                        End If

                        ' Adults plus the existing children (blank counts as 0) must not total
                        ' zero. For example, 0 adults with 2 children passes.
                        If CInt(grdResActivityDetail.Editor.Text.Trim) + GetCountOrZero(grdResActivityDetail.Item(e.Row, 12)) = 0 Then
                            e.Cancel = True
                            MsgBox(m_sMsg_Number_of_Adults_And_Chil)
                            Exit Sub

                        Else
                            Dim iAvailQty As Integer
                            iAvailQty = Activity.GetActivityAvail(miSelActivityID, dtStartDate, dtEndDate, dtActivitySDate, dtActivityEDate, 0, intResActvtyDetailID, 0)

                            If iAvailQty < CInt(grdResActivityDetail.Editor.Text.Trim) + GetCountOrZero(grdResActivityDetail.Item(e.Row, 12)) Then
                                MsgBox(m_sMsg_Adult_And_Child_Count_Exc & " (" & m_sMsg_Avail & ":" & iAvailQty & ")")
                                grdResActivityDetail.Editor.Text = strAdults
                                Exit Sub
                            End If

                        End If

                        ' Subtotal combines adults times the adult rate with children times the
                        ' child rate. For example, 2 adults at 40 and 1 child at 20 give 100.
                        grdResActivityDetail.Item(e.Row, 16) = CInt(grdResActivityDetail.Editor.Text.Trim) * strAdultRate + GetCountOrZero(grdResActivityDetail.Item(e.Row, 12)) * strChildRate

                        mblnSaveGroupActvMode = True
                        SaveEditedResActivityData(e.Row, e.Col)
                        mblnEditMode = False
                        CalculateActivityTaxAndSubtotal(e.Row)
                        CalculateActivityTotal()
                        mblnSaveGroupActvMode = False
                    End If

                ' Number of children, the mirror of the adult column, with column 11 supplying the
                ' adult count.
                Case 12
                    Dim strChildren As String = ""
                    If grdResActivityDetail.Item(e.Row, e.Col) IsNot Nothing Then
                        strChildren = Convert.ToString(grdResActivityDetail.Item(e.Row, e.Col))
                    End If

                    If grdResActivityDetail.Editor.Text.Trim <> strChildren Then
                        If grdResActivityDetail.Editor.Text.Trim = "" Then
                            If CDbl(strAdultRate) <> 0 OrElse CDbl(strChildRate) <> 0 Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Please_enter_Number_of_Ch)
                                Exit Sub
                            End If
                        End If

                        If grdResActivityDetail.Editor.Text <> "" AndAlso grdResActivityDetail.Editor.Text <> "0" AndAlso CDbl(strActivityRate.Trim) <> 0 Then
                            grdResActivityDetail.Editor.Text = 0
                            MsgBox(m_sMsg_Invalid_Entry_please_entry)
                            Exit Sub

                        ElseIf grdResActivityDetail.Editor.Text = "" OrElse grdResActivityDetail.Editor.Text = "0" Then
                            If CDbl(strActivityRate.Trim) <> 0 Then
                                Exit Sub
                            End If
                        End If

                        ' The same nonzero-headcount rule as for adults, with the roles of columns
                        ' 11 and 12 swapped.
                        If (CInt(grdResActivityDetail.Editor.Text.Trim) + GetCountOrZero(grdResActivityDetail.Item(e.Row, 11))) = 0 Then
                            e.Cancel = True
                            MsgBox(m_sMsg_Number_of_Adults_And_Chil)
                            Exit Sub

                        Else
                            Dim iAvailQty As Integer
                            iAvailQty = Activity.GetActivityAvail(miSelActivityID, dtStartDate, dtEndDate, dtActivitySDate, dtActivityEDate, 0, intResActvtyDetailID, "")

                            If iAvailQty < GetCountOrZero(grdResActivityDetail.Item(e.Row, 11)) + CInt(grdResActivityDetail.Editor.Text.Trim) Then
                                MsgBox(m_sMsg_Adult_And_Child_Count_Exc & " (" & m_sMsg_Avail & ":" & iAvailQty & ")")
                                grdResActivityDetail.Editor.Text = strChildren
                                Exit Sub
                            End If

                        End If

                        ' The same subtotal formula as for adults, with the terms written child
                        ' first.
                        grdResActivityDetail.Item(e.Row, 16) = CInt(grdResActivityDetail.Editor.Text.Trim) * strChildRate + GetCountOrZero(grdResActivityDetail.Item(e.Row, 11)) * strAdultRate

                        mblnSaveGroupActvMode = True
                        SaveEditedResActivityData(e.Row, e.Col)
                        mblnEditMode = False
                        CalculateActivityTaxAndSubtotal(e.Row)
                        CalculateActivityTotal()
                        mblnSaveGroupActvMode = False
                    End If

                ' Column 19 is saved directly, with no count checks and no tax or total
                ' recalculation.
                Case 19
                    mblnSaveGroupActvMode = True
                    SaveEditedResActivityData(e.Row, e.Col)
                    mblnEditMode = False
                    mblnSaveGroupActvMode = False

            End Select
        Catch exp As Exception
            ' Any exception, including CInt failing on non-numeric text, clears the guard flag,
            ' cancels the edit and shows the exception message.
            mblnSaveGroupActvMode = False
            e.Cancel = True
            MsgBox(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills column 17 (tax) and column 18 (row total) from the subtotal in column 16. Each step
    ''' has its own Try, so a failed tax lookup still lets the total be attempted. Failures leave
    ''' the cells unchanged without any message.
    ''' </summary>
    Private Sub CalculateActivityTaxAndSubtotal(ByVal intRow As Integer)
        Try
            With grdResActivityDetail

                ' Tax is looked up only for a positive subtotal, using the activity ID from column
                ' 2 and the form-level gGroupID. A zero or negative subtotal gets a tax of 0.
                Try
                    If CDbl(.Item(intRow, 16)) > 0 Then
                        .Item(intRow, 17) = Activity.CalcActivityTax(.Item(intRow, 2), .Item(intRow, 16), 0, gGroupID)
                    Else
                        .Item(intRow, 17) = 0.0
                    End If
                Catch exp As Exception
                End Try

                ' Row total equals subtotal plus tax. For example, 100 plus 8.5 gives 108.5.
                Try
                    .Item(intRow, 18) = CDbl(.Item(intRow, 16) + .Item(intRow, 17))
                Catch exp As Exception
                End Try
            End With
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns a count cell into an Integer for the headcount sums. Null, DBNull or blank text give
    ''' 0, and anything else goes through CInt, which throws on non-numeric text.
    ''' </summary>
    Private Function GetCountOrZero(ByVal value As Object) As Integer
        If value Is Nothing OrElse value Is DBNull.Value OrElse Convert.ToString(value).Trim = "" Then
            Return 0
        End If
        Return CInt(value)
    End Function

#End Region

End Class
