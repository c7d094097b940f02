Partial Public Class frmFroGro

    ''' <summary>
    ''' Fills grdRmAllocation from the group's GroupAllocationDetail rows: one row a room type from
    ''' row 2 (column 2 the room type, 3 the rate's adults, 4 the extra per adult), empty rows for the
    ''' other room types and a blank last row; for each night the block of four columns from column 5 (rooms allocated,
    ''' rate, rooms reserved, GroupDetailID) whose second column has the night as its caption
    ''' (ResetGridDateHeader).
    ''' </summary>
    Private Sub LoadRoomAllocation()
        Dim dtDetail As DataTable = Nothing
        Dim lstRoomTypes As New List(Of Integer)
        If mdsFroResGro IsNot Nothing AndAlso mdsFroResGro.Tables.Contains("GroupAllocationDetail") Then
            dtDetail = mdsFroResGro.Tables("GroupAllocationDetail")
            For Each dr As DataRow In dtDetail.Rows
                If dr.RowState <> DataRowState.Deleted AndAlso Not lstRoomTypes.Contains(CInt(dr("RoomTypeID"))) Then lstRoomTypes.Add(CInt(dr("RoomTypeID")))
            Next
        End If

        With grdRmAllocation
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            ' A row for each room type of the hotel (the allocation dialog fills the first empty
            ' one) and the blank last row the screen never reads as an allocation.
            .Rows.Count = 2 + Math.Max(lstRoomTypes.Count, mlstDicRoomType.Count) + 1
            .Cols(2).DataMap = mlstDicRoomType
            ResetGridDateHeader()
            For i As Integer = 0 To lstRoomTypes.Count - 1
                Dim iRow As Integer = i + 2
                .Item(iRow, 2) = lstRoomTypes(i)
                For Each dr As DataRow In dtDetail.Rows
                    If dr.RowState = DataRowState.Deleted OrElse CInt(dr("RoomTypeID")) <> lstRoomTypes(i) Then Continue For
                    If .Item(iRow, 3) Is Nothing Then
                        .Item(iRow, 3) = dr("RateNumberAdults")
                        .Item(iRow, 4) = dr("ExtraPerAdult")
                    End If
                    For iCol As Integer = 5 To .Cols.Count - 4 Step 4
                        If IsDate(.Cols(iCol + 1).Caption) AndAlso CDate(.Cols(iCol + 1).Caption).Date = CDate(dr("DateReserved")).Date Then
                            .Item(iRow, iCol) = dr("NumberRoomsAllocated")
                            .Item(iRow, iCol + 1) = dr("RoomRate")
                            .Item(iRow, iCol + 2) = dr("NumberRoomsReserved")
                            .Item(iRow, iCol + 3) = dr("GroupDetailID")
                        End If
                    Next
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Fills grdRestrictions from the group's TW_GroupRestriction rows (column 1 the date, 2 the
    ''' status shown by name, 3 the nights) with a blank last row for a new one.
    ''' </summary>
    Private Sub LoadRestrictions()
        With grdRestrictions
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            .Cols(eRESTRICTGRID.RestrictDate).Caption = m_sMsg_RestrictionDate
            .Cols(eRESTRICTGRID.RestrictDate).DataType = GetType(Date)
            .Cols(eRESTRICTGRID.RestrictStatus).Caption = m_sMsg_Status
            .Cols(eRESTRICTGRID.RestrictStatus).DataMap = mlstDicGroupRestriction
            .Cols(eRESTRICTGRID.RestrictNights).Caption = m_sMsg_NumNights
            Dim lstRows As New List(Of DataRow)
            If mdsFroResGro IsNot Nothing AndAlso mdsFroResGro.Tables.Contains("TW_GroupRestriction") Then
                For Each dr As DataRow In mdsFroResGro.Tables("TW_GroupRestriction").Rows
                    If dr.RowState <> DataRowState.Deleted Then lstRows.Add(dr)
                Next
            End If
            .Rows.Count = .Rows.Fixed + lstRows.Count + 1
            For i As Integer = 0 To lstRows.Count - 1
                .Item(.Rows.Fixed + i, eRESTRICTGRID.RestrictDate) = lstRows(i)("RestrictionDate")
                .Item(.Rows.Fixed + i, eRESTRICTGRID.RestrictStatus) = lstRows(i)("TW_StatusID")
                If Not IsDBNull(lstRows(i)("NumNights")) Then .Item(.Rows.Fixed + i, eRESTRICTGRID.RestrictNights) = lstRows(i)("NumNights")
            Next
        End With
    End Sub

End Class
