' Prepares three C1FlexGrid grids on the form: the rate code grid (grdTCRT), the allocation grid
' (grdTCAlloc) and the seasons grid (grdSeasons). Each grid is cleared down to its header row. The
' code then sets per-column editability, visibility, width, alignment, data type and header
' captions. Only the seasons grid gets data rows here, one per row of mdtSeasons, so that table
' must be loaded before the call. bFormLoaded is held False for the whole setup and set True only
' after the last season row is written.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds all three grids from scratch on each call, so calling it again discards any rows or
    ''' edits the grids held. The column indexes come from the enuTCRTGrid, enuTCGrid and
    ''' enuTCSeasonGrid enums, which must match the grids' column layout.
    ''' </summary>
    Public Sub SetupTravelClickGrids()

        Dim dtTemp As New DataTable

        ' There is no Try block, so if any later step throws, bFormLoaded stays False.
        bFormLoaded = False


        'TC Rate Code Grid Setup

        grdTCRT.Clear()
        ' Keeping one row leaves only fixed row 0, which receives the header captions below; all
        ' data rows from earlier use are dropped.
        grdTCRT.Rows.Count = 1

        ' The ID column stays addressable by code through its enum index, but the user can neither
        ' see nor edit it.
        grdTCRT.Cols(enuTCRTGrid.COL_ID).AllowEditing = False
        grdTCRT.Cols(enuTCRTGrid.COL_ID).Visible = False

        grdTCRT.Cols(enuTCRTGrid.COL_RTCD).AllowEditing = False

        grdTCRT.Cols(enuTCRTGrid.COL_OVERRIDE_RT).Visible = True
        grdTCRT.Cols(enuTCRTGrid.COL_OVERRIDE_RT).AllowEditing = False

        ' Of the rate grid columns set up here, COL_CLOSED is the only one the user may edit.
        grdTCRT.Cols(enuTCRTGrid.COL_CLOSED).Visible = True
        grdTCRT.Cols(enuTCRTGrid.COL_CLOSED).AllowEditing = True

        ' TextAlignFixed sets alignment in the fixed header row, while TextAlign further down sets
        ' it for the data cells; headers are centred and values are aligned left or right.
        grdTCRT.Cols(enuTCRTGrid.COL_RTCD).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(enuTCRTGrid.COL_OVERRIDE_RT).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(enuTCRTGrid.COL_CLOSED).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTCRT.Cols(enuTCRTGrid.COL_RTCD).TextAlign = TextAlignEnum.LeftCenter
        grdTCRT.Cols(enuTCRTGrid.COL_OVERRIDE_RT).TextAlign = TextAlignEnum.RightCenter
        grdTCRT.Cols(enuTCRTGrid.COL_CLOSED).TextAlign = TextAlignEnum.RightCenter

        PaintGrid(grdTCRT, 0, 1, 0, grdTCRT.Cols.Count - 1)
        ' The three visible rate grid columns all get a width of 64 pixels.
        grdTCRT.Cols(enuTCRTGrid.COL_RTCD).Width = 64
        grdTCRT.Cols(enuTCRTGrid.COL_OVERRIDE_RT).Width = 64
        grdTCRT.Cols(enuTCRTGrid.COL_CLOSED).Width = 64

        ' The captions are written into row 0, the single row left by the Rows.Count reset, so
        ' they act as column headers.
        grdTCRT.SetData(0, enuTCRTGrid.COL_RTCD, m_sMsg_5_UC_VM_RT) 'VM RT
        grdTCRT.SetData(0, enuTCRTGrid.COL_OVERRIDE_RT, m_sMsg_5_UC_N_RMS) 'N RMS
        grdTCRT.SetData(0, enuTCRTGrid.COL_CLOSED, m_sMsg_7_UC_N_CLOSE) 'N Close

        ' Clicking a header sorts by that one column only.
        grdTCRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTCRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

        'TC Info Grid Setup

        grdTCAlloc.Clear()
        ' As with the rate grid, only header row 0 survives the reset.
        grdTCAlloc.Rows.Count = 1

        ' The user may edit the allow flag, the four confirm and cancel values and N_ALLOC; ID,
        ' RTCD and VM_DISC are locked.
        grdTCAlloc.Cols(enuTCGrid.COL_ID).AllowEditing = False
        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).AllowEditing = True
        grdTCAlloc.Cols(enuTCGrid.COL_RTCD).AllowEditing = False
        grdTCAlloc.Cols(enuTCGrid.COL_VM_DISC).AllowEditing = False
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CONF).AllowEditing = True
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CONF).AllowEditing = True
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CXL).AllowEditing = True
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CXL).AllowEditing = True
        grdTCAlloc.Cols(enuTCGrid.COL_N_ALLOC).AllowEditing = True

        ' These four columns are hidden but still hold per-row values that code can read through
        ' their enum indexes.
        grdTCAlloc.Cols(enuTCGrid.COL_ID).Visible = False
        grdTCAlloc.Cols(enuTCGrid.COL_AllowReopen).Visible = False
        grdTCAlloc.Cols(enuTCGrid.COL_EnableAutoRelease).Visible = False
        grdTCAlloc.Cols(enuTCGrid.COL_TCSeasonID).Visible = False

        PaintGrid(grdTCAlloc, 0, 1, 0, grdTCAlloc.Cols.Count - 1)
        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).Width = 64
        grdTCAlloc.Cols(enuTCGrid.COL_RTCD).Width = 82
        grdTCAlloc.Cols(enuTCGrid.COL_VM_DISC).Width = 88
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CONF).Width = 88
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CONF).Width = 88
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CXL).Width = 73
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CXL).Width = 73
        grdTCAlloc.Cols(enuTCGrid.COL_N_ALLOC).Width = 70


        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_RTCD).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_VM_DISC).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CONF).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CONF).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CXL).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CXL).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_N_ALLOC).TextAlignFixed = TextAlignEnum.CenterCenter

        ' In the data cells, ALLOW_TC, RTCD and N_ALLOC are right-aligned and the confirm, cancel
        ' and discount columns are centred.
        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).TextAlign = TextAlignEnum.RightCenter
        grdTCAlloc.Cols(enuTCGrid.COL_RTCD).TextAlign = TextAlignEnum.RightCenter
        grdTCAlloc.Cols(enuTCGrid.COL_VM_DISC).TextAlign = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CONF).TextAlign = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CONF).TextAlign = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CXL).TextAlign = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CXL).TextAlign = TextAlignEnum.CenterCenter
        grdTCAlloc.Cols(enuTCGrid.COL_N_ALLOC).TextAlign = TextAlignEnum.RightCenter

        grdTCAlloc.SetData(0, enuTCGrid.COL_ALLOW_TC, m_sMsg_5_UC_ALLOW) 'ALLOW TC
        grdTCAlloc.SetData(0, enuTCGrid.COL_RTCD, m_sMsg_7_UC_PLAN_CD)
        grdTCAlloc.SetData(0, enuTCGrid.COL_VM_DISC, m_sMsg_7_UC_VM_DISC)
        grdTCAlloc.SetData(0, enuTCGrid.COL_WD_CONF, m_sMsg_7_UC_WD_CONF)
        grdTCAlloc.SetData(0, enuTCGrid.COL_WE_CONF, m_sMsg_7_UC_WE_CONF)
        grdTCAlloc.SetData(0, enuTCGrid.COL_WD_CXL, m_sMsg_6_UC_WD_CXL)
        grdTCAlloc.SetData(0, enuTCGrid.COL_WE_CXL, m_sMsg_6_UC_WE_CXL)
        grdTCAlloc.SetData(0, enuTCGrid.COL_N_ALLOC, m_sMsg_7_UC_N_ALLOC) 'N ALLOC

        ' A Boolean DataType makes C1FlexGrid show the cell as a check box, and the Integer
        ' columns below convert typed input to that type.
        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).DataType = GetType(Boolean)
        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).DataType = GetType(Boolean)
        grdTCAlloc.Cols(enuTCGrid.COL_ALLOW_TC).DataType = GetType(Boolean)
        grdTCAlloc.Cols(enuTCGrid.COL_RTCD).DataType = GetType(String)
        grdTCAlloc.Cols(enuTCGrid.COL_VM_DISC).DataType = GetType(String)
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CONF).DataType = GetType(Integer)
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CONF).DataType = GetType(Integer)
        grdTCAlloc.Cols(enuTCGrid.COL_WD_CXL).DataType = GetType(Integer)
        grdTCAlloc.Cols(enuTCGrid.COL_WE_CXL).DataType = GetType(Integer)
        grdTCAlloc.Cols(enuTCGrid.COL_N_ALLOC).DataType = GetType(Integer)
        grdTCAlloc.Cols(enuTCGrid.COL_AllowReopen).DataType = GetType(Boolean)
        grdTCAlloc.Cols(enuTCGrid.COL_EnableAutoRelease).DataType = GetType(Boolean)
        grdTCAlloc.Cols(enuTCGrid.COL_TCSeasonID).DataType = GetType(Integer)

        ' Orders the data rows by the RTCD column, lowest first; the fixed header row is not part
        ' of the sort.
        grdTCAlloc.Sort(SortFlags.Ascending, enuTCGrid.COL_RTCD)

        'TC Seasons Grid Setup
        grdSeasons.Clear()

        ' Starting at the header row, each season adds one row and fills row iRow + 1, so N seasons
        ' give N + 1 rows with no blank row.
        grdSeasons.Rows.Count = 1

        ' The ID, Selected and VMSeasonID season columns are hidden and locked; they carry keys
        ' and state the user never sees.
        grdSeasons.Cols(enuTCSeasonGrid.COL_ID).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.COL_ID).Visible = False

        grdSeasons.Cols(enuTCSeasonGrid.COL_Selected).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.COL_Selected).Visible = False

        grdSeasons.Cols(enuTCSeasonGrid.COL_VMSeasonID).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.COL_VMSeasonID).Visible = False

        ' Start and end dates are shown but cannot be edited in the grid.
        grdSeasons.Cols(enuTCSeasonGrid.COL_StartDate).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.COL_EndDate).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.CONFIRM_WD_ID).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.CONFIRM_WD_ID).Visible = False

        grdSeasons.Cols(enuTCSeasonGrid.CONFIRM_WE_ID).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.CONFIRM_WE_ID).Visible = False

        grdSeasons.Cols(enuTCSeasonGrid.CXL_WD_ID).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.CXL_WD_ID).Visible = False

        grdSeasons.Cols(enuTCSeasonGrid.CXL_WE_ID).AllowEditing = False
        grdSeasons.Cols(enuTCSeasonGrid.CXL_WE_ID).Visible = False

        PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1)
        grdSeasons.Cols(enuTCSeasonGrid.COL_StartDate).Width = 110
        grdSeasons.Cols(enuTCSeasonGrid.COL_EndDate).Width = 110
        grdSeasons.Cols(enuTCSeasonGrid.COL_TIER_TYPE).Width = 92
        grdSeasons.Cols(enuTCSeasonGrid.COL_TIER_LEVEL).Width = 92
        grdSeasons.Cols(enuTCSeasonGrid.COL_CONFIRM_WD_ID).Width = 105
        grdSeasons.Cols(enuTCSeasonGrid.COL_CONFIRM_WE_ID).Width = 105
        grdSeasons.Cols(enuTCSeasonGrid.COL_CXL_WD_ID).Width = 80
        grdSeasons.Cols(enuTCSeasonGrid.COL_CXL_WE_ID).Width = 80
        grdSeasons.Cols(enuTCSeasonGrid.COL_ReopenSeason).Width = 80


        grdSeasons.Cols(enuTCSeasonGrid.COL_StartDate).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_EndDate).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_TIER_TYPE).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_TIER_LEVEL).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CONFIRM_WD_ID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CONFIRM_WE_ID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CXL_WD_ID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CXL_WE_ID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_ReopenSeason).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSeasons.Cols(enuTCSeasonGrid.COL_StartDate).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_EndDate).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_TIER_TYPE).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_TIER_LEVEL).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CONFIRM_WD_ID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CONFIRM_WE_ID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CXL_WD_ID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_CXL_WE_ID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(enuTCSeasonGrid.COL_ReopenSeason).TextAlign = TextAlignEnum.CenterCenter

        ' Both date columns display with the application's short date format, taken from
        ' Globals.VM_Date.VM_DateInfo.
        grdSeasons.Cols(enuTCSeasonGrid.COL_StartDate).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSeasons.Cols(enuTCSeasonGrid.COL_EndDate).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        grdSeasons.SetData(0, enuTCSeasonGrid.COL_StartDate, m_sMsg_10_UC_START_DATE) 'START DATE
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_EndDate, m_sMsg_8_UC_END_DATE) 'END DATE
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_TIER_TYPE, m_sMsg_9_UC_TIER_TYPE) 'TIER TYPE
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_TIER_LEVEL, m_sMsg_10_UC_TIER_LEVEL) 'TIER LEVEL
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_CONFIRM_WD_ID, m_sMsg_10_UC_WD_CONFIRM)
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_CONFIRM_WE_ID, m_sMsg_10_UC_WE_CONFIRM)
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_CXL_WD_ID, m_sMsg_6_UC_WD_CXL)
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_CXL_WE_ID, m_sMsg_6_UC_WE_CXL)
        grdSeasons.SetData(0, enuTCSeasonGrid.COL_ReopenSeason, m_sMsg_6_UC_REOPEN) 'REOPEN

        ' Locks the header row so its captions cannot be edited.
        grdSeasons.Rows(0).AllowEditing = False

        ' Season row i of mdtSeasons fills grid row i + 1, so 3 seasons fill grid rows 1 to 3. An
        ' empty table leaves just the header. Each field is read by column name, so a table
        ' lacking any named column makes the indexer throw.
        For iRow As Integer = 0 To mdtSeasons.Rows.Count - 1
            grdSeasons.Rows.Add()
            grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_ID, mdtSeasons.Rows(iRow)("TC_SeasonID")) 'TC SeasonID
            grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_StartDate, mdtSeasons.Rows(iRow)("StartDate")) 'Start Date
            grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_EndDate, mdtSeasons.Rows(iRow)("EndDate")) 'End Date
            ' A null TierLevelID writes tier type 1 and level 0; otherwise tier type is 0 and the
            ' level is the ID itself. For example, TierLevelID 4 gives type 0 and level 4.
            If mdtSeasons.Rows(iRow)("TierLevelID") Is DBNull.Value Then
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_TIER_TYPE, 1) 'Tier Type
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_TIER_LEVEL, 0) 'Tier Level
            Else
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_TIER_TYPE, 0) 'Tier Type
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_TIER_LEVEL, CInt(mdtSeasons.Rows(iRow)("TierLevelID"))) 'Tier Level
            End If
            ' A null code ID is written as -1 into both the visible and the hidden column. For
            ' example, WD_ConfirmCodeID 12 puts 12 in both.
            If mdtSeasons.Rows(iRow)("WD_ConfirmCodeID") IsNot DBNull.Value Then
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CONFIRM_WD_ID, mdtSeasons.Rows(iRow)("WD_ConfirmCodeID"))
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CONFIRM_WD_ID, mdtSeasons.Rows(iRow)("WD_ConfirmCodeID"))
            Else
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CONFIRM_WD_ID, -1)
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CONFIRM_WD_ID, -1)
            End If
            ' Same null-to -1 rule for the weekend confirm code.
            If mdtSeasons.Rows(iRow)("WE_ConfirmCodeID") IsNot DBNull.Value Then
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CONFIRM_WE_ID, mdtSeasons.Rows(iRow)("WE_ConfirmCodeID"))
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CONFIRM_WE_ID, mdtSeasons.Rows(iRow)("WE_ConfirmCodeID"))
            Else
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CONFIRM_WE_ID, -1)
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CONFIRM_WE_ID, -1)
            End If
            ' Same rule for the weekday cancel code.
            If mdtSeasons.Rows(iRow)("WD_CXLCodeID") IsNot DBNull.Value Then
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CXL_WD_ID, mdtSeasons.Rows(iRow)("WD_CXLCodeID"))
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CXL_WD_ID, mdtSeasons.Rows(iRow)("WD_CXLCodeID"))
            Else
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CXL_WD_ID, -1)
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CXL_WD_ID, -1)
            End If
            ' Same rule for the weekend cancel code.
            If mdtSeasons.Rows(iRow)("WE_CXLCodeID") IsNot DBNull.Value Then
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CXL_WE_ID, mdtSeasons.Rows(iRow)("WE_CXLCodeID"))
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CXL_WE_ID, mdtSeasons.Rows(iRow)("WE_CXLCodeID"))
            Else
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_CXL_WE_ID, -1)
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.CXL_WE_ID, -1)
            End If

            ' Any non-zero Reopen becomes 1 and zero stays 0, so -1 or 5 both show as 1. CInt
            ' throws on a DBNull Reopen, which stops the loop part way.
            If CInt(mdtSeasons.Rows(iRow)("Reopen")) <> 0 Then 'Reopen
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_ReopenSeason, 1)
            Else
                grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_ReopenSeason, 0)
            End If

            ' Every loaded season starts unselected.
            grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_Selected, False)

            ' CInt requires VMSeasonID to be non-null; a DBNull here throws before bFormLoaded is
            ' set.
            grdSeasons.SetData(iRow + 1, enuTCSeasonGrid.COL_VMSeasonID, CInt(mdtSeasons.Rows(iRow)("VMSeasonID")))
        Next

        ' Reached only when every season row loaded without an exception.
        bFormLoaded = True

    End Sub

End Class
