Imports BelroVan.Business.Globals

''' <summary>The recalculation state a caller of Reservation.GetRateDetails is in.</summary>
Public Enum RateRecalcState
    NoCallBack
End Enum

Partial Public NotInheritable Class Reservation

#Region "Central reservation numbers"

    ''' <summary>The central confirmation number of a reservation that came from TwoWay (CentralResTypeID BestWestern); "" for any other.</summary>
    Public Shared Function CentralResConfNumberFromResTW(ByVal iResID As Integer) As String
        Return Trim(ScalarStr("SELECT ISNULL(CentralConfNumber, '') FROM Reservation WHERE ResID = @ResID AND CentralResTypeID = @Type",
                              P("@ResID", iResID), P("@Type", CInt(CentralResType.BestWestern))))
    End Function

    ''' <summary>The reservations' central numbers (ResID, CentralConfNumber, CentralResTypeID, FolioUUID); sWhere is the caller's filter ("" for all).</summary>
    Public Shared Function CentralResConfNumberLookupTable(ByVal sWhere As String) As DataTable
        Return QueryDT("SELECT ResID, CentralConfNumber, CentralResTypeID, FolioUUID FROM Reservation" & If(Trim(sWhere & "") = "", "", " WHERE " & sWhere),
                       "CentralResConfNumber")
    End Function

#End Region

#Region "Changes sent to the central systems"

    ''' <summary>A reservation's arrival, departure and room type before or after a change.</summary>
    Public Class UpdateTwoWayRequestData
        Public Property ArrivalDate As Date
        Public Property DepartureDate As Date
        Public Property RoomTypeId As Integer
    End Class

    Public Class SendTwoWayUpdatesParamModel
        Public Property ResId As Integer
        Public Property CentralConfNumber As String
        ''' <summary>The stay or room type changed, so the group's rooms sold are adjusted on both sides.</summary>
        Public Property ShouldProcessPRSADJ As Boolean
        Public Property IsLicensedForInterface As Boolean
        Public Property GroupId As Integer
        Public Property OldData As UpdateTwoWayRequestData
        Public Property NewData As UpdateTwoWayRequestData
    End Class

    Public Class UpdateWindSurferRequestData
        Public Property ArrivalDate As Date
        Public Property DepartureDate As Date
        Public Property RoomTypeId As Integer
    End Class

    Public Class SendWindSurferUpdatesParamModel
        Public Property ResId As Integer
        Public Property GroupId As Integer
        Public Property IsLicensedForInterface As Boolean
        Public Property CentralConfNumber As String
        Public Property OldData As UpdateWindSurferRequestData
        Public Property NewData As UpdateWindSurferRequestData
    End Class

    ''' <summary>
    ''' Sends a changed reservation to TwoWay (SendReservation with the ResID), as the group screen
    ''' does for each moved reservation. When the stay or room type changed and the reservation
    ''' belongs to a group with a plan code at the CRS, the group's rooms sold are adjusted: one
    ''' room off the old nights and room type, one on the new (TW_PRSADJ, acknowledged with
    ''' TW_PRSADJ_ACK). Nothing goes out without the licence.
    ''' </summary>
    Public Shared Sub SendTwoWayUpdates(ByVal p As SendTwoWayUpdatesParamModel)
        If p Is Nothing OrElse Not p.IsLicensedForInterface Then Return
        DeviceServer.sbSend(enFNCodesToTW.SendReservation, CStr(p.ResId))
        If Not p.ShouldProcessPRSADJ OrElse p.GroupId <= 0 OrElse p.OldData Is Nothing OrElse p.NewData Is Nothing Then Return
        Dim sPlanCode As String = TwoWay.DisplayPlanCodeByGroupID(p.GroupId)
        If sPlanCode = "" Then Return
        SendPRSADJ(p.GroupId, p.OldData.ArrivalDate, p.OldData.DepartureDate, p.OldData.RoomTypeId, -1, sPlanCode)
        SendPRSADJ(p.GroupId, p.NewData.ArrivalDate, p.NewData.DepartureDate, p.NewData.RoomTypeId, 1, sPlanCode)
    End Sub

    Private Shared Sub SendPRSADJ(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iRoomTypeID As Integer, ByVal iAdjust As Integer, ByVal sPlanCode As String)
        Dim lArgs As New ArrayList
        If TwoWay.TW_PRSADJ(lArgs, iGroupID, dArrival.Date, dDeparture.Date.AddDays(-1), iRoomTypeID, False, iAdjust, sPlanCode, False) = TwoWay.TW_ErrorCode.TW_NO_ERROR _
            AndAlso lArgs.Count > 0 AndAlso Trim(CStr(lArgs(0))) <> "" Then
            DeviceServer.sbSend(enFNCodesToTW.TW_PRSADJ_ACK, CStr(lArgs(0)))
        End If
    End Sub

    ''' <summary>
    ''' Sends a changed reservation to WindSurfer (SendReservation with the ResID); when its stay or
    ''' room type changed and it belongs to a group, the group is synced again for the old and the
    ''' new stay. Nothing goes out without the licence.
    ''' </summary>
    Public Shared Sub SendWindSurferUpdates(ByVal p As SendWindSurferUpdatesParamModel)
        If p Is Nothing OrElse Not p.IsLicensedForInterface Then Return
        DeviceServer.sbSendWI(enFNCodesToWI.SendReservation, CStr(p.ResId))
        If p.GroupId <= 0 OrElse p.OldData Is Nothing OrElse p.NewData Is Nothing Then Return
        If p.OldData.ArrivalDate.Date = p.NewData.ArrivalDate.Date AndAlso p.OldData.DepartureDate.Date = p.NewData.DepartureDate.Date AndAlso p.OldData.RoomTypeId = p.NewData.RoomTypeId Then Return
        WindSurfer.SyncNewGroup(p.GroupId, p.OldData.ArrivalDate.Date, p.OldData.DepartureDate.Date, p.OldData.RoomTypeId, 0, True)
        WindSurfer.SyncNewGroup(p.GroupId, p.NewData.ArrivalDate.Date, p.NewData.DepartureDate.Date, p.NewData.RoomTypeId, 0, True)
    End Sub

#End Region

#Region "Rate screen"

    Private Const RateDays As Integer = 11

    ''' <summary>
    ''' The rate screen's data for the RateDays (11) nights from dBegin, for the room type and
    ''' iPersons persons: "RoomRate" (RowTitle, then one column a night; row 0 the tier level of the
    ''' night's rack rate, row 1 its rate, "" when there is none), "Discounts" (DiscountCodeID,
    ''' Description, then each night's rate with the active plan code (iDiscountCodeID -1 for all of
    ''' them), "N/A" without a rate or on a weekend night the code is not offered, "Blocked" on a
    ''' closed night), "MinNightStays" (the stay rules of the nights: MinNightStayDate,
    ''' DiscountCodeID, StatusID), "AvPeaksDate" (one row: whether each night has a rate change,
    ''' see GetPeakDate) and "CountEventsPerDay" (one row: the events of each day). iOption is the
    ''' printed copy's option (Reports.GetRoomRateFormatted) and changes nothing here.
    ''' </summary>
    Public Shared Function GetRoomRate(ByVal dBegin As Date, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iOption As Integer, ByVal iDiscountCodeID As Integer) As DataSet
        Dim ds As New DataSet
        Dim lstDays As New List(Of Date)
        For i As Integer = 0 To RateDays - 1
            lstDays.Add(dBegin.Date.AddDays(i))
        Next
        Dim dtRate As DataTable = DayTable("RoomRate", {"RowTitle"}, lstDays)
        Dim rTier As DataRow = dtRate.NewRow, rRate As DataRow = dtRate.NewRow
        rTier("RowTitle") = "Tier Level"
        rRate("RowTitle") = "Rate"
        Dim lstRack As New List(Of Decimal)
        Dim lstClosed As New List(Of Boolean)
        For i As Integer = 0 To lstDays.Count - 1
            Dim dt As DataTable = QueryDT("SELECT TOP 1 TierLevel, Closed FROM RoomRate WHERE RoomTypeID = @RT AND CONVERT(date, RateDate) = CONVERT(date, @D) ORDER BY TierLevel",
                                          "RoomRate", P("@RT", iRoomTypeID), P("@D", SqlDate(lstDays(i))))
            Dim decRack As Decimal = CRSSetup.RackRate(lstDays(i), iRoomTypeID, iPersons)
            lstRack.Add(decRack)
            lstClosed.Add(dt.Rows.Count > 0 AndAlso CBool(dt.Rows(0)("Closed")))
            rTier(i + 1) = If(dt.Rows.Count > 0, CStr(dt.Rows(0)("TierLevel")), "")
            rRate(i + 1) = If(decRack > 0, Format(decRack, "0.00"), "")
        Next
        dtRate.Rows.Add(rTier)
        dtRate.Rows.Add(rRate)
        ds.Tables.Add(dtRate)

        Dim dtDisc As DataTable = DayTable("Discounts", {"DiscountCodeID", "Description"}, lstDays)
        dtDisc.Columns("DiscountCodeID").DataType = GetType(Integer)
        Dim dtCodes As DataTable = QueryDT("SELECT DiscountCodeID, DiscountCode, Description, AllowWeekEnd FROM DiscountCode WHERE Active = 1 AND (@DC = -1 OR DiscountCodeID = @DC) ORDER BY DiscountCode",
                                           "DiscountCode", P("@DC", iDiscountCodeID))
        For Each rCode As DataRow In dtCodes.Rows
            Dim r As DataRow = dtDisc.NewRow
            r("DiscountCodeID") = CInt(rCode("DiscountCodeID"))
            r("Description") = Trim(If(IsDBNull(rCode("Description")) OrElse Trim(CStr(rCode("Description"))) = "", rCode("DiscountCode"), rCode("Description")) & "")
            For i As Integer = 0 To lstDays.Count - 1
                If lstRack(i) <= 0 OrElse (Utility.IsWeekEnd(lstDays(i)) AndAlso Not CBool(rCode("AllowWeekEnd"))) Then
                    r(i + 2) = "N/A"
                ElseIf lstClosed(i) Then
                    r(i + 2) = "Blocked"
                Else
                    r(i + 2) = Format(CRSSetup.NightRate(lstDays(i), iRoomTypeID, iPersons, CInt(rCode("DiscountCodeID"))), "0.00")
                End If
            Next
            dtDisc.Rows.Add(r)
        Next
        ds.Tables.Add(dtDisc)

        Dim dtMin As New DataTable("MinNightStays")
        dtMin.Columns.Add("MinNightStayDate", GetType(Date))
        dtMin.Columns.Add("DiscountCodeID", GetType(Integer))
        dtMin.Columns.Add("StatusID", GetType(Integer))
        For Each r As DataRow In GetMinNightStays(lstDays(0), lstDays(lstDays.Count - 1), iRoomTypeID, 0).Rows
            dtMin.Rows.Add(CDate(r("MinNightStayDate")).Date, r("DiscountCodeID"), r("StatusID"))
        Next
        ds.Tables.Add(dtMin)

        Dim dtPeaks As DataTable = DayTable("AvPeaksDate", {}, lstDays, GetType(Boolean))
        Dim dtEvents As DataTable = DayTable("CountEventsPerDay", {}, lstDays, GetType(Integer))
        Dim rPeak As DataRow = dtPeaks.NewRow, rEvents As DataRow = dtEvents.NewRow
        For i As Integer = 0 To lstDays.Count - 1
            rPeak(i) = ScalarInt("SELECT COUNT(*) FROM TWRateChange WHERE CONVERT(date, AvailDate) = CONVERT(date, @D)", P("@D", SqlDate(lstDays(i)))) > 0
            rEvents(i) = ScalarInt("SELECT COUNT(*) FROM EventCalendarInf WHERE CONVERT(date, EventDate) = CONVERT(date, @D)", P("@D", SqlDate(lstDays(i))))
        Next
        dtPeaks.Rows.Add(rPeak)
        dtEvents.Rows.Add(rEvents)
        ds.Tables.Add(dtPeaks)
        ds.Tables.Add(dtEvents)
        Return ds
    End Function

    ''' <summary>A table with the leading columns, then one column a day (named MM/dd/yy).</summary>
    Private Shared Function DayTable(ByVal sName As String, ByVal sLead() As String, ByVal lstDays As List(Of Date), Optional ByVal tDay As Type = Nothing) As DataTable
        Dim dt As New DataTable(sName)
        For Each s As String In sLead
            dt.Columns.Add(s, GetType(String))
        Next
        For Each d As Date In lstDays
            dt.Columns.Add(d.ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture), If(tDay, GetType(String)))
        Next
        Return dt
    End Function

    ''' <summary>The events of the day sDate (EventCalendarInf) by time: EHour (HH:mm), GroupName ("" without a group), Event.</summary>
    Public Shared Function GetEventsByDate(ByVal sDate As String) As DataTable
        Return QueryDT("SELECT ISNULL(CONVERT(varchar(5), E.EventTime, 108), '') AS EHour, ISNULL(G.GroupName, '') AS GroupName, ISNULL(E.EventName, '') AS Event " &
                       "FROM EventCalendarInf E LEFT JOIN GroupAllocation G ON G.GroupAllocationID = E.GroupID WHERE CONVERT(date, E.EventDate) = CONVERT(date, @D) ORDER BY E.EventTime",
                       "Events", P("@D", SqlDate(CDate(sDate))))
    End Function

#End Region

End Class

Partial Public Module CreditCard

    ''' <summary>
    ''' Releases the unused part of each approved online authorization of a folio (sFolioNumber of
    ''' the reservation, iFolioType 1, or group, 2): an authorization whose charge total is positive
    ''' and more than 15% above its credit total is voided (no credit) or credited with the excess,
    ''' then sent to the card processor, or faked without a licence (FakeProcessCC).
    ''' </summary>
    Public Sub ReleaseUnusedAuths(ByVal intID As Integer, ByVal strFolioNumber As String, Optional ByVal iFolioType As Integer = 1)

        Dim dt, dtAuthDtls As DataTable
        Dim dr, drAuthDtls As DataRow

        Dim iAuthID As Integer
        Dim strCCNum As String
        Dim strExpDate As String

        Dim iFolLvlCredCharge As Integer
        Dim decFolLvlCred, decFolLvlChg As Decimal

        Dim strTxnNumber As String = ""
        Dim strInvoiceNum As String = ""
        Dim iSubFolID As Integer
        Dim iRows As Integer
        Dim mstrMLTranID1 As String

        iSubFolID = Cashiering.GetSubFolioID(intID, strFolioNumber, iFolioType)
        dt = CreditCard.GetCCAuth(iSubFolID, iFolioType)

        ' A subfolio with no authorizations has nothing to release.
        If dt.Rows.Count = 0 Then
            Return
        End If

        For Each dr In dt.Rows

            decFolLvlChg = 0
            decFolLvlCred = 0
            iAuthID = dr("CCAuthID")
            strCCNum = Globals.Crypto2011.DecryptData(dr("CCNum"))
            strExpDate = dr("ExpDate")
            mstrMLTranID1 = ""

            dtAuthDtls = CreditCard.GetCCAuthDtl(iAuthID)

            ' An authorization with no detail rows cannot be totalled, so it is skipped.
            If dtAuthDtls.Rows.Count <= 0 Then
                Continue For
            End If

            For Each drAuthDtls In dtAuthDtls.Rows

                ' Only approved ("AA") online rows count toward the totals.
                If UCase(CStr(drAuthDtls("ResponseCode"))) <> "AA" Then
                    Continue For
                ElseIf drAuthDtls("Offline") Then
                    Continue For
                End If

                iFolLvlCredCharge = drAuthDtls("CCTransReqID")

                Select Case iFolLvlCredCharge
                    Case CreditCard.CCTransReq.AUTHORIZED
                        strInvoiceNum = drAuthDtls("CCAuthDtlID")
                        If Not IsDBNull(drAuthDtls("TxnNumber")) Then
                            strTxnNumber = drAuthDtls("TxnNumber")
                        End If

                        decFolLvlChg = decFolLvlChg + CDec(drAuthDtls("AuthAmount"))

                        If CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TDEAmex OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.PayPoint Then
                            If Not IsDBNull(drAuthDtls("MLTranID")) AndAlso CStr(drAuthDtls("MLTranID")) <> "" Then
                                mstrMLTranID1 = drAuthDtls("MLTranID")
                            End If
                        End If

                    Case CreditCard.CCTransReq.PREAUTH
                        decFolLvlChg = decFolLvlChg + CDec(drAuthDtls("AuthAmount"))
                    Case CreditCard.CCTransReq.CREDIT, CreditCard.CCTransReq.VOID
                        decFolLvlChg = decFolLvlChg - CDec(drAuthDtls("AuthAmount"))
                    Case CreditCard.CCTransReq.PREAUTHCOMP
                        decFolLvlCred = decFolLvlCred + CDec(drAuthDtls("AuthAmount"))
                    Case CreditCard.CCTransReq.AUTHENTICATED
                        decFolLvlCred = decFolLvlCred - CDec(drAuthDtls("AuthAmount"))
                    Case Else
                End Select

            Next

            If decFolLvlChg > 0 AndAlso decFolLvlChg > decFolLvlCred * 1.15D Then
                If decFolLvlCred = 0 Then
                    iFolLvlCredCharge = CreditCard.CCTransReq.VOID
                    iRows = CreditCard.PostCCAuthDtl(iAuthID,
                                            iFolLvlCredCharge,
                                            decFolLvlChg,
                                            0, "", "", 0, False)
                Else
                    iFolLvlCredCharge = CreditCard.CCTransReq.CREDIT
                    iRows = CreditCard.PostCCAuthDtl(iAuthID,
                                            iFolLvlCredCharge,
                                            decFolLvlChg - decFolLvlCred,
                                            decFolLvlChg - decFolLvlCred, "", "", 0, False)
                End If

                If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.TransNational AndAlso CInt(dr("CreditCardTypeID")) = CreditCard.enCardType.Amex) OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.USBankZions OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon Then

                    Globals.CC_Interface.CC_Clear()
                    Globals.CC_Interface.CC_AuthCodeID = iRows
                    Globals.CC_Interface.CC_CardNum(False) = strCCNum
                    Globals.CC_Interface.CC_Exp = strExpDate

                    Globals.CC_Interface.CC_NewAmount = Format(decFolLvlCred, "0.00")
                    Globals.CC_Interface.CC_AuthAux = dr("AuxData")
                    Globals.CC_Interface.CC_AuthCode = dr("AuthCode")

                    Globals.CC_Interface.CC_Amount = Format(decFolLvlChg, "0.00")
                    Globals.CC_Interface.Ret_v_RetACI = dr("ACI")

                    ' VoidReversalTACode
                    Globals.CC_Interface.Ret_v_RevTACode = "10"

                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst Then
                        Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(1), "000000000000")
                    Else
                        Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(1), "0000")
                    End If

                    If Not (IsDBNull(dr("TrackOne"))) AndAlso CStr(dr("TrackOne")) <> "" Then
                        Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
                        If LCase(Trim(dr("TrackOne"))) = "** card inserted **" Then
                            Globals.CC_Interface.CCD_CardEntryMode = "3" 'TrackOneMode_InsertedChip = 3 
                        ElseIf LCase(Trim(dr("TrackOne"))) = "** card swiped **" Then
                            Globals.CC_Interface.CCD_CardEntryMode = "2" 'TrackOneMode_Swiped = 2
                        Else
                            Globals.CC_Interface.CCD_CardEntryMode = "1" ' keyed
                        End If
                    Else
                        ' do not send a track# with data source of X (used for tokens and manual entry)
                        Globals.CC_Interface.CCD_CardEntryMode = "1"
                        Globals.CC_Interface.Ret_v_AcntDataSrc = "X"
                    End If

                    Globals.CC_Interface.Ret_v_LocalTransDate = dr("TransDate")
                    Globals.CC_Interface.Ret_v_LocalTransTime = dr("TransTime")

                    Globals.CC_Interface.Ret_v_TransactionID = dr("TransID")
                    Globals.CC_Interface.Ret_v_RetrievalRefNum = dr("RetrievalRefNum")
                    If CreditCard.IsCustomerPresent(iAuthID, False) Then
                        Globals.CC_Interface.CC_CustPresent = "0"
                    Else
                        Globals.CC_Interface.CC_CustPresent = "1"
                    End If
                    Globals.CC_Interface.CCD_TxnNumber = strTxnNumber

                    Globals.CC_Interface.CCD_TransID = CStr(CInt(Globals.CC_Interface.Ret_v_TransSeqNum))
                    Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1

                    Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
                    Globals.CC_Interface.CCD_WorkStation = Environment.MachineName

                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.TDEAmex OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.PayPoint Then
                        Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(0, iSubFolID, 0)
                        Globals.CC_Interface.CCD_CardEntryMode = "1" ' manual entry
                        Globals.CC_Interface.CCD_CustomerPresent = "1"
                        Globals.CC_Interface.CCD_SpecialProgCode = NightAudit.SpecialProgramCode(iAuthID)
                        CreditCard.GetElavonArrDepDur(iAuthID, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CC_Auth)

                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon AndAlso Not CreditCard.IsHybrid Then
                        Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
                        Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
                        Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(0, iSubFolID, 0)

                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst OrElse CreditCard.IsHybrid Then
                        Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                    Else
                        Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_InvoiceNum = strInvoiceNum
                    End If

                    If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly Then
                        If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Elavon AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.TransFirst) OrElse Globals.CC_Interface.CCD_MLTranID <> "" Then
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Auth, False, enQuePrio.Normal, 30000)
                        Else
                            CreditCard.FakeProcessCC(iRows)
                        End If
                    Else
                        CreditCard.FakeProcessCC(iRows)
                    End If

                ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.TransNational AndAlso CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso decFolLvlCred = 0 Then
                    Globals.CC_Interface.CC_Clear()
                    Globals.CC_Interface.CC_AuthCodeID = iRows
                    Globals.CC_Interface.CCD_InvoiceNum = strInvoiceNum
                    ' Void request is going by value of zero
                    Globals.CC_Interface.CCD_TransAmount = Format(decFolLvlCred, "0.00")

                    Globals.CC_Interface.CCD_TxnNumber = strTxnNumber
                    Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Void, False, enQuePrio.Normal, 30000)
                Else
                    CreditCard.FakeProcessCC(iRows)
                End If

                If decFolLvlCred = 0 Then
                    ' Folio level void do not call UpdateCCLnkdRes inside the class
                    CreditCard.UpdateCCAuthStatus(iAuthID, CreditCard.CCAuthStatus.AuthorizationCash, 0, False)
                End If
            End If
        Next dr
    End Sub

End Module
