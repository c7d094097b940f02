Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' The night audit's World Hotels export (SystemParam.IsWorldHotelsActive): the figures of one
''' day, written into Reports\WorldHotels under the share path as WH&lt;yyyyMMdd&gt;.csv, a line of
''' the column names and a line of the values: the hotel, the date, its rooms, the rooms occupied
''' that night (reservations in the house or checked out that stayed it), the occupancy in per cent,
''' the room revenue posted that day (the room charge code of PostFlags, not void), the average
''' daily rate and the revenue per available room.
''' </summary>
Public Class WorldHotelsExporter

    ''' <summary>The day's figures, in the order of the file's columns.</summary>
    Public Function GetFigures(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT (SELECT COUNT(*) FROM Room) AS Rooms, " &
                       "(SELECT COUNT(*) FROM Reservation R WHERE R.ResStatusID IN (1, 2) AND R.ArrivalDate < @Next AND R.DepartureDate >= @Next) AS RoomsOccupied, " &
                       "(SELECT COALESCE(SUM(T.PostingAmount), 0) FROM CashieringTransLog T WHERE T.Void = 0 AND T.AcctCodeID IN (SELECT AcctCodeID FROM RoomTypeConfig) " &
                       "AND T.PostedDate >= @D AND T.PostedDate < @Next) AS RoomRevenue",
                       "WorldHotels", P("@D", dDate.Date), P("@Next", dDate.Date.AddDays(1)))
    End Function

    ''' <summary>Writes the figures of dDate; an earlier file of the same day is replaced.</summary>
    Public Sub Export(ByVal dDate As Date)
        Dim sFolder As String = Path.Combine(Utility.VM_SharePath(), "Reports", "WorldHotels")
        If Not Directory.Exists(sFolder) Then Directory.CreateDirectory(sFolder)
        Dim dr As DataRow = GetFigures(dDate).Rows(0)
        Dim iRooms As Integer = CInt(dr("Rooms"))
        Dim iOccupied As Integer = CInt(dr("RoomsOccupied"))
        Dim decRevenue As Decimal = CDec(dr("RoomRevenue"))
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim aValues() As String = {Utility.GetHotelName().Replace(",", " "), dDate.ToString("yyyy-MM-dd", inv), CStr(iRooms), CStr(iOccupied),
                                   If(iRooms = 0, 0D, Math.Round(100D * iOccupied / iRooms, 2)).ToString("0.00", inv), decRevenue.ToString("0.00", inv),
                                   If(iOccupied = 0, 0D, Math.Round(decRevenue / iOccupied, 2)).ToString("0.00", inv), If(iRooms = 0, 0D, Math.Round(decRevenue / iRooms, 2)).ToString("0.00", inv)}
        Using sw As New StreamWriter(Path.Combine(sFolder, "WH" & dDate.ToString("yyyyMMdd", inv) & ".csv"), False)
            sw.WriteLine("Hotel,Date,Rooms,RoomsOccupied,Occupancy,RoomRevenue,ADR,RevPAR")
            sw.WriteLine(String.Join(",", aValues))
        End Using
    End Sub

End Class
