' Narrows multi-column selections in the activity detail grid, and validates edits to the
' quantity, adult, child and package columns of the booked-activity grid. The validation handler
' reads rates, dates and times from the edited row. It checks the typed count against the row's
' pricing mode and against the availability returned by Activity.GetActivityAvail. It then writes
' the row amount, saves the row, and recalculates the row tax and the overall total. The form
' field mblnSaveResActvMode is raised around each save, so a ValidateEdit raised while it is set
' returns at once. GetCountOrZero supplies the stored count of the other party column. Option
' Compare Text makes every = and <> on strings here case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Form Variable(s)"
#End Region

#Region "Grid Events"
    ''' <summary>
    ''' When the activity selected in grdActivities has a non-blank availability mode other than
    ''' Daily, a selection in grdActivityDetails that spans several columns is cut back to its first
    ''' column over the same rows. For example, a drag from cell (2,3) to (5,6) becomes (2,3) to
    ''' (5,3). A single-column range passes through unchanged, because c1 equals c2.
    ''' </summary>
    Private Sub grdActivityDetails_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdActivityDetails.AfterSelChange
        '' Highlights the Selected cells
        If grdActivities.RowSel <> -1 Then
            ' Any exception here is discarded, and the selection stays as the user made it.
            Try
                ' A null, DBNull or blank availability mode skips the narrowing entirely.
                If (Not grdActivities(grdActivities.RowSel, ActvDetails.act_availbytime) Is Nothing) AndAlso (Not grdActivities(grdActivities.RowSel, ActvDetails.act_availbytime) Is DBNull.Value) AndAlso CStr(grdActivities(grdActivities.RowSel, ActvDetails.act_availbytime)).Trim() <> "" Then
                    '' Declare Variable(s)
                    Dim c1 As Integer
                    Dim c2 As Integer
                    Dim r1 As Integer
                    Dim r2 As Integer
                    '' Getting first,Last row of Selection and first,last column of selection from Selection passed as parameter
                    c1 = e.NewRange.c1 ''first Column of Selection
                    c2 = e.NewRange.c2 ''last Column of Selection
                    r1 = e.NewRange.r1 ''first row of Selection
                    r2 = e.NewRange.r2 ''last row of Selection
                    '' Validation
                    If (c1 <> c2) AndAlso (CStr(grdActivities(grdActivities.RowSel, ActvDetails.act_availbytime)) <> "Daily") Then
                        ' The narrowed block is stored in the form-level field rgSelectedRange as
                        ' well as being applied to the grid.
                        rgSelectedRange = grdActivityDetails.GetCellRange(r1, c1, r2, c1) '' Getting Block of selected cell
                        grdActivityDetails.Select(rgSelectedRange, True) '' selecting Block of selected cell
                    End If
                End If
            Catch _ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs before a cell edit in grdResActivityDetail is committed. Setting e.Cancel keeps the
    ''' edit from being accepted. Some paths instead rewrite Editor.Text and let the edit through.
    ''' Others save the row and recalculate amounts.
    ''' </summary>
    Private Sub grdResActivityDetail_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdResActivityDetail.ValidateEdit
        ' A call that arrives while a save below has the flag raised only clears the flag and
        ' returns, so no validation or second save happens.
        If mblnSaveResActvMode = True Then
            mblnSaveResActvMode = False
            Exit Sub
        End If

        Dim iReqUnits As Integer
        Dim dTotRate, dAdultRate, dChildRate As String
        Dim dCheckInDate, dCheckOutDate, dCheckInTime, dcheckoutTime As Date
        Try
            ' A value in ballownoact_DataKey marks the row as locked against changes. Edits to any
            ' column but bookct are emptied and reported, but not cancelled.
            If e.Col <> ResActvs.bookct AndAlso (Not grdResActivityDetail(e.Row, ResActvs.ballownoact_DataKey) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.ballownoact_DataKey) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.ballownoact_DataKey)).Trim() <> "" Then
                If grdResActivityDetail.Editor.Text.Trim() <> "" Then
                    grdResActivityDetail.Editor.Text = ""
                    MsgBox(m_sMsg_No_changes_are_allowed_to_Posted_Activity)
                End If
                Exit Sub
            ElseIf e.Col <> ResActvs.bookct AndAlso ((grdResActivityDetail(e.Row, ResActvs.actvid_rowdata) Is Nothing) OrElse (grdResActivityDetail(e.Row, ResActvs.actvid_rowdata) Is DBNull.Value) OrElse (CStr(grdResActivityDetail(e.Row, ResActvs.actvid_rowdata)).Trim() = "")) Then
                If grdResActivityDetail.Editor.Text.Trim() <> "" Then
                    grdResActivityDetail.Editor.Text = ""
                    MsgBox(m_sMsg_Please_select_valid_Activity_before_entering_details)
                End If
                Exit Sub
            Else
                '' Initialize Variables
                dTotRate = CStr(0.0)
                dAdultRate = CStr(0.0)
                dChildRate = CStr(0.0)
                ' The bookct value goes through Double and then implicitly to Integer, which
                ' rounds; for example, 2.6 becomes 3. iReqUnits stays 0 when the cell is blank.
                If (Not grdResActivityDetail(e.Row, ResActvs.bookct) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.bookct) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.bookct)).Trim() <> "" Then
                    iReqUnits = CType(grdResActivityDetail(e.Row, ResActvs.bookct), Double)
                End If
                ' The activity ID is read from e.Row. It is 0 when that cell is blank.
                If (grdResActivityDetail(e.Row, ResActvs.actvid_rowdata) IsNot Nothing) AndAlso (grdResActivityDetail(e.Row, ResActvs.actvid_rowdata) IsNot DBNull.Value) AndAlso (CStr(grdResActivityDetail(e.Row, ResActvs.actvid_rowdata)).Trim() <> "") Then
                    miSelActivityID = CType(grdResActivityDetail(e.Row, ResActvs.actvid_rowdata), Integer)
                Else
                    miSelActivityID = 0
                End If
                If (Not grdResActivityDetail(e.Row, ResActvs.totalrate) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.totalrate) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.totalrate)).Trim() <> "" Then
                    ' The round trip through CDbl makes non-numeric rate text throw. The Catch at
                    ' the end turns that into a cancelled edit.
                    dTotRate = CStr(CDbl(grdResActivityDetail(e.Row, ResActvs.totalrate)))
                End If
                If (Not grdResActivityDetail(e.Row, ResActvs.adultrate) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.adultrate) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.adultrate)).Trim() <> "" Then
                    dAdultRate = CStr(CDbl(grdResActivityDetail(e.Row, ResActvs.adultrate)))
                End If
                If (Not grdResActivityDetail(e.Row, ResActvs.childrate) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.childrate) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.childrate)).Trim() <> "" Then
                    dChildRate = CStr(CDbl(grdResActivityDetail(e.Row, ResActvs.childrate)))
                End If
                ' Blank date cells leave the Date default value in place. The time steps below
                ' still build on it.
                If (Not grdResActivityDetail(e.Row, ResActvs.startdate_DataKey) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.startdate_DataKey) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.startdate_DataKey)).Trim() <> "" Then
                    dCheckInDate = CDate(grdResActivityDetail(e.Row, ResActvs.startdate_DataKey))
                End If
                If (Not grdResActivityDetail(e.Row, ResActvs.enddate_DataKey) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.enddate_DataKey) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.enddate_DataKey)).Trim() <> "" Then
                    dCheckOutDate = CDate(grdResActivityDetail(e.Row, ResActvs.enddate_DataKey))
                End If
                If (Not grdResActivityDetail(e.Row, ResActvs.stattime_DataKey) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.stattime_DataKey) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.stattime_DataKey)).Trim() <> "" Then
                    ' The time cell's text is appended to the check-in date's short-date string
                    ' and parsed by CDate in the current culture. For example, time text 09:30
                    ' yields that date at 9:30. This step must follow the date parsing above.
                    dCheckInTime = CDate(dCheckInDate.ToShortDateString() & " " & grdResActivityDetail(e.Row, ResActvs.stattime_DataKey))
                End If
                If (Not grdResActivityDetail(e.Row, ResActvs.endtime_DataKey) Is Nothing) AndAlso (Not grdResActivityDetail(e.Row, ResActvs.endtime_DataKey) Is DBNull.Value) AndAlso CStr(grdResActivityDetail(e.Row, ResActvs.endtime_DataKey)).Trim() <> "" Then
                    dcheckoutTime = CDate(dCheckOutDate.ToShortDateString() & " " & grdResActivityDetail(e.Row, ResActvs.endtime_DataKey))
                End If
                ' Only the qty, adult, child and addpkg columns are handled. Edits to any other
                ' column pass through without checks or saving.
                Select Case e.Col
                    Case ResActvs.qty '' No Of Items
                        ' sPrevData starts as "", so a blank entry in an empty cell counts as
                        ' unchanged. An unchanged value ends the handler with nothing saved.
                        Dim sPrevData As String = ""

                        If Not grdResActivityDetail(e.Row, e.Col) Is Nothing Then
                            sPrevData = CType(grdResActivityDetail(e.Row, e.Col), String)
                        End If
                        If grdResActivityDetail.Editor.Text.Trim() <> sPrevData Then
                            ' A non-zero total rate marks a per-item activity, for which the item
                            ' count may not be left blank.
                            If grdResActivityDetail.Editor.Text.Trim() = "" AndAlso CType(dTotRate, Double) <> 0.0 Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Please_enter_Number_of_Items_for_this_Activity)
                                Exit Sub
                            End If
                            ' A total rate of zero marks a per-person activity. Any item count
                            ' other than blank or 0 is reset to 0 and allowed to commit, with a
                            ' message.
                            If (grdResActivityDetail.Editor.Text <> "") AndAlso (grdResActivityDetail.Editor.Text <> "0") AndAlso (CType(dTotRate.Trim(), Double) = 0.0) Then
                                grdResActivityDetail.Editor.Text = "0"
                                MsgBox(m_sMsg_Invalid_Entry_please_enter_only_Number_of_Adults_Children_for_this_Activity)
                                Exit Sub
                            ElseIf ((grdResActivityDetail.Editor.Text = "") OrElse (grdResActivityDetail.Editor.Text = "0")) AndAlso (CType(dTotRate.Trim(), Double) = 0.0) Then
                                Exit Sub
                            End If
                            ' CInt throws on non-numeric text, which ends in the Catch below with
                            ' the edit cancelled.
                            If CInt(grdResActivityDetail.Editor.Text.Trim()) = 0 Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Number_of_Items_cant_be_zero_please_enter_valid_number_for_this_Activity)
                                Exit Sub
                            Else
                                Dim iActvAvailability As Integer
                                ' Availability is asked for the row's activity ID, check-in and
                                ' check-out dates and times, and the bookct units. The literal 0
                                ' and "0" arguments are passed unchanged.
                                iActvAvailability = CType(Activity.GetActivityAvail(miSelActivityID, dCheckInDate, dCheckOutDate, dCheckInTime, dcheckoutTime, 0, iReqUnits, CStr(0)), Integer)
                                ' For example, with 4 available and 5 typed, the message shows 4
                                ' and the editor reverts to the previous text. The edit is not
                                ' cancelled.
                                If iActvAvailability < CInt(grdResActivityDetail.Editor.Text.Trim()) Then
                                    MsgBox(m_sMsg_Exceeds_Total_Available_Items_for_this_Activity_Avail & CStr(iActvAvailability) & ")")
                                    grdResActivityDetail.Editor.Text = sPrevData
                                    Exit Sub
                                Else
                                    ' The amount is items times the total rate; for example, 3
                                    ' items at 25.5 gives 76.5.
                                    grdResActivityDetail(e.Row, ResActvs.totamount_DataKey) = CType(grdResActivityDetail.Editor.Text.Trim(), Integer) * CType(dTotRate, Double)

                                    ' The flag is raised before saving so that a ValidateEdit
                                    ' raised during the save or the recalculation returns at once.
                                    ' The row tax and subtotal are recalculated before the overall
                                    ' total, and the flag is lowered last.
                                    mblnSaveResActvMode = True
                                    '' SaveEditedResActivityData for activity with items
                                    Call SaveEditedResActivityData(e.Row, e.Col)
                                    mblnEditMode = False
                                    CalculateActivityTaxAndSubtotal(e.Row)
                                    CalculateActivityTotal()
                                    mblnSaveResActvMode = False
                                End If
                            End If
                        End If
                    ' Mirrors the quantity case with the pricing modes reversed: adult counts are
                    ' allowed only where the total rate is zero.
                    Case ResActvs.adult '' No of Adults
                        Dim sPrevData As String = ""
                        If Not grdResActivityDetail(e.Row, e.Col) Is Nothing Then
                            sPrevData = CType(grdResActivityDetail(e.Row, e.Col), String)
                        End If
                        If grdResActivityDetail.Editor.Text.Trim() <> sPrevData Then
                            ' A blank adult count is refused when either the adult rate or the
                            ' child rate is non-zero.
                            If grdResActivityDetail.Editor.Text.Trim() = "" AndAlso (CType(dAdultRate, Double) <> 0.0 OrElse CType(dChildRate, Double) <> 0.0) Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Please_enter_Number_of_Adults_for_this_Activity)
                                Exit Sub
                            End If
                            ' A non-zero total rate means the activity is priced per item. Any
                            ' adult count other than blank or 0 is reset to 0 with a message.
                            If (grdResActivityDetail.Editor.Text <> "") AndAlso (grdResActivityDetail.Editor.Text <> "0") AndAlso (CType(dTotRate.Trim(), Double) <> 0.0) Then
                                grdResActivityDetail.Editor.Text = CStr(0)
                                MsgBox(m_sMsg_Invalid_Entry_please_enter_only_Number_of_Items_for_this_Activity)
                                Exit Sub
                            ElseIf ((grdResActivityDetail.Editor.Text = "") OrElse (grdResActivityDetail.Editor.Text = "0")) AndAlso (CType(dTotRate.Trim(), Double) <> 0.0) Then
                                Exit Sub
                            End If
                            ' The new adult count plus the stored child count must not be zero. A
                            ' blank or null cell counts as 0 here.
                            If CInt(grdResActivityDetail.Editor.Text.Trim()) + GetCountOrZero(grdResActivityDetail(e.Row, ResActvs.child)) = 0 Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Number_of_Adults_Child_cant_be_zero_please_enter_valid_number_for_this_Activity)
                                Exit Sub
                            Else
                                Dim iActvAvailability As Integer
                                iActvAvailability = CType(Activity.GetActivityAvail(miSelActivityID, dCheckInDate, dCheckOutDate, dCheckInTime, dcheckoutTime, 0, iReqUnits, CStr(0)), Integer)
                                ' The combined party size is compared with availability; for
                                ' example, 3 adults typed plus 2 stored children makes 5 places.
                                If iActvAvailability < CInt(grdResActivityDetail.Editor.Text.Trim()) + GetCountOrZero(grdResActivityDetail(e.Row, ResActvs.child)) Then
                                    MsgBox(m_sMsg_Adult_Child_Count_Exceeds_Total_Available_Items_for_this_Activity_Avail & CStr(iActvAvailability) & ")")
                                    grdResActivityDetail.Editor.Text = sPrevData
                                    Exit Sub
                                Else
                                    ' For example, 2 adults at 40 plus 1 stored child at 15 gives
                                    ' 95.
                                    grdResActivityDetail(e.Row, ResActvs.totamount_DataKey) = CType(grdResActivityDetail.Editor.Text.Trim(), Integer) * CType(dAdultRate, Double) + GetCountOrZero(grdResActivityDetail(e.Row, ResActvs.child)) * CType(dChildRate, Double)

                                    mblnSaveResActvMode = True
                                    '' SaveEditedResActivityData for activity with adult count
                                    Call SaveEditedResActivityData(e.Row, e.Col)
                                    mblnEditMode = False
                                    CalculateActivityTaxAndSubtotal(e.Row)
                                    CalculateActivityTotal()
                                    mblnSaveResActvMode = False
                                End If
                            End If
                        End If
                    ' Same checks as the adult case with the roles swapped. The stored adult count
                    ' is read through GetCountOrZero.
                    Case ResActvs.child '' No Of Children
                        Dim sPrevData As String = ""

                        If Not grdResActivityDetail(e.Row, e.Col) Is Nothing Then
                            sPrevData = CType(grdResActivityDetail(e.Row, e.Col), String)
                        End If
                        If grdResActivityDetail.Editor.Text.Trim() <> sPrevData Then
                            If grdResActivityDetail.Editor.Text.Trim() = "" AndAlso (CType(dAdultRate, Double) <> 0.0 OrElse CType(dChildRate, Double) <> 0.0) Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Please_enter_Number_of_Children_for_this_Activity)
                                Exit Sub
                            End If
                            If (grdResActivityDetail.Editor.Text <> "") AndAlso (grdResActivityDetail.Editor.Text <> "0") AndAlso (CType(dTotRate.Trim(), Double) <> 0.0) Then
                                grdResActivityDetail.Editor.Text = CStr(0)
                                MsgBox(m_sMsg_Invalid_Entry_please_enter_only_Number_of_Items_for_this_Activity)
                                Exit Sub
                            ElseIf ((grdResActivityDetail.Editor.Text = "") OrElse (grdResActivityDetail.Editor.Text = "0")) AndAlso (CType(dTotRate.Trim(), Double) <> 0.0) Then
                                Exit Sub
                            End If
                            ' For example, 0 children typed with a blank adult cell sums to zero,
                            ' so the edit is cancelled.
                            If CInt(grdResActivityDetail.Editor.Text.Trim()) + GetCountOrZero(grdResActivityDetail(e.Row, ResActvs.adult)) = 0 Then
                                e.Cancel = True
                                MsgBox(m_sMsg_Number_of_Adults_Child_cant_be_zero_please_enter_valid_number_for_this_Activity)
                                Exit Sub
                            Else
                                Dim iActvAvailability As Integer
                                iActvAvailability = CType(Activity.GetActivityAvail(miSelActivityID, dCheckInDate, dCheckOutDate, dCheckInTime, dcheckoutTime, 0, iReqUnits, CStr(0)), Integer)
                                If iActvAvailability < GetCountOrZero(grdResActivityDetail(e.Row, ResActvs.adult)) + CInt(grdResActivityDetail.Editor.Text.Trim()) Then
                                    MsgBox(m_sMsg_Adult_Child_Count_Exceeds_Total_Available_Items_for_this_Activity_Avail & CStr(iActvAvailability) & ")")
                                    grdResActivityDetail.Editor.Text = sPrevData
                                    Exit Sub
                                Else
                                    ' For example, 2 children at 15 plus 3 stored adults at 40
                                    ' gives 150.
                                    grdResActivityDetail(e.Row, ResActvs.totamount_DataKey) = CType(grdResActivityDetail.Editor.Text.Trim(), Integer) * CType(dChildRate, Double) + GetCountOrZero(grdResActivityDetail(e.Row, ResActvs.adult)) * CType(dAdultRate, Double)

                                    mblnSaveResActvMode = True
                                    '' SaveEditedResActivityData for activity with child count
                                    Call SaveEditedResActivityData(e.Row, e.Col)
                                    mblnEditMode = False
                                    CalculateActivityTaxAndSubtotal(e.Row)
                                    CalculateActivityTotal()
                                    mblnSaveResActvMode = False
                                End If
                            End If
                        End If
                    ' The package column is saved with the flag raised but without validation,
                    ' amount or total recalculation.
                    Case ResActvs.addpkg
                        mblnSaveResActvMode = True
                        SaveEditedResActivityData(e.Row, e.Col)
                        mblnEditMode = False
                        mblnSaveResActvMode = False
                End Select
            End If
        Catch _ex As Exception
            ' Any conversion, availability or save failure lowers the flag, cancels the edit, and
            ' shows the exception text.
            mblnSaveResActvMode = False
            e.Cancel = True
            MsgBox(_ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for null, DBNull or blank cells, and otherwise CInt of the value. CInt rounds
    ''' "2.5" to 2 and throws on non-numeric text. Inside ValidateEdit's Try, such an exception
    ''' cancels the edit.
    ''' </summary>
    Private Function GetCountOrZero(ByVal value As Object) As Integer
        If value Is Nothing OrElse value Is DBNull.Value OrElse Convert.ToString(value).Trim = "" Then
            Return 0
        End If
        Return CInt(value)
    End Function
#End Region

End Class
