' Prepares the three grids of the allocation form: the room type grid, the allocation grid and the
' seasons grid. Each grid is cleared to its header row, then given column visibility, editability,
' widths, alignment and header captions before any data goes in. Only the seasons grid is filled
' here, row by row from the form's mdtSeasons table, with database nulls turned into fixed grid
' values. The shared flag bFormLoaded is False for the whole rebuild and becomes True only after
' the last season row is written.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.Globals

Partial Public Class frm_MRSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds all three grids in a fixed order. Because Clear and the row count reset come first,
    ''' calling it again discards every row the user or earlier code put in the grids.
    ''' </summary>
    Public Sub SetupMakeResGrids()
        Dim qDefRT As New DataTable

        ' Stays False while the grids are rebuilt. If any step below throws, it is never set back
        ' to True.
        bFormLoaded = False
        'Define Grid Columns initially so user doesn't see the change
        grdMRRT.Clear()
        ' Leaves only row 0, which holds the header captions set below, so data rows start at
        ' index 1.
        grdMRRT.Rows.Count = 1
        ' The room type number column is both hidden and read-only, so the user never sees or
        ' edits it.
        grdMRRT.Cols(gdRTNumIdx).AllowEditing = False
        grdMRRT.Cols(gdRTNumIdx).Visible = False

        grdMRRT.Cols(gdRTDescrIdx).AllowEditing = False
        grdMRRT.Cols(gdRTNRmsIdx).Visible = True
        grdMRRT.Cols(gdRTNRmsIdx).AllowEditing = False
        grdMRRT.Cols(gdRTCloseroomIdx).Visible = True
        ' Of the visible room type columns, only the close room count can be edited; the
        ' description and room count columns are display only.
        grdMRRT.Cols(gdRTCloseroomIdx).AllowEditing = True

        ' TextAlignFixed centres the captions in the header row, while TextAlign below sets the
        ' data cells: descriptions left, numbers right.
        grdMRRT.Cols(gdRTDescrIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(gdRTNRmsIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(gdRTCloseroomIdx).TextAlignFixed = TextAlignEnum.CenterCenter

        grdMRRT.Cols(gdRTDescrIdx).TextAlign = TextAlignEnum.LeftCenter
        grdMRRT.Cols(gdRTNRmsIdx).TextAlign = TextAlignEnum.RightCenter
        grdMRRT.Cols(gdRTCloseroomIdx).TextAlign = TextAlignEnum.RightCenter

        ' Styles the header area of the grid. The columns are already configured, so the styling
        ' is applied to the final column count.
        PaintGrid(grdMRRT, 0, 1, 0, grdMRRT.Cols.Count - 1, -1, -1, -1, -1)
        grdMRRT.Cols(gdRTDescrIdx).Width = 64
        grdMRRT.Cols(gdRTNRmsIdx).Width = 64
        grdMRRT.Cols(gdRTCloseroomIdx).Width = 64

        ' Header captions come from the form's message fields, not from literals, and go into row
        ' 0, the only row left after the reset.
        grdMRRT(0, gdRTDescrIdx) = m_sMsg_5_UC_VM_RT
        grdMRRT(0, gdRTNRmsIdx) = m_sMsg_5_UC_N_RMS
        grdMRRT(0, gdRTCloseroomIdx) = m_sMsg_7_UC_N_CLOSE

        ' Users can sort the room type grid by one column at a time.
        grdMRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdMRRT.ShowSortPosition = ShowSortPositionEnum.Both


        ' The allocation grid gets the same reset to a lone header row as the room type grid.
        grdMRAlloc.Clear()
        grdMRAlloc.Rows.Count = 1
        ' The ID, plan code and description columns are read-only. The Allow flag and the confirm,
        ' cancel and allocation counts are the user-editable cells.
        grdMRAlloc.Cols(gdMRAllocIDIdx).AllowEditing = False 'MR_AllocID
        grdMRAlloc.Cols(gdMRAllocAllowIdx).AllowEditing = True 'Allow
        grdMRAlloc.Cols(gdMRAllocPlanCdIdx).AllowEditing = False 'Plan Code
        grdMRAlloc.Cols(gdMRAllocVMDescrIdx).AllowEditing = False
        grdMRAlloc.Cols(gdMRAllocWDConfIdx).AllowEditing = True
        grdMRAlloc.Cols(gdMRAllocWEConfIdx).AllowEditing = True
        grdMRAlloc.Cols(gdMRAllocWDCXLIdx).AllowEditing = True
        grdMRAlloc.Cols(gdMRAllocWECXLIdx).AllowEditing = True
        grdMRAlloc.Cols(gdMRAllocNAllocIdx).AllowEditing = True
        ' Four allocation columns stay hidden but keep their data types below, so values written
        ' to them are stored without being shown.
        grdMRAlloc.Cols(gdMRAllocIDIdx).Visible = False 'Hidden
        grdMRAlloc.Cols(gdMRAllocDefaultIdx).Visible = False 'Hidden
        grdMRAlloc.Cols(gdMRAllocIsBookedIdx).Visible = False 'Hidden
        grdMRAlloc.Cols(gdMRAllocPreAlloc_N_Use_Rms).Visible = False 'Hidden
        PaintGrid(grdMRAlloc, 0, 1, 0, grdMRAlloc.Cols.Count - 1, -1, -1, -1, -1)

        ' Widths are set only for visible columns; hidden ones keep whatever width they had.
        grdMRAlloc.Cols(gdMRAllocAllowIdx).Width = 64
        grdMRAlloc.Cols(gdMRAllocPlanCdIdx).Width = 82
        grdMRAlloc.Cols(gdMRAllocVMDescrIdx).Width = 88
        grdMRAlloc.Cols(gdMRAllocWDConfIdx).Width = 88
        grdMRAlloc.Cols(gdMRAllocWEConfIdx).Width = 88
        grdMRAlloc.Cols(gdMRAllocWDCXLIdx).Width = 73
        grdMRAlloc.Cols(gdMRAllocWECXLIdx).Width = 73
        grdMRAlloc.Cols(gdMRAllocNAllocIdx).Width = 70

        ' Every visible allocation header is centred. In the body the Allow, plan code and
        ' allocation count columns are right-aligned and the rest centred.
        grdMRAlloc.Cols(gdMRAllocAllowIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocPlanCdIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocVMDescrIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWDConfIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWEConfIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWDCXLIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWECXLIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocNAllocIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocAllowIdx).TextAlign = TextAlignEnum.RightCenter
        grdMRAlloc.Cols(gdMRAllocPlanCdIdx).TextAlign = TextAlignEnum.RightCenter
        grdMRAlloc.Cols(gdMRAllocVMDescrIdx).TextAlign = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWDConfIdx).TextAlign = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWEConfIdx).TextAlign = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWDCXLIdx).TextAlign = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocWECXLIdx).TextAlign = TextAlignEnum.CenterCenter
        grdMRAlloc.Cols(gdMRAllocNAllocIdx).TextAlign = TextAlignEnum.RightCenter

        ' The weekday and weekend cancel captions are the same message fields used for the
        ' matching seasons grid headers further down.
        grdMRAlloc(0, gdMRAllocAllowIdx) = m_sMsg_5_UC_ALLOW
        grdMRAlloc(0, gdMRAllocPlanCdIdx) = m_sMsg_7_UC_PLAN_CD
        grdMRAlloc(0, gdMRAllocVMDescrIdx) = m_sMsg_7_UC_VM_DISC
        grdMRAlloc(0, gdMRAllocWDConfIdx) = m_sMsg_7_UC_WD_CONF
        grdMRAlloc(0, gdMRAllocWEConfIdx) = m_sMsg_7_UC_WE_CONF
        grdMRAlloc(0, gdMRAllocWDCXLIdx) = m_sMsg_6_UC_WD_CXL
        grdMRAlloc(0, gdMRAllocWECXLIdx) = m_sMsg_6_UC_WE_CXL
        grdMRAlloc(0, gdMRAllocNAllocIdx) = m_sMsg_7_UC_N_ALLOC

        ' With a Boolean data type the FlexGrid draws the Allow column as a check box instead of
        ' text.
        grdMRAlloc.Cols(gdMRAllocAllowIdx).DataType = GetType(Boolean)
        grdMRAlloc.Cols(gdMRAllocAllowIdx).DataType = GetType(Boolean)
        grdMRAlloc.Cols(gdMRAllocAllowIdx).DataType = GetType(Boolean)
        grdMRAlloc.Cols(gdMRAllocPlanCdIdx).DataType = GetType(String)
        grdMRAlloc.Cols(gdMRAllocVMDescrIdx).DataType = GetType(String)
        ' The four confirm and cancel count columns and the allocation count column hold integers.
        grdMRAlloc.Cols(gdMRAllocWDConfIdx).DataType = GetType(Integer)
        grdMRAlloc.Cols(gdMRAllocWEConfIdx).DataType = GetType(Integer)
        grdMRAlloc.Cols(gdMRAllocWDCXLIdx).DataType = GetType(Integer)
        grdMRAlloc.Cols(gdMRAllocWECXLIdx).DataType = GetType(Integer)
        grdMRAlloc.Cols(gdMRAllocNAllocIdx).DataType = GetType(Integer)
        grdMRAlloc.Cols(gdMRAllocDefaultIdx).DataType = GetType(Boolean) 'Hidden
        grdMRAlloc.Cols(gdMRAllocIsBookedIdx).DataType = GetType(Boolean) 'Hidden
        grdMRAlloc.Cols(gdMRAllocPreAlloc_N_Use_Rms).DataType = GetType(Integer) 'Hidden

        ' Sets an ascending sort on the plan code column.
        grdMRAlloc.Sort(SortFlags.Ascending, gdMRAllocPlanCdIdx)

        'Seasons
        grdSeasons.Clear()
        ' The seasons grid is reset to its header row before being refilled, so row i+1 below
        ' always matches table row i.
        grdSeasons.Rows.Count = 1
        ' Every ID column is hidden and read-only. The visible code columns hold the same values
        ' as their hidden ID partners.
        grdSeasons.Cols(gdSeasonIDIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonIDIdx).Visible = False
        grdSeasons.Cols(gdSeasonDefaultIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonDefaultIdx).Visible = False
        grdSeasons.Cols(gdSeasonVMSeasonIDIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonVMSeasonIDIdx).Visible = False
        ' Start and end dates are read-only in the grid.
        grdSeasons.Cols(gdSeasonStartDateIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonEndDateIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonWDConfCodeIDIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonWDConfCodeIDIdx).Visible = False
        grdSeasons.Cols(gdSeasonWEConfCodeIDIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonWEConfCodeIDIdx).Visible = False
        grdSeasons.Cols(gdSeasonWDCXLCodeIDIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonWDCXLCodeIDIdx).Visible = False
        grdSeasons.Cols(gdSeasonWECXLCodeIDIdx).AllowEditing = False
        grdSeasons.Cols(gdSeasonWECXLCodeIDIdx).Visible = False

        PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1, -1, -1, -1, -1)
        ' Only the visible season columns get widths; the hidden ID columns are left as they are.
        grdSeasons.Cols(gdSeasonStartDateIdx).Width = 110
        grdSeasons.Cols(gdSeasonEndDateIdx).Width = 110

        grdSeasons.Cols(gdSeasonTierTypeIdx).Width = 92
        grdSeasons.Cols(gdSeasonTierLvlIdx).Width = 92

        grdSeasons.Cols(gdSeasonWDConfCodeIdx).Width = 105
        grdSeasons.Cols(gdSeasonWEConfCodeIdx).Width = 105
        grdSeasons.Cols(gdSeasonWDCXLCodeIdx).Width = 80
        grdSeasons.Cols(gdSeasonWECXLCodeIdx).Width = 80
        grdSeasons.Cols(gdSeasonReopenIdx).Width = 80

        ' All season headers are centred; in the body the dates are left-aligned and every other
        ' visible column is centred.
        grdSeasons.Cols(gdSeasonStartDateIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonEndDateIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonTierTypeIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonTierLvlIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWDConfCodeIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWEConfCodeIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWDCXLCodeIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWECXLCodeIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonReopenIdx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonStartDateIdx).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(gdSeasonEndDateIdx).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(gdSeasonTierTypeIdx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonTierLvlIdx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWDConfCodeIdx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWEConfCodeIdx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWDCXLCodeIdx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonWECXLCodeIdx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(gdSeasonReopenIdx).TextAlign = TextAlignEnum.CenterCenter

        'Set format for Start and End date columns
        grdSeasons.Cols(gdSeasonStartDateIdx).Format = VM_Date.VM_DateInfo.dtShortFormat
        ' Both date columns use the same short date format, so they always display alike.
        grdSeasons.Cols(gdSeasonEndDateIdx).Format = VM_Date.VM_DateInfo.dtShortFormat
        ' Header captions are written into row 0 before the data rows are added beneath it.
        grdSeasons(0, gdSeasonStartDateIdx) = m_sMsg_10_UC_START_DATE
        grdSeasons(0, gdSeasonEndDateIdx) = m_sMsg_8_UC_END_DATE
        grdSeasons(0, gdSeasonTierTypeIdx) = m_sMsg_9_UC_TIER_TYPE
        grdSeasons(0, gdSeasonTierLvlIdx) = m_sMsg_10_UC_TIER_LEVEL
        grdSeasons(0, gdSeasonWDConfCodeIdx) = m_sMsg_10_UC_WD_CONFIRM
        grdSeasons(0, gdSeasonWEConfCodeIdx) = m_sMsg_10_UC_WE_CONFIRM
        grdSeasons(0, gdSeasonWDCXLCodeIdx) = m_sMsg_6_UC_WD_CXL
        grdSeasons(0, gdSeasonWECXLCodeIdx) = m_sMsg_6_UC_WE_CXL
        grdSeasons(0, gdSeasonReopenIdx) = m_sMsg_6_UC_REOPEN

        ' Makes the header row read-only, so the captions cannot be edited like a data cell.
        grdSeasons.Rows(0).AllowEditing = False

        'Populate the Seasons grid
        For i As Integer = 0 To mdtSeasons.Rows.Count - 1
            ' Rows.Add appends after the header row, so table row i lands in grid row i+1. If
            ' mdtSeasons is empty the loop never runs and only the header row stays.
            grdSeasons.Rows.Add()
            grdSeasons(i + 1, gdSeasonIDIdx) = mdtSeasons.Rows(i)("MR_SeasonID")
            grdSeasons(i + 1, gdSeasonStartDateIdx) = mdtSeasons.Rows(i)("StartDate")
            grdSeasons(i + 1, gdSeasonEndDateIdx) = mdtSeasons.Rows(i)("EndDate")

            ' A null tier level gives tier type 1 and level 0. Otherwise the type is 0 and the
            ' level is the ID: a TierLevelID of 3 gives type 0 and level 3.
            If mdtSeasons.Rows(i)("TierLevelID") Is DBNull.Value Then
                grdSeasons(i + 1, gdSeasonTierTypeIdx) = 1
                grdSeasons(i + 1, gdSeasonTierLvlIdx) = 0
            Else
                grdSeasons(i + 1, gdSeasonTierTypeIdx) = 0
                grdSeasons(i + 1, gdSeasonTierLvlIdx) = CType(mdtSeasons.Rows(i)("TierLevelID"), Integer)
            End If

            ' A confirm or cancel code is written to both the visible code column and its hidden
            ' ID column. A null writes -1 to both, so each pair always holds the same value.
            If mdtSeasons.Rows(i)("WD_ConfirmCodeID") IsNot DBNull.Value Then
                grdSeasons(i + 1, gdSeasonWDConfCodeIdx) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
                grdSeasons(i + 1, gdSeasonWDConfCodeIDIdx) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
            Else
                ' For example, a null WD_ConfirmCodeID puts -1 in both weekday confirm columns,
                ' and an ID of 12 puts 12 in both.
                grdSeasons(i + 1, gdSeasonWDConfCodeIdx) = -1
                grdSeasons(i + 1, gdSeasonWDConfCodeIDIdx) = -1
            End If

            ' The weekend confirm code follows the same rule as the weekday one: copy the value
            ' into both columns, or write -1 to both when it is null.
            If mdtSeasons.Rows(i)("WE_ConfirmCodeID") IsNot DBNull.Value Then
                grdSeasons(i + 1, gdSeasonWEConfCodeIdx) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
                grdSeasons(i + 1, gdSeasonWEConfCodeIDIdx) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
            Else
                grdSeasons(i + 1, gdSeasonWEConfCodeIdx) = -1
                grdSeasons(i + 1, gdSeasonWEConfCodeIDIdx) = -1
            End If

            ' The weekday cancel code uses the same copy-or-minus-one rule.
            If mdtSeasons.Rows(i)("WD_CXLCodeID") IsNot DBNull.Value Then
                grdSeasons(i + 1, gdSeasonWDCXLCodeIdx) = mdtSeasons.Rows(i)("WD_CXLCodeID")
                grdSeasons(i + 1, gdSeasonWDCXLCodeIDIdx) = mdtSeasons.Rows(i)("WD_CXLCodeID")
            Else
                grdSeasons(i + 1, gdSeasonWDCXLCodeIdx) = -1
                grdSeasons(i + 1, gdSeasonWDCXLCodeIDIdx) = -1
            End If

            ' The weekend cancel code uses the same rule, so all four code pairs are filled the
            ' same way.
            If mdtSeasons.Rows(i)("WE_CXLCodeID") IsNot DBNull.Value Then
                grdSeasons(i + 1, gdSeasonWECXLCodeIdx) = mdtSeasons.Rows(i)("WE_CXLCodeID")
                grdSeasons(i + 1, gdSeasonWECXLCodeIDIdx) = mdtSeasons.Rows(i)("WE_CXLCodeID")
            Else
                grdSeasons(i + 1, gdSeasonWECXLCodeIdx) = -1
                grdSeasons(i + 1, gdSeasonWECXLCodeIDIdx) = -1
            End If

            ' Any nonzero Reopen value becomes 1 and zero stays 0: a stored 5 shows as 1. The
            ' value must not be null, because CType of DBNull to Integer throws.
            If CType(mdtSeasons.Rows(i)("Reopen"), Integer) <> 0 Then
                grdSeasons(i + 1, gdSeasonReopenIdx) = 1
            Else
                grdSeasons(i + 1, gdSeasonReopenIdx) = 0
            End If
            ' Every loaded season starts with the hidden default flag False.
            grdSeasons(i + 1, gdSeasonDefaultIdx) = False
            ' VMSeasonID is converted to Integer and, like Reopen, must not be null for the
            ' conversion to succeed.
            grdSeasons(i + 1, gdSeasonVMSeasonIDIdx) = CType(mdtSeasons.Rows(i)("VMSeasonID"), Integer)

        Next

        ' Set only after the seasons loop finishes, so it is True only once all three grids are
        ' fully built and filled.
        bFormLoaded = True

    End Sub

End Class
