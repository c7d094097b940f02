' Resets the form's three grids (interlock override, allocation and seasons) to a single header
' row, then sets each column's editability, visibility, width, alignment, data type and caption.
' Only the seasons grid is filled with data here, one grid row per row of the mdtSeasons table,
' which must already be loaded before the call. The shared flag bFormLoaded is held False while
' this runs so that grid event code in the class can tell rows are still being built, and it is
' set True again only at the end.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports ElectronicLocks.Common
Imports BelroVan.Business.Services
Imports BelroVan.Business.Actions
Imports BelroVan.Shared.Contracts
Imports BelroVan.Controls



Partial Public Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form


#Region "BelroVan Methods"

    ''' <summary>
    ''' Column indexes come from the C_*_Indx constants and header captions from the m_sMsg_* fields
    ''' of the class, so those must match the grids' column counts before this runs.
    ''' </summary>
    Public Sub SetupBelroVanGrids()

        Dim dt As New DataTable

        '-- Set Form Loaded flag so undone
        '-- code isn't fired from grids
        '-- in the process of being populated
        bFormLoaded = False

        '-- InterLock override grid
        grdILRT.Clear()
        ' Keeping only the fixed row 0 drops any data rows from an earlier call, and row 0 then
        ' takes the captions written below.
        grdILRT.Rows.Count = 1
        ' The override ID column is hidden and locked.
        grdILRT.Cols(C_RUF_INTL_OVRD_ID_Indx).AllowEditing = False
        grdILRT.Cols(C_RUF_INTL_OVRD_ID_Indx).Visible = False
        ' RU and RTID stay visible and read-only. NR is the only column of this grid left open for
        ' editing.
        grdILRT.Cols(C_RUF_INTL_OVRD_RU_Indx).AllowEditing = False
        grdILRT.Cols(C_RUF_INTL_OVRD_RTID_Indx).Visible = True
        grdILRT.Cols(C_RUF_INTL_OVRD_RTID_Indx).AllowEditing = False
        grdILRT.Cols(C_RUF_INTL_OVRD_NR_Indx).Visible = True
        grdILRT.Cols(C_RUF_INTL_OVRD_NR_Indx).AllowEditing = True
        ' TextAlignFixed sets the header cell alignment and TextAlign sets the data cells'
        ' alignment.
        grdILRT.Cols(C_RUF_INTL_OVRD_RU_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(C_RUF_INTL_OVRD_RTID_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(C_RUF_INTL_OVRD_NR_Indx).TextAlignFixed = TextAlignEnum.CenterCenter

        grdILRT.Cols(C_RUF_INTL_OVRD_RU_Indx).TextAlign = TextAlignEnum.LeftCenter
        grdILRT.Cols(C_RUF_INTL_OVRD_RTID_Indx).TextAlign = TextAlignEnum.RightCenter
        grdILRT.Cols(C_RUF_INTL_OVRD_NR_Indx).TextAlign = TextAlignEnum.RightCenter

        modUtilities.PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        grdILRT.Cols(C_RUF_INTL_OVRD_RU_Indx).Width = 64
        grdILRT.Cols(C_RUF_INTL_OVRD_RTID_Indx).Width = 64
        grdILRT.Cols(C_RUF_INTL_OVRD_NR_Indx).Width = 64

        ' Captions go into row 0, the fixed header row kept by the reset above.
        grdILRT(0, C_RUF_INTL_OVRD_RU_Indx) = m_sMsg_8_UC_VM_RT_RT
        grdILRT(0, C_RUF_INTL_OVRD_RTID_Indx) = m_sMsg_5_UC_N_RMS
        grdILRT(0, C_RUF_INTL_OVRD_NR_Indx) = m_sMsg_7_UC_N_CLOSE

        ' Users can sort on one column at a time, and the sort glyph shows on the header.
        grdILRT.AllowSorting = AllowSortingEnum.SingleColumn

        grdILRT.ShowSortPosition = ShowSortPositionEnum.Both


        '-- Allocation Grid
        grdILAlloc.Clear()
        ' The allocation grid gets the same header-only reset. No data rows are added to it in
        ' this method.
        grdILAlloc.Rows.Count = 1
        grdILAlloc.Cols(C_IL_VMALLOC_VMID_Indx).AllowEditing = False
        ' Allow, the four confirm and cancel columns and NALLOC are editable. VMID, PLANCD and
        ' VMDISC are read-only.
        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).AllowEditing = True
        grdILAlloc.Cols(C_IL_VMALLOC_PLANCD_Indx).AllowEditing = False
        grdILAlloc.Cols(C_IL_VMALLOC_VMDISC_Indx).AllowEditing = False
        grdILAlloc.Cols(C_IL_VMALLOC_WDCONF_Indx).AllowEditing = True
        grdILAlloc.Cols(C_IL_VMALLOC_WECONF_Indx).AllowEditing = True
        grdILAlloc.Cols(C_IL_VMALLOC_WDEXP_Indx).AllowEditing = True
        grdILAlloc.Cols(C_IL_VMALLOC_WEEXP_Indx).AllowEditing = True
        grdILAlloc.Cols(C_IL_VMALLOC_NALLOC_Indx).AllowEditing = True

        ' VMID, RTID, Check and VMRTSeason are hidden, so they hold values without showing them.
        grdILAlloc.Cols(C_IL_VMALLOC_VMID_Indx).Visible = False
        grdILAlloc.Cols(C_IL_VMALLOC_RTID_Indx).Visible = False
        grdILAlloc.Cols(C_IL_VMALLOC_Check_Indx).Visible = False
        grdILAlloc.Cols(C_IL_VMALLOC_VMRTSeason_Indx).Visible = False
        modUtilities.PaintGrid(grdILAlloc, 0, 1, 0, grdILAlloc.Cols.Count - 1, -1, -1, -1, -1)
        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).Width = 47
        grdILAlloc.Cols(C_IL_VMALLOC_PLANCD_Indx).Width = 75
        grdILAlloc.Cols(C_IL_VMALLOC_VMDISC_Indx).Width = 81
        grdILAlloc.Cols(C_IL_VMALLOC_WDCONF_Indx).Width = 87
        grdILAlloc.Cols(C_IL_VMALLOC_WECONF_Indx).Width = 87
        grdILAlloc.Cols(C_IL_VMALLOC_WDEXP_Indx).Width = 60
        grdILAlloc.Cols(C_IL_VMALLOC_WEEXP_Indx).Width = 60
        grdILAlloc.Cols(C_IL_VMALLOC_NALLOC_Indx).Width = 62

        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_PLANCD_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_VMDISC_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WDCONF_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WECONF_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WDEXP_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WEEXP_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_NALLOC_Indx).TextAlignFixed = TextAlignEnum.CenterCenter

        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).TextAlign = TextAlignEnum.RightCenter
        grdILAlloc.Cols(C_IL_VMALLOC_PLANCD_Indx).TextAlign = TextAlignEnum.RightCenter
        grdILAlloc.Cols(C_IL_VMALLOC_VMDISC_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WDCONF_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WECONF_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WDEXP_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_WEEXP_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdILAlloc.Cols(C_IL_VMALLOC_NALLOC_Indx).TextAlign = TextAlignEnum.RightCenter

        grdILAlloc(0, C_IL_VMALLOC_Allow_Indx) = m_sMsg_5_UC_ALLOW
        grdILAlloc(0, C_IL_VMALLOC_PLANCD_Indx) = m_sMsg_7_UC_PLAN_CD
        grdILAlloc(0, C_IL_VMALLOC_VMDISC_Indx) = m_sMsg_7_UC_VM_DISC
        grdILAlloc(0, C_IL_VMALLOC_WDCONF_Indx) = m_sMsg_7_UC_WD_CONF
        grdILAlloc(0, C_IL_VMALLOC_WECONF_Indx) = m_sMsg_7_UC_WE_CONF
        grdILAlloc(0, C_IL_VMALLOC_WDEXP_Indx) = m_sMsg_6_UC_WD_CXL
        grdILAlloc(0, C_IL_VMALLOC_WEEXP_Indx) = m_sMsg_6_UC_WE_CXL
        grdILAlloc(0, C_IL_VMALLOC_NALLOC_Indx) = m_sMsg_7_UC_N_ALLOC

        ' A Boolean data type makes the grid show the column as check boxes.
        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).DataType = GetType(Boolean)
        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).DataType = GetType(Boolean)
        grdILAlloc.Cols(C_IL_VMALLOC_Allow_Indx).DataType = GetType(Boolean)
        grdILAlloc.Cols(C_IL_VMALLOC_PLANCD_Indx).DataType = GetType(String)
        grdILAlloc.Cols(C_IL_VMALLOC_VMDISC_Indx).DataType = GetType(String)
        ' Integer columns make the grid convert stored and edited values to Integer.
        grdILAlloc.Cols(C_IL_VMALLOC_WDCONF_Indx).DataType = GetType(Integer)
        grdILAlloc.Cols(C_IL_VMALLOC_WECONF_Indx).DataType = GetType(Integer)
        grdILAlloc.Cols(C_IL_VMALLOC_WDEXP_Indx).DataType = GetType(Integer)
        grdILAlloc.Cols(C_IL_VMALLOC_WEEXP_Indx).DataType = GetType(Integer)
        grdILAlloc.Cols(C_IL_VMALLOC_NALLOC_Indx).DataType = GetType(Integer)

        grdILAlloc.Cols(C_IL_VMALLOC_RTID_Indx).DataType = GetType(Boolean)
        grdILAlloc.Cols(C_IL_VMALLOC_Check_Indx).DataType = GetType(Boolean)
        grdILAlloc.Cols(C_IL_VMALLOC_VMRTSeason_Indx).DataType = GetType(Integer)

        grdILAlloc.Sort(SortFlags.Ascending, C_IL_VMALLOC_PLANCD_Indx)

        '-- Seasons Grid
        grdSeasons.Clear()
        ' The seasons grid is reset the same way before its rows are rebuilt from mdtSeasons.
        grdSeasons.Rows.Count = 1
        ' Season ID, VM ID and RT ID are hidden and locked. Start and End stay visible but
        ' read-only.
        grdSeasons.Cols(C_Seas_VMRTSeason_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTSeason_Indx).Visible = False
        grdSeasons.Cols(C_Seas_VMRTseasVMID_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTseasVMID_Indx).Visible = False
        grdSeasons.Cols(C_Seas_VMRTSeasRTID_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTSeasRTID_Indx).Visible = False
        grdSeasons.Cols(C_Seas_Start_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_End_Indx).AllowEditing = False
        ' Hidden, locked shadow columns hold a second copy of each confirm and cancel code as
        ' loaded. The visible code columns, tier columns and Reopen are not locked here.
        grdSeasons.Cols(C_Seas_VMRTSeasWD_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTSeasWD_Indx).Visible = False
        grdSeasons.Cols(C_Seas_VMRTSeasWE_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTSeasWE_Indx).Visible = False
        grdSeasons.Cols(C_Seas_VMRTSeasWDCxl_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTSeasWDCxl_Indx).Visible = False
        grdSeasons.Cols(C_Seas_VMRTSeasWECxl_Indx).AllowEditing = False
        grdSeasons.Cols(C_Seas_VMRTSeasWECxl_Indx).Visible = False

        modUtilities.PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1, -1, -1, -1, -1)
        grdSeasons.Cols(C_Seas_Start_Indx).Width = 110
        grdSeasons.Cols(C_Seas_End_Indx).Width = 110
        grdSeasons.Cols(C_Seasons_TierTypeID_Indx).Width = 92
        grdSeasons.Cols(C_Seasons_TierLevel_Indx).Width = 92
        grdSeasons.Cols(C_Seas_WDConf_Indx).Width = 105
        grdSeasons.Cols(C_Seas_WEConf_Indx).Width = 105
        grdSeasons.Cols(C_Seas_WDCxl_Indx).Width = 80
        grdSeasons.Cols(C_Seas_WECxl_Indx).Width = 80
        grdSeasons.Cols(C_Seas_Reopen_Indx).Width = 80

        grdSeasons.Cols(C_Seas_Start_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_End_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seasons_TierTypeID_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seasons_TierLevel_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WDConf_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WEConf_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WDCxl_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WECxl_Indx).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_Reopen_Indx).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSeasons.Cols(C_Seas_Start_Indx).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(C_Seas_End_Indx).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(C_Seasons_TierTypeID_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seasons_TierLevel_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WDConf_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WEConf_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WDCxl_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_WECxl_Indx).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(C_Seas_Reopen_Indx).TextAlign = TextAlignEnum.CenterCenter

        ' Both date columns use the short date format from VM_DateInfo.
        grdSeasons.Cols(C_Seas_Start_Indx).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSeasons.Cols(C_Seas_End_Indx).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

        grdSeasons(0, C_Seas_Start_Indx) = m_sMsg_10_UC_START_DATE
        grdSeasons(0, C_Seas_End_Indx) = m_sMsg_8_UC_END_DATE
        grdSeasons(0, C_Seasons_TierTypeID_Indx) = m_sMsg_9_UC_TIER_TYPE
        grdSeasons(0, C_Seasons_TierLevel_Indx) = m_sMsg_10_UC_TIER_LEVEL
        grdSeasons(0, C_Seas_WDConf_Indx) = m_sMsg_10_UC_WD_CONFIRM
        grdSeasons(0, C_Seas_WEConf_Indx) = m_sMsg_10_UC_WE_CONFIRM
        grdSeasons(0, C_Seas_WDCxl_Indx) = m_sMsg_6_UC_WD_CXL
        grdSeasons(0, C_Seas_WECxl_Indx) = m_sMsg_6_UC_WE_CXL
        grdSeasons(0, C_Seas_Reopen_Indx) = m_sMsg_6_UC_REOPEN

        ' The header row itself cannot be edited.
        grdSeasons.Rows(0).AllowEditing = False
        ' nNumRows is the last table index, so the loop covers every table row. With an empty
        ' table it is -1 and the loop body never runs, which leaves only the header row.
        Dim nNumRows As Integer = mdtSeasons.Rows.Count - 1
        For xRowIdx As Integer = 0 To nNumRows
            ' Each new row is appended after the header, so table row xRowIdx lands on grid row
            ' xRowIdx + 1. For example, three table rows fill grid rows 1 to 3.
            grdSeasons.Rows.Add()
            grdSeasons(xRowIdx + 1, C_Seas_VMRTSeason_Indx) = mdtSeasons.Rows(xRowIdx)("VM_RT_SeasonID")
            grdSeasons(xRowIdx + 1, C_Seas_Start_Indx) = mdtSeasons.Rows(xRowIdx)("StartDate")
            grdSeasons(xRowIdx + 1, C_Seas_End_Indx) = mdtSeasons.Rows(xRowIdx)("EndDate")

            ' A null TierLevelID gives tier type 1 with level 0. Otherwise the tier type is 0 and
            ' the level is the ID, so a TierLevelID of 4 gives type 0 and level 4.
            If mdtSeasons.Rows(xRowIdx)("TierLevelID") Is System.Convert.DBNull Then
                grdSeasons(xRowIdx + 1, C_Seasons_TierTypeID_Indx) = 1
                grdSeasons(xRowIdx + 1, C_Seasons_TierLevel_Indx) = 0
            Else
                grdSeasons(xRowIdx + 1, C_Seasons_TierTypeID_Indx) = 0
                grdSeasons(xRowIdx + 1, C_Seasons_TierLevel_Indx) = CInt(mdtSeasons.Rows(xRowIdx)("TierLevelID"))
            End If

            ' The weekday confirm code goes to both the visible column and its hidden shadow. A
            ' null code is written as -1 in both.
            If Not mdtSeasons.Rows(xRowIdx)("WD_ConfirmCodeID") Is System.Convert.DBNull Then
                grdSeasons(xRowIdx + 1, C_Seas_WDConf_Indx) = mdtSeasons.Rows(xRowIdx)("WD_ConfirmCodeID")
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWD_Indx) = mdtSeasons.Rows(xRowIdx)("WD_ConfirmCodeID")
            Else
                grdSeasons(xRowIdx + 1, C_Seas_WDConf_Indx) = -1
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWD_Indx) = -1
            End If

            ' The weekend confirm code follows the same rule: the same value in both columns, or
            ' -1 when null.
            If Not mdtSeasons.Rows(xRowIdx)("WE_ConfirmCodeID") Is System.Convert.DBNull Then
                grdSeasons(xRowIdx + 1, C_Seas_WEConf_Indx) = mdtSeasons.Rows(xRowIdx)("WE_ConfirmCodeID")
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWE_Indx) = mdtSeasons.Rows(xRowIdx)("WE_ConfirmCodeID")
            Else
                grdSeasons(xRowIdx + 1, C_Seas_WEConf_Indx) = -1
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWE_Indx) = -1
            End If

            ' The weekday cancel code follows the same rule: the same value in both columns, or -1
            ' when null.
            If Not mdtSeasons.Rows(xRowIdx)("WD_CXLCodeID") Is System.Convert.DBNull Then
                grdSeasons(xRowIdx + 1, C_Seas_WDCxl_Indx) = mdtSeasons.Rows(xRowIdx)("WD_CXLCodeID")
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWDCxl_Indx) = mdtSeasons.Rows(xRowIdx)("WD_CXLCodeID")
            Else
                grdSeasons(xRowIdx + 1, C_Seas_WDCxl_Indx) = -1
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWDCxl_Indx) = -1
            End If

            ' The weekend cancel code follows the same rule: the same value in both columns, or -1
            ' when null.
            If Not mdtSeasons.Rows(xRowIdx)("WE_CXLCodeID") Is System.Convert.DBNull Then
                grdSeasons(xRowIdx + 1, C_Seas_WECxl_Indx) = mdtSeasons.Rows(xRowIdx)("WE_CXLCodeID")
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWECxl_Indx) = mdtSeasons.Rows(xRowIdx)("WE_CXLCodeID")
            Else
                grdSeasons(xRowIdx + 1, C_Seas_WECxl_Indx) = -1
                grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasWECxl_Indx) = -1
            End If

            ' With Option Strict Off, the Integer from CInt is read as a Boolean, so any nonzero
            ' Reopen, such as 2, stores 1 and zero stores 0. CInt on a DBNull Reopen throws an
            ' exception.
            If CInt(mdtSeasons.Rows(xRowIdx)("Reopen")) Then
                grdSeasons(xRowIdx + 1, C_Seas_Reopen_Indx) = 1
            Else
                grdSeasons(xRowIdx + 1, C_Seas_Reopen_Indx) = 0
            End If

            ' Every loaded row starts with its Identical column set to False.
            grdSeasons(xRowIdx + 1, C_Seas_Identical_Indx) = False

            ' The hidden RTID column takes the row's VMSeasonID through CInt, so a null VMSeasonID
            ' throws here.
            grdSeasons(xRowIdx + 1, C_Seas_VMRTSeasRTID_Indx) = CInt(mdtSeasons.Rows(xRowIdx)("VMSeasonID"))
        Next

        ' This line runs only if every row loaded without an exception. If one throws, bFormLoaded
        ' stays False.
        bFormLoaded = True

    End Sub


#End Region


End Class
