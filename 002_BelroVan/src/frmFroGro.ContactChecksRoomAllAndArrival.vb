' Handles the group form's contact and address fields, its room allocation grid and changes to the
' group's arrival date. Leaving txtState sets the country selection. Validating a name field
' capitalises its first letter. ValidaParametros checks the entries against the first
' system-parameter row and throws an Exception after focusing the first failing control, so its
' caller must catch the error and show the message. In the grid, rows from 2 hold a room type in
' column 2, adults in column 3 and extra adults in column 4, and from column 5 each day takes four
' columns: the room count sits at column c and the rate at c+1, with the day's date in header row
' 0 at c+1. txtArrival_Validating compares a new arrival with mdatOrigArrival and puts the old
' dates back when the change is refused. Option Compare Text makes the string comparisons in this
' class ignore case.
Option Compare Text

#Region " Imports "

Imports System.Math
Imports BelroVan.Business
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Models

Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1FlexGrid

#End Region

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form
#Region " Events "


    ''' <summary>
    ''' An empty state exits at once. A seven-character zip that IsValidCanadianZip accepts sets the
    ''' country to 31 and stops. If not, a state that IsValidCanadianState accepts also sets 31. Any
    ''' other state sets 1 only when no positive country value is selected yet, so an earlier choice
    ''' by the user is kept.
    ''' </summary>
    Private Sub txtState_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtState.Leave
        'Setea el pais a Canada
        'segun el codigo postal
        'debe ser en txtstate.

        If Trim(txtState.Text) = "" Then Exit Sub

        ' Only a zip of exactly seven characters reaches the zip check; any other length falls
        ' through to the state test.
        If txtZip.Text.Length = 7 Then
            Dim blnResult As Boolean = Business.Utility.IsValidCanadianZip(txtZip.Text)
            If blnResult Then
                cboCountry.SelectedValue = 31
                Exit Sub
            End If
        End If

        If Business.Utility.IsValidCanadianState(txtState.Text) Then
            cboCountry.SelectedValue = 31
        Else
            ' Guards the fallback so it never overwrites a country the user has already picked.
            If cboCountry.SelectedValue <= 0 Then
                cboCountry.SelectedValue = 1
            End If
        End If
    End Sub
    Private Sub frmFroGro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Leave
    End Sub
    Private Sub txtContactFName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEventName.KeyPress, txtContactLName.KeyPress, txtContactFName.KeyPress
        If CStr(eventArgs.KeyChar) = "'" Then
        End If
    End Sub
    ''' <summary>
    ''' Upper-cases only the first character and keeps the rest as typed, so "smith" becomes "Smith"
    ''' and "mcDonald" becomes "McDonald". Mid returns an empty string for an empty field, so empty
    ''' stays empty. Any exception is swallowed and the text is left unchanged.
    ''' </summary>
    Private Sub txtContactLName_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContactLName.Validated
        Try
            txtContactLName.Text = UCase(Mid(txtContactLName.Text, 1, 1)) & Mid(txtContactLName.Text, 2)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same first-letter rule as the last name.
    ''' </summary>
    Private Sub txtContactFName_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContactFName.Validated
        Try
            txtContactFName.Text = UCase(Mid(txtContactFName.Text, 1, 1)) & Mid(txtContactFName.Text, 2)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same first-letter rule, applied to the event name.
    ''' </summary>
    Private Sub txtEventName_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEventName.Validated
        Try
            txtEventName.Text = UCase(Mid(txtEventName.Text, 1, 1)) & Mid(txtEventName.Text, 2)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same first-letter rule, applied to the group name.
    ''' </summary>
    Private Sub txtGroupName_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGroupName.Validated
        Try
            txtGroupName.Text = UCase(Mid(txtGroupName.Text, 1, 1)) & Mid(txtGroupName.Text, 2)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears both flags each time focus enters the form, so they start from False again on every
    ''' visit.
    ''' </summary>
    Private Sub frmFroGro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Enter
        mblnLeft = False
        mblnValidated = False
    End Sub

