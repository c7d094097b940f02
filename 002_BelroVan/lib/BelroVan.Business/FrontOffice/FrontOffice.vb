Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals

''' <summary>
''' The codes the confirmation letter compares with: the letter's language (LanguageID 6 is the
''' French of Canada, whose addresses put the zip before the city) and the reservation's status
''' (ResStatusID 5 canceled).
''' </summary>
Public NotInheritable Class Enumerations

    Private Sub New()
    End Sub

    Public Enum Language
        French = 6
    End Enum

    Public Enum ResStatus
        Cancel = 5
    End Enum

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The guest of the reservation's folio: the folio's own guest for a folio other than the
    ''' main one (A) or the whole reservation (X), else the reservation's guest.
    ''' </summary>
    Public Shared Function GetGuestHistoryID(ByVal iResID As Integer, ByVal sFolioNumber As String) As Integer
        If sFolioNumber <> "A" AndAlso sFolioNumber <> "X" Then
            Dim iGuest As Integer = ScalarInt("SELECT GuestHistoryID FROM ReservationSubFolio WHERE ResID = @ResID AND FolioNumber = @N", P("@ResID", iResID), P("@N", sFolioNumber))
            If iGuest > 0 Then Return iGuest
        End If
        Return ScalarInt("SELECT GuestHistoryID FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID))
    End Function

    ''' <summary>
    ''' Whether a cancellation is outside the allowed period: fewer days are left before the arrival
    ''' than SystemParam.CancelDays (Management's parameters), so with 0 days once the arrival date has passed.
    ''' </summary>
    Public Shared Function IsPastCancelDate(ByVal dArrival As Date) As Boolean
        Return dArrival.Date.AddDays(-CInt(SystemParamValue("CancelDays", 0))) < Utility.AccountingTimeStamp().Date
    End Function

    ''' <summary>Whether the reservation of the sub-folio was prepaid through the central reservation system.</summary>
    Public Shared Function IsCRSPrePaid(ByVal iResSubFolioID As Integer) As Boolean
        Return ScalarInt("SELECT ISNULL(R.CRS_PREPAID, 0) FROM Reservation R JOIN ReservationSubFolio S ON S.ResID = R.ResID WHERE S.ResSubFolioID = @ID", P("@ID", iResSubFolioID)) <> 0
    End Function

    ''' <summary>How the reservation's confirmation is sent (ConPrefID: 1 print, 2 e-mail; 0 when none is set).</summary>
    Public Shared Function GetConfirmationPreference(ByVal iResID As Integer) As Integer
        Return ScalarInt("SELECT ConPrefID FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID))
    End Function

    ''' <summary>
    ''' Writes the changed guest requests of the data set ("GuestRequest"): the special requests
    ''' a guest made (SpecialRequest rows flagged GuestRequest).
    ''' </summary>
    Public Shared Sub UpdateResGuestRequest(ByVal ds As DataSet)
        SaveTable(ds.Tables("GuestRequest"), "SpecialRequest", "SpRequestID")
    End Sub

    ''' <summary>
    ''' The default travel agent commissions (one row): RegTAComm of a registered agent and
    ''' InHouseComm of an in-house one, as the property's parameters set them.
    ''' </summary>
    Public Shared Function GetTravelAgentComm() As DataTable
        Dim dt As New DataTable("TravelAgentComm")
        dt.Columns.Add("RegTAComm", GetType(Decimal))
        dt.Columns.Add("InHouseComm", GetType(Decimal))
        dt.Rows.Add(TravelAgent.GetDefaultCommissionRegular(), TravelAgent.GetDefaultCommissionInHouse())
        Return dt
    End Function

End Class

Namespace Proforma

    ''' <summary>
    ''' The proforma invoice of a group sub-folio: the group's confirmation header (the program's
    ''' table function udf_VM_RegConfirmHdrGRP), the rates of the group's allocation by night and
    ''' room type, and the group's advance deposits (vw_VM_GroAdvDeposit).
    ''' </summary>
    Public Class ProformaInvoiceForGroup
        Inherits ProformaInvoice

        Public Sub New(ByVal iLanguageID As Integer, ByVal iGroupSubFolioID As Integer)
            MyBase.New(iLanguageID, iGroupSubFolioID)
        End Sub

        Protected Overrides Function Header() As DataTable
            Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM dbo.udf_VM_RegConfirmHdrGRP(@GSFID)",
                                                                      {New SqlParameter("@GSFID", SubFolioID)}, "RegConfirmHdrGRP")
        End Function

        Protected Overrides Function Rates() As DataTable
            Return QueryDT("SELECT D.DateReserved, T.RoomType, D.RoomRate, D.NumberRoomsAllocated FROM GroupAllocationDetail D " &
                           "JOIN GroupSubFolio S ON S.GroupID = D.GroupID LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = D.RoomTypeID " &
                           "WHERE S.GroupSubFolioID = @GSFID AND D.NumberRoomsAllocated > 0 ORDER BY D.DateReserved, T.RoomType", "Rates", P("@GSFID", SubFolioID))
        End Function

        Protected Overrides Function Deposits() As DataTable
            Return QueryDT("SELECT V.* FROM vw_VM_GroAdvDeposit V JOIN GroupSubFolio S ON S.GroupID = V.GroupID WHERE S.GroupSubFolioID = @GSFID", "Deposits", P("@GSFID", SubFolioID))
        End Function
    End Class

