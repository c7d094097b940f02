Partial Public Class frmFroGro

    ''' <summary>
    ''' Columns of grdRestrictions as its editor events read them (frmFroGro.RestrictionsAndCRSSync.vb): 1 the date,
    ''' 2 the status, 3 the number of nights.
    ''' </summary>
    Private Enum eRESTRICTGRID
        RestrictDate = 1
        RestrictStatus = 2
        RestrictNights = 3
    End Enum

    ''' <summary>
    ''' Positions of cboAllocDropCode's list (frmFroGro.NewGroupHistoryAndClear.vb), which are also the stored
    ''' AllocDropCode: days before arrival, arrival date, departure date, days from the audit date
    ''' (the rolling allocation).
    ''' </summary>
    Private Enum AllocationDropCodes
        BeforeArrival = 0
        ArrivalDate = 1
        DepartureDate = 2
        RollingAllocation = 3
    End Enum

End Class