#End Region '" Events "

#Region " Business Methods "

    ''' <summary>
    ''' Shows the folio charge for the first GroupSubFolio row as the balance. It returns with the
    ''' text unchanged when the dataset is missing, has no tables or has no allocation rows.
    ''' Otherwise it assumes GroupSubFolio has at least one row. A charge of 1234.5 displays as
    ''' "1234.50".
    ''' </summary>
    Private Sub CheckBalance()
        Dim intGroupSubFolioID As Integer
        Dim decAmount As Decimal

        If mdsFroResGro IsNot Nothing AndAlso mdsFroResGro.Tables.Count <> 0 Then
            If mdsFroResGro.Tables("GroupAllocation").Rows.Count = 0 Then Return
            intGroupSubFolioID = mdsFroResGro.Tables("GroupSubFolio").Rows(0)("GroupSubFolioID")
            ' The trailing arguments are fixed, so the balance depends only on the sub-folio ID.
            decAmount = Business.CreditCard.GetFolioCharge(intGroupSubFolioID, 2, False, False, 0)
            txtBalance.Text = Format(decAmount, "0.00")
        End If
    End Sub
    ''' <summary>
    ''' Runs the checks in a fixed order: address, city, state, zip, phone, market, referral,
    ''' reason, last name, first name, then the extra group check. The first failure focuses its
    ''' control and throws, so a call reports one problem at most. The later checks run only after
    ''' the earlier ones pass.
    ''' </summary>
    Private Sub ValidaParametros()
        Dim tbSysPar As New DataTable

        ' Every flag and default below comes from row 0 of this table, so the parameter query must
        ' return at least one row.
        tbSysPar = Business.Management.GetSystemParam.Tables(0)

        'Check that required fields have been entered.
        If CBool(tbSysPar.Rows(0)("IsReqAddress1")) AndAlso txtAdd1.Text.Trim().Length < 1 Then
            txtAdd1.Focus()
            Throw New Exception(m_sMsg_Please_enter_Address_1)

        End If

        If CBool(tbSysPar.Rows(0)("IsReqAddress2")) AndAlso txtAdd2.Text.Trim().Length < 1 Then
            txtAdd2.Focus()
            Throw New Exception(m_sMsg_Please_enter_Address_2)

        End If
        If CBool(tbSysPar.Rows(0)("IsReqCity")) AndAlso txtCity.Text.Trim().Length < 1 Then
            txtCity.Focus()
            Throw New Exception(m_sMsg_Please_enter_City)

        End If
        If CBool(tbSysPar.Rows(0)("IsReqState")) AndAlso Len(txtState.Text) = 0 Then
            txtState.Focus()
            Throw New Exception(m_sMsg_Please_enter_State)

        End If

        If CBool(tbSysPar.Rows(0)("IsReqPostalCode")) AndAlso txtZip.Text.Trim().Length < 1 Then
            txtZip.Focus()
            Throw New Exception(m_sMsg_Please_enter_Zip)

        End If
        ' The phone needs at least five non-blank characters when required, so "1234" is refused
        ' and "12345" passes.
        If CBool(tbSysPar.Rows(0)("IsReqPhoneNum")) AndAlso txtTelephone.Text.Trim().Length < 5 Then
            txtTelephone.Focus()
            Throw New Exception(m_sMsg_Please_enter_Telephone_Nu)
        End If

        ' An empty market throws when it is required. When it is not required, the default ID is
        ' used only if it is non-null, non-zero and still active. If there is no usable default
        ' the method throws anyway, so an empty market never gets through.
        If cboMarket.Text = "" Then
            If CBool(tbSysPar.Rows(0)("MarketRequired")) = True Then
                cboMarket.Focus()
                Throw New Exception(m_sMsg_Please_select_the_Market)
            Else
                'Revisa si hay un default.
                If tbSysPar.Rows(0)("MarketDefault") IsNot DBNull.Value AndAlso tbSysPar.Rows(0)("MarketDefault") <> 0 Then
                    ' An inactive default counts as no default and produces the same message.
                    If IsSegmentActive(tbSysPar.Rows(0)("MarketDefault")) Then
                        cboMarket.SelectedValue = CInt(tbSysPar.Rows(0)("MarketDefault"))
                    Else
                        cboMarket.Focus()
                        Throw New Exception(m_sMsg_Please_select_the_Market)
                    End If
                Else
                    cboMarket.Focus()
                    Throw New Exception(m_sMsg_Please_select_the_Market)
                End If
            End If
        End If
        ' Same rule as the market, using the referral flags, default and IsReferralActive.
        If cboReferral.Text = "" Then
            If CBool(tbSysPar.Rows(0)("ReferralRequired")) = True Then
                cboReferral.Focus()
                Throw New Exception(m_sMsg_Please_select_the_Referra)
            Else
                'Revisa si hay un default.
                If tbSysPar.Rows(0)("ReferralDefault") IsNot DBNull.Value AndAlso tbSysPar.Rows(0)("ReferralDefault") <> 0 Then
                    If IsReferralActive(tbSysPar.Rows(0)("ReferralDefault")) Then
                        cboReferral.SelectedValue = CInt(tbSysPar.Rows(0)("ReferralDefault"))
                    Else
                        cboReferral.Focus()
                        Throw New Exception(m_sMsg_Please_select_the_Referra)
                    End If
                Else
                    cboReferral.Focus()
                    Throw New Exception(m_sMsg_Please_select_the_Referra)
                End If
            End If
        End If
        ' Same rule again for the reason, using IsReasonActive.
        If cboReason.Text = "" Then
            If CBool(tbSysPar.Rows(0)("ReasonRequired")) = True Then
                cboReason.Focus()
                Throw New Exception(m_sMsg_Please_enter_the_Reason_f)

            Else
                'Revisa si hay un default.
                If tbSysPar.Rows(0)("ReasonDefault") IsNot DBNull.Value AndAlso tbSysPar.Rows(0)("ReasonDefault") <> 0 Then
                    If IsReasonActive(tbSysPar.Rows(0)("ReasonDefault")) Then
                        cboReason.SelectedValue = CInt(tbSysPar.Rows(0)("ReasonDefault"))
                    Else
                        cboReason.Focus()
                        Throw New Exception(m_sMsg_Please_enter_the_Reason_f)
                    End If
                Else
                    cboReason.Focus()
                    Throw New Exception(m_sMsg_Please_enter_the_Reason_f)
                End If
            End If
        End If

        ' Both contact names are required whatever the system parameters say.
        If Len(txtContactLName.Text) = 0 Then
            txtContactLName.Focus()
            Throw New Exception(m_sMsg_Please_enter_Contact_Last)

        End If
        If Len(txtContactFName.Text) = 0 Then
            txtContactFName.Focus()
            Throw New Exception(m_sMsg_Please_enter_Contact_Firs)

        End If

        ' The extra group-info validation runs only when this flag is set and the group is new or
        ' its code is empty or exactly four characters long.
        If mblnIsFall2013Groups Then
            If mbNewGroup OrElse mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0 Then
                ValidateFall2013GroupInfo()
            End If
        End If

    End Sub
