' Handles the group form's restrictions grid, a pair of save and cancel picture buttons, and the
' buttons that push group data to the central reservation system through the TwoWay message
' builders. The grid handlers share three fields: m_SelectedDate, m_SelectedStatus and
' m_SelectedNumNights. AfterRowColChange records a cell's value when the cursor enters it, and
' RowValidating and AfterEdit write that value back when an edit is rejected. The sync buttons
' save or reload the group and then send messages. Each TW_ builder fills an ArrayList, and its
' first entry goes to Globals.DeviceServer.sbSend.
Option Compare Text
Option Explicit On

Imports System.Collections.Generic
Imports BelroVan.Business
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.TwoWay

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Class level Objects"
#End Region

    ''' <summary>
    ''' Hovering over the cancel picture shows the highlighted image, and MouseLeave puts back the
    ''' "_G" image, so the two handlers must stay paired.
    ''' </summary>
    Private Sub pbCancelBWInfo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancelBWInfo.MouseEnter
        pbCancelBWInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", ("pbCancelBox"))
    End Sub

    Private Sub pbCancelBWInfo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancelBWInfo.MouseLeave
        pbCancelBWInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", ("pbCancelBox_G"))
    End Sub

    ''' <summary>
    ''' Routes to the form's main save and cancel handlers, so these picture buttons take exactly
    ''' the same path as the primary buttons.
    ''' </summary>
    Private Sub pbSaveBWInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSaveBWInfo.Click
        Call pbSave_Click(sender, e)
    End Sub

    Private Sub pbCancelBWInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancelBWInfo.Click
        Call pbCancel_Click(sender, e)
    End Sub

    'Restrictions
    Private Sub btnRestrictions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestrictions.Click
        ' The restrictions group box shares space with other panels, so it only needs raising to
        ' the top of the z-order to be shown.
        Me.grpRestrictions.BringToFront()
    End Sub

    Private Sub grdRestrictions_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRestrictions.KeyUp
        'are we deleting?
        If e.KeyCode = Keys.Delete Then
            ' DefaultButton2 makes No the default, so pressing Enter at the prompt does not delete
            ' the current row.
            If MsgBox(Me.m_sMsg_Delete_this_entry, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Me.m_sMsg_Delete_Confirmation) = MsgBoxResult.Yes Then
                Me.grdRestrictions.Rows.Remove(Me.grdRestrictions.Row)
            End If
        End If
    End Sub

    Private Sub grdRestrictions_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRestrictions.SetupEditor
        ' Column 1 holds the restriction date. The picker is limited to the nights of the stay:
        ' arrival on the 10th and departure on the 13th allow the 10th through the 12th. The
        ' departure day is not a night, hence AddDays(-1).
        If e.Col = 1 Then
            'not only does C1FlexGrid not have this option, but this is
            'also an undocumented feature.
            Dim dtp As DateTimePicker = DirectCast((CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Editor), DateTimePicker)
            If dtp IsNot Nothing Then
                dtp.MinDate = CDate(Me.txtArrival.Text)
                dtp.MaxDate = CDate(txtDeparture.Text).AddDays(-1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 1 holds the date, column 2 the numeric status and column 3 the number of nights. A
    ''' rejected cell cancels the move and gets back the value captured when the cursor entered it.
    ''' Edits to status or nights go on to the nights check below.
    ''' </summary>
    Private Sub grdRestrictions_RowValidating(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRestrictions.RowValidating
        Dim blnIsOpenRes As Boolean = False

        If e.Col = 1 Then
            If IsNothing(Me.grdRestrictions(e.Row, 1)) OrElse Not IsDate(Me.grdRestrictions(e.Row, 1)) Then
                e.Cancel = True
                MsgBox(Me.m_sMsg_Please_select_valid_Restriction_Date, MsgBoxStyle.OkOnly)
                Me.grdRestrictions(e.Row, 1) = m_SelectedDate
                Exit Sub
            End If
        ElseIf e.Col = 2 Then
            If IsNothing(Me.grdRestrictions(e.Row, 2)) OrElse Not IsNumeric(Me.grdRestrictions(e.Row, 2)) Then
                e.Cancel = True
                MsgBox(Me.m_sMsg_Please_select_valid_Status, MsgBoxStyle.OkOnly)
                Me.grdRestrictions(e.Row, 2) = m_SelectedStatus
            Else
                blnIsOpenRes = True 'True if Open 1 Up or 9 In a Row
            End If
        ElseIf e.Col = 3 Then
            blnIsOpenRes = True
        End If

        ' Only the CLOSED and OPEN statuses carry a night count, which must be an integer from 2
        ' to 99. For example, 1 or "abc" is rejected and restored, while 5 is accepted and
        ' remembered as the new fallback.
        If blnIsOpenRes Then 'True if Open 1 Up or 9 In a Row
            If Me.grdRestrictions(e.Row, 2) = TwoWay.eTW_STATUS.eTW_CLOSED OrElse Me.grdRestrictions(e.Row, 2) = TwoWay.eTW_STATUS.eTW_OPEN Then
                If Me.grdRestrictions(e.Row, 3) Is Nothing OrElse Not IsNumeric(Me.grdRestrictions(e.Row, 3)) OrElse CType(Me.grdRestrictions(e.Row, 3), Integer) < 2 OrElse CType(Me.grdRestrictions(e.Row, 3), Integer) > 99 Then
                    e.Cancel = True
                    MsgBox(Me.m_sMsg_Number_of_Nights_must_be_between, MsgBoxStyle.OkOnly)
                    Me.grdRestrictions(e.Row, 3) = m_SelectedNumNights
                    Exit Sub
                Else
                    m_SelectedNumNights = CType(Me.grdRestrictions(e.Row, 3), Integer)
                End If
            Else
                ' Any other status has no night count, so the cell is cleared. CInt(Nothing)
                ' yields 0, which then becomes the remembered night count.
                Me.grdRestrictions(e.Row, 3) = Nothing
                m_SelectedNumNights = CInt(Me.grdRestrictions(e.Row, 3))
            End If
        End If

    End Sub

    Private Sub grdRestrictions_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRestrictions.AfterEdit
        ' Runs after the value is committed, so the duplicate check sees the new date. A clash
        ' restores the date remembered on entry, or empties the cell when none was remembered.
        If e.Col = 1 Then
            If IsDate(Me.grdRestrictions(e.Row, 1)) Then
                If Me.IsThereDupStatus(CType(Me.grdRestrictions(e.Row, 1), DateTime), e.Row) Then
                    e.Cancel = True
                    MsgBox(Me.m_sMsg_Cannot_have_duplicate_status, MsgBoxStyle.OkOnly)
                    If IsNothing(m_SelectedDate) Then
                        Me.grdRestrictions(e.Row, 1) = Nothing
                    Else
                        Me.grdRestrictions(e.Row, 1) = m_SelectedDate
                    End If
                    Exit Sub
                End If
            End If
        ElseIf e.Col = 2 Then
            ' Choosing a status other than CLOSED or OPEN clears the nights cell at once and makes
            ' this status the fallback for later rejected edits.
            If IsNumeric(Me.grdRestrictions(e.Row, 2)) AndAlso Me.grdRestrictions(e.Row, 2) <> TwoWay.eTW_STATUS.eTW_CLOSED AndAlso Me.grdRestrictions(e.Row, 2) <> TwoWay.eTW_STATUS.eTW_OPEN Then
                Me.grdRestrictions(e.Row, 3) = Nothing
                m_SelectedStatus = CInt(Me.grdRestrictions(e.Row, 2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any other data row has the same calendar day as DayOf. The loop starts at
    ''' 1 to skip the header row and skips intRowID so the edited row does not match itself. Blank
    ''' or non-date cells are ignored. The scan continues after a match, but the result does not
    ''' change.
    ''' </summary>
    Private Function IsThereDupStatus(ByVal DayOf As DateTime, ByVal intRowID As Integer) As Boolean
        Dim iRow As Integer
        Dim blnDupStatus As Boolean = False
        For iRow = 1 To Me.grdRestrictions.Rows.Count - 1
            If iRow <> intRowID Then
                If (CType(Me.grdRestrictions(iRow, 1), String) <> "") AndAlso IsDate(Me.grdRestrictions(iRow, 1)) Then
                    ' Only the calendar days are compared, so a time part in either date does not
                    ' prevent a match.
                    If CType(Me.grdRestrictions(iRow, 1), DateTime).Date = DayOf.Date Then
                        blnDupStatus = True
                    End If
                End If
            End If
        Next
        Return blnDupStatus
    End Function

    Private Sub grdRestrictions_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRestrictions.AfterRowColChange
        ' Acts only when the cursor really moves to a new row or column beyond index 0. Only the
        ' cell just entered is captured, so each fallback field holds the value of the last cell
        ' of its column that was visited.
        If (e.NewRange.r1 > 0 AndAlso e.NewRange.r1 <> e.OldRange.r1) OrElse (e.NewRange.c1 > 0 AndAlso e.NewRange.c1 <> e.OldRange.c1) Then
            Select Case e.NewRange.c1
                Case 1
                    If IsNothing(Me.grdRestrictions(e.NewRange.r1, 1)) OrElse Not IsDate(Me.grdRestrictions(e.NewRange.r1, 1)) Then
                        m_SelectedDate = Nothing
                    Else
                        m_SelectedDate = CType(Me.grdRestrictions(e.NewRange.r1, 1), DateTime)
                    End If
                Case 2
                    If IsNothing(Me.grdRestrictions(e.NewRange.r1, 2)) OrElse Not IsNumeric(Me.grdRestrictions(e.NewRange.r1, 2)) Then
                        m_SelectedStatus = Nothing
                    Else
                        m_SelectedStatus = CInt(Me.grdRestrictions(e.NewRange.r1, 2))
                    End If
                Case 3
                    If IsNothing(Me.grdRestrictions(e.NewRange.r1, 3)) OrElse Not IsNumeric(Me.grdRestrictions(e.NewRange.r1, 3)) Then
                        m_SelectedNumNights = Nothing
                    Else
                        m_SelectedNumNights = CInt(Me.grdRestrictions(e.NewRange.r1, 3))
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The two validation calls come first, so a failure throws before anything is saved. Guest,
    ''' group, info and sub-folio data are then written, followed by the allocation. The central
    ''' reservation sync runs only when the license flag allows it, and it needs at least one row in
    ''' GroupAllocation.
    ''' </summary>
    Private Sub btnSyncGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSyncGroup.Click
        Try
            ValidateFall2013GroupGuest()
            ValidateFall2013GroupInfo()

            UpdateGuestData()
            UpdateGroupData()
            UpdateGroupInfoData()
            UpdateGroupSubFolioData()

            UpdateGroupAllocation(mdsFroResGro)

            If Globals.LicenseKey.CRZalriTro2 Then
                Dim dr As DataRow = mdsFroResGro.Tables("GroupAllocation").Rows(0)
                ' After the group is created remotely, its plan code is looked up and appended to
                ' the status text, for example "Open" becomes "Open - CODE". The allocation is
                ' then reloaded so the detail view sent to the interfaces reflects the saved
                ' state.
                SyncNewGroup(CInt(dr("GroupID")), CDate(dr("ArrivalDate")), CDate(dr("DepartureDate")), 0, 0, False)
                mstrGroupCode = DisplayPlanCodeByGroupID(miGroupAllocationID)
                Me.txtGroupStatus.Text = String.Concat(Me.txtGroupStatus.Text, " - ", mstrGroupCode)
                dr = Nothing
            End If

            'Reload it
            LoadGroupAllocationInfo()

            Dim dv As DataView = mdsFroResGro.Tables("GroupAllocationDetail").DefaultView
            UpdateInterfaces(dv, True)
        Catch ex As Exception
            ' When an inner exception has text, the outer message is shown first and the user may
            ' choose to see the inner detail. Otherwise only the outer message appears.
            If Not IsNothing(ex.InnerException) AndAlso ex.InnerException.Message <> "" Then
                If MsgBox(ex.Message & vbCrLf & vbCrLf & "View more detail?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    MsgBox(ex.InnerException.Message, MsgBoxStyle.OkOnly)
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            End If
        End Try
    End Sub

    Private Sub btnRemoveCRSCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveCRSCode.Click
        ' No is the default answer. After the remote cancel, the text boxes are cleared and the
        ' allocation is reloaded. mblnConvertDropCode is True only for the duration of that
        ' reload, so the loader can tell a code removal apart from a normal load.
        If MsgBox(Me.m_sMsg_Remove_Old_Group_Code, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            TW_GroupCancel(Me.miGroupAllocationID, 0, True)
            ClearTextBoxes()
            mblnConvertDropCode = True
            LoadGroupAllocationInfo()
            mblnConvertDropCode = False
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub btnReSync_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReSync.Click
        Dim marArgs As New ArrayList
        Dim dtRoomTypes As DataTable
        Dim iRoomTypeIndex As Integer
        ' Does nothing, and shows no message, unless the allocation is saved, has a group code,
        ' and both stay dates parse. Every message covers arrival through departure minus one day,
        ' which is the last night.
        If Me.miGroupAllocationID > 0 AndAlso Me.mstrGroupCode <> "" AndAlso Me.txtArrival.Text <> "" AndAlso IsDate(Me.txtArrival.Text) AndAlso
                                                Me.txtDeparture.Text <> "" AndAlso IsDate(Me.txtDeparture.Text) Then
            Cursor.Current = Cursors.WaitCursor
            ' A group that is not canceled gets group-wide messages built with room type 0. A
            ' canceled group is sent room-type-specific messages, one pass per mapped room type.
            If Me.miResStatus <> ReservationStatus.Canceled Then
                ' Four-character group codes that pass the group check also get an info update in
                ' mode 1 and an extra status message further down.
                If IsFall2013Groups() AndAlso mstrGroupCode.Length = 4 Then UpdateBWGroupInfo(miGroupAllocationID, 1)

                'Update the Group pcodes for allocateDate --> arrivedate-1
                marArgs.Clear()
                If TW_PSPECIFIC(marArgs, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), 0, mstrGroupCode, False, False, miGroupAllocationID) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                    If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                        Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                    End If
                End If

                'Update the GroupAllocationDetail PrsAdj  for allocatedate --> arrivedate-1
                marArgs.Clear()
                If TW_PRSADJ(marArgs, Me.miGroupAllocationID, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), 0, False, 0, mstrGroupCode, False) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                    If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                        Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                    End If
                End If

                'Update the PRATE
                marArgs.Clear()
                If TW_PRATE(marArgs, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), 0, mstrGroupCode, miGroupAllocationID) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                    If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                        Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                    End If
                End If
                If IsFall2013Groups() AndAlso mstrGroupCode.Length = 4 Then
                    marArgs.Clear()
                    If TW_PSTATUS(marArgs, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), 0, mstrGroupCode) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                        If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                            Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                        End If
                    End If
                End If

                marArgs.Clear()
                If TW_PGUARANTEE(marArgs, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), mstrGroupCode) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                    If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                        Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                    End If
                End If
            Else
                ' In each pass, the room type index is sent along with the one-day plan codes and
                ' the price adjustment, whose boolean flags are True here but False in the
                ' group-wide branch.
                dtRoomTypes = GetMappedRoomTypes()
                For Each dr As DataRow In dtRoomTypes.Rows
                    iRoomTypeIndex = CInt(dr.Item("RoomTypeID"))

                    'Update the Group pcodes for allocateDate --> arrivedate-1
                    marArgs.Clear()
                    If TW_PSPECIFIC_OneDayPC(marArgs, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), iRoomTypeIndex, mstrGroupCode, 0) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                        If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                            Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                        End If
                    End If

                    'Update the GroupAllocationDetail PrsAdj  for allocatedate --> arrivedate-1
                    marArgs.Clear()
                    If TW_PRSADJ(marArgs, Me.miGroupAllocationID, CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), _
                                 iRoomTypeIndex, True, 0, mstrGroupCode, True) = TwoWay.TW_ErrorCode.TW_NO_ERROR Then
                        If marArgs.Count > 0 AndAlso Trim(CStr(marArgs(0))) <> "" Then
                            Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, CStr(marArgs(0)))
                        End If
                    End If

                    If IsFall2013Groups() AndAlso mstrGroupCode.Length = 4 Then
                        Dim strCodes As String = ""
                        ' The status builder returns the message text directly instead of filling
                        ' marArgs, and it opens the type for the stay. The info update afterwards
                        ' uses mode 2, unlike the mode 1 used for groups that are not canceled.
                        strCodes = TW_PSTATUS_1Up(CDate(Me.txtArrival.Text), CDate(Me.txtDeparture.Text).AddDays(-1), iRoomTypeIndex, mstrGroupCode, "OPEN", 1, False)
                        If strCodes <> "" Then
                            Globals.DeviceServer.sbSend(Business.enFNCodesToTW.eFN_DATACALL, strCodes)
                        End If
                        UpdateBWGroupInfo(miGroupAllocationID, 2)
                    End If
                Next
            End If

            ' The finish notice appears once all builders have run, even if some of them returned
            ' an error and sent nothing.
            Cursor.Current = Cursors.Default
            MsgBox(Me.m_sMsg_Finished_sending_messages)
        End If
    End Sub

#Region " Windows Form Designer generated code "

#End Region

End Class
