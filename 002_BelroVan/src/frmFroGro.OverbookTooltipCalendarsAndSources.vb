Option Compare Text

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Form Elements"

#End Region
#Region "Form Variables"

    ' Store the current group id being used
    ' Store whether we are adding a new group or retrieving an existing one

    'ID associated with the different Calendar modes
    'Application Date

    '   AS OF RELEASE 2.8
    'Make a Global variable for ds, so that its values are available across methods
    'and is used as a Cache.
    'Sources loop up array

    ' Used to disable row-change logic in code when re-setting up grid

#End Region
#Region "Form Methods"

    ' Purpose : Check for the overbooks for the rooms for the current group, being overbooked
    '           at the new dates. Because we are moving the group / group allocations without regards
    '           to how many rooms are in our availability "bucket", we have to specifically check
    '           for overbooks across the board before attempting to process the group move. If at
    '           any point the group move causes a room type to be overbooked to the point beyond
    '           the typically max count (or max count flex), then we need to consult with a Manager
    '           or User that has high enough security rights to override the limits. If successful,
    '           the completed group change will just force the overbook through. If not, the entire
    '           group move must fail, because IF WE LET IT GO RIGHT NOW, which is against policy,
    '           it could affect the integrity of the availability structure.
    ' Inputs  : Passed in new group arrival date and DS with info about the previous + current Group Allocation
    Private Function CheckOffsetAvail(ByVal datNewArrivalDate As Date) As Boolean
        Dim dt As DataTable
        Dim dtOriginal As DataTable
        Dim dtNew As DataTable
        Dim iDaysOffset As Integer
        Dim dr As DataRow
        Dim iRoomsToBook As Integer
        Dim sOverridePass As String
        Dim sPassword As String = ""
        Dim blnInPrevious As Boolean = False
        ' The result stays True when no row adds rooms.
        CheckOffsetAvail = True
        Try
            ' Copy a version of the original one before we move it any days, and each will get edited
            ' Why we want to do this is because we don't want to attempt it for every day in the group, just the dates we
            ' actually change the number of rooms for between modifications
            dtOriginal = mdsFroResGro.Tables("GroupAllocationDetail").Copy()
            ' Copy the original for the offset
            dtNew = mdsFroResGro.Tables("GroupAllocationDetail").Copy()

            ' Check for override password
            sOverridePass = Business.Reservation.OverridePassword

            ' Once the group is past its drop date, reserved counts are compared instead of
            ' allocated counts, because the unreserved allocation no longer holds rooms.
            blnInPrevious = Business.Reservation.IsPastDropDate(miGroupAllocationID, mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate"))
            ' Calculate the difference in days
            iDaysOffset = DateDiff(DateInterval.Day, mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate"), datNewArrivalDate)

            ' Start checking against the sub group rows, compare room allocation changes, if an increase, check for a Oversold / Overbook
            For Each dr In dtNew.Rows
                ' Only the copy is shifted. The filter below then finds the original row for the
                ' same night and room type at the new date. For example, moving arrival from the
                ' 10th to the 12th gives an offset of 2, so a row for the 11th is compared with
                ' the original row for the 13th.
                dr.Item("DateReserved") = DateAdd(DateInterval.Day, iDaysOffset, dr.Item("DateReserved"))
                ' Get the difference of the new value versus the old value of the reservation.  Make new area here to account for blocks WHERE there is no reservation row.

                dtOriginal.DefaultView.RowFilter = "DateReserved = #" & CDate(dr.Item("DateReserved")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND RoomTypeID = " & CStr(dr.Item("RoomTypeID"))
                ' When the original already has a row for that night and room type, only the
                ' increase is checked. A decrease or no change gives zero or less and is skipped.
                If dtOriginal.DefaultView.Count > 0 Then
                    If blnInPrevious = True Then
                        iRoomsToBook = CInt(dr.Item("NumberRoomsReserved")) - CInt(dtOriginal.DefaultView.Item(0).Item("NumberRoomsReserved"))
                    Else
                        iRoomsToBook = CInt(dr.Item("NumberRoomsAllocated")) - CInt(dtOriginal.DefaultView.Item(0).Item("NumberRoomsAllocated"))
                    End If
                Else
                    ' This is new (currently 0 reserved)... then the new rooms being added is the complete number of reserved rooms
                    If blnInPrevious = True Then
                        iRoomsToBook = dr.Item("NumberRoomsReserved")
                    Else
                        iRoomsToBook = dr.Item("NumberRoomsAllocated")
                    End If
                End If

                ' If we are increasing rooms for any room type, we might be going over room type count.. check for that
                If iRoomsToBook > 0 Then
                    ' Availability is checked for a single night, from DateReserved to the next
                    ' day. Each row is checked on its own night.
                    dt = Business.Reservation.CheckAvailability(iRoomsToBook, CInt(dr.Item("RoomTypeID")), CDate(dr.Item("DateReserved")), CDate(dr.Item("DateReserved")).AddDays(1))

                    ' If the room count availability is GREATER than the total rooms for the hotel, just reject it, can never handle more than the total rooms in the hotel
                    ' This just must be a customer service issue, because we cannot handle more guests than there are rooms in the inn
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                        'Check whether the reservation count exceed the Max Rooms Permitted Traveller can book without having to call this inn
                        If (iRoomsToBook + CInt(dt.Rows(0).Item("MaxSold"))) > CInt(dt.Rows(0).Item("TotalRooms")) AndAlso (iRoomsToBook + CInt(dt.Rows(0).Item("MaxSold"))) <= CInt(dt.Rows(0).Item("MaxCount")) Then

                            ' With no override password configured, an overbook cannot be
                            ' overridden and the whole move fails.
                            If sOverridePass = "" Then
                                Throw New Exception(m_sMsg_Room_Type & " '" & Business.Management.GetRoomTypeCon(CInt(dr("RoomTypeID"))) & "' " & m_sMsg_has_been_Overbooked)
                            ElseIf sPassword <> sOverridePass Then
                                Dim frmMsg As New frmMsgBox
                                frmMsg.Text = m_sMsg_0x1f75aaa6_Room_Type_OverBook
                                frmMsg.lblFormCaption.Text = m_sMsg_0x77bc961f_Room_Type_has_been_Overbooked_a & " " & vbCrLf & m_sMsg_0xc079dad5_Please_enter_the_Password_to_ov
                                frmMsg.txtPassword.Focus()
                                frmMsg.ShowDialog(Me)
                                sPassword = frmMsg.txtPassword.Text
                                frmMsg.Dispose()
                                ' If the authorised password is wrong, throw the exception and disable any further processing
                                If sPassword <> sOverridePass Then
                                    Throw New Exception(m_sMsg_Invalid_Overbook_override)
                                End If
                            End If
                        Else
                            If iRoomsToBook + CInt(dt.Rows(0).Item("MaxSold")) > CInt(dt.Rows(0).Item("MaxCount")) Then
                                Throw New Exception(m_sMsg_Room_Type & " '" & Business.Management.GetRoomTypeCon(CInt(dr("RoomTypeID"))) & "' " & m_sMsg_has_been_Oversold)
                            End If
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
            ' Every rejection ends here as a thrown message. The caller must treat False as "do
            ' not move the group".
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


#End Region

    Private Sub grdRmAllocation_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRmAllocation.MouseMove
        Dim iAllocation As Integer
        Dim ToolTip As String
        Dim dr As DataRow

        If grdRmAllocation.MouseRow >= 2 AndAlso grdRmAllocation.MouseCol >= 5 Then
            ' The tooltip is rebuilt only when the pointer enters a different cell, not on every
            ' mouse move inside the same cell.
            If grdRmAllocation.MouseRow <> mintMouseRow OrElse grdRmAllocation.MouseCol <> mintMouseCol Then
                ' Set new mouse positions
                mintMouseRow = grdRmAllocation.MouseRow
                mintMouseCol = grdRmAllocation.MouseCol

                If grdRmAllocation.GetDataDisplay(grdRmAllocation.MouseRow, grdRmAllocation.MouseCol).Length > 0 Then
                    ' Delays in milliseconds
                    If Not mttToolTip Is Nothing Then
                        ' The previous ToolTip is disposed before a new one is created, so
                        ' tooltips do not pile up on the grid.
                        mttToolTip.Dispose()
                    End If
                    mttToolTip = New ToolTip
                    mttToolTip.AutoPopDelay = 10000
                    mttToolTip.InitialDelay = 800
                    mttToolTip.ReshowDelay = 400
                    mttToolTip.ShowAlways = True

                    ' Only every fourth column from 5 (5, 9, 13, ...) gets a tooltip. Its date is
                    ' read from header row 0 one column to the right, so column 5 uses the date in
                    ' column 6.
                    If mintMouseRow >= 0 AndAlso mintMouseCol >= 5 AndAlso mintMouseCol Mod 4 = 1 Then
                        ' Get Availability
                        Call Business.Reservation.GetRoomsAvail(CInt(grdRmAllocation.Item(mintMouseRow, 2)), CDate(grdRmAllocation.Item(0, mintMouseCol + 1)))
                        If Not mdsFroResGro Is Nothing Then
                            If Not mdsFroResGro.Tables("GroupAllocationDetail") Is Nothing Then
                                For Each dr In mdsFroResGro.Tables("GroupAllocationDetail").Rows
                                    If dr.Item("RoomTypeID") = grdRmAllocation.Item(mintMouseRow, 2) Then
                                        If CDate(dr.Item("DateReserved")) = CDate(grdRmAllocation.Item(0, mintMouseCol + 1)) Then
                                            iAllocation = CInt(dr.Item("NumberRoomsAllocated"))
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        ' The displayed room type text in column 2 is passed, because ToolTipCalc
                        ' filters pickup rows by RoomType name, not by ID.
                        ToolTip = ToolTipCalc(miGroupAllocationID, grdRmAllocation.GetDataDisplay(mintMouseRow, 2), CDate(grdRmAllocation.Item(0, mintMouseCol + 1)))
                    Else
                        ' An empty string clears any tooltip left from a date column.
                        ToolTip = ""
                    End If
                    mttToolTip.SetToolTip(grdRmAllocation, ToolTip)
                End If
            End If
        End If

    End Sub

    Private Function ToolTipCalc(ByVal iGroupID As Integer, ByVal sRT As String, ByVal dDateReserved As Date) As String
        Dim iRemaining As Integer
        Dim dsPickUp As DataSet
        Dim dv As DataView
        Dim drv As DataRowView

        Dim sTooltip As String = ""
        Try
            dsPickUp = Business.Reservation.GetRoomPickUp(iGroupID)

            ' A group with no pickup rows shows no tooltip.
            If dsPickUp.Tables("RoomPickup").Rows.Count = 0 Then
                sTooltip = ""
            Else
                dv = New DataView(dsPickUp.Tables("RoomPickup"))
                dv.RowStateFilter = DataViewRowState.CurrentRows
                dv.RowFilter = "RoomType='" & sRT & "' AND DateReserved = #" & dDateReserved.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"

                ' If several rows match, the text from the last one is used.
                For Each drv In dv
                    ' Calculate room for this day
                    ' Rooms available for day is group allocation - group pickup
                    iRemaining = CInt(drv("Allocation")) - CInt(drv("Pickup"))

                    ' Now handle allocation removal
                    If Business.Reservation.HasAllocDropped(iGroupID, dDateReserved) Then
                        ' After the allocation has dropped, the released Remaining count is taken
                        ' off as well. With Remaining 4, the 4 above becomes 0.
                        iRemaining = iRemaining - CInt(drv("Remaining"))
                    End If
                    sTooltip = "PICKUP " & CStr(drv("Pickup")) & "   AVAIL " & iRemaining
                Next
            End If
        Catch ex As Exception
            ' Any failure in the lookup or the filter gives an empty tooltip instead of an error.
            sTooltip = ""
        Finally
            ToolTipCalc = sTooltip
        End Try
    End Function

    Private Sub btnCalAllocDrop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalAllocDrop.Click
        Dim iDays As Integer
        Try
            ' Without an arrival date there is nothing to base the drop date on.
            If Len(txtArrival.Text) = 0 Then
                Exit Sub
            End If

            Cal1.Top = 230
            Cal1.Left = 550

            ' The mode tells the calendar's selection handling which field the picked date belongs
            ' to.
            iCalMode = CalMode.AllocationDropDate

            ' Empty or non-numeric day text counts as 0 days.
            If txtAllocDropDays.Text = "" OrElse Not IsNumeric(txtAllocDropDays.Text) Then
                iDays = 0
            Else
                iDays = CInt(txtAllocDropDays.Text)
            End If

            If mbNewGroup Then
                If txtAllocDropDays.Text <> "" Then
                    If mblnIsFall2013Groups Then
                        Select Case cboAllocDropCode.SelectedIndex()
                            Case 0, 1
                                Cal1.SelectionStart = DateAdd(DateInterval.Day, (-1 * iDays), CDate(txtArrival.Text))
                                Cal1.SelectionEnd = DateAdd(DateInterval.Day, (-1 * iDays), CDate(txtArrival.Text))
                            Case Else
                                Cal1.SelectionStart = mdatAuditDate
                                Cal1.SelectionEnd = mdatAuditDate
                        End Select
                    Else
                        Cal1.SelectionStart = mdatAuditDate
                        Cal1.SelectionEnd = mdatAuditDate
                    End If
                Else
                    Cal1.SelectionStart = mdatAuditDate
                    Cal1.SelectionEnd = mdatAuditDate
                End If
            Else
                If mblnIsFall2013Groups Then
                    Select Case cboAllocDropCode.SelectedIndex()
                        Case 0, 1
                            Cal1.SelectionStart = DateAdd(DateInterval.Day, (-1 * iDays), CDate(txtArrival.Text))
                            Cal1.SelectionEnd = DateAdd(DateInterval.Day, (-1 * iDays), CDate(txtArrival.Text))
                        Case Else
                            Cal1.SelectionStart = mdatAuditDate
                            Cal1.SelectionEnd = mdatAuditDate
                    End Select
                Else
                    Cal1.SelectionStart = mdatAuditDate
                    Cal1.SelectionEnd = mdatAuditDate
                End If
            End If

            ' With the mblnIsFall2013Groups flag set and a group code that is empty or four
            ' characters long, codes 0 and 1 both count days back from arrival. Any other code
            ' uses the audit date.
            If mblnIsFall2013Groups AndAlso (mstrGroupCode.Length = 0 OrElse mstrGroupCode.Length = 4) Then
                Select Case cboAllocDropCode.SelectedIndex()
                    Case 0, 1
                        Cal1.SelectionStart = DateAdd(DateInterval.Day, (0 - iDays), CDate(txtArrival.Text))
                    Case Else
                        Cal1.SelectionStart = mdatAuditDate
                End Select
            Else
                ' Code 0 is days before arrival, 1 is arrival, 2 is departure, and 3 is days after
                ' the audit date. For example, with arrival on the 10th and 3 days, code 0 gives
                ' the 7th. With audit date the 1st, code 3 gives the 4th.
                Select Case cboAllocDropCode.SelectedIndex()
                    Case 0
                        Cal1.SelectionStart = DateAdd(DateInterval.Day, (0 - iDays), CDate(txtArrival.Text))
                    Case 1
                        Cal1.SelectionStart = CDate(txtArrival.Text)
                    Case 2
                        Cal1.SelectionStart = CDate(txtDeparture.Text)
                    Case 3
                        Cal1.SelectionStart = DateAdd(DateInterval.Day, iDays, mdatAuditDate)
                    Case Else
                        Cal1.SelectionStart = mdatAuditDate
                End Select
            End If

            ' The selection is a single day, whatever the branches above set.
            Cal1.SelectionEnd = Cal1.SelectionStart

            ' A second click hides the calendar again.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The arrival, departure and deposit-due buttons work as btnCalAllocDrop does: the mode tells
    ''' Cal1_DateSelected which field the picked date belongs to, the calendar opens under the
    ''' button on the field's date (the audit date when the field holds none), and a second click
    ''' hides it again.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        ShowCalendar(CalMode.ArrivalDate, txtArrival, 154, 207)
    End Sub

    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        ShowCalendar(CalMode.DepartureDate, txtDeparture, 178, 207)
    End Sub

    Private Sub btnCalDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalDep.Click
        ShowCalendar(CalMode.DepositDueDate, txtDepositDue, 182, 512)
    End Sub

    Private Sub ShowCalendar(ByVal iMode As CalMode, ByVal txtDate As TextBox, ByVal iTop As Integer, ByVal iLeft As Integer)
        Try
            Cal1.Top = iTop
            Cal1.Left = iLeft
            iCalMode = iMode

            If IsDate(txtDate.Text) Then
                Cal1.SelectionStart = CDate(txtDate.Text)
            Else
                Cal1.SelectionStart = mdatAuditDate
            End If
            Cal1.SelectionEnd = Cal1.SelectionStart

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSource.Click
        Dim frmFroResMul As New frmFroResMulti
        Dim intSourceCodeID As Integer
        Dim frmSub As frmFroResMulti = frmFroResMul

        intSourceCodeID = cboSource.SelectedValue
        frmSub.SourceCodeID = intSourceCodeID
        frmSub.Mode = frmFroResMulti.FormMode.ViewSourceDetail
        frmSub.Width = 776
        cboSource.Focus()

        frmSub.cmdSave.Visible = False

        frmFroResMul.ShowDialog(Me)
        ' The list is refreshed only when the dialog saved a source. An enabled combo takes the
        ' source chosen in the dialog; a disabled one keeps its current source.
        If frmFroResMul.blnSourceSaved Then
            If cboSource.Enabled = True Then
                RefreshCompanyCombo(frmFroResMul.mintSourceID)
            Else
                RefreshCompanyCombo(intSourceCodeID)
            End If
        End If
        frmFroResMul.Dispose()
    End Sub

    Private Sub btnCompanyAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCompanyAdd.Click
        Dim frmCompLook As New frmCompanyLookUp
        If frmCompLook.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' A newly saved company needs the list rebuilt before it can be selected. An existing
            ' company is only selected.
            If frmCompLook.blnCompanySaved Then
                RefreshCompanyCombo(frmCompLook.iCompanyID)
            ElseIf Len(frmCompLook.iCompanyID) > 0 AndAlso frmCompLook.iCompanyID > 0 Then
                cboSource.SelectedValue = frmCompLook.iCompanyID
            End If
        End If
        frmCompLook.Dispose()
    End Sub

    Private Sub RefreshCompanyCombo(ByVal intSourceCodeID As Integer)
        'rebuild buyer's company combo
        arrSource = Business.Utility.BuildComboArray("vw_VM_GenSalesSource", "CompanyName", "SourceCodeID", "", "", "SourceActive=1", "", False)
        ' The blank entry with ID 0 lets the combo show no source, and passing 0 selects it.
        arrSource.Insert(0, New Business.ComboArray("", 0))
        With cboSource
            .DataSource = arrSource
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedValue = intSourceCodeID
        End With
    End Sub


#Region "Validations for ListItems"

    Private Function IsSegmentActive(ByVal mstrMarketSegID As String) As Boolean

        Dim dtMarketSegment As New DataTable

        IsSegmentActive = False

        ' Only numeric text reaches the Where clause. Anything else, including empty text, returns
        ' False without a lookup.
        If Not IsNumeric(mstrMarketSegID) Then
            Exit Function
        End If

        dtMarketSegment = Business.Globals.Tables.SalesMarketSegment("Where MarketSegID = " & mstrMarketSegID & " AND SegmentActive = 1 ")

        ' Both a missing table and zero rows count as inactive.
        If Not dtMarketSegment Is Nothing AndAlso dtMarketSegment.Rows.Count > 0 Then
            IsSegmentActive = True
        Else
            IsSegmentActive = False
        End If


    End Function

    Private Function IsReferralActive(ByVal mstrReferralCodeID As String) As Boolean

        Dim dtReferralCode As New DataTable

        IsReferralActive = False

        ' Only numeric text reaches the Where clause. Anything else returns False without a
        ' lookup.
        If Not IsNumeric(mstrReferralCodeID) Then
            Exit Function
        End If

        dtReferralCode = Business.Globals.Tables.SalesReferralCode("Where ReferralCodeID = " & mstrReferralCodeID & " AND ReferralActive = 1 ")

        If Not dtReferralCode Is Nothing AndAlso dtReferralCode.Rows.Count > 0 Then
            IsReferralActive = True
        Else
            IsReferralActive = False
        End If

    End Function

    Private Function IsReasonActive(ByVal mstrReasonCodeID As String) As Boolean

        Dim dtReasonCode As New DataTable

        IsReasonActive = False

        ' Only numeric text reaches the Where clause. Anything else returns False without a
        ' lookup.
        If Not IsNumeric(mstrReasonCodeID) Then
            Exit Function
        End If

        dtReasonCode = Business.Globals.Tables.SalesReasonForStay("Where ReasonCodeID = " & mstrReasonCodeID & " AND ReasonActive = 1 ")

        If Not dtReasonCode Is Nothing AndAlso dtReasonCode.Rows.Count > 0 Then
            IsReasonActive = True
        Else
            IsReasonActive = False
        End If

    End Function

#End Region

    Private Sub grdActivities_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdActivities.AfterRowColChange
        Try
            ' While the grid is being rebuilt, row changes are ignored, so SetActivityID does not
            ' run against intermediate rows.
            If mblnSettingupGrid Then Exit Sub
            Call SetActivityID()
        Catch ex As Exception
        End Try
    End Sub
End Class