#End Region '" Business Methods "

#Region " Methods "
    ''' <summary>
    ''' Acts on the cell being left (OldRange), and only if that row has a room type in column 2.
    ''' For an existing group whose allocation drop date is valid and not later than the audit date,
    ''' leaving the room-type column or an odd day column shows the drop-date message. Columns 3 and
    ''' 4 are never checked.
    ''' </summary>
    Private Sub grdRmAllocation_AfterRowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRmAllocation.AfterRowColChange
        Dim intCol As Integer

        If grdRmAllocation.GetDataDisplay(eventArgs.OldRange.r1, 2) <> "" AndAlso eventArgs.OldRange.c1 <= grdRmAllocation.Cols.Count - 1 Then
            intCol = eventArgs.OldRange.c1

            Select Case intCol
                Case 2

                    ' Room Type (no permitir cambios despues de cierta fecha o hora)
                    If Not mbNewGroup AndAlso txtAllocationDrop.Text <> "" AndAlso IsDate(txtAllocationDrop.Text) Then
                        ' The drop date is compared as text converted to a date. An audit date on
                        ' the same day as the drop date already counts as past the drop.
                        If mdatAuditDate >= txtAllocationDrop.Text Then
                            MsgBox(Me.m_sMsg_The_allocation_drop_date & vbNewLine & Me.m_sMsg_Any_modifications_to_the)
                            Exit Sub
                        End If
                    End If

                Case 3, 4

                Case Is > 4
                    ' Only odd column numbers such as 5, 7 and 9 trigger the drop-date check; even
                    ' columns pass without it.
                    If eventArgs.OldRange.c1 Mod 2 = 1 Then ' The odd Column of the Check-In - Check-Out pair
                        If Not mbNewGroup AndAlso txtAllocationDrop.Text <> "" AndAlso IsDate(txtAllocationDrop.Text) Then
                            If mdatAuditDate >= txtAllocationDrop.Text Then
                                MsgBox(Me.m_sMsg_The_allocation_drop_date & vbNewLine & Me.m_sMsg_Any_modifications_to_the)
                                Exit Sub
                            End If
                        End If
                    End If
            End Select

        End If
    End Sub
    Private Sub DebugComboLog(ByVal strHeader As String)
    End Sub
    ''' <summary>
    ''' Raises the guarantee-mode event first, then handles an existing group's transfers.
    ''' </summary>
    Private Sub cboGuaranteeType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGuaranteeType.SelectionChangeCommitted

        Dim resModeEventArgs As New ResModeEventArgs
        If Me.cboGuaranteeType.SelectedIndex > 1 Then
            resModeEventArgs.GTDMenuIsAllowed = True
        Else
            resModeEventArgs.GTDMenuIsAllowed = True
        End If

        ' Raised on every committed selection, before any transfer removal.
        ChangeGuaranteeModeRaiseEvent(resModeEventArgs)

        If Not mbNewGroup Then
            ' Only index 2 with a loaded allocation row leads to GroupRemoveXfers. The guarantee
            ' type it passes is the one stored in the dataset, not the newly selected one.
            If Me.cboGuaranteeType.SelectedIndex = 2 AndAlso mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                If Not IsDBNull(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) Then
                    Cashiering.GroupRemoveXfers(CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GroupID")), _
                                                            CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")))

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the room-allocation dialog with the form's arrival, the day before departure as the
    ''' last night, and the discount code. On OK it turns the dialog's values into grid columns and
    ''' fills the grid. CInt, CDec and CDate throw on text that does not parse.
    ''' </summary>
    Private Sub btnRoomAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoomAll.Click
        Dim frmGrouRoomAll As frmFroGroRoomAll
        Dim intRoomType As Integer
        Dim intNumRooms As Integer
        Dim decRateWkDay As Decimal, decRateWkEnd As Decimal
        Dim datDateMax As Date, intInitialCol As Integer
        Dim intColStart As Integer, intColEnd As Integer

        frmGrouRoomAll = New frmFroGroRoomAll
        frmGrouRoomAll.StartPosition = FormStartPosition.CenterScreen
        frmGrouRoomAll.ArrivalDate = CDate(txtArrival.Text)
        frmGrouRoomAll.DepartureDate = CDate(txtDeparture.Text).AddDays(-1)
        frmGrouRoomAll.DiscountCodeID = CInt(cboDiscount.SelectedValue)

        If frmGrouRoomAll.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            intRoomType = CInt(frmGrouRoomAll.cmbRoomType.SelectedValue)
            intNumRooms = CInt(frmGrouRoomAll.txtNumRooms.Text)
            decRateWkDay = CDec(frmGrouRoomAll.txtRateWkDay.Text)
            decRateWkEnd = CDec(frmGrouRoomAll.txtRateWkEnd.Text)
            ' An empty max-date field falls back to the dialog's departure text.
            datDateMax = CDate(IIf(Len(frmGrouRoomAll.txtDateMax.Text) > 0, frmGrouRoomAll.txtDateMax.Text, frmGrouRoomAll.txtDeparture.Text))
            ' Column offsets count days from the form's arrival. If the form arrives on day 10 and
            ' the dialog on day 12, the start is 2. A dialog departure on day 15 gives an end of 2
            ' + 3 = 5.
            intInitialCol = DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(frmGrouRoomAll.txtArrival.Text))
            intColStart = intInitialCol
            intColEnd = intInitialCol + DateDiff(DateInterval.Day, CDate(frmGrouRoomAll.txtArrival.Text), CDate(frmGrouRoomAll.txtDeparture.Text))

            'Aqui hace la asignacion de las cantidades
            ResetGridRoomAll(intRoomType, intNumRooms, decRateWkDay, decRateWkEnd, datDateMax, intColStart, intColEnd)
        End If
        ' Disposed on both the OK and cancel paths, after every dialog control has been read.
        frmGrouRoomAll.Dispose()
    End Sub
    ''' <summary>
    ''' Picks the target row, writes the type, adults and extra adults, then fills a count and a
    ''' rate for each day from iColStart to iColEnd inclusive. The row search from row 2 stops at
    ''' the first row whose type cell is empty or equal to pnRoomType. If every row holds another
    ''' type, iRow stays 2 and row 2 is overwritten. pdDateMax is not read here.
    ''' </summary>
    Private Sub ResetGridRoomAll(ByVal pnRoomType As Int32, ByVal pnRoom As Int32, ByVal pnRateWkDay As Decimal, ByVal pnRateWkEnd As Decimal, _
                        ByVal pdDateMax As Date, Optional ByVal iColStart As Integer = 0, Optional ByVal iColEnd As Integer = 0, _
                        Optional ByVal pnAdult As Int32 = 2, Optional ByVal pnXtraAdult As Int32 = 0)
        Dim intRows As Integer, intCols As Integer
        Dim intCol As Integer, intRow As Integer, intRoom As Integer, intColEndNew As Integer
        Dim intRoomsAvail As Integer
        Dim dtAvail As DataTable, iRow As Integer = 0

        intCols = grdRmAllocation.Cols.Count - 1
        intRows = grdRmAllocation.Rows.Count - 1
        ' Sets the default target to row 2, the first data row, in case the search below finds
        ' nothing.
        iRow = iRow + 2
        ' Column 2 of Grid.
        For intRow = iRow To intRows

            If IsNothing(grdRmAllocation(intRow, 2)) OrElse grdRmAllocation.GetDataDisplay(intRow, 2) = "" Then
                iRow = intRow
                Exit For
            ElseIf grdRmAllocation(intRow, 2) = pnRoomType Then
                iRow = intRow
                Exit For
            End If

        Next intRow

        grdRmAllocation(iRow, 2) = pnRoomType
        grdRmAllocation(iRow, 3) = pnAdult
        grdRmAllocation(iRow, 4) = pnXtraAdult


        ' Ahora hay que setearle la Room Type a todos los dias desde el dia de llegada
        ' Y que no check-in hasta que la cantidad de Room Type cambie a otro Room Type

        intColEndNew = (iColEnd + 1) * 4 + 4

        ' Day k starts at column 5 + 4k. With iColStart 2 and iColEnd 5 the loop runs from 13 to
        ' 28, visiting 13, 17, 21 and 25, which are days 2 to 5.
        For intCol = (5 + 4 * iColStart) To intColEndNew Step 4


            ' Asks about one night only: from the date in header row 0 at intCol+1 to the next
            ' day.
            dtAvail = BelroVan.Business.Reservation.CheckAvailability(pnRoom,
                                                     pnRoomType,
                                                     grdRmAllocation(0, intCol + 1),
                                                     DateAdd(DateInterval.Day, 1, grdRmAllocation(0, intCol + 1)))

            If dtAvail IsNot Nothing AndAlso dtAvail.Rows.Count > 0 Then
                ' Free rooms are TotalRooms minus MaxSold, floored at 0 when oversold.
                intRoomsAvail = CInt(dtAvail.Rows(0)("TotalRooms")) - CInt(dtAvail.Rows(0)("MaxSold"))

                If intRoomsAvail < 0 Then
                    intRoomsAvail = 0
                End If

                ' With TotalRooms 50, MaxSold 45 and MaxCount 55: a request of 8 (53 is over 50
                ' but within 55) writes 5; a request of 12 (57 is over 55) writes 5; a request of
                ' 3 (48 fits) writes 3. These cases cover every returned row. No availability row
                ' leaves the count cell as it was.
                If pnRoom + CInt(dtAvail.Rows(0)("MaxSold")) > CInt(dtAvail.Rows(0)("TotalRooms")) AndAlso pnRoom + CInt(dtAvail.Rows(0)("MaxSold")) <= CInt(dtAvail.Rows(0)("MaxCount")) Then
                    grdRmAllocation(iRow, intCol) = intRoomsAvail
                ElseIf pnRoom + CInt(dtAvail.Rows(0)("MaxSold")) > CInt(dtAvail.Rows(0)("MaxCount")) Then
                    grdRmAllocation(iRow, intCol) = intRoomsAvail
                ElseIf intRoomsAvail >= pnRoom Then
                    grdRmAllocation(iRow, intCol) = pnRoom
                End If

            End If

            ' The rate is written even when no availability came back, choosing the weekend or
            ' weekday rate from the header date.
            If Cashiering.IsWeekEnd(grdRmAllocation(0, intCol + 1)) Then
                grdRmAllocation(iRow, intCol + 1) = pnRateWkEnd
            Else
                grdRmAllocation(iRow, intCol + 1) = pnRateWkDay
            End If

        Next intCol

    End Sub
    ''' <summary>
    ''' Fills rates for one room type from GetGroRoomRate across all day columns. The loop variable
    ''' named intCol walks rows here, and the search stops at the first row with no type value or
    ''' with the matching type; if none matches, it defaults to row 2. Counts and types are left
    ''' untouched.
    ''' </summary>
    Private Sub ResetGridRmAll(ByVal datBeginDate As Date, ByVal intDCodeID As Integer, ByVal intRoomTypeID As Integer, ByVal intAdult As Integer, Optional ByVal intResRateTierID As Integer = 0)
        Dim intRows As Integer, intCols As Integer, intCol As Integer, intRow As Integer
        Dim intPackage As Integer, intRoom As Integer, intColEndNew As Integer
        Dim blnExistAlloc As Boolean
        Dim objReservationDataSet As DataSet
        ' intCount is the rate column for the current day, starting at column 2 of the rate
        ' tables.
        Dim intCount As Integer = 2

        intCols = grdRmAllocation.Cols.Count - 1
        intRows = grdRmAllocation.Rows.Count - 1
        intRow = 2

        ' Column 2 of Grid.
        For intCol = 2 To intRows
            If IsNothing(grdRmAllocation(intCol, 2)) Then
                intRow = intCol
                Exit For
            ElseIf grdRmAllocation(intCol, 2) = intRoomTypeID Then
                intRow = intCol
                Exit For
            End If
        Next intCol

        ' Llamar Business para buscar la tarifa
        objReservationDataSet = BelroVan.Business.Reservation.GetGroRoomRate(datBeginDate, _
                                                                                 intDCodeID, _
                                                                                 intRoomTypeID, _
                                                                                 intAdult, _
                                                                                 0)


        ' Ahora hay que setearle la Room Type a todos los dias desde el dia de llegada
        ' Y que no check-in hasta que la cantidad de Room Type cambie a otro Room Type

        For intCol = 5 To intCols Step 4

            ' Nothing is written unless the Discounts table has a row, even when RoomRate holds
            ' values.
            If Not objReservationDataSet.Tables("Discounts") Is Nothing AndAlso objReservationDataSet.Tables("Discounts").Rows.Count > 0 Then

                ' A numeric discount value wins. Otherwise RoomRate row 1 is used, one column to
                ' the left. intCount advances only when a value is written, so a day with neither
                ' source leaves its cell as it was and the next day reads the same column.
                If IsNumeric(objReservationDataSet.Tables("Discounts").Rows(0).Item(intCount)) Then
                    grdRmAllocation(intRow, intCol + 1) = objReservationDataSet.Tables("Discounts").Rows(0).Item(intCount)
                    intCount = intCount + 1
                ElseIf Not objReservationDataSet.Tables("RoomRate") Is Nothing AndAlso objReservationDataSet.Tables("RoomRate").Rows.Count > 1 Then
                    grdRmAllocation(intRow, intCol + 1) = objReservationDataSet.Tables("RoomRate").Rows(1).Item(intCount - 1)
                    intCount = intCount + 1
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' Visits rows that have a room type. Missing adult or extra-adult values become 2 and 0, the
    ''' grid takes focus, and the scan stops at that row. An adult count of 0 becomes 2 and the scan
    ''' continues. The result is True on every path, so its effect is the defaults written into the
    ''' grid.
    ''' </summary>
    Private Function ValidateRmAllAdultsXtra() As Boolean ' Alloc Adult & XtraAdult values
        Dim intRows As Integer, intCols As Integer
        Dim intCol As Integer, intRow As Integer

        ValidateRmAllAdultsXtra = True
        intCols = grdRmAllocation.Cols.Count - 1
        intRows = grdRmAllocation.Rows.Count - 1

        ' Column 2 of Grid.
        For intRow = 2 To intRows
            If Not IsNothing(grdRmAllocation(intRow, 2)) Then

                If IsNothing(grdRmAllocation(intRow, 3)) OrElse IsNothing(grdRmAllocation(intRow, 4)) Then
                    ValidateRmAllAdultsXtra = True
                    grdRmAllocation(intRow, 3) = 2
                    grdRmAllocation(intRow, 4) = 0
                    grdRmAllocation.Focus()
                    Exit For
                ElseIf grdRmAllocation(intRow, 3) = 0 Then
                    grdRmAllocation(intRow, 3) = 2
                End If
            End If
        Next intRow

    End Function
