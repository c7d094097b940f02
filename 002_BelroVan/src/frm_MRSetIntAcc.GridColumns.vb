Partial Public Class frm_MRSetIntAcc

    ' Column positions of the three grids, as the form fills and reads them by number
    ' (frm_MRSetIntAcc.SeasonsAndRoomTypes.vb, .DiscountsAndAllocations.vb): 7, 12 and 16 columns in the designer.

    ' grdMRRT: room type ID, room type, number of rooms, closed (cutoff).
    Private Const gdRTNumIdx As Integer = 0
    Private Const gdRTDescrIdx As Integer = 1
    Private Const gdRTNRmsIdx As Integer = 2
    Private Const gdRTCloseroomIdx As Integer = 3

    ' grdMRAlloc: discount ID, allowed, plan code, discount, the four codes, allocated, then the
    ' hidden changed flag, participation and plan code ID.
    Private Const gdMRAllocIDIdx As Integer = 0
    Private Const gdMRAllocAllowIdx As Integer = 1
    Private Const gdMRAllocPlanCdIdx As Integer = 2
    Private Const gdMRAllocVMDescrIdx As Integer = 3
    Private Const gdMRAllocWDConfIdx As Integer = 4
    Private Const gdMRAllocWEConfIdx As Integer = 5
    Private Const gdMRAllocWDCXLIdx As Integer = 6
    Private Const gdMRAllocWECXLIdx As Integer = 7
    Private Const gdMRAllocNAllocIdx As Integer = 8
    Private Const gdMRAllocDefaultIdx As Integer = 9
    Private Const gdMRAllocIsBookedIdx As Integer = 10
    Private Const gdMRAllocPreAlloc_N_Use_Rms As Integer = 11

    ' grdSeasons: season ID, dates, tier, the four shown codes, reopen, changed flag, VM season
    ' ID, then the four hidden code copies.
    Private Const gdSeasonIDIdx As Integer = 0
    Private Const gdSeasonStartDateIdx As Integer = 1
    Private Const gdSeasonEndDateIdx As Integer = 2
    Private Const gdSeasonTierTypeIdx As Integer = 3
    Private Const gdSeasonTierLvlIdx As Integer = 4
    Private Const gdSeasonWDConfCodeIdx As Integer = 5
    Private Const gdSeasonWEConfCodeIdx As Integer = 6
    Private Const gdSeasonWDCXLCodeIdx As Integer = 7
    Private Const gdSeasonWECXLCodeIdx As Integer = 8
    Private Const gdSeasonReopenIdx As Integer = 9
    Private Const gdSeasonDefaultIdx As Integer = 10
    Private Const gdSeasonVMSeasonIDIdx As Integer = 11
    Private Const gdSeasonWDConfCodeIDIdx As Integer = 12
    Private Const gdSeasonWEConfCodeIDIdx As Integer = 13
    Private Const gdSeasonWDCXLCodeIDIdx As Integer = 14
    Private Const gdSeasonWECXLCodeIDIdx As Integer = 15

End Class
