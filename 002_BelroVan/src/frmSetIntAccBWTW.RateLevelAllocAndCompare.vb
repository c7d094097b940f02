' Manages rate-level room allocations for the selected season and room type, and opens a check
' that compares rate-level data. PopulateRoomAllocationsBasedOnRateLevel loads rate-level rows
' from the business layer into grdTWRateLevelAlloc. ApplyRateLevelDiscounts reads the rows flagged
' in grid column 4 and turns them into deleted, updated or added rate-level rows, queueing a
' command string in m_aCmdList for each. The grid columns hold the TW_RateLevelID (or -1), the
' allocated check, the code, the room count, the edit flag and the RateLevelID.
' btnRateLevelAlloc_Click must apply edits before repopulating, because repopulating clears the
' grid and its edit flags.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports BelroVan.Business

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"


#End Region

#Region "Form Variables"

#End Region

#Region "Form Level Variables"

#End Region

#Region "Populate Grids bases on Rate Level"
    ''' <summary>
    ''' Rebuilds the allocation grid for the current season and room type. bFormLoaded is held False
    ''' during the rebuild and restored at the end, so code that checks the flag sees the form as
    ''' not loaded while cells are written.
    ''' </summary>
    Private Sub PopulateRoomAllocationsBasedOnRateLevel()
        Dim iVMRTId As Integer
        Dim i As Integer
        Dim bPrevFormLoaded As Boolean

        bPrevFormLoaded = bFormLoaded
        bFormLoaded = False

        mdtRateLevelAlloc.Clear()

        Me.grdTWRateLevelAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ' Leaves the header row plus one row, which SetRLAllocGridRowHeader then labels.
        grdTWRateLevelAlloc.Rows.Count = 2

        SetRLAllocGridRowHeader()

        ' With no BW room type but a VM room type selected, the panel is shown disabled and no
        ' rows are loaded.
        If m_iSelected_BWRTID = -1 AndAlso m_iSelected_VMRTID <> -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        Else
            GroupBox6.Visible = False
            GroupBox6.Enabled = False

            iVMRTId = BelroVan.Business.TwoWay.GetVMRoomTypeID(m_iSelected_BWRTID)

            ' A zero room type ID is turned into -1, which selects the all-room-types branch
            ' below.
            If iVMRTId = 0 Then
                iVMRTId = -1
            End If

            mdtRateLevelAlloc = BelroVan.Business.TwoWay.GetRateLevelBySeasonRT(m_iSelectedSeasonID, iVMRTId)

            i = 0

            bFormLoaded = False
            While i < mdtRateLevelAlloc.Rows.Count
                ' Rows with no CodeTW and LVLA rows are skipped, so later rows still write to
                ' i + 1 and leave empty grid rows behind.
                If mdtRateLevelAlloc.Rows(i)("CodeTW") IsNot Nothing AndAlso mdtRateLevelAlloc.Rows(i)("CodeTW") IsNot DBNull.Value AndAlso CStr(mdtRateLevelAlloc.Rows(i)("CodeTW")) <> "LVLA" Then
                    ' Grows the grid so that row i + 1 exists. For example, table row 4 writes to
                    ' grid row 5 with the count set to 7, and RemoveBlankRowsInRateLevelGrid
                    ' clears the surplus afterwards.
                    grdTWRateLevelAlloc.Rows.Count = i + 3
                    If iVMRTId > 0 Then
                        ' A row is shown as allocated only when it belongs to this season and room
                        ' type and has a real TW_RateLevelID. Any other row shows -1, unchecked
                        ' and "0".
                        If CInt(mdtRateLevelAlloc.Rows(i)("TW_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtRateLevelAlloc.Rows(i)("RoomTypeID")) = iVMRTId AndAlso CInt(mdtRateLevelAlloc.Rows(i)("TW_RateLevelID")) <> -1 Then
                            grdTWRateLevelAlloc.Item(i + 1, 0) = CInt(mdtRateLevelAlloc.Rows(i)("TW_RateLevelID"))
                            grdTWRateLevelAlloc.Item(i + 1, 1) = True
                            grdTWRateLevelAlloc.Item(i + 1, 3) = CStr(mdtRateLevelAlloc.Rows(i)("Allocated"))
                        Else
                            grdTWRateLevelAlloc.Item(i + 1, 0) = -1
                            grdTWRateLevelAlloc.Item(i + 1, 1) = False
                            grdTWRateLevelAlloc.Item(i + 1, 3) = "0"
                        End If
                    ElseIf iVMRTId = 0 Or iVMRTId = -1 Then '- all room types.
                        ' For all room types, only rows whose RoomTypeID is null or -1 count as
                        ' allocated.
                        If CInt(mdtRateLevelAlloc.Rows(i)("TW_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtRateLevelAlloc.Rows(i)("TW_RateLevelID")) <> -1 AndAlso (mdtRateLevelAlloc.Rows(i)("RoomTypeID") Is DBNull.Value OrElse CInt(mdtRateLevelAlloc.Rows(i)("RoomTypeID")) = -1) Then
                            grdTWRateLevelAlloc.Item(i + 1, 0) = CInt(mdtRateLevelAlloc.Rows(i)("TW_RateLevelID"))
                            grdTWRateLevelAlloc.Item(i + 1, 1) = True
                            grdTWRateLevelAlloc.Item(i + 1, 3) = CStr(mdtRateLevelAlloc.Rows(i)("Allocated"))
                        Else
                            grdTWRateLevelAlloc.Item(i + 1, 0) = -1
                            grdTWRateLevelAlloc.Item(i + 1, 1) = False
                            grdTWRateLevelAlloc.Item(i + 1, 3) = "0"
                        End If
                    End If
                    grdTWRateLevelAlloc.Item(i + 1, 2) = CStr(mdtRateLevelAlloc.Rows(i)("CodeTW"))

                    ' Clears the edit flag, so the rebuilt grid carries no pending changes for
                    ' ApplyRateLevelDiscounts.
                    grdTWRateLevelAlloc.Item(i + 1, 4) = False

                    ' Keeps the RateLevelID, which ApplyRateLevelDiscounts needs when it adds a
                    ' new rate-level row.
                    grdTWRateLevelAlloc.Item(i + 1, 5) = CInt(mdtRateLevelAlloc.Rows(i)("RateLevelID"))

                End If
                i += 1
            End While
            ' Sorts by the code column. Empty rows left by skipped records are removed just after.
            grdTWRateLevelAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

            GroupBox6.Enabled = True
            grdTWRateLevelAlloc.Visible = True
            grdTWRateLevelAlloc.Enabled = True
            RemoveBlankRowsInRateLevelGrid()

        End If

        bFormLoaded = bPrevFormLoaded

    End Sub

    ''' <summary>
    ''' Writes grid edits back to the rate-level rows of the selected season. Rows for this room
    ''' type, or rows with a null RoomTypeID when the ID is -1, go in dtencomRL, and the rest go in
    ''' dtothrRL. Only grid rows with the column 4 flag set and a numeric column 0 are processed. A
    ''' known row that is unchecked is deleted, a known row that is checked has its count updated,
    ''' and an unknown row (-1) that is checked is added. Each case queues a command string.
    ''' </summary>
    Private Sub ApplyRateLevelDiscounts()
        Dim dtRateLevel As New DataTable
        Dim dtencomRL As New DataTable
        Dim dtothrRL As New DataTable
        Dim i As Integer
        Dim drwEdit As DataRowView
        Dim dr As DataRow
        Dim blnUpd As Boolean, blnUpdE As Boolean
        Dim iVMRTID As Integer
        Dim sCmd As String
        Dim dvEdit As DataView
        Dim dvothrRL As DataView

        If m_iSelectedSeasonID > 0 Then
            iVMRTID = BelroVan.Business.TwoWay.GetVMRoomTypeID(m_iSelected_BWRTID)


            If iVMRTID = 0 Then
                iVMRTID = -1
            End If
            ' Also updates the form-level VM room type ID as a side effect.
            m_iSelected_VMRTID = iVMRTID

            If iVMRTID = -1 Then
                dtencomRL = BelroVan.Business.TwoWay.GetRateLevel(" WHERE TW_SeasonID = " & m_iSelectedSeasonID & " AND RoomTypeID Is Null ")
                dtothrRL = BelroVan.Business.TwoWay.GetRateLevel(" WHERE TW_SeasonID = " & m_iSelectedSeasonID & " AND RoomTypeID Is Not Null ")
            Else
                dtencomRL = BelroVan.Business.TwoWay.GetRateLevel(" WHERE TW_SeasonID = " & m_iSelectedSeasonID & " AND RoomTypeID = " & iVMRTID)
                dtothrRL = BelroVan.Business.TwoWay.GetRateLevel(" WHERE TW_SeasonID = " & m_iSelectedSeasonID & " AND RoomTypeID <> " & iVMRTID)
            End If

            i = 1
            blnUpd = False
            blnUpdE = False
            Do While i < grdTWRateLevelAlloc.Rows.Count
                If grdTWRateLevelAlloc.Item(i, 4) AndAlso IsNumeric(CStr(grdTWRateLevelAlloc.Item(i, 0))) Then
                    ' Finds the stored rows for this grid row's TW_RateLevelID.
                    dvEdit = New DataView(dtencomRL, "TW_RateLevelID=" & grdTWRateLevelAlloc.Item(i, 0), "TW_RateLevelID", DataViewRowState.CurrentRows)
                    dvothrRL = New DataView(dtothrRL)

                    If CInt(grdTWRateLevelAlloc.Item(i, 0)) <> -1 Then
                        If Not CBool(grdTWRateLevelAlloc.Item(i, 1)) Then
                            For Each drwEdit In dvEdit
                                ' The command has the form season start~season end~room type~code,
                                ' with dates as MM/dd/yy. It is inserted at index 0, so the newest
                                ' command comes first.
                                sCmd = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iVMRTID) & "~" & CStr(grdTWRateLevelAlloc.Item(i, 2))
                                m_aCmdList.Insert(0, New ComboArray(sCmd, 3))

                                drwEdit.BeginEdit()
                                drwEdit.Delete()
                                drwEdit.EndEdit()
                            Next
                        Else
                            sCmd = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iVMRTID) & "~" & CStr(grdTWRateLevelAlloc.Item(i, 2))
                            m_aCmdList.Insert(0, New ComboArray(sCmd, 3))

                            m_RowRT = grdTWRT.Row
                            ' Caps the count at the room total of the selected room type row. For
                            ' example, 12 allocated against 10 rooms becomes 10.
                            If m_RowRT > 0 Then
                                'if number of rooms for allocation is larger we adjust it to equal to the store values.
                                If CInt(grdTWRateLevelAlloc.Item(i, 3)) > CInt(grdTWRT.Item(m_RowRT, 2)) Then
                                    grdTWRateLevelAlloc.Item(i, 3) = CInt(grdTWRT.Item(m_RowRT, 2))
                                End If
                            Else
                                ' With no room type row selected, the room total is taken from
                                ' mdtTWRT for the selected BW room type instead.
                                Dim dvRoomTypes As New DataView(mdtTWRT, "TW_RoomTypeID=" & m_iSelected_BWRTID, "TW_RoomTypeID", DataViewRowState.CurrentRows)
                                Dim drwRoomTypes As DataRowView

                                For Each drwRoomTypes In dvRoomTypes
                                    If CInt(grdTWRateLevelAlloc.Item(i, 3)) > CInt(drwRoomTypes("TotalNumberRooms")) Then
                                        grdTWRateLevelAlloc.Item(i, 3) = CInt(drwRoomTypes("TotalNumberRooms"))
                                    End If
                                Next
                            End If

                            For Each drwEdit In dvEdit
                                drwEdit.BeginEdit()

                                drwEdit.Item("Allocated") = CInt(grdTWRateLevelAlloc.Item(i, 3))

                                drwEdit.EndEdit()
                            Next
                        End If

                        grdTWRateLevelAlloc.Item(i, 0) = -1
                        grdTWRateLevelAlloc.Item(i, 4) = False
                        blnUpd = True

                    ElseIf CInt(grdTWRateLevelAlloc.Item(i, 0)) = -1 Then
                        If CBool(grdTWRateLevelAlloc.Item(i, 1)) Then
                            sCmd = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iVMRTID) & "~" & CStr(grdTWRateLevelAlloc.Item(i, 2))
                            m_aCmdList.Insert(0, New ComboArray(sCmd, 3))
                            blnUpd = True

                            dr = dtencomRL.NewRow

                            ' A new row gets a null RoomTypeID when no specific room type applies,
                            ' which matches how dtencomRL was filtered.
                            dr.Item("TW_SeasonID") = m_iSelectedSeasonID
                            If iVMRTID > 0 Then
                                dr.Item("RoomTypeID") = iVMRTID
                            Else
                                dr.Item("RoomTypeID") = System.DBNull.Value
                            End If

                            dr.Item("RateLevelID") = CInt(grdTWRateLevelAlloc.Item(i, 5))
                            dr.Item("Allocated") = CInt(grdTWRateLevelAlloc.Item(i, 3))
                            dtencomRL.Rows.Add(dr)
                        End If
                        grdTWRateLevelAlloc.Item(i, 0) = 0
                        grdTWRateLevelAlloc.Item(i, 4) = False
                        blnUpd = True
                    End If
                End If
                ' Clears the flag on every row, so each edit is applied only once.
                grdTWRateLevelAlloc.Item(i, 4) = False
                i = i + 1
            Loop

            ' blnUpd is set by each processed row, so dtencomRL is saved only when at least one
            ' flagged row was handled. AcceptChanges then marks the saved rows as unchanged.
            If blnUpd Then
                BelroVan.Business.TwoWay.UpdateTable(dtencomRL)
                dtencomRL.AcceptChanges()
            End If

            If blnUpdE Then
                BelroVan.Business.TwoWay.UpdateTable(dtothrRL)
                dtothrRL.AcceptChanges()
            End If
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Applies pending discounts, then rate-level edits (only while the rate-level panel is shown
    ''' and enabled), then room types and seasons, and then saves. After that it toggles between the
    ''' rate-level panel and GroupBox6. Any exception is shown in a message box, and the steps after
    ''' the failing one are skipped.
    ''' </summary>
    Private Sub btnRateLevelAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRateLevelAlloc.Click
        Try
            ApplyDiscounts()
            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
                ApplyRateLevelDiscounts()
            End If
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            If Not GrpRateLevel.Visible Then
                ' Opening the panel clears the selected BW room type before the grid is filled.
                m_iSelected_BWRTID = 0
                GrpRateLevel.Visible = True
                GrpRateLevel.Enabled = True
                GrpRateLevel.BringToFront()
                mblnRLAllocGridLoad = True
                PopulateRoomAllocationsBasedOnRateLevel()
            Else
                GrpRateLevel.Visible = False
                GroupBox6.Visible = True
                GroupBox6.BringToFront()
                mblnRLAllocGridLoad = False
            End If

            PopulateRoomTypes()

        Catch ex As Exception
            MsgBox(ex.Message)


        End Try



    End Sub


    ''' <summary>
    ''' Builds five comparison tables with GetRLCheckConversion and shows them in a modal
    ''' frmShowCRSVsPMSGrid. It is placed from this form's screen position and disposed once closed.
    ''' </summary>
    Private Sub pbCheckCompare_Click(sender As Object, e As EventArgs) Handles pbCheckCompare.Click
        Try
            Dim dtCRSRLMasterInfo As New DataTable
            Dim dtCRSRLRoomTypeHeaders As New DataTable
            Dim dtCRSRLRateHeaders As New DataTable
            Dim dtCRSRLRatePlanRoomTypeCombos As New DataTable
            Dim dtCRSRLRatePlansGTDChangeHeaders As New DataTable

            Cursor.Current = Cursors.WaitCursor

            ' Under this license flag, the comparison needs the CR2 device to be active. If it is
            ' not, the user is warned and the cursor reset before returning.
            If Globals.LicenseKey.CRBestWestern2 Then
                If Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
                    MsgBox(m_sMsg_Two_Way_interface_is_not, , m_sMsg_Failed)
                    Cursor.Current = Cursors.Default
                    Return
                End If
            End If

            Dim frmShowCRSVsPMSGridLoc As New frmShowCRSVsPMSGrid
            frmShowCRSVsPMSGridLoc.StartingLoc = Me.PointToScreen(Me.Location)

            GetRLCheckConversion(dtCRSRLMasterInfo, dtCRSRLRoomTypeHeaders, dtCRSRLRateHeaders, dtCRSRLRatePlanRoomTypeCombos, dtCRSRLRatePlansGTDChangeHeaders)

            frmShowCRSVsPMSGridLoc.dtCRSRLMasterInfo = dtCRSRLMasterInfo
            frmShowCRSVsPMSGridLoc.dtCRSRLRoomTypeHeaders = dtCRSRLRoomTypeHeaders
            frmShowCRSVsPMSGridLoc.dtCRSRLRateHeaders = dtCRSRLRateHeaders
            frmShowCRSVsPMSGridLoc.dtCRSRLRatePlanRoomTypeCombos = dtCRSRLRatePlanRoomTypeCombos
            frmShowCRSVsPMSGridLoc.dtCRSRLRatePlansGTDChangeHeaders = dtCRSRLRatePlansGTDChangeHeaders

            frmShowCRSVsPMSGridLoc.ShowDialog()
            frmShowCRSVsPMSGridLoc.Dispose()
            dtCRSRLMasterInfo = Nothing
            dtCRSRLRoomTypeHeaders = Nothing
            dtCRSRLRateHeaders = Nothing
            dtCRSRLRatePlanRoomTypeCombos = Nothing
            dtCRSRLRatePlansGTDChangeHeaders = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        End Try

        ' Resets the cursor after a normal run and after a caught exception, because it sits
        ' outside the Try block.
        Cursor.Current = Cursors.Default
    End Sub
End Class
