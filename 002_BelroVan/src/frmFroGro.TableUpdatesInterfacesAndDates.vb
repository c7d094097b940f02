' Saves the group reservation form's edits, pushes the resulting room-allocation changes to the
' connected two-way and other interfaces, and keeps the room-allocation grid's date columns in
' step with the arrival and departure boxes. UpdateTables writes the form data. When the
' allocation detail changed, it walks a snapshot of the detail table in three passes (deleted,
' modified, then added rows, each sorted by room type and date), folding consecutive rows into
' date runs that go to SendSpecificAndAdjust, SendRateChange or TwoWay.SyncNewGroup. Those senders
' and SendStatus clip each run to the audit date and skip an empty plan code, and UpdateInterfaces
' then applies tier and open/close updates per room type before the form reloads. The date boxes'
' Validated handlers skip the grid rebuild through ResetGridDateHeader when the typed date matches
' the stored one. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves everything for the open group and then syncs interfaces. It does nothing once the form
    ''' has been left or already validated, when no allocation row is loaded, or when the group is
    ''' canceled. Errors in the save are shown as messages instead of being propagated.
    ''' </summary>
    Private Sub UpdateTables()
        If mblnLeft OrElse mblnValidated Then Exit Sub
        Try
            If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") = ReservationStatus.Canceled Then Exit Sub
                Dim blnUpdateAgain As Boolean = False
                Dim blnArrivalDateChanged As Boolean = False
                Dim dvGroupAllocation As New DataView()
                ' Activity availability is rechecked only when a date box differs from the stored
                ' arrival or departure, and a failed check aborts the save before any table is
                ' written.
                If (txtArrival.Text <> mdsFroResGro.Tables("GroupAllocation").Rows(0)("ArrivalDate")) OrElse (txtDeparture.Text <> mdsFroResGro.Tables("GroupAllocation").Rows(0)("DepartureDate")) Then
                    blnArrivalDateChanged = True
                    If Not ValidateResActivityAvail(blnArrivalDateChanged) Then Exit Sub
                End If

                UpdateGuestData()
                UpdateGroupData()
                UpdateGroupInfoData()
                UpdateGroupRestrictionData()
                UpdateGroupSubFolioData()
                ' A True result marks a changed allocation detail, and only then are two-way
                ' messages built and UpdateInterfaces run further down.
                If UpdateGroupDetailData() Then
                    blnUpdateAgain = True
                    ' The copy is taken before UpdateGroupAllocation is called, and DataTable.Copy
                    ' keeps row states, so the Deleted, ModifiedCurrent and Added filters below
                    ' see each row's pending state as it was at this point.
                    Dim dtGroupAllocation As DataTable = mdsFroResGro.Tables("GroupAllocationDetail").Copy()
                    dvGroupAllocation = New DataView(dtGroupAllocation)

                    Dim strPlanCode As String = TwoWay.DisplayPlanCodeByGroupID(CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0)("GroupID")))

                    ' Without the CRBestWestern2 key the allocation is simply saved. With it,
                    ' messages are built only when the group has a plan code and isDevActive
                    ' reports the CR2 device active; otherwise the warning is shown instead of any
                    ' messages.
                    If Globals.LicenseKey.CRBestWestern2 = False Then
                        Reservation.UpdateGroupAllocation(mdsFroResGro)
                    ElseIf (Globals.LicenseKey.CRBestWestern2 = True) AndAlso (strPlanCode <> "") AndAlso (Not Globals.DeviceServer.isDevActive("CR2", 15000)) Then
                        MsgBox(m_sMsg_Two_Way_Interface_not_act, MsgBoxStyle.OkOnly)
                    ElseIf (strPlanCode <> "") Then
                        Dim drGroupAllocation As DataRow
                        Dim dvGroupRoomAllocOnLoad As New DataView(m_dtRoomAllocOnLoad)
                        Dim drGroupDetail As DataRow = mdsFroResGro.Tables("GroupAllocation").Rows(0)

                        '===================================  deleted changes =======================================
                        dvGroupAllocation.RowStateFilter = DataViewRowState.Deleted
                        ' Deleted rows form one run per room type, spanning its first to last
                        ' reserved date, and each run is sent as a cancellation (diff 0, cancel
                        ' flag set) under the original plan code. Example: deleted type 3 on the
                        ' 1st and 2nd and type 5 on the 2nd give sends for 1st–2nd type 3 and
                        ' 2nd–2nd type 5. A date gap inside one room type does not split a run.
                        If dvGroupAllocation.Count > 0 Then
                            dvGroupAllocation.Sort = "RoomTypeID, DateReserved"

                            Dim intIndex As Integer = 0
                            Dim drow = dvGroupAllocation(intIndex)
                            Dim intRoomTypeID As Integer = drow("RoomTypeID")
                            Dim datBegin As Date = drow("DateReserved")
                            Dim datSavBegin As Date = drow("DateReserved")
                            Dim datEnd As Date

                            Do While intIndex <= dvGroupAllocation.Count - 1
                                datEnd = drow("DateReserved")
                                ' A room-type change closes the previous run, and datSavBegin
                                ' still holds that run's last date because it is only advanced
                                ' after this check.
                                If intRoomTypeID <> drow("RoomTypeID") Then
                                    SendSpecificAndAdjust(datBegin, datSavBegin, intRoomTypeID, mstrOrigPlanCode, 0, True)
                                    intRoomTypeID = drow("RoomTypeID")
                                    datBegin = drow("DateReserved")
                                End If
                                datSavBegin = drow("DateReserved")
                                intIndex += 1
                                If intIndex <= dvGroupAllocation.Count - 1 Then
                                    drow = dvGroupAllocation(intIndex)
                                End If
                            Loop
                            ' The final run is never closed inside the loop, so it is sent here.
                            If dvGroupAllocation.Count > 0 Then SendSpecificAndAdjust(datBegin, datSavBegin, intRoomTypeID, mstrOrigPlanCode, 0, True)
                        End If

                        ' The save sits between the passes, so the cancellations are sent before
                        ' the allocation is written and the adjustments and new-group syncs after
                        ' it.
                        Reservation.UpdateGroupAllocation(mdsFroResGro)

                        '===================================  added changes =======================================
                        dvGroupAllocation.RowStateFilter = DataViewRowState.ModifiedCurrent
                        If dvGroupAllocation.Count > 0 Then
                            dvGroupAllocation.Sort = "RoomTypeID, DateReserved"

                            Dim intIndex As Integer = 0
                            Dim drow = dvGroupAllocation(intIndex)
                            Dim intRoomTypeID As Integer = drow("RoomTypeID")
                            Dim datBeginAdj As Date = drow("DateReserved")
                            Dim datBeginRate As Date = drow("DateReserved")
                            Dim datSavBegin As Date = drow("DateReserved")
                            Dim datEnd As Date

                            Dim intDiff As Integer
                            Dim blnAdults As Boolean
                            Dim blnRate As Boolean
                            Dim blnXtraRate As Boolean
                            ' Each modified row is compared with its on-load row in
                            ' m_dtRoomAllocOnLoad, matched by GroupDetailID. If the first row has
                            ' no match, the whole modified pass is skipped; for a later row
                            ' without a match, the previous on-load row stays in use.
                            dvGroupRoomAllocOnLoad.RowFilter = "GroupDetailID = " & drow("GroupDetailID")
                            If dvGroupRoomAllocOnLoad.Count > 0 Then
                                Dim drowSav = dvGroupRoomAllocOnLoad(0)
                                ' intDiff is the change in room count for the current run, and a
                                ' run continues while both room type and this difference stay the
                                ' same.
                                intDiff = drow("NumberRoomsAllocated") - drowSav("NumberRoomsAllocated")
                                blnAdults = False
                                blnRate = False
                                blnXtraRate = False

                                Do While intIndex <= dvGroupAllocation.Count - 1
                                    datEnd = drow("DateReserved")

                                    ' Example: type 2 with 5 rooms on load on the 1st–3rd, now 7,
                                    ' 7 and 5. The 1st and 2nd share diff 2 and pass through. The
                                    ' 3rd has diff 0, so +2 is sent for the 1st–2nd and a new run
                                    ' with diff 0 starts, which sends nothing.
                                    If (intRoomTypeID = drow("RoomTypeID")) AndAlso (intDiff = drow("NumberRoomsAllocated") - drowSav("NumberRoomsAllocated")) Then
                                        ' pass through, roomtype and diff are the same
                                    Else
                                        ' The rate flags are kept per room type, not per diff run,
                                        ' so one rate message covers the span from the first
                                        ' changed date to the last date of that room type.
                                        If intRoomTypeID <> drow("RoomTypeID") Then
                                            If (blnRate) OrElse (blnAdults) OrElse (blnXtraRate) Then
                                                SendRateChange(datBeginRate, datSavBegin, intRoomTypeID, mstrOrigPlanCode)
                                            End If
                                            blnAdults = False
                                            blnRate = False
                                            blnXtraRate = False
                                        End If

                                        ' A zero difference means the room count did not change
                                        ' for that run, so no adjustment message is sent.
                                        If intDiff <> 0 Then
                                            SendSpecificAndAdjust(datBeginAdj, datSavBegin, intRoomTypeID, mstrOrigPlanCode, intDiff, False)
                                        End If

                                        intRoomTypeID = drow("RoomTypeID")
                                        intDiff = drow("NumberRoomsAllocated") - drowSav("NumberRoomsAllocated")
                                        datBeginAdj = drow("DateReserved")
                                    End If

                                    ' The rate start moves forward with each row until a row shows
                                    ' a change, then stays fixed until the room type changes.
                                    If (Not blnAdults) AndAlso (Not blnRate) AndAlso (Not blnXtraRate) Then
                                        datBeginRate = drow("DateReserved")
                                    End If

                                    If Not blnAdults Then
                                        blnAdults = CInt(drow("RateNumberAdults")) <> CInt(drowSav("RateNumberAdults"))
                                    End If
                                    If Not blnRate Then
                                        ' A row that had no rooms on load but has rooms now counts
                                        ' as a rate change even when the rate value is equal.
                                        blnRate = (CDec(drow("RoomRate")) <> CDec(drowSav("RoomRate"))) OrElse ((CInt(drowSav("NumberRoomsAllocated")) = 0) AndAlso (CInt(drow("NumberRoomsAllocated")) <> 0))
                                    End If
                                    If Not blnXtraRate Then
                                        blnXtraRate = CDec(drow("ExtraPerAdult")) <> CDec(drowSav("ExtraPerAdult"))
                                    End If

                                    ' Advanced after the comparisons so that, at the next break,
                                    ' it still names the previous row's date.
                                    datSavBegin = drow("DateReserved")
                                    intIndex += 1
                                    If intIndex <= dvGroupAllocation.Count - 1 Then
                                        drow = dvGroupAllocation(intIndex)
                                        dvGroupRoomAllocOnLoad.RowFilter = "GroupDetailID = " & drow("GroupDetailID")
                                        If dvGroupRoomAllocOnLoad.Count > 0 Then
                                            drowSav = dvGroupRoomAllocOnLoad(0)
                                        End If
                                    End If
                                Loop
                                ' The last diff run and the last room type's rate span are still
                                ' open after the loop and are flushed here.
                                If intDiff <> 0 Then
                                    SendSpecificAndAdjust(datBeginAdj, datSavBegin, intRoomTypeID, mstrOrigPlanCode, intDiff, False)
                                End If
                                If (blnRate) OrElse (blnAdults) OrElse (blnXtraRate) Then
                                    SendRateChange(datBeginRate, datSavBegin, intRoomTypeID, mstrOrigPlanCode)
                                End If
                            End If
                        End If

                        drGroupAllocation = mdsFroResGro.Tables("GroupAllocation").Rows(0)
                        ' Added rows are grouped by room type and room count, and each run is
                        ' synced as a new group ending one day past its last reserved date.
                        ' Example: type 4 with 2 rooms on the 10th and 11th and 3 rooms on the
                        ' 12th gives syncs for 10th–12th with 2 rooms and 12th–13th with 3 rooms.
                        dvGroupAllocation.RowStateFilter = DataViewRowState.Added
                        ' create new TW Group
                        If dvGroupAllocation.Count > 0 Then
                            dvGroupAllocation.Sort = "RoomTypeID, DateReserved"

                            Dim intIndex As Integer = 0
                            Dim drow = dvGroupAllocation(intIndex)
                            Dim intRoomTypeID As Integer = drow("RoomTypeID")
                            Dim datBegin As Date = drow("DateReserved")
                            Dim datSavBegin As Date = drow("DateReserved")
                            Dim intRoomCount As Integer = drow("NumberRoomsAllocated")
                            Dim datEnd As Date

                            Do While intIndex <= dvGroupAllocation.Count - 1
                                datEnd = drow("DateReserved")
                                If (intRoomTypeID <> drow("RoomTypeID")) OrElse (intRoomCount <> drow("NumberRoomsAllocated")) Then
                                    TwoWay.SyncNewGroup(drGroupAllocation("GroupID"), datBegin, datSavBegin.AddDays(1), intRoomTypeID, intRoomCount, True)
                                    intRoomTypeID = drow("RoomTypeID")
                                    datBegin = drow("DateReserved")
                                    intRoomCount = drow("NumberRoomsAllocated")
                                End If
                                datSavBegin = drow("DateReserved")
                                intIndex += 1
                                If intIndex <= dvGroupAllocation.Count - 1 Then
                                    drow = dvGroupAllocation(intIndex)
                                End If
                            Loop
                            TwoWay.SyncNewGroup(drGroupAllocation("GroupID"), datBegin, datSavBegin.AddDays(1), intRoomTypeID, intRoomCount, True)
                        End If
                        drGroupAllocation = Nothing
                    Else
                        Reservation.UpdateGroupAllocation(mdsFroResGro)
                    End If
                Else
                    Reservation.UpdateGroupAllocation(mdsFroResGro)
                End If
                ' Group info is pushed only for group codes of length 4 or 0 and never for a new
                ' group. An empty code reports NoPlans and a four-character code reports
                ' IsActiveGroup.
                If mblnIsFall2013Groups = True Then
                    If mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0 Then
                        If Not mbNewGroup Then
                            If TwoWay.HasGroupInfoChanged(mdsFroResGro, mdtGroupAllocationOrg, mdtGroupInfoOrg, mdtGuestHistoryOrg) Then
                                If mstrGroupCode.Length = 0 Then
                                    TwoWay.UpdateBWGroupInfo(miGroupAllocationID, TwoWay.eTW_CRSGROUPSTATUS.NoPlans)
                                Else
                                    TwoWay.UpdateBWGroupInfo(miGroupAllocationID, TwoWay.eTW_CRSGROUPSTATUS.IsActiveGroup)
                                End If
                                TwoWay.UpdateGroupGtyCxlPolicy(mdsFroResGro, mdtGroupInfoOrg, mstrGroupCode)
                                TwoWay.UpdateGroupResCompanyOrAgent(mdsFroResGro, mdtGroupAllocationOrg)
                            End If
                        End If
                        ' Each queued date in maCmdList goes out as a one-day status with room
                        ' type -1. SendStatus sends nothing when the group code is empty.
                        For Each datCmd As Date In maCmdList
                            SendStatus(datCmd, datCmd, -1, mstrGroupCode)
                        Next
                    End If
                End If

                If Globals.LicenseKey.CRWindSurfer Then
                    ' The WindSurfer group message is sent when the allocation detail changed or
                    ' the group info differs from the stored originals.
                    If blnUpdateAgain OrElse WindSurfer.HasGroupInfoChanged(mdsFroResGro, mdtGroupAllocationOrg, mdtGuestHistoryOrg) Then
                        Globals.DeviceServer.sbSendWI(enFNCodesToWI.WI_PGROUP, miGroupAllocationID.ToString & "~" & 1.ToString)
                    End If
                End If

                ' Checked-out groups skip UpdateInterfaces, and UpdateInterfaces restores the
                ' view's own filter settings when it finishes.
                If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") <> ReservationStatus.CheckedOut Then
                    If blnUpdateAgain Then UpdateInterfaces(dvGroupAllocation)
                End If

                ' The allocation is reloaded before the activity grids are handled, and if the
                ' form starts leaving during the reload, the activity work is skipped.
                LoadGroupAllocationInfo()
                If mblnLeaving Then Exit Sub
                Try
                    ' Pending activity edits are saved only when the dates did not change. After a
                    ' date change, edit mode is left and the activity grids are reloaded without
                    ' calling SaveResActivityData.
                    If Not blnArrivalDateChanged AndAlso mblnEditMode Then
                        If grdResActivityDetail.Rows.Count >= 2 Then grdResActivityDetail.Select(1, 0)
                        If grdResActivityDetail.Rows.Count > 1 Then
                            If Not ValidateResActivityAvail(False) Then Exit Sub
                        End If
                        SaveResActivityData()
                        mblnEditMode = False
                        LoadResActivityDetails(False)
                        LoadActivity(False)
                        LoadActivityDetails(False)
                    Else
                        mblnEditMode = False
                        blnArrivalDateChanged = False
                        LoadResActivityDetails(False)
                        LoadActivity(False)
                        LoadActivityDetails(False)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, Application.ProductName)
                End Try
            End If
        Catch ex As Exception
            ' When an inner exception carries a message, the outer message is shown first and the
            ' inner one only if the user answers Yes.
            If Not IsNothing(ex.InnerException) AndAlso ex.InnerException.Message <> "" Then
                If (MsgBox(ex.Message & vbNewLine & vbNewLine & "View more detail?", MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes) Then
                    MsgBox(ex.InnerException.Message, MsgBoxStyle.OkOnly, Application.ProductName)
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, Application.ProductName)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs UpDownTier and OpenCloseRoomType once per room type over the date span of the view's
    ''' changed rows, plus unchanged rows when bIncludeAll is set. The caller's sort, row filter and
    ''' row-state filter are saved and then restored in Finally, so the view comes back as it was
    ''' even if a step throws. All exceptions are swallowed.
    ''' </summary>
    Private Sub UpdateInterfaces(ByRef dv As DataView, Optional ByVal bIncludeAll As Boolean = False)
        Dim drv As DataRowView
        Dim dfs As DataViewRowState = dv.RowStateFilter
        Dim strRowFilter As String = dv.RowFilter
        Dim strSort As String = dv.Sort

        Try
            dv.Sort = "RoomTypeID, DateReserved"
            dv.RowFilter = ""
            ' Clearing the row filter and setting the state filter here makes the result
            ' independent of how the caller left the view.
            dv.RowStateFilter = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedCurrent
            If bIncludeAll Then dv.RowStateFilter = dv.RowStateFilter Or DataViewRowState.Unchanged
            Dim lngIndex As Integer = 0
            Dim lngRoomPrev As Integer = 0
            Dim datBegin As Date
            Dim datEnd As Date
            If dv.Count > 0 Then
                For lngIndex = 0 To dv.Count - 1
                    drv = dv(lngIndex)
                    ' A lngRoomPrev of 0 marks that no run has started, so the first row opens the
                    ' first span.
                    If lngRoomPrev = 0 Then
                        lngRoomPrev = drv("RoomTypeID")
                        datBegin = drv("DateReserved")
                        datEnd = drv("DateReserved")
                    End If
                    ' With rows sorted by room type and then date, a type change means the
                    ' previous type's span ended at datEnd. Example: type 2 on the 1st–3rd and
                    ' type 5 on the 2nd give calls for 1st–3rd type 2 here and 2nd–2nd type 5
                    ' after the loop.
                    If lngRoomPrev <> drv("RoomTypeID") Then
                        ' Each call has its own Try, so a failing tier update does not stop the
                        ' open/close update for the same span.
                        Try
                            Reservation.UpDownTier(datBegin, datEnd, lngRoomPrev)
                        Catch eUP As Exception
                            'Mute Update Clerk  - pass through
                        End Try
                        Try
                            Reservation.OpenCloseRoomType(datBegin, datEnd, lngRoomPrev)
                        Catch eOC As Exception
                            'Mute Open Close Rt  - pass through
                        End Try
                        lngRoomPrev = drv("RoomTypeID")
                        datBegin = drv("DateReserved")
                        datEnd = drv("DateReserved")
                    Else
                        datEnd = drv("DateReserved")
                    End If
                Next
                ' The last room type's span is only closed after the loop.
                Try
                    Reservation.UpDownTier(datBegin, datEnd, lngRoomPrev)
                Catch eUP As Exception
                    'Mute Update Clerk  - pass through
                End Try
                Try
                    Reservation.OpenCloseRoomType(datBegin, datEnd, lngRoomPrev)
                Catch eOC As Exception
                    'Mute Open Close Rt  - pass through
                End Try
            End If
        Catch ex As Exception
            'Mute
        Finally
            dv.Sort = strSort
            dv.RowFilter = strRowFilter
            dv.RowStateFilter = dfs
        End Try
    End Sub

    ''' <summary>
    ''' Builds and sends up to two messages for one room-type date range: the TW_PSPECIFIC text,
    ''' then the TW_PRSADJ adjustment carrying intDiff. Nothing is sent without a plan code or when
    ''' the range ends before the audit date, and a start before the audit date is moved up to it.
    ''' Example: with an audit date of the 10th, a range of 8th–12th sends 10th–12th and a range of
    ''' 8th–9th sends nothing.
    ''' </summary>
    Private Sub SendSpecificAndAdjust(datStart As Date, datEnd As Date, intRoomTypeID As Integer, _
        strPlanCode As String, Optional intDiff As Integer = 0, Optional blnGroupCancel As Boolean = False, _
        Optional decRoomRate As Decimal = Nothing)
        Dim lstSendString As New ArrayList()
        If (strPlanCode <> "") AndAlso (datEnd >= mdatAuditDate) Then
            If datStart < mdatAuditDate Then datStart = mdatAuditDate
            lstSendString.Clear()
            ' A message goes out only when its builder returns NoError and the first list entry is
            ' not blank. The adjustment below is built whether or not this one was sent.
            If TwoWay.TW_PSPECIFIC(lstSendString, datStart, datEnd, intRoomTypeID, strPlanCode, blnGroupCancel, blnGroupCancel, gGroupID) = TwoWay.TW_ErrorCode.NoError Then
                If lstSendString.Count > 0 Then
                    If Trim(CStr(lstSendString(0))) <> "" Then
                        Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PTAR, CStr(lstSendString(0)))
                    End If
                End If
            End If
            ' Clearing again means that, if the adjustment builder adds nothing, the specific
            ' message left in entry 0 is not sent a second time.
            lstSendString.Clear()
            If TwoWay.TW_PRSADJ(lstSendString, gGroupID, datStart, datEnd, intRoomTypeID, False, intDiff, strPlanCode, blnGroupCancel) = TwoWay.TW_ErrorCode.NoError Then
                If lstSendString.Count > 0 Then
                    If Trim(CStr(lstSendString(0))) <> "" Then
                        Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PTAR, CStr(lstSendString(0)))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same clipping and send rules as SendSpecificAndAdjust, with a single TW_PRATE
    ''' message for the range.
    ''' </summary>
    Private Sub SendRateChange(datStart As Date, datEnd As Date, intRoomTypeID As Integer, strPlanCode As String)
        Dim lstSendString As New ArrayList()
        If (strPlanCode <> "") AndAlso (datEnd >= mdatAuditDate) Then
            If datStart < mdatAuditDate Then datStart = mdatAuditDate
            lstSendString.Clear()
            If TwoWay.TW_PRATE(lstSendString, datStart, datEnd, intRoomTypeID, strPlanCode, gGroupID) = TwoWay.TW_ErrorCode.NoError Then
                If lstSendString.Count > 0 Then
                    If Trim(CStr(lstSendString(0))) <> "" Then
                        Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PTAR, CStr(lstSendString(0)))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same clipping and send rules, with a single TW_PSTATUS message. UpdateTables
    ''' calls it once per queued date with room type -1.
    ''' </summary>
    Private Sub SendStatus(datStart As Date, datEnd As Date, intRoomTypeID As Integer, strPlanCode As String)
        Dim lstSendString As New ArrayList()
        If (strPlanCode <> "") AndAlso (datEnd >= mdatAuditDate) Then
            If datStart < mdatAuditDate Then datStart = mdatAuditDate
            lstSendString.Clear()

            If TwoWay.TW_PSTATUS(lstSendString, datStart, datEnd, intRoomTypeID, strPlanCode) = TwoWay.TW_ErrorCode.NoError Then
                If lstSendString.Count > 0 Then
                    If Trim(CStr(lstSendString(0))) <> "" Then
                        Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PTAR, CStr(lstSendString(0)))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the typed arrival equals the stored one, compared as text; otherwise the
    ''' allocation table is updated first. The grid header, grid detail and drop date are then
    ''' refreshed, also when no dataset is loaded. The deposit-due box is filled with the arrival
    ''' when it is empty, and pulled back to the arrival when it falls after a valid arrival.
    ''' </summary>
    Private Sub txtArrival_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArrival.Validated
        If mdsFroResGro Is Nothing = False Then
            If mdsFroResGro.Tables.Count > 0 Then
                If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                    If txtArrival.Text = CStr(mdsFroResGro.Tables("GroupAllocation").Rows(0)("ArrivalDate")) Then
                        Exit Sub
                    Else
                        UpdateGroupAllocationTable()
                    End If
                End If
            End If
        End If
        ResetGridDateHeader()
        RefreshGridDetail()
        Validating_DropDate()
        If txtDepositDue.Text = "" OrElse (IsDate(txtArrival.Text) AndAlso CDate(txtDepositDue.Text) > CDate(txtArrival.Text)) Then
            txtDepositDue.Text = txtArrival.Text
        End If
    End Sub

    ''' <summary>
    ''' Works like the arrival handler, but does nothing for an empty departure and leaves the
    ''' deposit-due date alone.
    ''' </summary>
    Private Sub txtDeparture_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeparture.Validated
        If txtDeparture.Text <> "" Then
            If Not (mdsFroResGro Is Nothing) Then
                If mdsFroResGro.Tables.Count > 0 Then
                    If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                        If txtDeparture.Text = CStr(mdsFroResGro.Tables("GroupAllocation").Rows(0)("DepartureDate")) Then
                            Exit Sub
                        Else
                            UpdateGroupAllocationTable()
                        End If
                    End If
                End If
            End If
            ResetGridDateHeader()
            RefreshGridDetail()
            Validating_DropDate()
        End If
    End Sub

    ''' <summary>
    ''' Sizes the room-allocation grid to five leading columns plus one four-column block per night,
    ''' from the start date to the night before departure, and labels each block with its weekday
    ''' and date. The start is the arrival when it falls after the audit date, otherwise the audit
    ''' date.
    ''' </summary>
    Private Sub ResetGridDateHeader()
        Dim datStart As Date
        Dim lngRange As Integer

        If (txtArrival.Text <> "") AndAlso (IsDate(txtArrival.Text)) AndAlso (CDate(txtArrival.Text) > mdatAuditDate) Then
            datStart = CDate(txtArrival.Text)
        Else
            datStart = mdatAuditDate
        End If
        If txtDeparture.Text <> "" AndAlso IsDate(txtDeparture.Text) Then
            ' If the start is not before departure, the arrival date, when valid, is used instead.
            If datStart >= CDate(txtDeparture.Text) AndAlso IsDate(txtArrival.Text) Then datStart = CDate(txtArrival.Text)
            ' Example: with an audit date of the 8th, arrival on the 5th and departure on the 10th
            ' keep the start at the 8th for 2 days; arrival on the 6th and departure on the 7th
            ' move the start back to the 6th for 1 day.
            lngRange = DateDiff(DateInterval.Day, datStart, CDate(txtDeparture.Text))
        End If
        ' This makes lngRange the zero-based index of the last night. With no usable departure it
        ' goes from 0 to -1 and the grid is left untouched.
        lngRange -= 1

        If lngRange >= 0 Then
            With grdRmAllocation
                ' For example, with an audit date of the 8th, arrival on the 10th and departure on
                ' the 13th, lngRange is 2 (three nights), giving 9 + 8 = 17 columns with night
                ' blocks starting at columns 5, 9 and 13.
                Dim lngColumns As Integer = 9 + (lngRange * 4)

                .Cols.Count = lngColumns

                Dim lngDateIndex As Integer = 0
                ' In each block the first column holds the room count (weekday caption, integer
                ' format), the second holds the rate (date caption, two decimals) and the last two
                ' are hidden.
                For lngIndex As Integer = 5 To .Cols.Count - 1 Step 4
                    .Cols(lngIndex).Width = 52
                    .Cols(lngIndex).Caption = Format(DateAdd(DateInterval.Day, lngDateIndex, datStart), "ddd")
                    .Cols(lngIndex + 1).Caption = Format(DateAdd(DateInterval.Day, lngDateIndex, datStart), Globals.VM_Date.VM_DateInfo.dtDateFormat)
                    grdRmAllocation(1, lngIndex) = m_sMsg_NumRms
                    grdRmAllocation(1, lngIndex + 1) = m_sMsg_Rate
                    grdRmAllocation.Cols(lngIndex).Format = "0"
                    grdRmAllocation.Cols(lngIndex + 1).Format = "0.00"
                    grdRmAllocation.Cols(lngIndex + 2).Visible = False
                    grdRmAllocation.Cols(lngIndex + 3).Visible = False
                    lngDateIndex += 1
                Next
                ' Row 1 holds the sub-headers for the fixed columns, and row 0 of column 4 holds
                ' the heading above the extra-adult column.
                grdRmAllocation(1, 2) = m_sMsg_Room_Type
                grdRmAllocation(1, 3) = m_sMsg_NumAdults
                grdRmAllocation(1, 4) = m_sMsg_Xtra_Adult
                grdRmAllocation(0, 4) = m_sMsg_Charge
            End With
        End If
    End Sub
End Class