End Namespace

Partial Public Module Reports

    ''' <summary>The confirmation letter's header of a reservation booked through the central reservation system (one with a central confirmation number).</summary>
    Public Function RegConfirmHeaderCentralResOnly(ByVal iResSubFolioID As Integer) As DataTable
        Dim dt As DataTable = RegConfirmHeader(iResSubFolioID, 1)
        dt.TableName = "usp_VM_RegConfirmHeaderCentralResOnly"
        For Each r As DataRow In dt.Select("ISNULL(CentralConfNumber, '') = ''")
            r.Delete()
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The main folios of the central reservation system's guaranteed and held bookings made on the run date, whose confirmation letters print.</summary>
    Public Function BatchConfListCentralResOnly(ByVal dRunDate As Date) As DataTable
        Return ConfirmationFolios("usp_VM_BatchConfListCentralResOnly", "ISNULL(R.CentralConfNumber, '') <> '' AND CAST(R.DateMade AS date) = CAST(@RunDate AS date)", Param("@RunDate", dRunDate.Date))
    End Function

End Module

Partial Public Class ReportFactory

    ''' <summary>A new arrivals report (FroRepArrivals).</summary>
    Public Shared Function GetArrivalsReport(ByVal bOption As Boolean) As ReportDocument
        Return [Get]("FroRepArrivals", bOption, False)
    End Function

    ''' <summary>A new departures report (FroRepDepartures).</summary>
    Public Shared Function GetDeparturesReport(ByVal bOption As Boolean) As ReportDocument
        Return [Get]("FroRepDepartures", bOption, False)
    End Function

    ''' <summary>A new in-house report (FroRepInHouse).</summary>
    Public Shared Function GetInHouseReport(ByVal bOption As Boolean) As ReportDocument
        Return [Get]("FroRepInHouse", bOption, False)
    End Function

End Class

