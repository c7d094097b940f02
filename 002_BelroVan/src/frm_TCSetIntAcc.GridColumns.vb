Partial Public Class frm_TCSetIntAcc

    ' Column positions of the three grids, as the form fills and reads them by number
    ' (frm_TCSetIntAcc.SeasonsAndRoomTypes.vb, .DiscountsAndAllocations.vb): 7, 12 and 16 columns in the designer.

    ''' <summary>grdTCRT: room type ID, room type, number of rooms, closed (cutoff).</summary>
    Public Enum enuTCRTGrid
        COL_ID = 0
        COL_RTCD = 1
        COL_OVERRIDE_RT = 2
        COL_CLOSED = 3
    End Enum

    ''' <summary>grdTCAlloc: discount ID, allowed, plan code, discount, the four codes, allocated, then the hidden changed flag, participation and plan code ID.</summary>
    Public Enum enuTCGrid
        COL_ID = 0
        COL_ALLOW_TC = 1
        COL_RTCD = 2
        COL_VM_DISC = 3
        COL_WD_CONF = 4
        COL_WE_CONF = 5
        COL_WD_CXL = 6
        COL_WE_CXL = 7
        COL_N_ALLOC = 8
        COL_AllowReopen = 9
        COL_EnableAutoRelease = 10
        COL_TCSeasonID = 11
    End Enum

    ''' <summary>grdSeasons: season ID, dates, tier, the four shown codes, reopen, changed flag, VM season ID, then the four hidden code copies.</summary>
    Public Enum enuTCSeasonGrid
        COL_ID = 0
        COL_StartDate = 1
        COL_EndDate = 2
        COL_TIER_TYPE = 3
        COL_TIER_LEVEL = 4
        COL_CONFIRM_WD_ID = 5
        COL_CONFIRM_WE_ID = 6
        COL_CXL_WD_ID = 7
        COL_CXL_WE_ID = 8
        COL_ReopenSeason = 9
        COL_Selected = 10
        COL_VMSeasonID = 11
        CONFIRM_WD_ID = 12
        CONFIRM_WE_ID = 13
        CXL_WD_ID = 14
        CXL_WE_ID = 15
    End Enum

End Class
