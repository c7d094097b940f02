Imports BelroVan.Business.Globals

''' <summary>
''' Housekeeping's setup: the supply items (HSKPItem), how many of each a room type uses for a
''' stay-over and a check-out (HSKPSupplyUsage), the minutes a room type takes (HSKPTimeUsage)
''' and the days a room type is serviced (HSKPServiceSchedule). The editable tables are saved
''' with UpdateDT.
''' </summary>
Partial Public NotInheritable Class HSKP

    ''' <summary>The supply items in the set-up grid's order (HSKPItemID, HSKPItem, Description, Cost), by name.</summary>
    Public Shared Function HSKPSetup_ItemList() As DataTable
        Return QueryDT("SELECT HSKPItemID, HSKPItem, Description, Cost FROM HSKPItem ORDER BY HSKPItem", "HSKPItem")
    End Function

    ''' <summary>The room types (RoomTypeID, RoomType, Description), in their order.</summary>
    Public Shared Function HSKPSetup_RoomType() As DataTable
        Return QueryDT("SELECT RoomTypeID, RoomType, Description FROM RoomTypeConfig ORDER BY ISNULL(SortOrder, RoomTypeID), RoomType", "RoomTypeConfig")
    End Function

    ''' <summary>
    ''' Each room type with each item and its usage (HSKPSupplyUsageID null where none is set):
    ''' RoomTypeID, RoomType, HSKPItemID, HSKPItem, HSKPSupplyUsageID, NumberForStayOver, NumberForCO.
    ''' </summary>
    Public Shared Function HSKPSetup_SupplyUsage() As DataTable
        Return QueryDT("SELECT T.RoomTypeID, T.RoomType, I.HSKPItemID, I.HSKPItem, U.HSKPSupplyUsageID, U.NumberForStayOver, U.NumberForCO " &
                       "FROM RoomTypeConfig T CROSS JOIN HSKPItem I LEFT JOIN HSKPSupplyUsage U ON U.RoomTypeID = T.RoomTypeID AND U.HSKPItemID = I.HSKPItemID " &
                       "ORDER BY I.HSKPItem, ISNULL(T.SortOrder, T.RoomTypeID)", "HSKPSupplyUsage")
    End Function

    ''' <summary>The usage rows themselves, to change and save with UpdateDT.</summary>
    Public Shared Function HSKPSetup_SupplyUsageUpdate() As DataTable
        Return QueryDT("SELECT HSKPSupplyUsageID, HSKPItemID, RoomTypeID, NumberForStayOver, NumberForCO FROM HSKPSupplyUsage", "HSKPSupplyUsage")
    End Function

    ''' <summary>
    ''' Each room type with its minutes (HSKPTimeUsageID null where none is set): HSKPTimeUsageID,
    ''' RoomTypeID, RoomType, MinForStayOver, MinForCO.
    ''' </summary>
    Public Shared Function HSKPSetup_TimeUsageDisplay() As DataTable
        Return QueryDT("SELECT U.HSKPTimeUsageID, T.RoomTypeID, T.RoomType, U.MinForStayOver, U.MinForCO FROM RoomTypeConfig T " &
                       "LEFT JOIN HSKPTimeUsage U ON U.RoomTypeID = T.RoomTypeID ORDER BY ISNULL(T.SortOrder, T.RoomTypeID), T.RoomType", "HSKPTimeUsage")
    End Function

    ''' <summary>The minutes rows themselves, to change and save with UpdateDT.</summary>
    Public Shared Function HSKPSetup_TimeUsageUpdate() As DataTable
        Return QueryDT("SELECT HSKPTimeUsageID, RoomTypeID, MinForStayOver, MinForCO FROM HSKPTimeUsage", "HSKPTimeUsage")
    End Function

    ''' <summary>
    ''' The service schedule of the room types: every how many days the linen is changed
    ''' (DailyDaysChange) and the weekdays of service (WeekDayOneID..WeekDaySevenID), to change and
    ''' save with UpdateDT.
    ''' </summary>
    Public Shared Function HSKPSetup_ServiceSched() As DataTable
        Return QueryDT("SELECT * FROM HSKPServiceSchedule", "HSKPServiceSchedule")
    End Function

End Class
