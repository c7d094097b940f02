' Applies one edited row of the minimum night stay grid grdMNS to the pending update table
' m_dtMNS_Update, then mirrors the change into the availability data of TwoWay and of each channel
' module enabled in Globals.LicenseKey. The row is checked first, and the discount-code panel
' (m_dvDC) is then walked: selected rows insert or update queued rows, and unselected rows delete
' them. The room-type panel (m_dvRT) is walked only when its checkbox is ticked and the first pass
' changed nothing. Each change is committed through TwoWay.UpdateTable followed by AcceptChanges,
' and packets are queued with QueuePSTATUS and QueuePGUARANTEE. Option Compare Text makes the
' string tests below, including the GetType().Name checks, case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports System.Text

Partial Public Class frmSetRatMin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads grid row MNSRowID, whose columns are 0 date, 1 number of nights, 2 description and 3
    ''' status id. It does nothing unless m_bChanged is set. Every exit, whether by failed
    ''' validation, normal end or a logged exception, leaves m_bChanged False.
    ''' </summary>
    Private Sub ApplyChanges(ByVal MNSRowID As Integer, ByVal RTRowID As Integer)

        ' Loop row reused by both panel passes: a discount-code panel row in the first pass and a
        ' room-type panel row in the second.
        Dim drv As DataRowView
        ' Loop row over the filtered m_dvMNS_Update view, meaning the queued minimum night stay
        ' rows that match the current panel row.
        Dim drv_Choice As DataRowView
        Dim drow As DataRow

        Dim bModifiedFlag As Boolean = False
        Dim bModifiedFlagRT As Boolean = False
        ' Set by the discount-code pass whenever it inserts, edits or deletes a queued row. It
        ' suppresses the room-type pass and forces the final commit.
        Dim bModifiedFlagAll As Boolean = False
        Dim tDate As Date
        Dim nRoomType As Integer
        Dim nDiscount As Integer
        Dim nStatus As Integer

        Dim drowRT As DataRow
        Dim drowpacketPguarantee As DataRow
        Dim nMNSID As Integer

        Dim nRTID As Integer
        Dim nDiscountID As Integer
        Dim nMNSStatusID As Integer
        Dim tDate1 As Date

        ' All validation, replication and queuing happens only for an edited row. The flag is
        ' cleared afterwards, so a repeated call is a no-op.
        If m_bChanged Then

            Try

                'Check properties was entered properly

                'First check that the date field is a valid date
                If grdMNS(MNSRowID, 0) Is Nothing OrElse grdMNS(MNSRowID, 0).GetType().Name <> "DateTime" OrElse IsDate(grdMNS(MNSRowID, 0)) = False Then
                    ' Clearing the flag before returning means the rejected edit is not applied on
                    ' a later call unless the row is edited again.
                    m_bChanged = False
                    MsgBox(m_sMsg_32_Invalid_Minimum_Night_Stay_Date)
                    grdMNS.Focus()
                    Exit Sub
                End If

                'Next that number of night stays was entered and that it is > 0
                If grdMNS(MNSRowID, 1) Is Nothing OrElse grdMNS(MNSRowID, 1).GetType().Name <> "Int32" OrElse (Not IsNumeric(grdMNS(MNSRowID, 1))) OrElse CInt(grdMNS(MNSRowID, 1)) <= 0 Then
                    ' A missing, non-integer or non-positive night count is accepted only when the
                    ' status column already holds MIN_NIGHT_REMOVE_STOP_SELL. For example, a blank
                    ' night count with that status becomes 1 and the row passes. Any other status
                    ' rejects the row.
                    If Not grdMNS(MNSRowID, 3) Is Nothing AndAlso grdMNS(MNSRowID, 3).GetType().Name = "Int32" AndAlso IsNumeric(grdMNS(MNSRowID, 3)) AndAlso CInt(grdMNS(MNSRowID, 3)) = TwoWay.eTW_STATUS.MIN_NIGHT_REMOVE_STOP_SELL Then
                        ' Writes back into the grid, so later reads of column 1 and the queued row
                        ' both see 1.
                        grdMNS(MNSRowID, 1) = 1
                    Else
                        m_bChanged = False
                        MsgBox(m_sMsg_25_Invalid_Number_of_Nights)
                        grdMNS.Focus()
                        Exit Sub
                    End If
                End If

                'Next that minimum night type status was entered

                If grdMNS(MNSRowID, 3) Is Nothing OrElse grdMNS(MNSRowID, 3).GetType().Name <> "Int32" OrElse (Not IsNumeric(grdMNS(MNSRowID, 3))) OrElse CInt(grdMNS(MNSRowID, 3)) <= 0 Then
                    m_bChanged = False
                    MsgBox(m_sMsg_34_Invalid_Minimum_Night_Stay_Status)
                    grdMNS.Focus()
                    Exit Sub
                End If

                'Update from the replication panel

                If Not m_dtDC Is Nothing Then

                    ' First pass: one discount code per panel row. Each touched row either upserts
                    ' or deletes queued minimum night stay rows.
                    If m_dtDC.Rows.Count > 0 Then

                        'Look at each row in the new rate replication panel
                        'if it has been changed and is "checked"
                        m_dvDC.RowFilter = "Modified <> 0"
                        ' Setting RowFilter to "Modified <> 0" restricts the view to panel rows
                        ' the user changed. Untouched discount codes are left as they are.
                        m_dvDC.RowStateFilter = DataViewRowState.CurrentRows

                        For Each drv In m_dvDC

                            ' Selected decides the direction. A checked row writes the grid values
                            ' into the queue; an unchecked row removes its queued rows and their
                            ' availability effects.
                            If drv("Selected") Then

                                'look for other records in the minimum night stay panel
                                'that are already in the updates queue and has the same
                                'minimum stay id
                                m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows
                                ' The panel row carries the MinNightStayID of a queued row. A
                                ' match means this discount code already has a queued rule to
                                ' overwrite.
                                m_dvMNS_Update.RowFilter = "MinNightStayID=" & drv("MinNightStayID")

                                If m_dvMNS_Update.Count > 0 Then

                                    'Yes there was a row in the updates table
                                    'change them to the new information
                                    For Each drv_Choice In m_dvMNS_Update

                                        ' Only overwrites when the date cell reads as a date.
                                        ' Otherwise the queued row keeps its old values but is
                                        ' still replicated and committed below.
                                        If IsDate(Trim(grdMNS(MNSRowID, 0))) Then 'It's a MinNightStay Record

                                            drv_Choice("MinNightStayDate") = CDate(grdMNS(MNSRowID, 0))
                                            drv_Choice("MinNumberNights") = CInt(grdMNS(MNSRowID, 1))
                                            drv_Choice("MinNightStayDesc") = CStr(grdMNS(MNSRowID, 2))

                                            ' DBNull and -1 both mean no discount code, and the
                                            ' queued row stores DBNull for either.
                                            If drv("DiscountCodeID") Is System.Convert.DBNull OrElse CInt(drv("DiscountCodeID")) = -1 Then
                                                drv_Choice("DiscountCodeID") = System.Convert.DBNull
                                            Else
                                                drv_Choice("DiscountCodeID") = drv("DiscountCodeID")
                                            End If

                                            drv_Choice("StatusID") = CInt(grdMNS(MNSRowID, 3))

                                        End If

                                    Next drv_Choice


                                    'Normally, if selected, then UpdateTable is called below:
                                    'But In reset, we set drv_Choice("StatusID") above above, then call SetAvailStatus
                                    'If UpdateTable is called later at bottom, the status would be resetted back
                                    'topt he previous value in Avails and since SetAvailStatus has been called already
                                    'then Avail's value wille be same as new value, hence it won't update when called
                                    'at UpdateTable popup later
                                    'ASo to fix, call UpdateTable here to fix so it doesnt' get reset 


                                    'Replicate Min Stay
                                    TwoWay.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    ' Each licensed channel gets the same SetAvailStatus call that
                                    ' TwoWay received. After the loop, drv_Choice still refers to
                                    ' the last row the loop visited, so its date and status are
                                    ' the ones replicated.
                                    If Globals.LicenseKey.CRExpedia Then Expedia.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRSynXis Then SynXis.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRTravelClick Then TravelClick.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRGenaRes Then GenaRes.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRInnLink Then InnLink.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRWindSurfer Then WindSurfer.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRPegasus Then Pegasus.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRMakeRes Then MakeRes.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRReservIT Then InnPoints.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRBelroVan Then RateTiger.SetAvailStatus(m_Selected_RTID, drv_Choice("MinNightStayDate"), drv_Choice("StatusID"), drv("DiscountCodeID"), 0)

                                    ' AcceptChanges marks the edited rows Unchanged, so the later
                                    ' commits at the end of this row and of the method do not see
                                    ' them as pending again.
                                    TwoWay.UpdateTable(m_dtMNS_Update)
                                    m_dtMNS_Update.AcceptChanges()

                                    ' AcceptChanges keeps modified rows in the view, so index 0 is
                                    ' still the first matched queued row. Only that row gets a
                                    ' guarantee packet.
                                    drowpacketPguarantee = m_dvMNS_Update(0).Row
                                    QueuePGUARANTEE(drowpacketPguarantee)

                                    ' Marks the discount-code pass as having changed the queue.
                                    ' This skips the room-type pass and enables the final commit.
                                    bModifiedFlagAll = True

                                ElseIf IsDate(Trim(grdMNS(MNSRowID, 0))) Then 'It's a MinNightStay Record

                                    'Needs to be added to the Minimum Night Stay Table
                                    drow = m_dtMNS_Update.NewRow

                                    drow("MinNightStayDate") = CDate(grdMNS(MNSRowID, 0))
                                    drow("MinNumberNights") = CInt(grdMNS(MNSRowID, 1))
                                    drow("MinNightStayDesc") = CStr(grdMNS(MNSRowID, 2))

                                    ' m_Selected_RTID of -1 stores a DBNull room type. The removal
                                    ' branch below treats that as applying to every room type.
                                    If m_Selected_RTID <> -1 Then
                                        drow("RoomTypeID") = m_Selected_RTID
                                    Else
                                        drow("RoomTypeID") = System.Convert.DBNull
                                    End If

                                    If drv("DiscountCodeID") Is System.Convert.DBNull OrElse CInt(drv("DiscountCodeID")) = -1 Then
                                        drow("DiscountCodeID") = System.Convert.DBNull
                                    Else
                                        drow("DiscountCodeID") = drv("DiscountCodeID")
                                    End If

                                    drow("StatusID") = CInt(grdMNS(MNSRowID, 3))

                                    ' The four confirmation and cancellation code columns of the
                                    ' panel row must convert to integers. A value of 0 means none
                                    ' and is stored as DBNull; any other id is copied as is.
                                    If CInt(drv("WD_ConfirmCodeID")) = 0 Then
                                        drow("WD_ConfirmCodeID") = System.Convert.DBNull
                                    Else
                                        drow("WD_ConfirmCodeID") = drv("WD_ConfirmCodeID")
                                    End If

                                    If CInt(drv("WE_ConfirmCodeID")) = 0 Then
                                        drow("WE_ConfirmCodeID") = System.Convert.DBNull
                                    Else
                                        drow("WE_ConfirmCodeID") = drv("WE_ConfirmCodeID")
                                    End If

                                    If CInt(drv("WD_CXLCodeID")) = 0 Then
                                        drow("WD_CXLCodeID") = System.Convert.DBNull
                                    Else
                                        drow("WD_CXLCodeID") = drv("WD_CXLCodeID")
                                    End If

                                    If CInt(drv("WE_CXLCodeID")) = 0 Then
                                        drow("WE_CXLCodeID") = System.Convert.DBNull
                                    Else
                                        drow("WE_CXLCodeID") = drv("WE_CXLCodeID")
                                    End If

                                    'Handle Replicate Stuff

                                    'Replicate Min Stay (removed from avails according to status)
                                    TwoWay.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    ' Replication runs before the row is added to the table, using
                                    ' the values just set on drow and the panel row's raw discount
                                    ' id.
                                    If Globals.LicenseKey.CRExpedia Then Expedia.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRSynXis Then SynXis.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRTravelClick Then TravelClick.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRGenaRes Then GenaRes.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRInnLink Then InnLink.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRWindSurfer Then WindSurfer.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRPegasus Then Pegasus.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRMakeRes Then MakeRes.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRReservIT Then InnPoints.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)
                                    If Globals.LicenseKey.CRBelroVan Then RateTiger.SetAvailStatus(m_Selected_RTID, drow("MinNightStayDate"), drow("StatusID"), drv("DiscountCodeID"), 0)

                                    ' The row is added as Added. QueuePSTATUS gets an empty status
                                    ' string here, unlike the removal paths that append "~1" or
                                    ' "~0".
                                    m_dtMNS_Update.Rows.Add(drow)
                                    QueuePSTATUS(drow, False, "")
                                    QueuePGUARANTEE(drow)
                                    bModifiedFlagAll = True

                                End If

                                'Now look for other entries in the minimum night stay update table
                                'which have the same discount code ID and remove them (or change them) as needed

                                m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows

                                ' Selects every queued row for this date and discount code, not
                                ' only the one matched by MinNightStayID. For example, discount 5
                                ' gives "MinNightStayDate='<cell text>' AND DiscountCodeID=5",
                                ' while none gives "... AND DiscountCodeID IS NULL".
                                If IsDBNull(drv("DiscountCodeID")) OrElse CInt(drv("DiscountCodeID")) = -1 Then
                                    m_dvMNS_Update.RowFilter = "MinNightStayDate='" & Trim(grdMNS(MNSRowID, 0)) & "' AND DiscountCodeID IS NULL"
                                Else
                                    m_dvMNS_Update.RowFilter = "MinNightStayDate='" & Trim(grdMNS(MNSRowID, 0)) & "' AND DiscountCodeID=" & drv("DiscountCodeID")
                                End If

                                ' Copies the panel's confirmation and cancellation codes onto all
                                ' of those rows, with 0 again mapped to DBNull.
                                If m_dvMNS_Update.Count > 0 Then
                                    'Yes there was a row in the updates table
                                    'change them to the new confirmation code information
                                    For Each drv_Choice In m_dvMNS_Update

                                        If CInt(drv("WD_ConfirmCodeID")) = 0 Then
                                            drv_Choice("WD_ConfirmCodeID") = System.Convert.DBNull
                                        Else
                                            drv_Choice("WD_ConfirmCodeID") = drv("WD_ConfirmCodeID")
                                        End If

                                        If CInt(drv("WE_ConfirmCodeID")) = 0 Then
                                            drv_Choice("WE_ConfirmCodeID") = System.Convert.DBNull
                                        Else
                                            drv_Choice("WE_ConfirmCodeID") = drv("WE_ConfirmCodeID")
                                        End If

                                        If CInt(drv("WD_CXLCodeID")) = 0 Then
                                            drv_Choice("WD_CXLCodeID") = System.Convert.DBNull
                                        Else
                                            drv_Choice("WD_CXLCodeID") = drv("WD_CXLCodeID")
                                        End If

                                        If CInt(drv("WE_CXLCodeID")) = 0 Then
                                            drv_Choice("WE_CXLCodeID") = System.Convert.DBNull
                                        Else
                                            drv_Choice("WE_CXLCodeID") = drv("WE_CXLCodeID")
                                        End If
                                    Next drv_Choice

                                End If

                                ' Commits after each selected panel row, so the next panel row's
                                ' filters see the rows added or changed for this one.
                                TwoWay.UpdateTable(m_dtMNS_Update)
                                m_dtMNS_Update.AcceptChanges()

                            Else
                                'Selected = 0 : remove this record from the updates table
                                'if it was there
                                m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows
                                ' Unselected path: every queued row with this MinNightStayID is
                                ' undone and deleted.
                                m_dvMNS_Update.RowFilter = "MinNightStayID=" & drv("MinNightStayID")


                                For Each drv_Choice In m_dvMNS_Update

                                    'Remove these records from the availability table (if they were there)
                                    tDate = drv_Choice("MinNightStayDate")

                                    ' DBNull fields become -1 before the Remove...AvailRecords
                                    ' calls, which take plain integers.
                                    If drv_Choice("DiscountCodeID") IsNot System.Convert.DBNull Then
                                        nDiscount = drv_Choice("DiscountCodeID")
                                    Else
                                        nDiscount = -1
                                    End If

                                    If drv_Choice("RoomTypeID") IsNot System.Convert.DBNull Then
                                        nRoomType = drv_Choice("RoomTypeID")
                                    Else
                                        nRoomType = -1
                                    End If

                                    If drv_Choice("StatusID") IsNot System.Convert.DBNull Then
                                        nStatus = drv_Choice("StatusID")
                                    Else
                                        nStatus = -1
                                    End If

                                    ' A concrete room type is removed directly. A room type of -1
                                    ' is fanned out over every row of m_dtRT.
                                    If nRoomType <> -1 Then

                                        TwoWay.RemoveTWAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRExpedia Then Expedia.RemoveEXAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRSynXis Then SynXis.RemoveSYAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRTravelClick Then TravelClick.RemoveTCAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRGenaRes Then GenaRes.RemoveGRAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRInnLink Then InnLink.RemoveILAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRWindSurfer Then WindSurfer.RemoveWIAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.RemoveSMAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.RemoveEYAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRPegasus Then Pegasus.RemovePGAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRMakeRes Then MakeRes.RemoveMRAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRReservIT Then InnPoints.RemoveIPAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                        If Globals.LicenseKey.CRBelroVan Then RateTiger.RemoveVMAvailRecords(tDate, nRoomType, nDiscount, nStatus)
                                    Else
                                        'When RoomTypeID = -1 then the minimum night stay date setup applies to all room types --> remove from the avails
                                        For Each drowRT In m_dtRT.Rows
                                            ' Rows of m_dtRT whose RoomTypeID is -1 are skipped,
                                            ' so only real room types get removal calls.
                                            If drowRT("RoomTypeID") <> -1 Then
                                                TwoWay.RemoveTWAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRExpedia Then Expedia.RemoveEXAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRSynXis Then SynXis.RemoveSYAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRTravelClick Then TravelClick.RemoveTCAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRGenaRes Then GenaRes.RemoveGRAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRInnLink Then InnLink.RemoveILAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRWindSurfer Then WindSurfer.RemoveWIAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.RemoveSMAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.RemoveEYAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRPegasus Then Pegasus.RemovePGAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRMakeRes Then MakeRes.RemoveMRAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRReservIT Then InnPoints.RemoveIPAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                                If Globals.LicenseKey.CRBelroVan Then RateTiger.RemoveVMAvailRecords(tDate, drowRT("RoomTypeID"), nDiscount, nStatus)
                                            End If
                                        Next drowRT
                                    End If

                                    'Now add this row to the queue for processing if the status had changed
                                    Select Case CType(drv_Choice("StatusID"), TwoWay.eTW_STATUS)

                                        ' The packet status string is the numeric status followed
                                        ' by "~1" for the two add-stop-sell statuses and "~0" for
                                        ' remove-stop-sell. For example, a status whose value is n
                                        ' gives "n~1" when adding a stop sell. Other statuses send
                                        ' an empty string.
                                        Case TwoWay.eTW_STATUS.MIN_NIGHT_ADD_STOP_SELL, TwoWay.eTW_STATUS.MIN_NIGHT_ADD_STOP_SELL_UNTIL_ARRIVAL
                                            QueuePSTATUS(drv_Choice.Row, False, CStr(drv_Choice("StatusID")) & "~1")

                                        Case TwoWay.eTW_STATUS.MIN_NIGHT_REMOVE_STOP_SELL
                                            QueuePSTATUS(drv_Choice.Row, False, CStr(drv_Choice("StatusID")) & "~0")

                                        Case Else
                                            QueuePSTATUS(drv_Choice.Row, False, "")

                                    End Select

                                    ' Both packets are queued before Delete, because a deleted
                                    ' DataRow's current values can no longer be read.
                                    QueuePGUARANTEE(drv_Choice.Row)

                                    ' The row is only marked Deleted here. It is committed by the
                                    ' final UpdateTable at the end of the method, which
                                    ' bModifiedFlagAll enables.
                                    drv_Choice.Delete()

                                    bModifiedFlagAll = True

                                Next drv_Choice

                            End If

                        Next drv

                    End If
                End If

                ' Second pass, applied per room type: it runs only with room types loaded, the
                ' by-room-type checkbox ticked, and no change from the discount-code pass.
                If Not m_dtRT Is Nothing AndAlso m_dtRT.Rows.Count > 0 AndAlso cbMinNightByRT.Checked AndAlso cbMinNightByRT.Checked AndAlso Not bModifiedFlagAll Then

                    ' As in the first pass, only room-type rows the user touched are visited.
                    m_dvRT.RowFilter = "Modified <> 0"
                    m_dvRT.RowStateFilter = DataViewRowState.CurrentRows

                    For Each drv In m_dvRT
                        ' A selected row passes once. An unselected row repeats until
                        ' GetMinNightStayIDFrom finds no row of this rule and room type; each pass
                        ' deletes and commits the match, so the next lookup finds the next one.
                        Do
                            'look for other records that may be in the updates table
                            'that have the same RTID, mindaysnotice and minutes before
                            'and remove them

                            'Need to make sure to handle when someone is simply trying
                            'to uncheck the selected box --meaning that they will now
                            'want to delete any records that may be part of the update
                            'queue

                            ' Only the queued rows of this rule (its status and number of nights)
                            ' are looked up, so other rules of the same night are left alone.
                            m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows
                            ' Example: status 3 with 2 nights gives "StatusID=3 AND
                            ' MinNumberNights=2".
                            m_dvMNS_Update.RowFilter = "StatusID=" & CInt(grdMNS(MNSRowID, 3)) & " AND MinNumberNights=" & CInt(grdMNS(MNSRowID, 1))
                            ' ToTable copies the filtered view, so the lookup runs only over
                            ' queued rows of this rule, for the grid date and this panel row's
                            ' room type. A result of -1 means none was found.
                            nMNSID = TwoWay.GetMinNightStayIDFrom(m_dvMNS_Update.ToTable(), CDate(grdMNS(MNSRowID, 0)), CInt(drv("RoomTypeID")), -1)

                            ' An unselected room type with nothing queued is skipped, and the Do
                            ' loop ends on its first pass.
                            If nMNSID <> -1 OrElse drv("Selected") Then

                                If drv("Selected") Then

                                    m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows
                                    ' When nMNSID is -1, the filter "MinNightStayID=-1" matches
                                    ' nothing, so the count is 0 and a row is added.
                                    m_dvMNS_Update.RowFilter = "MinNightStayID=" & nMNSID

                                    ' A row is added only when no queued row for this date and
                                    ' room type was found (nMNSID -1). An existing row is left
                                    ' unchanged.
                                    If m_dvMNS_Update.Count <= 0 Then

                                        'Needs to be added to the MinStay Update Table
                                        drow = m_dtMNS_Update.NewRow

                                        drow("MinNightStayDate") = CDate(grdMNS(MNSRowID, 0))
                                        drow("MinNumberNights") = CInt(grdMNS(MNSRowID, 1))
                                        drow("MinNightStayDesc") = CStr(grdMNS(MNSRowID, 2))
                                        drow("RoomTypeID") = drv("RoomTypeID")
                                        ' Room-type rules carry no discount code. The same "none"
                                        ' is passed to SetAvailStatus as -1.
                                        drow("DiscountCodeID") = System.Convert.DBNull
                                        drow("StatusID") = CInt(grdMNS(MNSRowID, 3))
                                        ' The status packet is queued before the row joins
                                        ' m_dtMNS_Update. This path queues no guarantee packet.
                                        QueuePSTATUS(drow, False, "")

                                        'Replicate Min Stay
                                        TwoWay.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        ' Each licensed channel receives the same room type, date
                                        ' and status as the TwoWay call above it.
                                        If Globals.LicenseKey.CRExpedia Then Expedia.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRSynXis Then SynXis.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRTravelClick Then TravelClick.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRGenaRes Then GenaRes.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRInnLink Then InnLink.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRWindSurfer Then WindSurfer.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRPegasus Then Pegasus.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRMakeRes Then MakeRes.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRReservIT Then InnPoints.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)
                                        If Globals.LicenseKey.CRBelroVan Then RateTiger.SetAvailStatus(drow("RoomTypeID"), drow("MinNightStayDate"), drow("StatusID"), -1, 0)

                                        ' bModifiedFlagRT makes the final block commit this Added
                                        ' row.
                                        m_dtMNS_Update.Rows.Add(drow)
                                        bModifiedFlagRT = True

                                    End If
                                Else
                                    'Remove
                                    m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows
                                    ' This branch is reached only with nMNSID other than -1,
                                    ' because the row is unselected and the test above required a
                                    ' match.
                                    m_dvMNS_Update.RowFilter = "MinNightStayID=" & nMNSID

                                    For Each drv_Choice In m_dvMNS_Update

                                        'First remove any records that may be in the avails table because of this
                                        tDate1 = drv_Choice("MinNightStayDate")

                                        If drv_Choice("DiscountCodeID") IsNot System.Convert.DBNull Then
                                            nDiscountID = drv_Choice("DiscountCodeID")
                                        Else
                                            nDiscountID = -1
                                        End If

                                        If drv_Choice("RoomTypeID") IsNot System.Convert.DBNull Then
                                            nRTID = drv_Choice("RoomTypeID")
                                        Else
                                            nRTID = -1
                                        End If

                                        If drv_Choice("StatusID") IsNot System.Convert.DBNull Then
                                            nMNSStatusID = drv_Choice("StatusID")
                                        Else
                                            nMNSStatusID = -1
                                        End If

                                        ' The room type is passed through unchanged. A DBNull room
                                        ' type reaches these calls as -1 and is not fanned out
                                        ' over m_dtRT.
                                        TwoWay.RemoveTWAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRExpedia Then Expedia.RemoveEXAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRSynXis Then SynXis.RemoveSYAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRTravelClick Then TravelClick.RemoveTCAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRGenaRes Then GenaRes.RemoveGRAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRInnLink Then InnLink.RemoveILAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRWindSurfer Then WindSurfer.RemoveWIAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.RemoveSMAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.RemoveEYAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRPegasus Then Pegasus.RemovePGAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRMakeRes Then MakeRes.RemoveMRAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRReservIT Then InnPoints.RemoveIPAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)
                                        If Globals.LicenseKey.CRBelroVan Then RateTiger.RemoveVMAvailRecords(tDate1, nRTID, nDiscountID, nMNSStatusID)

                                        'Set up the right string for PSTATUS handling
                                        Select Case CType(drv_Choice("StatusID"), TwoWay.eTW_STATUS)

                                            Case TwoWay.eTW_STATUS.MIN_NIGHT_ADD_STOP_SELL, TwoWay.eTW_STATUS.MIN_NIGHT_ADD_STOP_SELL_UNTIL_ARRIVAL
                                                QueuePSTATUS(drv_Choice.Row, False, CStr(drv_Choice("StatusID")) & "~1")

                                            Case TwoWay.eTW_STATUS.MIN_NIGHT_REMOVE_STOP_SELL
                                                QueuePSTATUS(drv_Choice.Row, False, CStr(drv_Choice("StatusID")) & "~0")

                                            Case Else
                                                QueuePSTATUS(drv_Choice.Row, False, "")

                                        End Select


                                        ' Deleting and committing inside the loop is what makes
                                        ' the next GetMinNightStayIDFrom lookup skip this row.
                                        ' Without the commit the Do loop would keep finding the
                                        ' same row.
                                        drv_Choice.Delete()
                                        bModifiedFlagRT = True
                                        TwoWay.UpdateTable(m_dtMNS_Update)
                                        m_dtMNS_Update.AcceptChanges()
                                    Next drv_Choice

                                End If

                            End If

                        Loop Until nMNSID = -1 OrElse drv("Selected")

                    Next drv

                End If


                ' Runs one more commit when either pass changed the queue. This persists the
                ' deletions from the unselected discount-code path and any rows still pending.
                If bModifiedFlag Or bModifiedFlagRT Or bModifiedFlagAll Then
                    TwoWay.UpdateTable(m_dtMNS_Update)
                    m_dtMNS_Update.AcceptChanges()
                End If

            Catch ex As Exception
                ' Any failure in validation, replication or the commits is only logged, with the
                ' form and method names and the exception message. The user sees no message, and
                ' work done before the failure is not rolled back here.
                ErrorLog.WriteEntry("frmSetRatMin", "ApplyChanges", ex.Message)
            End Try

        End If

        ' Reached on normal completion and after a logged exception. The next call does nothing
        ' until an edit sets m_bChanged again.
        m_bChanged = False

    End Sub

End Class
