' Rebuilds three C1FlexGrid grids on the form from scratch: rates, allocations and seasons. Each
' grid is cleared back to its header row, then its column visibility, editing rights, widths,
' alignment and header captions are set, and PaintGrid is applied. Only the seasons grid gets data
' rows here, copied one per row from the form's mdtSeasons table, which must already be loaded
' before the call. The form-level bFormLoaded flag stays False for the whole rebuild and is set
' True only once every grid is ready.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.Globals
Imports BelroVan.Data
Imports BelroVan.Business

Partial Public Class frm_EXSetIntAcc
  Inherits System.Windows.Forms.Form

  Public Sub SetupExpediagrids()

    Dim dt As New DataTable

    ' Cleared first so that any code in the form that tests bFormLoaded sees False while the grids
    ' are being torn down and refilled; if an exception escapes, the flag is left False.
    bFormLoaded = False

    'RATES
    grdEXRT.Clear()

    ' Only the fixed header row remains, so the rates grid starts empty and its rows must be added
    ' elsewhere.
    grdEXRT.Rows.Count = 1
    ' Column 0 is hidden and locked, columns 1 and 2 are visible but read-only, and column 3 is
    ' the only cell the user can edit.
    grdEXRT.Cols(0).AllowEditing = False
    grdEXRT.Cols(0).Visible = False
    grdEXRT.Cols(1).AllowEditing = False
    grdEXRT.Cols(2).Visible = True
    grdEXRT.Cols(2).AllowEditing = False
    grdEXRT.Cols(3).Visible = True
    grdEXRT.Cols(3).AllowEditing = True

    ' TextAlignFixed sets the alignment of the header cells; the TextAlign lines that follow set
    ' the alignment of the data cells.
    grdEXRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

    grdEXRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
    grdEXRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
    grdEXRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

    PaintGrid(grdEXRT, 0, 1, 0, grdEXRT.Cols.Count - 1, -1, -1, -1, -1)

    grdEXRT.Cols(1).Width = 64
    grdEXRT.Cols(2).Width = 64
    grdEXRT.Cols(3).Width = 64

    ' Row 0 is the header row, so these assignments write caption text from the form's message
    ' strings rather than data.
    grdEXRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
    grdEXRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
    grdEXRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE

    ' Users can sort on one column at a time, and the grid chooses when to draw the sort glyph.
    grdEXRT.AllowSorting = AllowSortingEnum.SingleColumn
    grdEXRT.ShowSortPosition = ShowSortPositionEnum.Auto

    'ALLOCATIONS
    grdEXAlloc.Clear()

    ' Editable columns are 1 and 4 through 8; columns 0 and 9 to 11 are hidden, so they can carry
    ' values the user never sees.
    grdEXAlloc.Rows.Count = 1
    grdEXAlloc.Cols(0).AllowEditing = False
    grdEXAlloc.Cols(1).AllowEditing = True
    grdEXAlloc.Cols(2).AllowEditing = False
    grdEXAlloc.Cols(3).AllowEditing = False
    grdEXAlloc.Cols(4).AllowEditing = True
    grdEXAlloc.Cols(5).AllowEditing = True
    grdEXAlloc.Cols(6).AllowEditing = True
    grdEXAlloc.Cols(7).AllowEditing = True
    grdEXAlloc.Cols(8).AllowEditing = True
    grdEXAlloc.Cols(0).Visible = False
    grdEXAlloc.Cols(9).Visible = False
    grdEXAlloc.Cols(10).Visible = False
    grdEXAlloc.Cols(11).Visible = False

    PaintGrid(grdEXAlloc, 0, 1, 0, grdEXAlloc.Cols.Count - 1, -1, -1, -1, -1)

    grdEXAlloc.Cols(1).Width = 64
    grdEXAlloc.Cols(2).Width = 82
    grdEXAlloc.Cols(3).Width = 88
    grdEXAlloc.Cols(4).Width = 88
    grdEXAlloc.Cols(5).Width = 88
    grdEXAlloc.Cols(6).Width = 73
    grdEXAlloc.Cols(7).Width = 73
    grdEXAlloc.Cols(8).Width = 70

    grdEXAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter

    grdEXAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
    grdEXAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
    grdEXAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
    grdEXAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter

    grdEXAlloc.Item(0, 1) = m_sMsg_5_UC_ALLOW
    grdEXAlloc.Item(0, 2) = m_sMsg_7_UC_PLAN_CD
    grdEXAlloc.Item(0, 3) = m_sMsg_7_UC_VM_DISC
    grdEXAlloc.Item(0, 4) = m_sMsg_7_UC_WD_CONF
    grdEXAlloc.Item(0, 5) = m_sMsg_7_UC_WE_CONF
    grdEXAlloc.Item(0, 6) = m_sMsg_6_UC_WD_CXL
    grdEXAlloc.Item(0, 7) = m_sMsg_6_UC_WE_CXL
    grdEXAlloc.Item(0, 8) = m_sMsg_7_UC_N_ALLOC

    ' Column 1 is typed Boolean, so its cells take True or False values; columns 4 to 8 and 11 are
    ' typed Integer, and 9 and 10 are Boolean.
    grdEXAlloc.Cols(1).DataType = GetType(Boolean)
    grdEXAlloc.Cols(1).DataType = GetType(Boolean)
    grdEXAlloc.Cols(1).DataType = GetType(Boolean)
    grdEXAlloc.Cols(2).DataType = GetType(String)
    grdEXAlloc.Cols(3).DataType = GetType(String)
    grdEXAlloc.Cols(4).DataType = GetType(Integer)
    grdEXAlloc.Cols(5).DataType = GetType(Integer)
    grdEXAlloc.Cols(6).DataType = GetType(Integer)
    grdEXAlloc.Cols(7).DataType = GetType(Integer)
    grdEXAlloc.Cols(8).DataType = GetType(Integer)
    grdEXAlloc.Cols(9).DataType = GetType(Boolean)
    grdEXAlloc.Cols(10).DataType = GetType(Boolean)
    grdEXAlloc.Cols(11).DataType = GetType(Integer)

    ' Sets an ascending sort by column 2, the String column captioned with the plan code message.
    grdEXAlloc.Sort(SortFlags.Ascending, 2)

    'SEASONS
    grdSeasons.Clear()

    ' Starts with the header row only. Each pass adds a row and writes into iRow + 1, so no empty
    ' row remains below the last season. With zero seasons, only the header is left.
    grdSeasons.Rows.Count = 1
    ' Columns 0 and 10 through 15 are hidden and locked, leaving columns 1 to 9 visible; start and
    ' end dates in columns 1 and 2 are read-only.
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

    ' Both date columns display through the application's short date format held in VM_Date.
    grdSeasons.Cols(1).Format = VM_Date.VM_DateInfo.dtShortFormat
    grdSeasons.Cols(2).Format = VM_Date.VM_DateInfo.dtShortFormat

    grdSeasons.Item(0, 1) = m_sMsg_START_DATE
    grdSeasons.Item(0, 2) = m_sMsg_END_DATE
    grdSeasons.Item(0, 3) = m_sMsg_TIER_TYPE
    grdSeasons.Item(0, 4) = m_sMsg_TIER_LEVEL
    grdSeasons.Item(0, 5) = m_sMsg_WD_CONFIRM
    grdSeasons.Item(0, 6) = m_sMsg_WE_CONFIRM
    grdSeasons.Item(0, 7) = m_sMsg_WD_CXL
    grdSeasons.Item(0, 8) = m_sMsg_WE_CXL
    grdSeasons.Item(0, 9) = m_sMsg_REOPEN

    ' The header row is locked separately so its captions cannot be edited even in columns that
    ' allow editing.
    grdSeasons.Rows(0).AllowEditing = False

    ' Grid row iRow + 1 mirrors mdtSeasons row iRow; for example, the third season (iRow = 2)
    ' lands in grid row 3.
    For iRow As Integer = 0 To mdtSeasons.Rows.Count - 1

      grdSeasons.Rows.Add()

      ' EX_SeasonID is copied unchanged into hidden column 0, without any DBNull check.
      grdSeasons(iRow + 1, 0) = mdtSeasons.Rows(iRow).Item("EX_SeasonID")
      grdSeasons(iRow + 1, 1) = mdtSeasons.Rows(iRow).Item("StartDate")
      grdSeasons(iRow + 1, 2) = mdtSeasons.Rows(iRow).Item("EndDate")
      ' A null TierLevelID sets column 3 to 1 and column 4 to 0; otherwise column 3 is 0 and
      ' column 4 holds the level, so a TierLevelID of 4 gives 0 and 4.
      If mdtSeasons.Rows(iRow).Item("TierLevelID") Is DBNull.Value Then
        grdSeasons(iRow + 1, 3) = 1
        grdSeasons(iRow + 1, 4) = 0
      Else
        grdSeasons(iRow + 1, 3) = 0
        grdSeasons(iRow + 1, 4) = CInt(mdtSeasons.Rows(iRow).Item("TierLevelID"))
      End If

      ' Each confirm or cancel code is written twice, into a visible column (5 to 8) and a
      ' matching hidden column (12 to 15). A null code becomes -1 in both, so a missing code reads
      ' as -1 rather than as an empty cell.
      If mdtSeasons.Rows(iRow).Item("WD_ConfirmCodeID") IsNot DBNull.Value Then
        grdSeasons(iRow + 1, 5) = mdtSeasons.Rows(iRow).Item("WD_ConfirmCodeID")
        grdSeasons(iRow + 1, 12) = mdtSeasons.Rows(iRow).Item("WD_ConfirmCodeID")
      Else
        grdSeasons(iRow + 1, 5) = -1
        grdSeasons(iRow + 1, 12) = -1
      End If

      If mdtSeasons.Rows(iRow).Item("WE_ConfirmCodeID") IsNot DBNull.Value Then
        grdSeasons(iRow + 1, 6) = mdtSeasons.Rows(iRow).Item("WE_ConfirmCodeID")
        grdSeasons(iRow + 1, 13) = mdtSeasons.Rows(iRow).Item("WE_ConfirmCodeID")
      Else
        grdSeasons(iRow + 1, 6) = -1
        grdSeasons(iRow + 1, 13) = -1
      End If

      If mdtSeasons.Rows(iRow).Item("WD_CXLCodeID") IsNot DBNull.Value Then
        grdSeasons(iRow + 1, 7) = mdtSeasons.Rows(iRow).Item("WD_CXLCodeID")
        grdSeasons(iRow + 1, 14) = mdtSeasons.Rows(iRow).Item("WD_CXLCodeID")
      Else
        grdSeasons(iRow + 1, 7) = -1
        grdSeasons(iRow + 1, 14) = -1
      End If

      If mdtSeasons.Rows(iRow).Item("WE_CXLCodeID") IsNot DBNull.Value Then
        grdSeasons(iRow + 1, 8) = mdtSeasons.Rows(iRow).Item("WE_CXLCodeID")
        grdSeasons(iRow + 1, 15) = mdtSeasons.Rows(iRow).Item("WE_CXLCodeID")
      Else
        grdSeasons(iRow + 1, 8) = -1
        grdSeasons(iRow + 1, 15) = -1
      End If

      ' Any nonzero Reopen value becomes 1, so a stored 2 displays as 1. CInt throws
      ' InvalidCastException on DBNull, so Reopen must never be null here.
      If CInt(mdtSeasons.Rows(iRow).Item("Reopen")) <> 0 Then
        grdSeasons(iRow + 1, 9) = 1
      Else
        grdSeasons(iRow + 1, 9) = 0
      End If
      ' Hidden column 10 starts False on every loaded row.
      grdSeasons(iRow + 1, 10) = False
      ' VMSeasonID goes through CInt as well, so a null value throws and ends the load before
      ' bFormLoaded is set back to True.
      grdSeasons(iRow + 1, 11) = CInt(mdtSeasons.Rows(iRow).Item("VMSeasonID"))

    Next

    ' Set only after all three grids and every season row are in place.
    bFormLoaded = True

  End Sub

End Class
