Partial Public Class frm_VM_SetIntAcc

    ' Column positions of the three grids, as the form fills and reads them by number
    ' (frm_VM_SetIntAcc.SeasonsAndRoomTypes.vb): 7, 12 and 16 columns in the designer.

    ' grdILRT: room type ID, room type, number of rooms, closed (cutoff).
    Private Const C_RUF_INTL_OVRD_ID_Indx As Integer = 0
    Private Const C_RUF_INTL_OVRD_RU_Indx As Integer = 1
    Private Const C_RUF_INTL_OVRD_RTID_Indx As Integer = 2
    Private Const C_RUF_INTL_OVRD_NR_Indx As Integer = 3

    ' grdILAlloc: discount ID, allowed, plan code, discount, the four codes, allocated, then the
    ' hidden changed flag, participation and plan code ID.
    Private Const C_IL_VMALLOC_VMID_Indx As Integer = 0
    Private Const C_IL_VMALLOC_Allow_Indx As Integer = 1
    Private Const C_IL_VMALLOC_PLANCD_Indx As Integer = 2
    Private Const C_IL_VMALLOC_VMDISC_Indx As Integer = 3
    Private Const C_IL_VMALLOC_WDCONF_Indx As Integer = 4
    Private Const C_IL_VMALLOC_WECONF_Indx As Integer = 5
    Private Const C_IL_VMALLOC_WDEXP_Indx As Integer = 6
    Private Const C_IL_VMALLOC_WEEXP_Indx As Integer = 7
    Private Const C_IL_VMALLOC_NALLOC_Indx As Integer = 8
    Private Const C_IL_VMALLOC_RTID_Indx As Integer = 9
    Private Const C_IL_VMALLOC_Check_Indx As Integer = 10
    Private Const C_IL_VMALLOC_VMRTSeason_Indx As Integer = 11

    ' grdSeasons: season ID, dates, tier, the four shown codes, reopen, changed flag (hidden
    ' column 10), VM season ID, then the four hidden code copies.
    Private Const C_Seas_VMRTSeason_Indx As Integer = 0
    Private Const C_Seas_Start_Indx As Integer = 1
    Private Const C_Seas_End_Indx As Integer = 2
    Private Const C_Seasons_TierTypeID_Indx As Integer = 3
    Private Const C_Seasons_TierLevel_Indx As Integer = 4
    Private Const C_Seas_WDConf_Indx As Integer = 5
    Private Const C_Seas_WEConf_Indx As Integer = 6
    Private Const C_Seas_WDCxl_Indx As Integer = 7
    Private Const C_Seas_WECxl_Indx As Integer = 8
    Private Const C_Seas_Reopen_Indx As Integer = 9
    Private Const C_Seas_Identical_Indx As Integer = 10
    Private Const C_Seas_VMRTseasVMID_Indx As Integer = 10
    Private Const C_Seas_VMRTSeasRTID_Indx As Integer = 11
    Private Const C_Seas_VMRTSeasWD_Indx As Integer = 12
    Private Const C_Seas_VMRTSeasWE_Indx As Integer = 13
    Private Const C_Seas_VMRTSeasWDCxl_Indx As Integer = 14
    Private Const C_Seas_VMRTSeasWECxl_Indx As Integer = 15

End Class
