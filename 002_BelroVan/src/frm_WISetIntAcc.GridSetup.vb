' Prepares the form's three FlexGrid controls, grdILRT, grdILAlloc and grdSeasons. Each grid is
' cleared to a single heading row. It then gets column editability, visibility, widths, alignment
' and heading captions taken from form message fields. Only grdSeasons receives data rows, copied
' one per row from mdtSeasons, with null database values replaced by sentinel numbers. The
' bFormLoaded flag stays false for the whole run and is set true only after the last season row is
' written.
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports BelroVan.Business
Imports BelroVan.Data
Imports C1.Win.C1FlexGrid
Imports BelroVan.Shared.Contracts

Partial Public Class frm_WISetIntAcc
	Inherits System.Windows.Forms.Form

    'This procedure accepts a DataTable and places the values in the grid,
    'according to the Setup.
    Sub SetupWindSurferGrids()
        Dim dt As New DataTable
        ' Cleared before any grid is touched and set again only at the end, so the flag reads
        ' false while the grids are being rebuilt.
        bFormLoaded = False

        'ILRT Allocation Grid
        grdILRT.Clear()
        ' Keeps just row 0, the heading row, so the grid opens with no data rows.
        grdILRT.Rows.Count = 1

        ' Column 0 is neither editable nor shown, so the visible layout starts at column 1.
        CType(grdILRT.Cols(0), RowCol).AllowEditing = False
        CType(grdILRT.Cols(0), RowCol).Visible = False

        ' Columns 1 and 2 are read-only, which leaves column 3 as the only column users can edit
        ' in this grid.
        CType(grdILRT.Cols(1), RowCol).AllowEditing = False
        CType(grdILRT.Cols(2), RowCol).Visible = True
        CType(grdILRT.Cols(2), RowCol).AllowEditing = False
        CType(grdILRT.Cols(3), RowCol).Visible = True
        CType(grdILRT.Cols(3), RowCol).AllowEditing = True


        ' TextAlignFixed governs the heading cells, centred here, while TextAlign below governs
        ' the data cells beneath them.
        CType(grdILRT.Cols(1), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILRT.Cols(2), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILRT.Cols(3), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter

        ' Column 1 is left-aligned and columns 2 and 3 are right-aligned.
        CType(grdILRT.Cols(1), RowCol).TextAlign = TextAlignEnum.LeftCenter
        CType(grdILRT.Cols(2), RowCol).TextAlign = TextAlignEnum.RightCenter
        CType(grdILRT.Cols(3), RowCol).TextAlign = TextAlignEnum.RightCenter

        'I figure frankly, just go ahead and set the col color here
        PaintGrid(Me.grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        ' Each of the three visible columns gets the same width of 64 pixels.
        grdILRT.Cols(1).Width = 64
        grdILRT.Cols(2).Width = 64
        grdILRT.Cols(3).Width = 64

        ' Heading captions go in row 0 and come from form message fields rather than literal text.
        grdILRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
        grdILRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
        grdILRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE

        ' A header click sorts by that one column, and the sort glyph is drawn at the bottom of
        ' the heading cell.
        grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = ShowSortPositionEnum.Bottom

        'Interest Allocation Grid
        grdILAlloc.Clear()
        ' As with grdILRT, only the heading row remains, and no data rows are added in this
        ' method.
        grdILAlloc.Rows.Count = 1

        ' Columns 1 and 4 through 8 are editable, while columns 0, 2 and 3 are read-only.
        CType(grdILAlloc.Cols(0), RowCol).AllowEditing = False
        CType(grdILAlloc.Cols(1), RowCol).AllowEditing = True
        CType(grdILAlloc.Cols(2), RowCol).AllowEditing = False
        CType(grdILAlloc.Cols(3), RowCol).AllowEditing = False
        CType(grdILAlloc.Cols(4), RowCol).AllowEditing = True
        CType(grdILAlloc.Cols(5), RowCol).AllowEditing = True
        CType(grdILAlloc.Cols(6), RowCol).AllowEditing = True
        CType(grdILAlloc.Cols(7), RowCol).AllowEditing = True
        CType(grdILAlloc.Cols(8), RowCol).AllowEditing = True

        ' Columns 0 and 9 to 11 are hidden. They still receive data types below, so they can hold
        ' values users never see.
        CType(grdILAlloc.Cols(0), RowCol).Visible = False
        CType(grdILAlloc.Cols(9), RowCol).Visible = False
        CType(grdILAlloc.Cols(10), RowCol).Visible = False
        CType(grdILAlloc.Cols(11), RowCol).Visible = False

        PaintGrid(Me.grdILAlloc, 0, 1, 0, grdILAlloc.Cols.Count - 1, -1, -1, -1, -1)

        ' Widths are in pixels. The hidden columns get no width here.
        grdILAlloc.Cols(1).Width = 64
        grdILAlloc.Cols(2).Width = 82
        grdILAlloc.Cols(3).Width = 88
        grdILAlloc.Cols(4).Width = 88
        grdILAlloc.Cols(5).Width = 88
        grdILAlloc.Cols(6).Width = 73
        grdILAlloc.Cols(7).Width = 73
        grdILAlloc.Cols(8).Width = 70

        CType(grdILAlloc.Cols(1), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(2), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(3), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(4), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(5), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(6), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(7), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(8), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter

        ' Columns 1, 2 and 8 are right-aligned, and columns 3 to 7 are centred.
        CType(grdILAlloc.Cols(1), RowCol).TextAlign = TextAlignEnum.RightCenter
        CType(grdILAlloc.Cols(2), RowCol).TextAlign = TextAlignEnum.RightCenter
        CType(grdILAlloc.Cols(3), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(4), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(5), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(6), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(7), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdILAlloc.Cols(8), RowCol).TextAlign = TextAlignEnum.RightCenter

        ' Captions cover only the visible columns 1 to 8.
        grdILAlloc.Item(0, 1) = m_sMsg_5_UC_ALLOW
        grdILAlloc.Item(0, 2) = m_sMsg_7_UC_PLAN_CD
        grdILAlloc.Item(0, 3) = m_sMsg_7_UC_VM_DISC
        grdILAlloc.Item(0, 4) = m_sMsg_7_UC_WD_CONF
        grdILAlloc.Item(0, 5) = m_sMsg_7_UC_WE_CONF
        grdILAlloc.Item(0, 6) = m_sMsg_6_UC_WD_CXL
        grdILAlloc.Item(0, 7) = m_sMsg_6_UC_WE_CXL
        grdILAlloc.Item(0, 8) = m_sMsg_7_UC_N_ALLOC

        'set the col datatypes
        CType(grdILAlloc.Cols(1), RowCol).DataType = GetType(Boolean)
        ' Column 1 is Boolean, so the grid draws it as a check box. Columns 4 to 8 and hidden 11
        ' are Int32, and hidden 9 and 10 are Boolean.
        CType(grdILAlloc.Cols(1), RowCol).DataType = GetType(Boolean)
        CType(grdILAlloc.Cols(1), RowCol).DataType = GetType(Boolean)
        CType(grdILAlloc.Cols(2), RowCol).DataType = GetType(System.String)
        CType(grdILAlloc.Cols(3), RowCol).DataType = GetType(System.String)
        CType(grdILAlloc.Cols(4), RowCol).DataType = GetType(System.Int32)
        CType(grdILAlloc.Cols(5), RowCol).DataType = GetType(System.Int32)
        CType(grdILAlloc.Cols(6), RowCol).DataType = GetType(System.Int32)
        CType(grdILAlloc.Cols(7), RowCol).DataType = GetType(System.Int32)
        CType(grdILAlloc.Cols(8), RowCol).DataType = GetType(System.Int32)
        CType(grdILAlloc.Cols(9), RowCol).DataType = GetType(System.Boolean)
        CType(grdILAlloc.Cols(10), RowCol).DataType = GetType(System.Boolean)
        CType(grdILAlloc.Cols(11), RowCol).DataType = GetType(System.Int32)

        'now sort according to column 2, ascending
        grdILAlloc.Sort(SortFlags.Ascending, 2)

        ' Planning Seasons Grid

        grdSeasons.Clear()
        ' Starts with the heading row only before the season rows are added.
        grdSeasons.Rows.Count = 1

        ' Columns 0 and 10 to 15 are both hidden and read-only. They carry the season key, a flag,
        ' VMSeasonID and copies of the four code IDs written in the loop below.
        CType(grdSeasons.Cols(0), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(0), RowCol).Visible = False
        CType(grdSeasons.Cols(10), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(10), RowCol).Visible = False
        CType(grdSeasons.Cols(11), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(11), RowCol).Visible = False
        ' The date columns 1 and 2 are read-only. Columns 3 to 9 are not set here and follow the
        ' grid-wide setting.
        CType(grdSeasons.Cols(1), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(2), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(12), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(12), RowCol).Visible = False
        CType(grdSeasons.Cols(13), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(13), RowCol).Visible = False
        CType(grdSeasons.Cols(14), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(14), RowCol).Visible = False
        CType(grdSeasons.Cols(15), RowCol).AllowEditing = False
        CType(grdSeasons.Cols(15), RowCol).Visible = False

        PaintGrid(Me.grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1, -1, -1, -1, -1)

        ' The date columns are widest at 110 pixels, columns 5 and 6 get 105, and columns 7 to 9
        ' get 80.
        grdSeasons.Cols(1).Width = 110
        grdSeasons.Cols(2).Width = 110
        grdSeasons.Cols(3).Width = 92
        grdSeasons.Cols(4).Width = 92
        grdSeasons.Cols(5).Width = 105
        grdSeasons.Cols(6).Width = 105
        grdSeasons.Cols(7).Width = 80
        grdSeasons.Cols(8).Width = 80
        grdSeasons.Cols(9).Width = 80

        CType(grdSeasons.Cols(1), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(2), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(3), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(4), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(5), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(6), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(7), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(8), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(9), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter

        ' Dates are left-aligned, and all other visible columns centre their values.
        CType(grdSeasons.Cols(1), RowCol).TextAlign = TextAlignEnum.LeftCenter
        CType(grdSeasons.Cols(2), RowCol).TextAlign = TextAlignEnum.LeftCenter
        CType(grdSeasons.Cols(3), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(4), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(5), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(6), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(7), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(8), RowCol).TextAlign = TextAlignEnum.CenterCenter
        CType(grdSeasons.Cols(9), RowCol).TextAlign = TextAlignEnum.CenterCenter

        ' Both date columns use the short date pattern from the shared date info, so StartDate and
        ' EndDate share one display format.
        CType(grdSeasons.Cols(1), RowCol).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        CType(grdSeasons.Cols(2), RowCol).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Heading text for the nine visible columns, 1 to 9.
        grdSeasons.Item(0, 1) = m_sMsg_10_UC_START_DATE
        grdSeasons.Item(0, 2) = m_sMsg_8_UC_END_DATE
        grdSeasons.Item(0, 3) = m_sMsg_9_UC_TIER_TYPE
        grdSeasons.Item(0, 4) = m_sMsg_10_UC_TIER_LEVEL
        grdSeasons.Item(0, 5) = m_sMsg_10_UC_WD_CONFIRM
        grdSeasons.Item(0, 6) = m_sMsg_10_UC_WE_CONFIRM
        grdSeasons.Item(0, 7) = m_sMsg_6_UC_WD_CXL
        grdSeasons.Item(0, 8) = m_sMsg_6_UC_WE_CXL
        grdSeasons.Item(0, 9) = m_sMsg_6_UC_REOPEN

        ' Locks the heading row so its captions cannot be typed over.
        CType(grdSeasons.Rows(0), RowCol).AllowEditing = False

        Dim i As Int32
        ' Adds one grid row per mdtSeasons row at grid row i + 1, because row 0 is the heading.
        ' With three seasons, Rows.Count ends at 4 and the data sits in rows 1 to 3. An empty
        ' table leaves only the heading row.
        For i = 0 To mdtSeasons.Rows.Count - 1
            grdSeasons.Rows.Add()
            ' Hidden column 0 keeps WI_SeasonID, so each grid row maps back to its source record.
            grdSeasons.Item(i + 1, 0) = mdtSeasons.Rows(i).Item("WI_SeasonID")
            grdSeasons.Item(i + 1, 1) = mdtSeasons.Rows(i).Item("StartDate")
            grdSeasons.Item(i + 1, 2) = mdtSeasons.Rows(i).Item("EndDate")
            ' Column 3 is set to 1 when TierLevelID is null and 0 otherwise, and column 4 holds
            ' the level or 0. A TierLevelID of 5 gives 0 and 5, and a null gives 1 and 0.
            If mdtSeasons.Rows(i).Item("TierLevelID") Is System.Convert.DBNull Then
                grdSeasons.Item(i + 1, 3) = 1
                grdSeasons.Item(i + 1, 4) = 0
            Else
                grdSeasons.Item(i + 1, 3) = 0
                grdSeasons.Item(i + 1, 4) = CInt(mdtSeasons.Rows(i).Item("TierLevelID"))
            End If
            ' Each code ID is written twice, once to its visible column and once to a hidden twin
            ' in columns 12 to 15. A null becomes -1 in both, so neither cell holds DBNull.
            If Not (mdtSeasons.Rows(i).Item("WD_ConfirmCodeID") Is System.Convert.DBNull) Then
                grdSeasons.Item(i + 1, 5) = mdtSeasons.Rows(i).Item("WD_ConfirmCodeID")
                grdSeasons.Item(i + 1, 12) = mdtSeasons.Rows(i).Item("WD_ConfirmCodeID")
            Else
                ' A null WD_ConfirmCodeID leaves columns 5 and 12 both at -1.
                grdSeasons.Item(i + 1, 5) = -1
                grdSeasons.Item(i + 1, 12) = -1
            End If

            ' WE_ConfirmCodeID goes to visible column 6, with its hidden copy in column 13.
            If Not (mdtSeasons.Rows(i).Item("WE_ConfirmCodeID") Is System.Convert.DBNull) Then
                grdSeasons.Item(i + 1, 6) = mdtSeasons.Rows(i).Item("WE_ConfirmCodeID")
                grdSeasons.Item(i + 1, 13) = mdtSeasons.Rows(i).Item("WE_ConfirmCodeID")
            Else
                grdSeasons.Item(i + 1, 6) = -1
                grdSeasons.Item(i + 1, 13) = -1
            End If

            ' WD_CXLCodeID goes to visible column 7, with its hidden copy in column 14.
            If Not (mdtSeasons.Rows(i).Item("WD_CXLCodeID") Is System.Convert.DBNull) Then
                grdSeasons.Item(i + 1, 7) = mdtSeasons.Rows(i).Item("WD_CXLCodeID")
                grdSeasons.Item(i + 1, 14) = mdtSeasons.Rows(i).Item("WD_CXLCodeID")
            Else
                grdSeasons.Item(i + 1, 7) = -1
                grdSeasons.Item(i + 1, 14) = -1
            End If

            ' WE_CXLCodeID goes to visible column 8, with its hidden copy in column 15.
            If Not (mdtSeasons.Rows(i).Item("WE_CXLCodeID") Is System.Convert.DBNull) Then
                grdSeasons.Item(i + 1, 8) = mdtSeasons.Rows(i).Item("WE_CXLCodeID")
                grdSeasons.Item(i + 1, 15) = mdtSeasons.Rows(i).Item("WE_CXLCodeID")
            Else
                grdSeasons.Item(i + 1, 8) = -1
                grdSeasons.Item(i + 1, 15) = -1
            End If

            ' Any non-zero Reopen, such as -1 or 2, is stored as 1, so column 9 holds only 0 or 1.
            If CInt(mdtSeasons.Rows(i).Item("Reopen")) <> 0 Then
                grdSeasons.Item(i + 1, 9) = 1
            Else
                grdSeasons.Item(i + 1, 9) = 0
            End If
            ' Hidden column 10 starts as False on every loaded row.
            grdSeasons.Item(i + 1, 10) = False
            ' Hidden column 11 holds VMSeasonID converted to an Integer.
            grdSeasons.Item(i + 1, 11) = CInt(mdtSeasons.Rows(i).Item("VMSeasonID"))
        Next
        ' Set only after every season row is in place, so true means the grids are fully built.
        bFormLoaded = True

    End Sub


End Class
