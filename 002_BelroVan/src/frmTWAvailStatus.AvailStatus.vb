Partial Public Class frmTWAvailStatus

    ''' <summary>
    ''' The kept sale status of a day as TwoWay.GetAvailStatusByDate returns it (0 open ... 5
    ''' closed to arrival; the same numbers frm_GRAvailStatus reads).
    ''' </summary>
    Private Enum enAvailStatus
        OPEN = 0
        SOFT_CLOSE = 1
        CLOSE = 2
        CLOSE_OVERALL = 3
        MLOS = 4
        CTA = 5
    End Enum

End Class