#End Region '" Methods "

    ''' <summary>
    ''' Runs only for a valid date with a loaded allocation row. Every refusal sets Cancel, puts the
    ''' original arrival back and throws into the Catch below, which shows the message. Exceptions
    ''' raised by the business calls land in the same Catch.
    ''' </summary>
    Private Sub txtArrival_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtArrival.Validating
        If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
            If mdsFroResGro Is Nothing OrElse mdsFroResGro.Tables.Count = 0 Then Exit Sub
            If mdsFroResGro.Tables("GroupAllocation").Rows.Count = 0 Then Exit Sub

            'Si esta cambiando la fecha de llegada del grupo...
            Try
                'Si la fecha de llegada es mayor a la que esta en BD...
                If CDate(txtArrival.Text).Date > mdatOrigArrival Then
                    'Revisar si hay reservaciones perdidas...

                    If Business.Reservation.CheckActiveReservation(miGroupAllocationID, mdatOrigArrival, CDate(txtArrival.Text).AddDays(-1).Date) Then
                        ' Moving the arrival later is refused when active reservations fall
                        ' between the original arrival and the night before the new one.
                        eventArgs.Cancel = True
                        txtArrival.Text = mdatOrigArrival
                        txtArrival.Focus()
                        txtArrival.Select(0, txtArrival.TextLength)
                        ' Departure is reloaded from the dataset, and mdatOrigDeparture is updated
                        ' to match so the Catch finds no difference and keeps this value.
                        txtDeparture.Text = mdsFroResGro.Tables("GroupAllocation").Rows(0)("DepartureDate")
                        mdatOrigDeparture = CDate(txtDeparture.Text)
                        Throw New Exception(m_sMsg_There_are_Active_Reservat & vbNewLine & _
                                            m_sMsg_Change_request_denied)
                    End If
                ElseIf CDate(txtArrival.Text).Date < mdatOrigArrival Then
                    'Revisar si la fecha de llegada es menor que en BD.
                    If Globals.LicenseKey.CRZalriTro2 Then
                        'Reservas no se afectan con este cambio.

                        'Revisar si hay codigos de plan que no validan el rango de fechas
                        'en las que cahbiaria la fecha de llegada del grupo.
                        If txtDeparture.Text <> "" AndAlso IsDate(txtDeparture.Text) Then
                            'Si hay codigos de plan que no son validos..
                            If Not TwoWay.IsGroupPlanCodeAvail(miGroupAllocationID, CDate(txtArrival.Text).Date, CDate(txtDeparture.Text).Date) Then

                                'Revisar si si hay reservaciones fuera de rango tomando en cuenta la nueva fecha de llegada
                                'del grupo.
                                If Business.Reservation.CheckActiveReservation(miGroupAllocationID, mdatOrigArrival, CDate(txtDeparture.Text).Date) Then
                                    ' The plan codes do not cover the new range, and active
                                    ' reservations exist from the original arrival to departure,
                                    ' so the earlier arrival is refused.
                                    eventArgs.Cancel = True
                                    txtArrival.Text = mdatOrigArrival
                                    txtArrival.Focus()
                                    txtArrival.Select(0, txtArrival.TextLength)
                                    Throw New Exception(m_sMsg_There_are_Active_Reservat & vbNewLine & _
                                                        m_sMsg_Change_request_denied)
                                Else
                                    'Si hay codigos de plan que no applican a las fechas.
                                    If MsgBox(m_sMsg_This_date_change_will_req, (MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                                        'Cambiar fecha de salida y eliminar todos los
                                        'cuartos del grupo.
                                        mblnDropAll = True
                                        ' Accepting sets mblnDropAll. A second Yes also moves the
                                        ' departure so the stay keeps its original length.
                                        If MsgBox(m_sMsg_Do_you_want_to_change_the_dept, (MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then

                                            ' An original arrival on day 10 and departure on day
                                            ' 14 make four days. A new arrival on day 8 then gives
                                            ' a departure on day 12.
                                            txtDeparture.Text = DateAdd(DateInterval.Day, DateDiff(DateInterval.Day, mdatOrigArrival, mdatOrigDeparture), CDate(txtArrival.Text))

                                        End If

                                    Else
                                        'No hacer cambio de fecha de llegada
                                        eventArgs.Cancel = True
                                        ' Declining keeps the original arrival and reports that
                                        ' the plan code is not available.
                                        txtArrival.Text = mdatOrigArrival
                                        txtArrival.Focus()
                                        txtArrival.Select(0, txtArrival.TextLength)
                                        Throw New Exception(m_sMsg_Group_Plan_Code_not_avail & vbNewLine & _
                                                            m_sMsg_Change_request_denied)
                                    End If
                                End If

                            End If

                        End If
                    End If
                End If
            Catch ex As Exception
                ' Restores the original departure when it was changed before the failure, shows
                ' the message and marks the dates as not valid.
                If txtDeparture.Text <> "" AndAlso CDate(txtDeparture.Text) <> mdatOrigDeparture Then
                    txtDeparture.Text = mdatOrigDeparture
                End If
                MsgBox(ex.Message)
                mblnValidDates = False
            End Try

        End If
    End Sub

End Class
