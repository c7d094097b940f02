Partial Public Class frm_PG_SetIntAcc

    ' Column positions of the grids, as the form fills and reads them by number
    ' (frm_PG_SetIntAcc.GridSetup.vb, .SeasonsAndRoomTypes.vb, .DiscountsAndAllocations.vb) and as sbFillF maps them.

    ''' <summary>grdGRAlloc: discount ID, allowed, plan code, discount, weekday/weekend confirm and cancel codes, allocated, changed flag.</summary>
    Public Enum AllocPGGridCols
        Alloc = 1
        PGRT = 2
        PP = 3
        CP = 4
        DC1 = 5
        CXL = 6
        DC2 = 7
        NInv = 8
        colSaveEntry = 9
    End Enum

    ''' <summary>grdGRRT: room type, number of rooms.</summary>
    Public Enum AllocGRGridCols
        GRRT = 1
        NInv = 2
    End Enum

    ''' <summary>grdSeasons: tier type and level, weekday/weekend confirm and cancel codes, reopen.</summary>
    Public Enum YPGSeasonGridCols
        TierType = 3
        Tiers = 4
        CP = 5
        DC1 = 6
        CXL = 7
        DC2 = 8
        RSS = 9
    End Enum

End Class
