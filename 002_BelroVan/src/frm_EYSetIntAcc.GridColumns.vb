Partial Public Class frm_EYSetIntAcc

    ''' <summary>Columns of grdSeasons as the form fills it (frm_EYSetIntAcc.GridSetup.vb).</summary>
    Private Enum enumSeasons
        SeasonID = 0
        StartDate = 1
        EndDate = 2
    End Enum

    ''' <summary>
    ''' Command types queued in m_aCmdList; a saved season is sent as a guarantee command, as the
    ''' other interface set-up forms queue it (type 4).
    ''' </summary>
    Private Enum enumCommands
        EZYSaveSeason = eCmdType.PGUARANTEE
    End Enum

End Class
