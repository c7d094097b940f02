' Builds three C1FlexGrid grids on the form: an interval rate grid, an interval allocation grid
' and a season grid. Each grid is cleared down to its header row and gets its column editing,
' visibility, widths, alignment and header captions. The header row is painted through PaintGrid.
' Only the season grid is filled with data here, one grid row per row of mdtSeasons. bFormLoaded
' is cleared before any grid is touched and set again only after the season rows are loaded.
Imports BelroVan.Business.Globals
Imports C1.Win.C1FlexGrid

Partial Public Class frm_IPSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " USED ONLY BY IP SEASON"

    Public Sub SetupInnPointsGrids()
        Dim dtTemp As New DataTable

        ' The flag stays False while all three grids are rebuilt and becomes True again only when
        ' the last season row has been written.
        bFormLoaded = False

        With Me
            'Interval Grid
            .grdILRT.Clear()
            ' Setting the row count to 1 keeps just the fixed header row 0, so the interval rate
            ' grid leaves this method with no data rows.
            .grdILRT.Rows.Count = 1
            ' Column 0 is hidden and read-only. Of the visible columns, only column 3 accepts
            ' edits, so columns 1 and 2 are display-only.
            .grdILRT.Cols(0).AllowEditing = False
            .grdILRT.Cols(0).Visible = False
            .grdILRT.Cols(1).AllowEditing = False
            .grdILRT.Cols(2).Visible = True
            .grdILRT.Cols(2).AllowEditing = False
            .grdILRT.Cols(3).Visible = True
            .grdILRT.Cols(3).AllowEditing = True
            .grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .grdILRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
            .grdILRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

            ' The last column index comes from Cols.Count, so the painted range still covers every
            ' column if the grid's column count changes.
            PaintGrid(.grdILRT, 0, 1, 0, .grdILRT.Cols.Count - 1, -1, -1, -1, -1)

            .grdILRT.Cols(1).Width = 64
            .grdILRT.Cols(2).Width = 64
            .grdILRT.Cols(3).Width = 64

            ' Captions go in header row 0 from column 1 on. Hidden column 0 gets no caption.
            .grdILRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
            .grdILRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
            .grdILRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE

            ' Users can sort by one column at a time, and the header shows the sort position
            ' setting cast from the integer given.
            .grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
            .grdILRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

            'Interval Allocation Grid
            .grdILAlloc.Clear()
            ' As with the interval rate grid, only the header row is kept, so the allocation grid
            ' also starts empty.
            .grdILAlloc.Rows.Count = 1
            ' Columns 2 and 3 are read-only. Columns 1 and 4 to 8 can be edited.
            .grdILAlloc.Cols(0).AllowEditing = False
            .grdILAlloc.Cols(1).AllowEditing = True
            .grdILAlloc.Cols(2).AllowEditing = False
            .grdILAlloc.Cols(3).AllowEditing = False
            .grdILAlloc.Cols(4).AllowEditing = True
            .grdILAlloc.Cols(5).AllowEditing = True
            .grdILAlloc.Cols(6).AllowEditing = True
            .grdILAlloc.Cols(7).AllowEditing = True
            .grdILAlloc.Cols(8).AllowEditing = True
            ' Columns 0, 9, 10 and 11 are hidden, but they still get data types below, so values
            ' stored in them are typed even though the user never sees them.
            .grdILAlloc.Cols(0).Visible = False
            .grdILAlloc.Cols(9).Visible = False
            .grdILAlloc.Cols(10).Visible = False
            .grdILAlloc.Cols(11).Visible = False

            PaintGrid(.grdILAlloc, 0, 1, 0, .grdILAlloc.Cols.Count - 1, -1, -1, -1, -1)

            .grdILAlloc.Cols(1).Width = 64
            .grdILAlloc.Cols(2).Width = 82
            .grdILAlloc.Cols(3).Width = 88
            .grdILAlloc.Cols(4).Width = 88
            .grdILAlloc.Cols(5).Width = 88
            .grdILAlloc.Cols(6).Width = 73
            .grdILAlloc.Cols(7).Width = 73
            .grdILAlloc.Cols(8).Width = 70

            .grdILAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
            .grdILAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
            .grdILAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
            .grdILAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter

            .grdILAlloc.Item(0, 1) = m_sMsg_5_UC_ALLOW
            .grdILAlloc.Item(0, 2) = m_sMsg_7_UC_PLAN_CD
            .grdILAlloc.Item(0, 3) = m_sMsg_7_UC_VM_DISC
            .grdILAlloc.Item(0, 4) = m_sMsg_7_UC_WD_CONF
            .grdILAlloc.Item(0, 5) = m_sMsg_7_UC_WE_CONF
            .grdILAlloc.Item(0, 6) = m_sMsg_6_UC_WD_CXL
            .grdILAlloc.Item(0, 7) = m_sMsg_6_UC_WE_CXL
            .grdILAlloc.Item(0, 8) = m_sMsg_7_UC_N_ALLOC

            ' Column 1 is typed Boolean, which makes C1FlexGrid draw its cells as check boxes.
            ' Columns 4 to 8 are typed Int32, so edits there are converted to integers.
            .grdILAlloc.Cols(1).DataType = GetType(System.Boolean)
            .grdILAlloc.Cols(1).DataType = GetType(System.Boolean)
            .grdILAlloc.Cols(1).DataType = GetType(System.Boolean)
            .grdILAlloc.Cols(2).DataType = GetType(System.String)
            .grdILAlloc.Cols(3).DataType = GetType(System.String)
            .grdILAlloc.Cols(4).DataType = GetType(System.Int32)
            .grdILAlloc.Cols(5).DataType = GetType(System.Int32)
            .grdILAlloc.Cols(6).DataType = GetType(System.Int32)
            .grdILAlloc.Cols(7).DataType = GetType(System.Int32)
            .grdILAlloc.Cols(8).DataType = GetType(System.Int32)
            .grdILAlloc.Cols(9).DataType = GetType(System.Boolean)
            .grdILAlloc.Cols(10).DataType = GetType(System.Boolean)
            .grdILAlloc.Cols(11).DataType = GetType(System.Int32)

            ' At this point the grid holds only its header row, so this ascending sort on column 2
            ' reorders no data rows.
            .grdILAlloc.Sort(SortFlags.Ascending, 2)

            'IP Season Grid
            .grdSeasons.Clear()
            ' The grid starts with the header row only, and each pass adds a row and writes to
            ' row i + 1. So the data fills rows 1..n, with no blank row after them.
            .grdSeasons.Rows.Count = 1
            ' Column 0 and columns 10 to 15 are hidden and read-only. The date columns 1 and 2
            ' stay visible but read-only. Columns 3 to 9 keep the grid's default editing setting.
            .grdSeasons.Cols(0).AllowEditing = False
            .grdSeasons.Cols(0).Visible = False
            .grdSeasons.Cols(10).AllowEditing = False
            .grdSeasons.Cols(10).Visible = False
            .grdSeasons.Cols(11).AllowEditing = False
            .grdSeasons.Cols(11).Visible = False
            .grdSeasons.Cols(1).AllowEditing = False
            .grdSeasons.Cols(2).AllowEditing = False
            .grdSeasons.Cols(12).AllowEditing = False
            .grdSeasons.Cols(12).Visible = False
            .grdSeasons.Cols(13).AllowEditing = False
            .grdSeasons.Cols(13).Visible = False
            .grdSeasons.Cols(14).AllowEditing = False
            .grdSeasons.Cols(14).Visible = False
            .grdSeasons.Cols(15).AllowEditing = False
            .grdSeasons.Cols(15).Visible = False

            PaintGrid(.grdSeasons, 0, 1, 0, .grdSeasons.Cols.Count - 1, -1, -1, -1, -1)

            .grdSeasons.Cols(1).Width = 110
            .grdSeasons.Cols(2).Width = 110
            .grdSeasons.Cols(3).Width = 92
            .grdSeasons.Cols(4).Width = 92
            .grdSeasons.Cols(5).Width = 105
            .grdSeasons.Cols(6).Width = 105
            .grdSeasons.Cols(7).Width = 80
            .grdSeasons.Cols(8).Width = 80
            .grdSeasons.Cols(9).Width = 80

            .grdSeasons.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .grdSeasons.Cols(2).TextAlign = TextAlignEnum.LeftCenter
            .grdSeasons.Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(6).TextAlign = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(7).TextAlign = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(8).TextAlign = TextAlignEnum.CenterCenter
            .grdSeasons.Cols(9).TextAlign = TextAlignEnum.CenterCenter

            ' Both date columns use the short date format from VM_Date.VM_DateInfo.
            .grdSeasons.Cols(1).Format = VM_Date.VM_DateInfo.dtShortFormat
            .grdSeasons.Cols(2).Format = VM_Date.VM_DateInfo.dtShortFormat

            .grdSeasons.Item(0, 1) = m_sMsg_10_UC_START_DATE
            .grdSeasons.Item(0, 2) = m_sMsg_8_UC_END_DATE
            .grdSeasons.Item(0, 3) = m_sMsg_9_UC_TIER_TYPE
            .grdSeasons.Item(0, 4) = m_sMsg_10_UC_TIER_LEVEL
            .grdSeasons.Item(0, 5) = m_sMsg_10_UC_WD_CONFIRM
            .grdSeasons.Item(0, 6) = m_sMsg_10_UC_WE_CONFIRM
            .grdSeasons.Item(0, 7) = m_sMsg_6_UC_WD_CXL
            .grdSeasons.Item(0, 8) = m_sMsg_6_UC_WE_CXL
            .grdSeasons.Item(0, 9) = m_sMsg_6_UC_REOPEN


            ' Locking row 0 keeps the header captions from being edited.
            .grdSeasons.Rows(0).AllowEditing = False

            ' Each row of mdtSeasons becomes grid row i + 1. If the table is empty, the grid keeps
            ' only its header. Every column name read below must exist in the table, or the
            ' DataRow indexer throws.
            For i As Integer = 0 To mdtSeasons.Rows.Count - 1
                .grdSeasons.Rows.Add()
                .grdSeasons.Item(i + 1, 0) = mdtSeasons.Rows(i)("IP_SeasonID")
                .grdSeasons.Item(i + 1, 1) = mdtSeasons.Rows(i)("StartDate")
                .grdSeasons.Item(i + 1, 2) = mdtSeasons.Rows(i)("EndDate")
                ' A null TierLevelID gives 1 in column 3 and 0 in column 4. A set one gives 0 in
                ' column 3 and the level in column 4. For example, TierLevelID 4 gives 0 and 4,
                ' and DBNull gives 1 and 0.
                If mdtSeasons.Rows(i)("TierLevelID") Is DBNull.Value Then
                    .grdSeasons.Item(i + 1, 3) = 1
                    .grdSeasons.Item(i + 1, 4) = 0
                Else
                    .grdSeasons.Item(i + 1, 3) = 0
                    .grdSeasons.Item(i + 1, 4) = CInt(mdtSeasons.Rows(i)("TierLevelID"))
                End If

                ' The weekday confirm code goes into visible column 5 and also into hidden column
                ' 12. A null code becomes -1 in both, so the two cells hold the same value right
                ' after loading.
                If mdtSeasons.Rows(i)("WD_ConfirmCodeID") IsNot DBNull.Value Then
                    .grdSeasons.Item(i + 1, 5) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
                    .grdSeasons.Item(i + 1, 12) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
                Else
                    .grdSeasons.Item(i + 1, 5) = -1
                    .grdSeasons.Item(i + 1, 12) = -1
                End If

                ' The weekend confirm code follows the same pattern with columns 6 and 13, and
                ' null again becomes -1 in both.
                If mdtSeasons.Rows(i)("WE_ConfirmCodeID") IsNot DBNull.Value Then
                    .grdSeasons.Item(i + 1, 6) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
                    .grdSeasons.Item(i + 1, 13) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
                Else
                    .grdSeasons.Item(i + 1, 6) = -1
                    .grdSeasons.Item(i + 1, 13) = -1
                End If

                ' The weekday cancel code is copied to columns 7 and 14, with -1 standing in for a
                ' null code.
                If mdtSeasons.Rows(i)("WD_CXLCodeID") IsNot DBNull.Value Then
                    .grdSeasons.Item(i + 1, 7) = mdtSeasons.Rows(i)("WD_CXLCodeID")
                    .grdSeasons.Item(i + 1, 14) = mdtSeasons.Rows(i)("WD_CXLCodeID")
                Else
                    .grdSeasons.Item(i + 1, 7) = -1
                    .grdSeasons.Item(i + 1, 14) = -1
                End If

                ' The weekend cancel code is copied to columns 8 and 15, with -1 standing in for a
                ' null code. Every visible code column 5 to 8 therefore has a hidden partner 12 to
                ' 15 holding the same value.
                If mdtSeasons.Rows(i)("WE_CXLCodeID") IsNot DBNull.Value Then
                    .grdSeasons.Item(i + 1, 8) = mdtSeasons.Rows(i)("WE_CXLCodeID")
                    .grdSeasons.Item(i + 1, 15) = mdtSeasons.Rows(i)("WE_CXLCodeID")
                Else
                    .grdSeasons.Item(i + 1, 8) = -1
                    .grdSeasons.Item(i + 1, 15) = -1
                End If


                ' Reopen is reduced to 0 or 1. A stored 2 becomes 1, 0 stays 0, and a Boolean True
                ' becomes 1 because CInt(True) is -1, which is nonzero. A DBNull here makes CInt
                ' throw.
                If CInt(mdtSeasons.Rows(i)("Reopen")) <> 0 Then
                    .grdSeasons.Item(i + 1, 9) = 1
                Else
                    .grdSeasons.Item(i + 1, 9) = 0
                End If
                ' Hidden column 10 is set to False for every loaded row.
                .grdSeasons.Item(i + 1, 10) = False
                ' The VMSeasonID goes into hidden column 11 as an Integer, so a null value in the
                ' table makes CInt throw.
                .grdSeasons.Item(i + 1, 11) = CInt(mdtSeasons.Rows(i)("VMSeasonID"))
            Next i
        End With

        ' The flag is restored only after all three grids are built and every season row is
        ' loaded.
        bFormLoaded = True

    End Sub

#End Region
End Class