Partial Public NotInheritable Class RoomRack

    ' The state of each room on the accounting date: OOS out of service (or out of order, or blocked
    ' for a maintenance work order that night), DUE a
    ' checked-in guest leaving that day (or late), IN a checked-in guest, OUT vacant; RoomBlock 3
    ' when no reservation arriving that day is blocked to the room, else 1; the day's maid
    ' assignment (MaidAssigned the maid's name, MaidTimeIn, MaidInRoom while timed in and not out).
    Private Const RACK_STATUS As String =
        "CASE WHEN ISNULL(Room.OutOfService, 0) <> 0 OR Room.HskpStatus = 4 OR EXISTS (SELECT 1 FROM MaintRoomBlock B WHERE B.RoomID = Room.RoomID AND CAST(B.BlockDate AS date) = CAST(@D AS date)) THEN 'OOS' " &
        "WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 AND CAST(R.DepartureDate AS date) <= CAST(@D AS date)) THEN 'DUE' " &
        "WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1) THEN 'IN' ELSE 'OUT' END"
    Private Const RACK_BLOCK As String =
        "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID IN (3, 4) AND CAST(R.ArrivalDate AS date) = CAST(@D AS date)) THEN 1 ELSE 3 END AS RoomBlock"
    Private Const RACK_MAID As String =
        "CASE WHEN MA.MaidTimeIn IS NOT NULL AND MA.MaidTimeOut IS NULL THEN 1 ELSE 0 END AS MaidInRoom, M.Name AS MaidAssigned, MA.MaidTimeIn"
    Private Const RACK_FROM As String =
        " FROM Room LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = Room.RoomTypeID " &
        "LEFT JOIN HSKPMaidAssignment MA ON MA.MaidAssignmentID = (SELECT MAX(A.MaidAssignmentID) FROM HSKPMaidAssignment A WHERE A.RoomID = Room.RoomID AND CAST(A.AssignDate AS date) = CAST(@D AS date)) " &
        "LEFT JOIN vw_VM_HSKPMaid M ON M.EmployeeID = MA.MaidID WHERE (@RT = 0 OR Room.RoomTypeID = @RT)"

    ''' <summary>The room's qualifier of rank iIndex (0 the first), its qualifiers in the order of their descriptions; "" when it has fewer.</summary>
    Private Shared Function RackQualifier(ByVal iIndex As Integer) As String
        Return "ISNULL((SELECT MIN(QT.Description) FROM RoomQualifier RQ JOIN RoomQualifierType QT ON QT.QualifierTypeID = RQ.QualifierTypeID WHERE RQ.RoomID = Room.RoomID " &
               "AND (SELECT COUNT(*) FROM RoomQualifier RQ2 JOIN RoomQualifierType QT2 ON QT2.QualifierTypeID = RQ2.QualifierTypeID WHERE RQ2.RoomID = Room.RoomID AND QT2.Description < QT.Description) = " &
               iIndex.ToString & "), '') AS Qualifier" & (iIndex + 1).ToString
    End Function

    ''' <summary>
    ''' The rows of the printed room rack (FroRoomRackReport) on the accounting date: each room of
    ''' the room type (0 all) with its type, RoomStatus (Out vacant, In occupied, Due leaving, Oos
    ''' out of service), Condition (Clean, Dirty, C &amp; Inspd, OOO), RoomBlock (1 blocked to a
    ''' reservation arriving that day, else 3), its guest and stay, its qualifiers and maid. sFilter
    ''' is the screen's: the qualifiers chosen ("QualifierTypeID In (…)": sOperator AND keeps the
    ''' rooms having every one, OR those having any) and/or a condition on RoomStatus, Condition
    ''' and RoomBlock; sOrderBy the screen's order.
    ''' </summary>
    Public Shared Function GetRoomRackReport(ByVal iRoomTypeID As Integer, ByVal iFilterCount As Integer, ByVal sFilter As String, ByVal sOperator As String, ByVal sOrderBy As String) As DataTable
        Dim sGuest As String = " FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 ORDER BY R.ArrivalDate DESC)"
        Dim sSQL As String = "SELECT Room.RoomID, Room.RoomNumber, T.RoomType, Room.RoomTypeID, T.Description AS RoomTypeDescription, " &
            "CASE " & RACK_STATUS & " WHEN 'OOS' THEN 'Oos' WHEN 'DUE' THEN 'Due' WHEN 'IN' THEN 'In' ELSE 'Out' END AS RoomStatus, Room.HskpStatus, " &
            "CASE Room.HskpStatus WHEN 1 THEN 'Clean' WHEN 2 THEN 'Dirty' WHEN 3 THEN 'C & Inspd' WHEN 4 THEN 'OOO' ELSE '' END AS Condition, " & RACK_BLOCK & ", " &
            "(SELECT TOP 1 R.ResID" & sGuest & " AS ResID, (SELECT TOP 1 (SELECT RTRIM(ISNULL(G.LastName, '')) + ', ' + RTRIM(ISNULL(G.FirstName, '')) FROM GuestHistory G WHERE G.GuestHistoryID = R.GuestHistoryID)" &
            sGuest & " AS GuestName, (SELECT TOP 1 R.ArrivalDate" & sGuest & " AS ArrivalDate, (SELECT TOP 1 R.DepartureDate" & sGuest & " AS DepartureDate, " &
            RackQualifier(0) & ", " & RackQualifier(1) & ", " & RackQualifier(2) & ", " & RACK_MAID & RACK_FROM
        Dim sCondition As String = Trim(sFilter & "")
        Dim mQual As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(sCondition, "QualifierTypeID\s+In\s*\(([^)]*)\)", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If mQual.Success Then
            Dim iChosen As Integer = mQual.Groups(1).Value.Split(","c).Count(Function(s) Trim(s) <> "")
            sSQL &= " AND (SELECT COUNT(DISTINCT RQ.QualifierTypeID) FROM RoomQualifier RQ WHERE RQ.RoomID = Room.RoomID AND RQ." & mQual.Value & ") " &
                    If(Trim(sOperator & "").ToUpper = "OR", ">= 1", "= " & iChosen.ToString)
            sCondition = sCondition.Remove(mQual.Index, mQual.Length)
        End If
        sCondition = Text.RegularExpressions.Regex.Replace(Trim(sCondition), "^(WHERE|AND)\s+", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
        sSQL = "SELECT * FROM (" & sSQL & ") AS X" & If(Trim(sCondition) = "", "", " WHERE (" & sCondition & ")") & " ORDER BY " & If(Trim(sOrderBy & "") = "", "RoomNumber", sOrderBy)
        Return QueryDT(sSQL, "RoomRack", P("@D", Utility.AccountingTimeStamp().Date), P("@RT", iRoomTypeID))
    End Function

    ''' <summary>
    ''' The rooms of the expanded room rack on the accounting date, in the grid's column order: 0
    ''' RoomID, 1 RoomNumber, 2 Cond (the housekeeping picture), 3 HskpStatus, 4 RoomStatus, 5
    ''' RoomType, 6 RoomTypeID, 7 RoomBlock, 8-9 Conn1/Conn2 (the database keeps no connecting
    ''' rooms), 10-12 the room's first three qualifiers, 13 Details, 14 Pic (pictures), 15
    ''' MaidInRoom, 16 MaidAssigned, 17 MaidTimeIn. With iFilterCount qualifiers chosen, sFilter is
    ''' the caller's condition on QualifierTypeID and sOperator AND keeps the rooms having every
    ''' one, OR those having any; sOrderBy is the caller's order.
    ''' </summary>
    Public Shared Function GetRoomRackExpanded(ByVal iRoomTypeID As Integer, ByVal iFilterCount As Integer, ByVal sFilter As String, ByVal sOperator As String, ByVal sOrderBy As String) As DataTable
        Dim sSQL As String = "SELECT Room.RoomID, Room.RoomNumber, '' AS Cond, Room.HskpStatus, " & RACK_STATUS & " AS RoomStatus, T.RoomType, Room.RoomTypeID, " & RACK_BLOCK &
                             ", NULL AS Conn1, NULL AS Conn2, " & RackQualifier(0) & ", " & RackQualifier(1) & ", " & RackQualifier(2) & ", '' AS Details, '' AS Pic, " & RACK_MAID & RACK_FROM
        If iFilterCount > 0 AndAlso Trim(sFilter & "") <> "" Then
            sSQL &= " AND (SELECT COUNT(*) FROM RoomQualifier WHERE RoomQualifier.RoomID = Room.RoomID AND " & sFilter & ") " &
                    If(Trim(sOperator).ToUpper = "AND", "= " & iFilterCount.ToString, ">= 1")
        End If
        sSQL &= " ORDER BY " & If(Trim(sOrderBy & "") = "", "RoomNumber", sOrderBy)
        Return QueryDT(sSQL, "RoomRackExpanded", P("@D", Utility.AccountingTimeStamp().Date), P("@RT", iRoomTypeID))
    End Function

    ''' <summary>
    ''' The rooms of the summary room rack on the accounting date: RoomID, RoomNumber, RoomType,
    ''' RoomStatus (OUT, IN, DUE, OOS; the fourth column, which the screen reads by position),
    ''' HskpStatus, RoomBlock, MaidInRoom, MaidAssigned, MaidTimeIn. The chosen qualifiers
    ''' (iQual1ID..iQual4ID, 0 none) keep the rooms having every one (iFilterExclusive 1) or any
    ''' (0); iSortBy 4 sorts by room type, else by room number.
    ''' </summary>
    Public Shared Function GetRoomRackSummary(ByVal iRoomTypeID As Integer, ByVal iQual1ID As Integer, ByVal iQual2ID As Integer, ByVal iQual3ID As Integer, ByVal iQual4ID As Integer,
                                              ByVal iFilterExclusive As Integer, ByVal iSortBy As Integer) As DataTable
        Dim lstQual As New List(Of Integer)
        For Each i As Integer In {iQual1ID, iQual2ID, iQual3ID, iQual4ID}
            If i > 0 AndAlso Not lstQual.Contains(i) Then lstQual.Add(i)
        Next
        Dim sSQL As String = "SELECT Room.RoomID, Room.RoomNumber, T.RoomType, " & RACK_STATUS & " AS RoomStatus, Room.HskpStatus, " & RACK_BLOCK & ", " & RACK_MAID & RACK_FROM
        If lstQual.Count > 0 Then
            sSQL &= " AND (SELECT COUNT(*) FROM RoomQualifier WHERE RoomQualifier.RoomID = Room.RoomID AND QualifierTypeID IN (@Q1, @Q2, @Q3, @Q4)) " &
                    If(iFilterExclusive = 1, "= " & lstQual.Count.ToString, ">= 1")
        End If
        sSQL &= If(iSortBy = 4, " ORDER BY T.RoomType, Room.RoomNumber", " ORDER BY Room.RoomNumber")
        Return QueryDT(sSQL, "RoomRackSummary", P("@D", Utility.AccountingTimeStamp().Date), P("@RT", iRoomTypeID),
                       P("@Q1", iQual1ID), P("@Q2", iQual2ID), P("@Q3", iQual3ID), P("@Q4", iQual4ID))
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The availability report's rows (FroResRmAvail, "RoomAva") for the fourteen nights from
    ''' dStart, Day1 to Day14 (Date1 to Date14 the nights): for each room type its rooms free
    ''' (IncludeInOcc "TOTAL AVAIL"; "TOTAL AUX" for a type not counted in the occupancy), each
    ''' night its rooms not out of service or blocked less those sold (checked in, guaranteed, on
    ''' hold); under it a row a group with rooms of the type still allocated and not picked up
    ''' ("GROUP", GroupName); then the rooms out of order ("TOTAL OOO") and the free rooms of the
    ''' counted types together ("TOTAL AVAIL", RoomTypeID 0).
    ''' </summary>
    Public Shared Function GetRoomAvailability(ByVal dStart As Date) As DataSet
        Const Nights As Integer = 14
        Dim dt As New DataTable("RoomAva")
        dt.Columns.Add("RoomTypeID", GetType(Integer))
        dt.Columns.Add("RoomType", GetType(String))
        dt.Columns.Add("Description", GetType(String))
        dt.Columns.Add("IncludeInOcc", GetType(String))
        dt.Columns.Add("GroupName", GetType(String))
        For i As Integer = 1 To Nights
            dt.Columns.Add("Day" & i, GetType(Integer))
        Next
        For i As Integer = 1 To Nights
            dt.Columns.Add("Date" & i, GetType(Date))
        Next
        Dim aTotal(Nights - 1) As Integer
        Dim aOOO(Nights - 1) As Integer
        Dim lstAux As New List(Of DataRow)
        For Each rType As DataRow In QueryDT("SELECT RoomTypeID, RoomType, Description, IncludeInOcc FROM RoomTypeConfig ORDER BY RoomType", "RoomTypeConfig").Rows
            Dim iType As Integer = CInt(rType("RoomTypeID"))
            Dim bCounted As Boolean = CBool(rType("IncludeInOcc"))
            Dim r As DataRow = AvailRow(dt, iType, rType("RoomType"), rType("Description"), If(bCounted, "TOTAL AVAIL", "TOTAL AUX"), "", dStart)
            For i As Integer = 0 To Nights - 1
                Dim d As Date = dStart.Date.AddDays(i)
                Dim iOut As Integer = ScalarInt("SELECT COUNT(*) FROM Room Rm WHERE Rm.RoomTypeID = @RT AND (Rm.OutOfService = 1 OR EXISTS (SELECT 1 FROM MaintRoomBlock B " &
                                                "WHERE B.RoomID = Rm.RoomID AND CAST(B.BlockDate AS date) = CAST(@D AS date)))", P("@RT", iType), P("@D", d))
                Dim iFree As Integer = ScalarInt("SELECT COUNT(*) FROM Room WHERE RoomTypeID = @RT", P("@RT", iType)) - iOut - RoomsSold(iType, d)
                r("Day" & (i + 1)) = iFree
                If bCounted Then aTotal(i) += iFree
                aOOO(i) += iOut
            Next
            If Not bCounted Then
                lstAux.Add(r)
                Continue For
            End If
            dt.Rows.Add(r)
            For Each rGroup As DataRow In QueryDT("SELECT DISTINCT GA.GroupAllocationID, GA.GroupName FROM GroupAllocationDetail D JOIN GroupAllocation GA ON GA.GroupAllocationID = D.GroupID " &
                                                  "WHERE D.RoomTypeID = @RT AND ISNULL(GA.ResStatusID, 0) <> 5 AND D.NumberRoomsAllocated > 0 AND CAST(D.DateReserved AS date) >= CAST(@From AS date) " &
                                                  "AND CAST(D.DateReserved AS date) < CAST(@To AS date) ORDER BY GA.GroupName", "Groups",
                                                  P("@RT", iType), P("@From", dStart.Date), P("@To", dStart.Date.AddDays(Nights))).Rows
                Dim rG As DataRow = AvailRow(dt, iType, rType("RoomType"), rType("Description"), "GROUP", rGroup("GroupName"), dStart)
                For i As Integer = 0 To Nights - 1
                    rG("Day" & (i + 1)) = ScalarInt("SELECT CASE WHEN A.Allocated > A.PickedUp THEN A.Allocated - A.PickedUp ELSE 0 END FROM (SELECT " &
                        "(SELECT ISNULL(SUM(D.NumberRoomsAllocated), 0) FROM GroupAllocationDetail D WHERE D.GroupID = @G AND D.RoomTypeID = @RT AND CAST(D.DateReserved AS date) = CAST(@D AS date)) AS Allocated, " &
                        "(SELECT COUNT(*) FROM Reservation R WHERE R.GroupID = @G AND R.RoomTypeID = @RT AND R.ResStatusID IN " & ACTIVE_STATUS &
                        " AND CAST(R.ArrivalDate AS date) <= CAST(@D AS date) AND CAST(R.DepartureDate AS date) > CAST(@D AS date)) AS PickedUp) AS A",
                        P("@G", rGroup("GroupAllocationID")), P("@RT", iType), P("@D", dStart.Date.AddDays(i)))
                Next
                dt.Rows.Add(rG)
            Next
        Next
        Dim rOOO As DataRow = AvailRow(dt, 0, "OOO", "Out of order", "TOTAL OOO", "", dStart)
        Dim rTotal As DataRow = AvailRow(dt, 0, "TOTAL", "Total available", "TOTAL AVAIL", "", dStart)
        For i As Integer = 0 To Nights - 1
            rOOO("Day" & (i + 1)) = aOOO(i)
            rTotal("Day" & (i + 1)) = aTotal(i)
        Next
        dt.Rows.Add(rOOO)
        dt.Rows.Add(rTotal)
        For Each r As DataRow In lstAux
            dt.Rows.Add(r)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Return ds
    End Function

    Private Shared Function AvailRow(ByVal dt As DataTable, ByVal iRoomTypeID As Integer, ByVal oRoomType As Object, ByVal oDescription As Object, ByVal sIncludeInOcc As String,
                                     ByVal oGroupName As Object, ByVal dStart As Date) As DataRow
        Dim r As DataRow = dt.NewRow
        r("RoomTypeID") = iRoomTypeID
        r("RoomType") = oRoomType
        r("Description") = oDescription
        r("IncludeInOcc") = sIncludeInOcc
        r("GroupName") = oGroupName
        For i As Integer = 1 To 14
            r("Date" & i) = dStart.Date.AddDays(i - 1)
        Next
        Return r
    End Function

End Class
