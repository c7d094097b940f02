Partial Public Class frm_SYSetIntAcc

    ' Column positions of the three grids, as the form fills and reads them by number
    ' (frm_SYSetIntAcc.SeasonsAndRoomTypes.vb, .DiscountsAllocationsAndOnClosed.vb, .Events.vb): 7, 12 and 16 columns in the designer.

    ''' <summary>grdSyRT: room type ID, room type, number of rooms, closed (cutoff); 4 and 5 hold the cutoff ID and changed flag, 6 the threshold.</summary>
    Public Enum eSyRT
        SY_FirstRMS = 0
        SY_VM_RT = 1
        SY_CXL_Alloc = 2
        SY_CXL_Close = 3
        SY_Thresholds = 6
    End Enum

    ''' <summary>grdSyAlloc: discount ID, allowed, plan code, discount, the four codes, allocated, then the hidden changed flag, participation and plan code ID.</summary>
    Public Enum eSyAlloc
        BookNum = 0
        SyxisChk = 1
        PlanCode = 2
        PlanCdDesc = 3
        WDFirstConf = 4
        WEFirstConf = 5
        WDFirstCXL = 6
        WEFirstCXL = 7
        CbxWDCodeID = 8
        ParamRowID = 9
        HtlRowID = 10
        PackageID = 11
    End Enum

    ''' <summary>grdSeasons: season ID, dates, tier, the four shown codes, reopen, changed flag, VM season ID, then the four hidden code copies.</summary>
    Public Enum eSySeasons
        SY_SeasonID = 0
        BeginDT = 1
        EndDT = 2
        CbxTier = 3
        CbxTierLvl = 4
        CbxWDConfirmCodeID = 5
        CbxWEConfirmCodeID = 6
        CbxWDCancelCodeID = 7
        CbxWECancelCodeID = 8
        CkbxReopenAutomatically = 9
        DeleteItem = 10
        BeginDTSort = 11
        Hdn_cbxWDConfirmCodeID = 12
        Hdn_cbxWEConfirmCodeID = 13
        Hdn_cbxWDCancelCodeID = 14
        Hdn_cbxWECancelCodeID = 15
    End Enum

End Class
