Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts

''' <summary>
''' What a change of the rooms sold does to the room type's sale: its rate closed on the nights it
''' is sold out (RoomRate.Closed) and the rate tier of those nights by the hotel's occupancy
''' (RevMgmtRateLevelTiering, RateTierByDate).
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' For each night from dFrom to dTo (both included), closes the room type's rate when no room
    ''' of the type is left and opens it again when one is.
    ''' </summary>
    Public Shared Sub OpenCloseRoomType(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer)
        If iRoomTypeID <= 0 Then Exit Sub
        OpenCloseNights(dFrom, dTo, iRoomTypeID)
    End Sub

    ''' <summary>
    ''' The night audit's run: every room type (iRoomTypeID 0) and, with the default dates, every
    ''' night from the accounting date to the room type's last rate. oProgress steps once a room
    ''' type. bSendUpdates is the audit's choice to pass the result on to the interfaces, which
    ''' send their own availability; nothing more is sent from here.
    ''' </summary>
    Public Shared Sub OpenCloseRoomType(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal oProgress As IProgressBar, ByVal bSendUpdates As Boolean)
        ForEachRoomType(dFrom, dTo, iRoomTypeID, oProgress, AddressOf OpenCloseNights)
    End Sub

    ''' <summary>The night audit's run of UpDownTier over every room type and night (see OpenCloseRoomType).</summary>
    Public Shared Sub UpDownTier(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal oProgress As IProgressBar)
        ForEachRoomType(dFrom, dTo, iRoomTypeID, oProgress, AddressOf UpDownTier)
    End Sub

    Private Shared Sub ForEachRoomType(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal oProgress As IProgressBar,
                                       ByVal oStep As Action(Of Date, Date, Integer))
        Dim lstTypes As New List(Of Integer)
        If iRoomTypeID > 0 Then
            lstTypes.Add(iRoomTypeID)
        Else
            For Each dr As DataRow In QueryDT("SELECT RoomTypeID FROM RoomTypeConfig ORDER BY RoomTypeID", "RoomTypeConfig").Rows
                lstTypes.Add(CInt(dr("RoomTypeID")))
            Next
        End If
        If oProgress IsNot Nothing Then
            oProgress.Maximum = lstTypes.Count
            oProgress.Value = 0
        End If
        For Each iType As Integer In lstTypes
            Dim d1 As Date = dFrom, d2 As Date = dTo
            If d1.Date <= VM_Date.gdatDefaultDate.Date Then d1 = Utility.AccountingTimeStamp().Date
            If d2.Date <= VM_Date.gdatDefaultDate.Date Then
                Dim oLast As Object = Scalar("SELECT MAX(RateDate) FROM RoomRate WHERE RoomTypeID = @RT", P("@RT", iType))
                d2 = If(oLast Is Nothing, d1, CDate(oLast).Date)
            End If
            oStep(d1, d2, iType)
            If oProgress IsNot Nothing Then oProgress.PerformStep()
        Next
    End Sub

    Private Shared Sub OpenCloseNights(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer)
        Dim iRooms As Integer = RoomsOfType(iRoomTypeID)
        Dim d As Date = dFrom.Date
        While d <= dTo.Date
            Dim bSoldOut As Boolean = RoomsSold(iRoomTypeID, d) >= iRooms
            Exec("UPDATE RoomRate SET Closed = @C WHERE RoomTypeID = @RT AND CONVERT(date, RateDate) = CONVERT(date, @D)",
                 P("@C", bSoldOut), P("@RT", iRoomTypeID), P("@D", SqlDate(d)))
            d = d.AddDays(1)
        End While
    End Sub

    ''' <summary>
    ''' For each night from dFrom to dTo (both included), moves the room type's rate tier to the
    ''' tier of the hotel's occupancy that night: the tiering row with the highest occupancy level
    ''' (OccLevel, percent) reached. Nothing changes when no tiering is set up.
    ''' </summary>
    Public Shared Sub UpDownTier(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer)
        If iRoomTypeID <= 0 Then Exit Sub
        Dim dtTiers As DataTable = QueryDT("SELECT OccLevel, TierLevel FROM RevMgmtRateLevelTiering WHERE OccLevel IS NOT NULL AND TierLevel IS NOT NULL ORDER BY OccLevel DESC",
                                           "RevMgmtRateLevelTiering")
        If dtTiers.Rows.Count = 0 Then Exit Sub
        Dim iTotal As Integer = ScalarInt("SELECT COUNT(*) FROM Room WHERE OutOfService = 0")
        If iTotal = 0 Then Exit Sub
        Dim d As Date = dFrom.Date
        While d <= dTo.Date
            Dim iSold As Integer = ScalarInt("SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN " & ACTIVE_STATUS &
                                             " AND CONVERT(date, ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, DepartureDate) > CONVERT(date, @D)", P("@D", SqlDate(d)))
            Dim dOcc As Double = iSold * 100.0 / iTotal
            Dim iTier As Integer = 0
            For Each dr As DataRow In dtTiers.Rows
                If dOcc >= CDbl(dr("OccLevel")) Then
                    iTier = CInt(dr("TierLevel"))
                    Exit For
                End If
            Next
            If iTier > 0 AndAlso ScalarInt("SELECT ISNULL(MAX(TierLevel), 0) FROM RateTierByDate WHERE RoomTypeID = @RT AND CONVERT(date, TierDate) = CONVERT(date, @D)",
                                           P("@RT", iRoomTypeID), P("@D", SqlDate(d))) <> iTier Then
                RevMan.SetNewTierLevel(d, iRoomTypeID, iTier)
            End If
            d = d.AddDays(1)
        End While
    End Sub

    ''' <summary>Whether the city ledger account's guests get its private rate type.</summary>
    Public Shared Function CheckRatePrivate(ByVal iCLID As Integer) As Boolean
        Return ScalarInt("SELECT ISNULL(RatePrivate, 0) FROM CityLedger WHERE CLID = @CL", P("@CL", iCLID)) <> 0
    End Function

End Class
