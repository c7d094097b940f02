' Handles edits in the room allocation grid and keystroke and focus behaviour for the address,
' telephone and fax fields. BeforeEdit records the cell's prior room type ID, display code or room
' count in miRoomType, msRoomType and miNumRooms. ValidateEdit checks the editor text against
' those saved values, the grid and the GroupAllocationDetail table in mdsFroResGro, and it refuses
' the edit by throwing into its own Catch. AfterEdit then rebuilds or normalizes the committed
' row. Option Compare Text makes every = and <> string test here ignore case.
Option Compare Text

#Region "Imports"

Imports BelroVan.Business
Imports BelroVan.Controls
Imports BelroVan.Data
Imports C1.Win.C1FlexGrid

#End Region

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Grid Room Allocation Events"

    ''' <summary>
    ''' Runs before an edit is committed. Column 2 holds the room type, and odd columns past 4 hold
    ''' room counts per date. Each refusal restores or cancels the cell and then throws, so the
    ''' message and the final cancel come from the single Catch at the end.
    ''' </summary>
    Private Sub grdRmAllocation_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles grdRmAllocation.ValidateEdit
        Try
            Dim row As DataRow, ctr As Integer, iCol As Integer, iRow As Integer
            iCol = e.Col()

            If iCol = 2 Then
                iRow = e.Row()

                ' This check only applies when Globals.LicenseKey.CRZalriTro2 is set and
                ' BeforeEdit captured a non-zero room type.
                If Globals.LicenseKey.CRZalriTro2 Then
                    If miRoomType Then
                        'When room typed is already selected and user tries to change the room type, do not allow if from and to date has been entered.
                        If grdRmAllocation.GetDataDisplay(iRow, 3) <> "" AndAlso grdRmAllocation.GetDataDisplay(iRow, 4) <> "" Then
                            ' Writing miRoomType back before cancelling puts the pre-edit room
                            ' type ID back in the cell, whatever the user typed.
                            grdRmAllocation(iRow, iCol) = miRoomType
                            e.Cancel = True
                            grdRmAllocation.FinishEditing(e.Cancel)
                            Throw New Exception(m_sMsg_Cannot_change_Room_Type_w)
                        End If
                    End If
                End If

                ' If any group reservation exists for the allocation's previous room type, the
                ' code may not change. The comparison is with msRoomType, the display text saved
                ' in BeforeEdit, so retyping the same code passes.
                If Reservation.GetGroupResByRoomType(miGroupAllocationID, miRoomType).Rows.Count > 0 Then
                    If RTrim(grdRmAllocation.Editor.Text) <> msRoomType Then
                        grdRmAllocation(iRow, iCol) = miRoomType
                        e.Cancel = True
                        grdRmAllocation.FinishEditing(e.Cancel)
                        Throw New Exception(m_sMsg_Rooms_have_already_been_a_chg)
                    End If
                End If

                ' Empty editor text means the user is clearing the room type.
                If grdRmAllocation.Editor.Text = "" Then
                    ' The cell still holds the pre-edit room type ID here, so the reserved-room
                    ' lookup uses the old type.
                    If Reservation.GetAllocationRoomRsvd(miGroupAllocationID, CInt(grdRmAllocation(e.Row, e.Col)), #12:00:00 PM#) > 0 Then
                        grdRmAllocation(iRow, iCol) = miRoomType
                        e.Cancel = True
                        grdRmAllocation.FinishEditing(e.Cancel)
                        Throw New Exception(m_sMsg_Rooms_have_already_been_a_del)
                    Else
                        'Delete GroupAllocationDetail of that Room Type
                        For ctr = mdsFroResGro.Tables("GroupAllocationDetail").Rows.Count - 1 To 0 Step -1
                            row = mdsFroResGro.Tables("GroupAllocationDetail").Rows(ctr)
                            If row.RowState <> DataRowState.Deleted AndAlso row("RoomTypeID") = miRoomType Then
                                row.Delete()
                            End If
                            row = Nothing
                        Next
                    End If
                Else
                    Dim sNewRoomTypeCode As String
                    sNewRoomTypeCode = RTrim(grdRmAllocation.Editor.Text)

                    'Check for duplicate entry of room types
                    For ctr = 2 To grdRmAllocation.Rows.Count - 1
                        If grdRmAllocation.GetDataDisplay(ctr, e.Col) <> "" Then
                            If sNewRoomTypeCode = RTrim(grdRmAllocation.GetDataDisplay(ctr, e.Col)) Then
                                If iRow <> ctr Then
                                    grdRmAllocation(iRow, iCol) = miRoomType
                                    e.Cancel = True
                                    grdRmAllocation.FinishEditing(e.Cancel)
                                    Throw New Exception(m_sMsg_Cannot_Select_Duplicate_R)
                                End If
                            End If
                        End If
                    Next
                End If

                ' A room type that passes validation sets columns 3 and 4 to 2 and 0. These are
                ' the same values AfterEdit then passes to ResetGridRmAll.
                grdRmAllocation(e.Row, 3) = 2
                grdRmAllocation(e.Row, 4) = 0

            ElseIf iCol > 4 Then
                ' Odd columns past 4 (5, 7, ...) are room-count cells. The date for each count is
                ' read from the column to its right.
                If e.Col Mod 2 = 1 Then
                    ' The current allocation is reloaded from GroupAllocationDetail, matching the
                    ' row's room type and the date in row 0 of the next column. This replaces the
                    ' value BeforeEdit read from the cell, and it stays 0 when no detail row
                    ' matches.
                    miNumRooms = 0

                    If mdsFroResGro IsNot Nothing Then
                        If mdsFroResGro.Tables("GroupAllocationDetail") IsNot Nothing Then
                            For Each row In mdsFroResGro.Tables("GroupAllocationDetail").Rows
                                If row("RoomTypeID") = grdRmAllocation(e.Row, 2) Then
                                    If CDate(row("DateReserved")) = CDate(grdRmAllocation(0, e.Col + 1)) Then
                                        miNumRooms = row("NumberRoomsAllocated")
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If

                    If grdRmAllocation.Editor.Text = "" Then
                        e.Cancel = True
                        grdRmAllocation.FinishEditing(e.Cancel)
                        Throw New Exception(m_sMsg_Please_enter_valid_data)
                    End If

                    ' Prefixing "0" lets an empty cell convert to 0, and "3" becomes "03", which
                    ' is 3. If column e.Col+2 holds 3 and the user types 2, the edit is refused
                    ' with " - 3 " in the message.
                    If CInt(grdRmAllocation.Editor.Text) < CInt("0" + grdRmAllocation(e.Row, e.Col + 2)) Then
                        e.Cancel = True
                        grdRmAllocation.FinishEditing(e.Cancel)
                        Throw New Exception(m_sMsg_Cant_reduce_allocation + " - " + CStr(CInt("0" + grdRmAllocation(e.Row, e.Col + 2))) + " " + m_sMsg_reservations_exist)
                    End If

                    ' Only the increase over the stored allocation is checked for availability.
                    ' With 5 stored and 8 typed, 3 rooms are checked; typing 4 gives -1, which
                    ' skips the check.
                    Dim intNumRooms As Integer = CInt(grdRmAllocation.Editor.Text) - miNumRooms

                    If intNumRooms > 0 Then
                        ' Availability is asked for one night, from the date in the next column's
                        ' caption to the following day.
                        Dim dt As DataTable = Reservation.CheckAvailability(intNumRooms, grdRmAllocation(e.Row, 2), grdRmAllocation.Cols(e.Col + 1).Caption, DateAdd(DateInterval.Day, 1, CDate(grdRmAllocation.Cols(e.Col + 1).Caption)))

                        If dt IsNot Nothing Then
                            ' The row count is used as a Boolean, so any non-zero count enters the
                            ' block.
                            If dt.Rows.Count Then
                                ' The check has three bands. With TotalRooms 20, MaxCount 22 and
                                ' MaxSold 18, adding 2 gives 20 and is accepted silently. Adding 3
                                ' gives 21, which is over 20 but within 22, so the override prompt
                                ' appears. Adding 5 gives 23, which is over 22, so the edit is
                                ' refused as oversold.
                                If intNumRooms + CInt(dt.Rows(0)("MaxSold")) > CInt(dt.Rows(0)("TotalRooms")) AndAlso intNumRooms + CInt(dt.Rows(0)("MaxSold")) <= CInt(dt.Rows(0)("MaxCount")) Then
                                    Dim msPassword As String = Reservation.OverridePassword()

                                    ' With no override password configured, the user only sees a
                                    ' warning and the increase is kept.
                                    If msPassword = "" Then
                                        MsgBox(m_sMsg_Room_Type_has_been_Overbo)
                                    Else
                                        Dim dialog As New frmMsgBox()

                                        dialog.Text = m_sMsg_Room_Type_OverBook
                                        dialog.lblFormCaption.Text = m_sMsg_Room_Type_has_been_Over_One & " " & vbCrLf & m_sMsg_Please_enter_the_Password

                                        dialog.txtPassword.Focus()
                                        dialog.ShowDialog(Me)
                                        Dim sEnteredPassword As String = dialog.txtPassword.Text
                                        dialog.Dispose()

                                        ' A wrong password throws into the Catch, which cancels
                                        ' the edit. A matching one lets the increase stand.
                                        If sEnteredPassword <> msPassword Then
                                            Throw New Exception(m_sMsg_Invalid_Overbook_override)
                                        End If
                                    End If
                                ElseIf intNumRooms + CInt(dt.Rows(0)("MaxSold")) > CInt(dt.Rows(0)("MaxCount")) Then
                                    Throw New Exception(m_sMsg_Room_Type_Oversold_for + "  " + grdRmAllocation.Cols(e.Col + 1).Caption)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every refusal above arrives here, as does any conversion error, such as CInt on
            ' non-numeric editor text. The edit is cancelled, the offending cell is reselected and
            ' the message is shown.
            e.Cancel = True
            grdRmAllocation.FinishEditing(e.Cancel)
            grdRmAllocation.Select(e.Row, e.Col)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the room and rate availability lookups into an exception or an override prompt. A
    ''' return without an exception means the dates, room type and room may be used.
    ''' </summary>
    Private Sub CheckAvailability(ByVal dBeginDate As DateTime, _
                                  ByVal dEndDate As DateTime, _
                                  ByVal iRoomTypeID As Integer, _
                                  ByVal iRoomID As Integer, _
                                  Optional ByVal intNumRooms As Integer = 0, _
                                  Optional ByVal iDiscount_WD As Integer = 0, _
                                  Optional ByVal iDiscount_WE As Integer = 0)

        Dim iStatus As Integer

        'Check room availability
        iStatus = Reservation.GetRoomAvailabilityStatus(dBeginDate, dEndDate, iRoomTypeID, iRoomID, intNumRooms)

        'Check rate availability
        Dim iRateStatus As Integer
        iRateStatus = Reservation.GetRateAvailabilityStatus(dBeginDate, dEndDate, iRoomTypeID)

        ' Only when the room status is outside 1 to 4 is the type checked for being closed; a
        ' closed type then takes the override path as status 4.
        If iStatus < 1 Or iStatus > 4 Then
            If Reservation.CheckIfClosed(dBeginDate, dEndDate, iRoomTypeID, iDiscount_WD, iDiscount_WE) Then
                iStatus = 4
            End If
        End If

        ' Statuses 1 to 3 always throw. Status 4 asks for the override password. The rate status
        ' is only checked when the room status is none of these four.
        If iStatus = 1 Then
            Throw New Exception(m_sMsg_Room_Type_Oversold_for_th)
        ElseIf iStatus = 2 Then
            Throw New Exception(m_sMsg_There_was_a_RoomBlock_on)
        ElseIf iStatus = 3 Then
            Throw New Exception(m_sMsg_Invalid_Dates)
        ElseIf iStatus = 4 Then
            Dim msPassword As String = Reservation.OverridePassword()

            ' When no override password is configured, the user gets a warning and the method
            ' returns normally, so the caller proceeds.
            If msPassword = "" Then
                MsgBox(m_sMsg_Room_Type_has_been_Over_One)
                Exit Sub
            End If

            Dim dialog As New frmMsgBox()

            dialog.Text = m_sMsg_Room_Type_OverBook
            dialog.lblFormCaption.Text = m_sMsg_Room_Type_has_been_Over_One & " " & vbCrLf & m_sMsg_Please_enter_the_Password

            dialog.txtPassword.Focus()
            dialog.ShowDialog(Me)
            Dim sEnteredPassword As String = dialog.txtPassword.Text
            dialog.Dispose()

            ' A wrong password throws. A matching one lets the method return normally.
            If sEnteredPassword <> msPassword Then
                Throw New Exception(m_sMsg_Invalid_Overbook_override)
            End If
        ElseIf iRateStatus < 0 Then
            Throw New Exception(m_sMsg_Rate_not_setup_for_this_p)
        End If

    End Sub

    ''' <summary>
    ''' Runs after an edit is committed, so an exception here only shows a message; the new value
    ''' stays in the cell.
    ''' </summary>
    Private Sub grdRmAllocation_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdRmAllocation.AfterEdit
        Try
            Select Case e.Col
                Case 2
                    ' The row is rebuilt for the chosen room type from the arrival date and
                    ' discount, passing the same 2 and 0 that ValidateEdit wrote to columns 3 and
                    ' 4.
                    ResetGridRmAll(CDate(txtArrival.Text), _
                                   CInt(cboDiscount.SelectedValue), _
                                   grdRmAllocation(e.Row, 2), _
                                   2, 0)
                    ' A room type ID of 0 blanks every column from 3 onward in this row.
                    If grdRmAllocation(e.Row, 2) = 0 Then
                        For colCtr As Integer = 3 To grdRmAllocation.Cols.Count - 1
                            grdRmAllocation(e.Row, colCtr) = ""
                        Next
                    Else
                        Dim bRateAvailability As Integer
                        ' The rate set-up is checked across the full arrival to departure range
                        ' for the new room type. A negative status means no rate is set up.
                        bRateAvailability = Reservation.GetRateAvailabilityStatus(CDate(txtArrival.Text), CDate(txtDeparture.Text), grdRmAllocation(e.Row, 2))

                        If bRateAvailability < 0 Then
                            Throw New Exception(m_sMsg_Rate_not_setup_for_this_p)
                        End If
                    End If
                Case Is > 4
                    ' Even columns past 4 are stored as Decimal, and anything non-numeric becomes
                    ' 0.
                    If e.Col Mod 2 = 0 Then
                        If IsNumeric(grdRmAllocation(e.Row, e.Col)) Then
                            grdRmAllocation(e.Row, e.Col) = CDec(grdRmAllocation(e.Row, e.Col))
                        Else
                            grdRmAllocation(e.Row, e.Col) = 0
                        End If
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the cell's state before editing starts, for ValidateEdit to compare against.
    ''' Room-count cells record their count, with a blank cell giving 0. The room-type column
    ''' records both the ID and the trimmed display code.
    ''' </summary>
    Private Sub grdRmAllocation_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grdRmAllocation.BeforeEdit
        Try
            If e.Col > 4 Then
                If e.Col Mod 2 = 1 Then
                    If RTrim(grdRmAllocation.GetDataDisplay(e.Row, e.Col)) <> "" Then
                        miNumRooms = grdRmAllocation(e.Row, e.Col)
                    Else
                        miNumRooms = 0
                    End If
                End If
            ElseIf e.Col = 2 Then
                miRoomType = grdRmAllocation(e.Row, e.Col)
                msRoomType = RTrim(grdRmAllocation.GetDataDisplay(e.Row, e.Col))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Leaving the group ID field runs the group search.
    ''' </summary>
    Private Sub txtSearchGroupID_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtSearchGroupID.LostFocus
        SearchGroupID()
    End Sub

    ''' <summary>
    ''' Fills address fields from the postcode when the zip box is left non-empty. A valid UK
    ''' postcode fills address lines and city, clears the state and sets the country to 159. Any
    ''' other postcode fills city, state and country ID, using 0 when the ID is not positive. More
    ''' than one match opens a picker, and a RowNumber below 0 means nothing was chosen.
    ''' </summary>
    Private Sub txtZip_Leave(sender As Object, e As System.EventArgs) Handles txtZip.Leave
        If txtZip.TextLength > 0 Then
            Dim dt As DataTable
            If Utility.IsValidUKZip(txtZip.Text) Then
                dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                txtState.Text = ""
                If dt IsNot Nothing AndAlso dt.Rows.Count Then
                    If dt.Rows.Count = 1 Then
                        txtAdd1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAdd2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Dim frm As New Controls.frmSelectZipCityCountry()
                        Try
                            frm.DT = dt
                            frm.ShowDialog()
                            If frm.RowNumber >= 0 Then
                                txtAdd1.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr1")))
                                txtCity.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                                txtAdd2.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        Finally
                            frm.Dispose()
                        End Try
                    End If
                    ' Focus moves to the first address line after a UK lookup that returned rows,
                    ' even when the picker was dismissed.
                    txtAdd1.Focus()
                    txtAdd1.SelectionStart = 0
                End If
            Else
                dt = Utility.GetCityStateCountryByZip(txtZip.Text)
                If dt.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    cboCountry.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)
                ElseIf dt.Rows.Count > 1 Then
                    Dim frm As New Controls.frmSelectZipCityCountry()
                    Try
                        frm.DT = dt
                        frm.ShowDialog()
                        If frm.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                            txtState.Text = IIf(CStr(dt.Rows(frm.RowNumber)("State")) = "", "", CStr(dt.Rows(frm.RowNumber)("State")))
                            cboCountry.SelectedValue = IIf(CInt(dt.Rows(frm.RowNumber)("CountryID")) > 0, CInt(dt.Rows(frm.RowNumber)("CountryID")), 0)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    Finally
                        frm.Dispose()
                    End Try
                End If
                ' Other postcodes always move focus to the city field, even when no rows came
                ' back.
                txtCity.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Once three numeric characters are typed, focus jumps to the next control in tab order.
    ''' </summary>
    Private Sub txtCountryCode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCountryCode.KeyUp
        If Len(Trim(txtCountryCode.Text)) = 3 Then
            If IsNumeric(Trim(txtCountryCode.Text)) Then

                Dim controlToFocus As Control = GetNextControl(txtCountryCode, True)
                If controlToFocus.CanFocus Then
                    controlToFocus.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAreaCode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtAreaCode.KeyUp
        ' The area code advances focus once its trimmed length equals
        ' Globals.VM_App.iTelephonePart1 and it is numeric.
        If Len(Trim(txtAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtAreaCode.Text)) Then

                Dim controlToFocus As Control = GetNextControl(txtAreaCode, True)
                If controlToFocus.CanFocus Then
                    controlToFocus.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtTelephone_KeyUp(sender As Object, e As KeyEventArgs) Handles txtTelephone.KeyUp
        ' This handles backspacing over the auto-inserted hyphen. If iTelephonePart2 is 3, "555-"
        ' becomes "555" after Backspace, and this block trims it to "55". Without that trim, the
        ' check below would append the hyphen again at once.
        If e.KeyValue = Keys.Delete Or e.KeyValue = Keys.Back Then 'For deletion 
            If Len(Trim(txtTelephone.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtTelephone.Text = Strings.Left(txtTelephone.Text, Len(txtTelephone.Text) - 1)
                txtTelephone.Select(txtTelephone.TextLength, 0)
            End If
        End If

        ' Once the number reaches iTelephonePart2 numeric characters, a hyphen is appended and the
        ' caret is moved to the end.
        If Len(Trim(txtTelephone.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtTelephone.Text)) Then
                txtTelephone.Text &= "-"
                txtTelephone.Select(txtTelephone.Text.Length, 0)
            End If
        End If

    End Sub


    ''' <summary>
    ''' The fax country code mirrors the telephone country code: three numeric characters advance
    ''' focus.
    ''' </summary>
    Private Sub txtFaxCountry_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFaxCountry.KeyUp
        If Len(Trim(txtFaxCountry.Text)) = 3 Then
            If IsNumeric(Trim(txtFaxCountry.Text)) Then

                Dim controlToFocus As Control = GetNextControl(txtFaxCountry, True)
                If controlToFocus.CanFocus Then
                    controlToFocus.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtFaxArea_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFaxArea.KeyUp
        ' The fax area code advances focus at iTelephonePart1 numeric characters, as the telephone
        ' area code does.
        If Len(Trim(txtFaxArea.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtFaxArea.Text)) Then

                Dim controlToFocus As Control = GetNextControl(txtFaxArea, True)
                If controlToFocus.CanFocus Then
                    controlToFocus.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtFax_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFax.KeyUp
        ' This is the same hyphen handling as txtTelephone_KeyUp. Deleting back to iTelephonePart2
        ' characters also drops the last digit, so the hyphen is not re-added straight away.
        If e.KeyValue = Keys.Delete Or e.KeyValue = Keys.Back Then 'For deletion 
            If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtFax.Text = Strings.Left(txtFax.Text, Len(txtFax.Text) - 1)
                txtFax.Select(txtFax.TextLength, 0)
            End If
        End If

        If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtFax.Text)) Then
                txtFax.Text &= "-"
                txtFax.Select(txtFax.Text.Length, 0)
            End If
        End If
    End Sub


#End Region

End Class
