Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' The Cendyn guest marketing interface (settings in DeviceInterface_CD); reservations go
''' to it through the device server's CD adapter.
''' </summary>
Public NotInheritable Class Cendyn
    Private Sub New()
    End Sub

    ''' <summary>Whether the hotel's loyalty program takes sign-ups at the reservation (loyalty_signup).</summary>
    Public Shared Function IsLoyaltySignup() As Boolean
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT loyalty_signup FROM DeviceInterface_CD", "DeviceInterface_CD")
        Return dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) AndAlso CBool(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' Sends every reservation arriving from dStart to dEnd to Cendyn, one message a reservation,
    ''' stepping oProgBar for each. Throws when the device server does not take a message.
    ''' </summary>
    Public Shared Sub SyncReservations(ByVal dStart As Date, ByVal dEnd As Date, ByVal oProgBar As BelroVan.Shared.Contracts.IProgressBar)
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT ResID FROM Reservation WHERE CONVERT(date, ArrivalDate) >= CONVERT(date, @Start) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @End) ORDER BY ArrivalDate, ResID",
            {New SqlClient.SqlParameter("@Start", dStart.Date), New SqlClient.SqlParameter("@End", dEnd.Date)}, "Reservation")
        If oProgBar IsNot Nothing Then
            oProgBar.Value = 0
            oProgBar.Maximum = dt.Rows.Count
        End If
        For Each dr As DataRow In dt.Rows
            If Not DeviceServer.sbSendCD(enFNCodesToCD.SendReservation, CStr(dr("ResID"))) Then
                Throw New IOException("Reservation " & CStr(dr("ResID")) & " could not be sent to Cendyn: the device server does not answer.")
            End If
            If oProgBar IsNot Nothing Then oProgBar.PerformStep()
        Next
    End Sub
End Class
