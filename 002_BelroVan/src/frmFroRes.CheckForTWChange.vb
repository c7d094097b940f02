' Compares the reservation being edited on the form with the mTW_ snapshot fields and decides
' whether to send a two-way interface update, an MCI room-assignment message, or both. Two flags
' hold the outcome. lbSend triggers Reservation.SendTwoWayUpdates, then StoreForTW_Change and the
' optional device-server notices. lbSendMCIRoomAsgn triggers TwoWay.MCI_SendRoomAssignment on its
' own. Current values come from the mdsFroRes tables, the room and rate combo boxes,
' gResID/gResGroupID and fresh lookups of rate tiers, promo code and special requests. Option
' Compare Text makes every string comparison here case-insensitive, so a change only in the letter
' case of a name, email or comment is not treated as a change.
Option Compare Text

Imports System.Windows.Forms
Imports System
Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region " Propeties "


#End Region

#Region " Windows Form Designer generated code "

#End Region

    Private Sub CheckForTW_Change()

        Dim ldsRD As DataSet
        Dim lbSend As Boolean = False
        Dim lbIsStartOrEndChanged As Boolean = False
        Dim llNewArrived, llNewDepart As Date
        ' Set independently of lbSend, both by the MCI block and by some branches of the general
        ' comparison chain.
        Dim lbSendMCIRoomAsgn As Boolean = False

        ' Nothing is compared for a reservation not yet saved, for status 5, or when the snapshot
        ' holds no guest history ID (0).
        If mbNewRes = True OrElse miResStatus = 5 OrElse mTW_GuestHistoryID = 0 Then Exit Sub

        Try
            ' Only the first Reservation row is read, so the table must hold at least one row;
            ' otherwise the indexer throws and the Catch rethrows.
            Dim ldrRes As DataRow = mdsFroRes.Tables("Reservation").Rows(0)
            Dim liNewRoomID As Integer = cboRoomType.SelectedValue

            ' Only the date part is kept for the values sent as NewData, but the change tests
            ' below compare the snapshot with the full DateTime, so a differing time of day also
            ' counts as a change.
            llNewArrived = CDate(ldrRes("ArrivalDate")).Date
            llNewDepart = CDate(ldrRes("DepartureDate")).Date

            ' MCI detection runs only when this licence flag is set and MCI is enabled; otherwise
            ' only the general chain below can set lbSendMCIRoomAsgn.
            If (Globals.LicenseKey.CRBestWestern2 AndAlso
               Business.TwoWay.IsMCIEnabled()) Then

                ' Restricted to reservation status IDs 4, 3 and 1.
                If (CInt(ldrRes("ResStatusID")) = 4 OrElse CInt(ldrRes("ResStatusID")) = 3 OrElse CInt(ldrRes("ResStatusID")) = 1) Then

                    Dim lbIsCorpDate As Boolean = False

                    'check the corp date flag
                    If Not IsDBNull(ldrRes("FolioUUID")) Then
                        ' A non-empty FolioUUID on the reservation row is enough to set the flag;
                        ' DBNull and an empty string both leave it False.
                        If CStr(ldrRes("FolioUUID")) <> "" Then
                            lbIsCorpDate = True
                        End If
                    End If

                    'against the movie corp date
                    If lbIsCorpDate = False Then
                        ' The lookup table, filtered by this ResID, is consulted only when arrival
                        ' is after maDate; a Nothing result or zero rows leaves the flag False.
                        If llNewArrived > maDate.Date Then
                            Dim ldtLookup As DataTable = Reservation.CentralResConfNumberLookupTable("ResID = " & CInt(ldrRes("ResID")).ToString)
                            If Not ldtLookup Is Nothing Then
                                If ldtLookup.Rows.Count > 0 Then
                                    If Not IsDBNull(ldtLookup.Rows(0)("FolioUUID")) Then
                                        If ldtLookup.Rows(0)("FolioUUID").ToString <> "" Then
                                            lbIsCorpDate = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' The arrival must be on or before maDate, or a FolioUUID must have been
                    ' found; otherwise no MCI comparison is made at all.
                    If llNewArrived <= maDate.Date OrElse lbIsCorpDate = True Then
                        ' Unlike the general chain, this compares the checked-in room combo with
                        ' mTW_RoomID instead of comparing room types.
                        If (mTW_RoomID <> cboRoomCheckedIn.SelectedValue OrElse
                            mTW_ArrivalDate <> CDate(ldrRes("ArrivalDate")) OrElse
                            mTW_DepartureDate <> CDate(ldrRes("DepartureDate")) OrElse
                            mTW_GroupID <> gResGroupID OrElse
                            mTW_NumAdults <> CInt(ldrRes("Adults")) OrElse
                            mTW_NumRooms <> CInt(ldrRes("NoRoomResvd"))) Then

                            lbSendMCIRoomAsgn = True

                        ElseIf IsDBNull(ldrRes("Kids")) = False AndAlso
                            Not mTW_NumKids = CInt(ldrRes("Kids")) Then
                            lbSendMCIRoomAsgn = True
                        ElseIf IsDBNull(ldrRes("Kids")) AndAlso mTW_NumKids <> 0 Then
                            lbSendMCIRoomAsgn = True
                        Else
                            With mdsFroRes.Tables("GuestHistory").Rows(0)
                                If Not IsDBNull(.Item("FranchiseMemberCode")) Then
                                    ' Utility.OnlyNumeric reduces the member code to its digits
                                    ' before comparing, so separators or letters in the stored
                                    ' value do not count as a change; a DBNull code matches only
                                    ' an empty snapshot code.
                                    If mTW_FranchiseMemberCode <> Utility.OnlyNumeric(.Item("FranchiseMemberCode") & "") Then lbSendMCIRoomAsgn = True
                                ElseIf mTW_FranchiseMemberCode <> "" Then
                                    lbSendMCIRoomAsgn = True
                                End If

                                If mTW_GuestEMail <> CStr(.Item("Email") & "") Then lbSendMCIRoomAsgn = True

                            End With
                        End If
                    End If
                End If
            End If

            ' This ElseIf chain stops at the first difference, so its order decides the flags. A
            ' room-type or date change sets lbIsStartOrEndChanged, which is passed on as
            ' ShouldProcessPRSADJ, but does not itself set lbSendMCIRoomAsgn even if adults or
            ' kids also changed. Comment, travel agent and source code changes set only lbSend.
            If mTW_RoomTypeID <> cboRoomType.SelectedValue Then
                lbSend = True
                lbIsStartOrEndChanged = True
            ElseIf mTW_ArrivalDate <> CDate(ldrRes("ArrivalDate")) OrElse
              mTW_DepartureDate <> CDate(ldrRes("DepartureDate")) Then
                lbSend = True
                lbIsStartOrEndChanged = True
            ElseIf mTW_GroupID <> gResGroupID Then
                lbSend = True
                lbSendMCIRoomAsgn = True
            ElseIf mTW_NumAdults <> CInt(ldrRes("Adults")) OrElse
                mTW_NumRooms <> CInt(ldrRes("NoRoomResvd")) Then
                lbSend = True
                lbSendMCIRoomAsgn = True


            ElseIf mTW_Comments <> CStr(ldrRes("Comments") & "") Then
                lbSend = True
            ElseIf (IsDBNull(ldrRes("Kids")) = False AndAlso
            Not mTW_NumKids = CInt(ldrRes("Kids"))) OrElse
            (IsDBNull(ldrRes("Kids")) AndAlso mTW_NumKids <> 0) Then
                lbSend = True
                lbSendMCIRoomAsgn = True


            ElseIf (IsDBNull(ldrRes("TravelAgentID")) = False AndAlso
            (mTW_TravelAgentID <> CInt(ldrRes("TravelAgentID")))) OrElse
            (IsDBNull(ldrRes("TravelAgentID")) AndAlso mTW_TravelAgentID <> 0) Then
                ' TravelAgentID and SourceCodeID follow the same rule as Kids: DBNull matches a
                ' snapshot value of 0.
                lbSend = True
            ElseIf (IsDBNull(ldrRes("SourceCodeID")) = False AndAlso
            mTW_SourceCodeID <> CInt(ldrRes("SourceCodeID"))) OrElse
            (IsDBNull(ldrRes("SourceCodeID")) AndAlso mTW_SourceCodeID <> 0) Then
                lbSend = True


            Else

                'Guest info
                With mdsFroRes.Tables("GuestHistory").Rows(0)
                    ' A different guest history ID or name sets only lbSend; Exit Try jumps past
                    ' every remaining check straight to the sending code after End Try.
                    If (mTW_GuestHistoryID <> CInt(.Item("GuestHistoryID"))) OrElse
                       (mTW_GuestLName <> CStr(.Item("LastName"))) OrElse
                       (mTW_GuestFName <> CStr(.Item("FirstName"))) Then
                        lbSend = True ' New Guest 
                        Exit Try
                    ElseIf IsDBNull(.Item("FranchiseMemberCode")) = False Then
                        If (mTW_FranchiseMemberCode <> Utility.OnlyNumeric(.Item("FranchiseMemberCode") & "")) Then
                            lbSend = True
                            lbSendMCIRoomAsgn = True
                            Exit Try
                        End If
                    ElseIf mTW_FranchiseMemberCode <> "" Then
                        lbSend = True
                        lbSendMCIRoomAsgn = True
                        Exit Try
                    End If

                    ' Email is reached only when the member-code tests above found no difference.
                    If mTW_GuestEMail <> CStr(.Item("Email") & "") Then
                        lbSend = True
                        lbSendMCIRoomAsgn = True
                        Exit Try
                    End If
                End With

                'Payment method
                If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                    ' Payment comparison is skipped when there is no sub-folio row, and only the
                    ' first row is compared.
                    With mdsFroRes.Tables("ReservationSubFolio").Rows(0)
                        If CDbl(mTW_PaymentMethodID) <> CInt(.Item("PaymentMethodID")) Then
                            lbSend = True
                            Exit Try
                        Else
                            ' Card number and expiry are compared only when the snapshot payment
                            ' method ID is 16 and a CCAuth row exists.
                            If CInt(mTW_PaymentMethodID) = 16 Then
                                If mdsFroRes.Tables("CCAuth").Rows.Count > 0 Then

                                    If (mTW_CCNum <> CStr(mdsFroRes.Tables("CCAuth").Rows(0).Item("CCNum"))) OrElse
                                        (mTW_ExpDate <> CStr(mdsFroRes.Tables("CCAuth").Rows(0).Item("ExpDate"))) Then
                                        lbSend = True
                                        Exit Try
                                    End If
                                End If
                            End If
                        End If
                    End With
                End If

                'Pricing and discount
                Dim lcRoomRate, lcNewRoomRate As Decimal

                ' Rate tiers are reloaded with GetRateDetails(gResID, 1), and each tier is matched
                ' by date against the mTW_RoomRates snapshot table; a tier date missing from the
                ' snapshot forces a send.
                ldsRD = Reservation.GetRateDetails(gResID, 1)
                If Not ldsRD Is Nothing Then

                    If ldsRD.Tables.Count > 0 AndAlso ldsRD.Tables("ResRateTier").Rows.Count > 0 Then


                        For Each lResRateTierRow As DataRow In ldsRD.Tables("ResRateTier").Rows
                            ' The date is formatted MM/dd/yyyy with the invariant culture because
                            ' DataTable.Select date literals between # signs expect that order
                            ' whatever the machine's culture.
                            Dim TWResResRow As DataRow() = mTW_RoomRates.Select("TierDate = #" & CDate(lResRateTierRow("TierDate")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

                            If TWResResRow.Length > 0 Then

                                'new room rate processing
                                If Not IsDBNull(TWResResRow(0).Item("OverrideRate")) AndAlso CDec(TWResResRow(0).Item("OverrideRate")) <> 0 Then
                                    ' Effective rate from the snapshot row: a non-zero override
                                    ' wins. Otherwise it is the room rate less a percentage
                                    ' (rounded to 2 places) or a flat amount, when a discount code
                                    ' is present. Example: rate 120 with 15 percent gives 120 - 18
                                    ' = 102.00; with amount 10 instead it gives 110.
                                    lcNewRoomRate = CDec(TWResResRow(0).Item("OverrideRate"))
                                Else
                                    lcNewRoomRate = CDec(TWResResRow(0).Item("RoomRate"))

                                    If Not IsDBNull(TWResResRow(0).Item("DiscountCodeID")) Then 'has a discount code
                                        If Not IsDBNull(TWResResRow(0).Item("DiscountPercentage")) AndAlso
                                            CDec(TWResResRow(0).Item("DiscountPercentage")) <> 0 Then  'is percentage
                                            'Percentage specified, calculate
                                            lcNewRoomRate = VM_Round(lcNewRoomRate - lcNewRoomRate * (CDec(TWResResRow(0).Item("DiscountPercentage")) / 100), 2)
                                        ElseIf Not IsDBNull(TWResResRow(0).Item("DiscountAmount")) AndAlso
                                            CDec(TWResResRow(0).Item("DiscountAmount")) <> 0 Then  'is amount
                                            'Discount amount specified, calculate
                                            lcNewRoomRate -= CDec(TWResResRow(0).Item("DiscountAmount"))
                                        End If
                                    End If
                                End If

                                'old room rate processing
                                If Not IsDBNull(lResRateTierRow.Item("OverrideRate")) AndAlso CDec(lResRateTierRow.Item("OverrideRate")) <> 0 Then
                                    ' The same rule is applied to the freshly loaded tier row, so
                                    ' both sides are compared as final nightly amounts.
                                    lcRoomRate = CDec(lResRateTierRow.Item("OverrideRate"))
                                Else
                                    lcRoomRate = CDec(lResRateTierRow.Item("RoomRate"))

                                    If Not IsDBNull(lResRateTierRow.Item("DiscountCodeID")) Then 'has a discount code
                                        If Not IsDBNull(lResRateTierRow.Item("DiscountPercentage")) AndAlso
                                            CDec(lResRateTierRow.Item("DiscountPercentage")) <> 0 Then  'is percentage
                                            'Percentage specified, calculate
                                            lcRoomRate = VM_Round(lcRoomRate - lcRoomRate * (CDec(lResRateTierRow.Item("DiscountPercentage")) / 100), 2)
                                        ElseIf Not IsDBNull(lResRateTierRow.Item("DiscountAmount")) AndAlso
                                            CDec(lResRateTierRow.Item("DiscountAmount")) <> 0 Then  'is amount
                                            'Discount amount specified, calculate
                                            lcRoomRate -= CDec(lResRateTierRow.Item("DiscountAmount"))
                                        End If
                                    End If
                                End If

                                ' The first tier whose effective rate differs ends the checks.
                                If lcRoomRate <> lcNewRoomRate Then
                                    lbSend = True
                                    Exit Try
                                End If

                            Else
                                lbSend = True
                                Exit Try
                            End If

                        Next

                    End If

                End If

                ' Promo code, rate type and special requests are compared only after every tier
                ' rate matched.
                If mTW_DiscountCode <> TwoWay.GetTWPromoCode(gResID) Then
                    lbSend = True
                ElseIf mTW_RateType <> cboRateType.SelectedValue Then
                    'Request Type
                    lbSend = True
                Else
                    Dim ldsRequests As DataSet
                    ldsRequests = Reservation.GetSpecialRequest(gResID, 0)
                    ' Only the row count of special requests is compared, so replacing one request
                    ' with another is not detected.
                    If mTW_NumRequests <> ldsRequests.Tables("SpecialRequest").Rows.Count Then
                        lbSend = True
                    End If
                End If

            End If

        Catch ex As Exception

            Throw ex

        End Try

        ' All sends happen after the Try, so an exception during the comparisons propagates and
        ' nothing is sent.
        If lbSend Then

            ' OldData carries the snapshot dates and room type, and NewData carries the date-only
            ' arrival/departure and the current combo room type. The & concatenation turns a
            ' DBNull CentralConfNumber into an empty string.
            Reservation.SendTwoWayUpdates(
                New Reservation.SendTwoWayUpdatesParamModel With {
                    .ResId = gResID,
                    .CentralConfNumber = CStr(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralConfNumber") & ""),
                    .ShouldProcessPRSADJ = lbIsStartOrEndChanged,
                    .IsLicensedForInterface = Globals.LicenseKey.CRBestWestern2,
                    .GroupId = gResGroupID,
                    .OldData = New Reservation.UpdateTwoWayRequestData With {
                        .ArrivalDate = mTW_ArrivalDate,
                        .DepartureDate = mTW_DepartureDate,
                        .RoomTypeId = mTW_RoomTypeID},
                    .NewData = New Reservation.UpdateTwoWayRequestData With {
                        .ArrivalDate = llNewArrived,
                        .DepartureDate = llNewDepart,
                        .RoomTypeId = cboRoomType.SelectedValue}})

            ' Runs only when an update was sent and SendTwoWayUpdates returned without throwing.
            StoreForTW_Change()

            'DigitalAlchemy Device Server call to update networked DA systems
            If Globals.LicenseKey.DigitalAlchemy Then
                ' Each device-server notice depends on its own licence flag and goes out only
                ' together with the two-way update.
                Globals.DeviceServer.sbSendDA(enFNCodesToDA.DA_SaveReservationChangeForGroupSend, gResID)
            End If

            If Globals.LicenseKey.Cendyn Then
                Globals.DeviceServer.sbSendCD(enFNCodesToCD.Cendyn_SaveReservationChangeForGroupSend, gResID)
            End If

        End If

        ' Sent whenever the flag is set, even when lbSend is False, using the checked-in room
        ' combo value.
        If lbSendMCIRoomAsgn = True Then
            TwoWay.MCI_SendRoomAssignment(cboRoomCheckedIn.SelectedValue, gResID)

        End If

    End Sub


End Class
