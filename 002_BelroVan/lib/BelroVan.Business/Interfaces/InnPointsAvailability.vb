Imports BelroVan.Business.Globals

''' <summary>The availability screen of the ReservIT (InnPoints) interface: the statuses kept by night, as for the other central reservation interfaces.</summary>
Partial Public NotInheritable Class InnPoints

    ''' <summary>The kept status of the day for the room type and discount code; 0 (open) when none is kept.</summary>
    Public Shared Function GetAvailStatusByDate(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return AvailStatus(AdapterType, dDate, iRoomTypeID, iDCID)
    End Function

    ''' <summary>The statuses kept for the rack rate of each mapped room type over 14 nights from dBegin (Day1 to Day14).</summary>
    Public Shared Function GetAvailDisplay(ByVal dBegin As Date) As DataTable
        Return CRSSetup.GetAvailDisplay(TablePrefix, AdapterType, dBegin, -1)
    End Function

    ''' <summary>The statuses kept for the discount code of the plan iPlanCodeID of each mapped room type over 14 nights from dBegin.</summary>
    Public Shared Function GetAvailDisplayPlanCode(ByVal dBegin As Date, ByVal iPlanCodeID As Integer) As DataTable
        Return CRSSetup.GetAvailDisplay(TablePrefix, AdapterType, dBegin, iPlanCodeID)
    End Function

End Class
