' Builds the dataset that holds the hotel status report's figures. Its constructor creates one
' table, Hotel_Status, with a fixed list of columns, all of them strings. The columns cover the
' current day, the day before, and this year's and last year's month- and year-to-date figures.
' The table starts with no rows.
Option Compare Text

''' <summary>
''' The dataset whose "Hotel_Status" table gives HotelStatusRepGen its report columns: one string
''' column for each figure the report prints.
''' </summary>
Public Class m_dsHotelStatus
    Inherits System.Data.DataSet

    Public Sub New()
        ' Tables.Add creates the table under this name and returns it, so the columns below go
        ' straight onto it.
        Dim tbl As DataTable = Tables.Add("Hotel_Status")
        For Each sName As String In New String() { _
            "Current_InHouse", "Current_Arrivals", "Current_Departures", "Current_Rooms", _
            "Current_EarlyCO", "Current_LateCI", "Current_Occupancy", "Current_Revenue", "Current_ADR", _
            "Current_RevPar", "Current_OutOfService", "Current_Comps", "Current_WalkIns", _
            "Yesterday_Occupied", "Yesterday_NoShows", "Yesterday_EarlyCO", "Yesterday_LateCI", _
            "Yesterday_TotalRooms", "Yesterday_Occupancy", "Yesterday_Revenue", "Yesterday_RevAdjust", _
            "Yesterday_ADR", "Yesterday_ADRwithComp", "Yesterday_RevPar", "Yesterday_OutOfService", _
            "Yesterday_Comps", "Current_RoomsMTD", "Current_RoomsYTD", "LastYear_RoomsMTD", _
            "LastYear_RoomsYTD", "Current_OccupancyMTD", "Current_OccupancyYTD", "LastYear_OccupancyMTD", _
            "LastYear_OccupancyYTD", "Current_RevenueMTD", "Current_RevenueYTD", "LastYear_RevenueMTD", _
            "LastYear_RevenueYTD", "Current_ADR_MTD", "Current_ADR_YTD", "LastYear_ADR_MTD", _
            "LastYear_ADR_YTD", "Current_RevParMDT", "Current_RevParYTD", "LastYear_RevParMDT", _
            "LastYear_RevParYTD", "Current_PercentOfBaseMTD", "Current_PercentOfBaseYTD", _
            "LastYear_PercentOfBaseMTD", "LastYear_PercentOfBaseYTD", "Current_PercentOfTierMTD", _
            "Current_PercentOfTierYTD", "LastYear_PercentOfTierMTD", "LastYear_PercentOfTierYTD"}
            ' Every column is typed String, so figures are kept as text. The names must stay
            ' distinct, because Columns.Add throws DuplicateNameException on a repeated name.
            tbl.Columns.Add(sName, GetType(String))
        Next
    End Sub

End Class
