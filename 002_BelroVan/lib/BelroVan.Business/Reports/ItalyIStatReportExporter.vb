Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' Italy: the day's guest movement for the statistics office, by the guests' country (the room
''' members of the reservations, RoomMember.Country): arrivals, departures and guests present that
''' night; written into Reports\IStat under the share path, as .csv (comma separated) or .txt
''' (semicolon separated), after a line of the column names.
''' </summary>
Public Class ItalyIStatReportExporter

    Private Function GetMovement(ByVal dReportDate As Date) As DataTable
        Return QueryDT("SELECT ISNULL(C.CountryName, '') AS Country, " &
                       "SUM(CASE WHEN CONVERT(date, R.ArrivalDate) = CONVERT(date, @D) THEN 1 ELSE 0 END) AS Arrivals, " &
                       "SUM(CASE WHEN CONVERT(date, R.DepartureDate) = CONVERT(date, @D) THEN 1 ELSE 0 END) AS Departures, " &
                       "SUM(CASE WHEN CONVERT(date, R.ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, R.DepartureDate) > CONVERT(date, @D) THEN 1 ELSE 0 END) AS Present " &
                       "FROM ResRoomMember RM JOIN RoomMember M ON M.RoomMemberID = RM.RoomMemberID JOIN Reservation R ON R.ResID = RM.ResID LEFT JOIN Country C ON C.CountryID = M.Country " &
                       "WHERE R.ResStatusID IN (1, 2) AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, R.DepartureDate) >= CONVERT(date, @D) " &
                       "GROUP BY ISNULL(C.CountryName, '') ORDER BY 1", "IStat", P("@D", SqlDate(dReportDate)))
    End Function

    Public Sub Export(ByVal dReportDate As Date, ByVal bIsSpreadSheet As Boolean)
        Dim sFolder As String = Utility.VM_SharePath() & "Reports\IStat\"
        If Not Directory.Exists(sFolder) Then Directory.CreateDirectory(sFolder)
        Dim sSeparator As String = If(bIsSpreadSheet, ",", ";")
        Dim dt As DataTable = GetMovement(dReportDate)
        Using sw As New StreamWriter(sFolder & "IStat" & Format(dReportDate, "ddMMyy") & If(bIsSpreadSheet, ".csv", ".txt"), False, System.Text.Encoding.Default)
            sw.WriteLine(String.Join(sSeparator, {"Country", "Arrivals", "Departures", "Present"}))
            For Each dr As DataRow In dt.Rows
                sw.WriteLine(String.Join(sSeparator, dr.ItemArray.Select(Function(v) Convert.ToString(v))))
            Next
        End Using
    End Sub

End Class
