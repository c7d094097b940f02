' Prepares the form's three C1FlexGrid grids, grdGRRT, grdGRAlloc and grdSeasons, and fills only
' grdSeasons with data, taken from the mdtSeasons table. Each grid is cut back to its header row,
' then given per-column editability, visibility, widths, alignment, data types and header
' captions. grdGRRT and grdGRAlloc are left with no data rows. bFormLoaded is False for the whole
' of the setup and becomes True only after every season row has been copied. For each season code,
' grdSeasons keeps a hidden copy next to the visible, editable column.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Shared.Services.Diagnostics
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts.Committees
Imports BelroVan.Shared.Contracts.GeneralResources
Imports BelroVan.Shared.Contracts.Miscellaneous
Imports BelroVan.Shared.Contracts.System
Imports BelroVan.Shared.Contracts.Transactions

Partial Public Class frm_GRSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Methods "

    Public Sub SetupGenaResGrids()
        Dim dsTypeGroup As New DataTable


        ' The flag is cleared before any grid is touched and set again only at the very end, so an
        ' exception while reading a season row leaves it False.
        bFormLoaded = False
        ' Clearing and then setting Rows.Count to 1 leaves only fixed row 0, which later receives
        ' the header captions, so no rows from an earlier call remain.
        grdGRRT.Clear()
        grdGRRT.Rows.Count = 1
        ' Column 0 is hidden and locked. Columns 1 and 2 are visible but read-only, which makes
        ' column 3 the only cell a user can edit in this grid.
        grdGRRT.Cols(0).AllowEditing = False
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = False
        grdGRRT.Cols(2).Visible = True
        grdGRRT.Cols(2).AllowEditing = False
        grdGRRT.Cols(3).Visible = True
        grdGRRT.Cols(3).AllowEditing = True

        grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)
        grdGRRT.Cols(1).Width = 64
        grdGRRT.Cols(2).Width = 64
        grdGRRT.Cols(3).Width = 64


        ' Captions are placed by fixed column index, so moving a column means changing its
        ' caption, width, alignment and editability lines together.
        grdGRRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdGRRT(0, 3) = m_sMsg_7_UC_N_CLOSE

        ' Users can sort on one column at a time by clicking its header, and the sort glyph is
        ' drawn at the far edge of the header cell.
        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Far

        ' In this grid, columns 1 and 4 to 8 are editable, columns 2 and 3 are read-only, and
        ' columns 0 and 9 to 11 are hidden.
        grdGRAlloc.Clear()
        grdGRAlloc.Rows.Count = 1
        grdGRAlloc.Cols(0).AllowEditing = False
        grdGRAlloc.Cols(1).AllowEditing = True
        grdGRAlloc.Cols(2).AllowEditing = False
        grdGRAlloc.Cols(3).AllowEditing = False
        grdGRAlloc.Cols(4).AllowEditing = True
        grdGRAlloc.Cols(5).AllowEditing = True
        grdGRAlloc.Cols(6).AllowEditing = True
        grdGRAlloc.Cols(7).AllowEditing = True
        grdGRAlloc.Cols(8).AllowEditing = True

        grdGRAlloc.Cols(0).Visible = False
        grdGRAlloc.Cols(9).Visible = False
        grdGRAlloc.Cols(10).Visible = False
        grdGRAlloc.Cols(11).Visible = False

        PaintGrid(grdGRAlloc, 0, 1, 0, grdGRAlloc.Cols.Count - 1, -1, -1, -1, -1)
        grdGRAlloc.Cols(1).Width = 64
        grdGRAlloc.Cols(2).Width = 82
        grdGRAlloc.Cols(3).Width = 88
        grdGRAlloc.Cols(4).Width = 88
        grdGRAlloc.Cols(5).Width = 88
        grdGRAlloc.Cols(6).Width = 73
        grdGRAlloc.Cols(7).Width = 73
        grdGRAlloc.Cols(8).Width = 70


        grdGRAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
        grdGRAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdGRAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter


        grdGRAlloc(0, 1) = m_sMsg_5_UC_ALLOW
        grdGRAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
        grdGRAlloc(0, 3) = m_sMsg_7_UC_VM_DISC
        grdGRAlloc(0, 4) = m_sMsg_7_UC_WD_CONF
        grdGRAlloc(0, 5) = m_sMsg_7_UC_WE_CONF
        grdGRAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
        grdGRAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
        grdGRAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC

        ' Column types make the grid store typed values. Boolean columns show as check boxes, and
        ' the Int32 columns accept only whole numbers.
        grdGRAlloc.Cols(1).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(1).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(1).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(2).DataType = GetType(System.String)
        grdGRAlloc.Cols(3).DataType = GetType(System.String)
        grdGRAlloc.Cols(4).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(5).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(6).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(7).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(8).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(9).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(10).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(11).DataType = GetType(System.Int32)

        ' The grid holds only its header row at this point, so this sort reorders no data rows
        ' yet.
        grdGRAlloc.Sort(SortFlags.Ascending, 2)

        ' Columns 0 and 10 to 15 are hidden and locked, and the date columns 1 and 2 are
        ' read-only. Columns 3 to 9 are not locked here.
        grdSeasons.Clear()
        grdSeasons.Rows.Count = 1
        grdSeasons.Cols(0).AllowEditing = False
        grdSeasons.Cols(0).Visible = False
        grdSeasons.Cols(10).AllowEditing = False
        grdSeasons.Cols(10).Visible = False
        grdSeasons.Cols(11).AllowEditing = False
        grdSeasons.Cols(11).Visible = False
        grdSeasons.Cols(1).AllowEditing = False
        grdSeasons.Cols(2).AllowEditing = False
        grdSeasons.Cols(12).AllowEditing = False
        grdSeasons.Cols(12).Visible = False
        grdSeasons.Cols(13).AllowEditing = False
        grdSeasons.Cols(13).Visible = False
        grdSeasons.Cols(14).AllowEditing = False
        grdSeasons.Cols(14).Visible = False
        grdSeasons.Cols(15).AllowEditing = False
        grdSeasons.Cols(15).Visible = False
        PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1, -1, -1, -1, -1)
        grdSeasons.Cols(1).Width = 110
        grdSeasons.Cols(2).Width = 110
        grdSeasons.Cols(3).Width = 92
        grdSeasons.Cols(4).Width = 92
        grdSeasons.Cols(5).Width = 105
        grdSeasons.Cols(6).Width = 105
        grdSeasons.Cols(7).Width = 80
        grdSeasons.Cols(8).Width = 80
        grdSeasons.Cols(9).Width = 80

        grdSeasons.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSeasons.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(8).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(9).TextAlign = TextAlignEnum.CenterCenter

        ' Start and end dates use the shared short date format, so the cells show dates in that
        ' pattern rather than the raw value.
        grdSeasons.Cols(1).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdSeasons.Cols(2).Format = VM_Date.VM_DateInfo.dtShortFormat

        grdSeasons(0, 1) = m_sMsg_10_UC_START_DATE
        grdSeasons(0, 2) = m_sMsg_8_UC_END_DATE
        grdSeasons(0, 3) = m_sMsg_9_UC_TIER_TYPE
        grdSeasons(0, 4) = m_sMsg_10_UC_TIER_LEVEL
        grdSeasons(0, 5) = m_sMsg_10_UC_WD_CONFIRM
        grdSeasons(0, 6) = m_sMsg_10_UC_WE_CONFIRM
        grdSeasons(0, 7) = m_sMsg_6_UC_WD_CXL
        grdSeasons(0, 8) = m_sMsg_6_UC_WE_CXL
        grdSeasons(0, 9) = m_sMsg_6_UC_REOPEN

        ' Locking row 0 stops users from editing the captions even in columns that allow editing.
        grdSeasons.Rows(0).AllowEditing = False

        ' Table row i goes to grid row i + 1 because row 0 is the header. For example, table row 0
        ' fills grid row 1. An empty table leaves just the header.
        For i As Integer = 0 To mdtSeasons.Rows.Count - 1
            grdSeasons.Rows.Add()
            grdSeasons(i + 1, 0) = mdtSeasons.Rows(i)("GR_SeasonID")
            grdSeasons(i + 1, 1) = mdtSeasons.Rows(i)("StartDate")
            grdSeasons(i + 1, 2) = mdtSeasons.Rows(i)("EndDate")
            ' A null TierLevelID writes 1 into column 3 and 0 into column 4. Otherwise column 3
            ' gets 0 and column 4 gets the level, so a TierLevelID of 2 gives (0, 2).
            If mdtSeasons.Rows(i)("TierLevelID") Is (Convert.DBNull) Then
                grdSeasons(i + 1, 3) = 1
                grdSeasons(i + 1, 4) = 0
            Else
                grdSeasons(i + 1, 3) = 0
                grdSeasons(i + 1, 4) = CInt(mdtSeasons.Rows(i)("TierLevelID"))
            End If
            ' Each code column is written twice: the visible columns 5 to 8 can be edited, and
            ' their hidden partners 12 to 15 keep the value as loaded. A null code becomes -1 in
            ' both, so -1 marks an unset code.
            If mdtSeasons.Rows(i)("WD_ConfirmCodeID") IsNot Convert.DBNull Then
                grdSeasons(i + 1, 5) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
                grdSeasons(i + 1, 12) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
            Else
                grdSeasons(i + 1, 5) = -1
                grdSeasons(i + 1, 12) = -1
            End If
            ' Follows the same pattern as the weekday confirm code, pairing visible column 6 with
            ' hidden column 13.
            If mdtSeasons.Rows(i)("WE_ConfirmCodeID") IsNot Convert.DBNull Then
                grdSeasons(i + 1, 6) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
                grdSeasons(i + 1, 13) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
            Else
                grdSeasons(i + 1, 6) = -1
                grdSeasons(i + 1, 13) = -1
            End If
            ' Visible column 7 is paired with hidden column 14, and a null value stores -1 in
            ' both.
            If mdtSeasons.Rows(i)("WD_CXLCodeID") IsNot Convert.DBNull Then
                grdSeasons(i + 1, 7) = mdtSeasons.Rows(i)("WD_CXLCodeID")
                grdSeasons(i + 1, 14) = mdtSeasons.Rows(i)("WD_CXLCodeID")
            Else
                grdSeasons(i + 1, 7) = -1
                grdSeasons(i + 1, 14) = -1
            End If
            ' Visible column 8 is paired with hidden column 15, and a null value stores -1 in
            ' both.
            If mdtSeasons.Rows(i)("WE_CXLCodeID") IsNot Convert.DBNull Then
                grdSeasons(i + 1, 8) = mdtSeasons.Rows(i)("WE_CXLCodeID")
                grdSeasons(i + 1, 15) = mdtSeasons.Rows(i)("WE_CXLCodeID")
            Else
                grdSeasons(i + 1, 8) = -1
                grdSeasons(i + 1, 15) = -1
            End If
            ' Any nonzero Reopen value is stored as 1, so a 5 becomes 1 and a 0 stays 0. CInt
            ' fails on a null here, which means Reopen must always have a value.
            If CInt(mdtSeasons.Rows(i)("Reopen")) <> 0 Then
                grdSeasons(i + 1, 9) = 1
            Else
                grdSeasons(i + 1, 9) = 0
            End If
            ' Hidden column 10 starts False for every loaded row. Hidden column 11 keeps
            ' VMSeasonID as an integer, and CInt means that column must not be null either.
            grdSeasons(i + 1, 10) = False
            grdSeasons(i + 1, 11) = CInt(mdtSeasons.Rows(i)("VMSeasonID"))
        Next
        ' Setting the flag only here means it turns True only after all rows are added and every
        ' column is set.
        bFormLoaded = True
    End Sub


#End Region
End Class
