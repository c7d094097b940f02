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

    ''' <summary>Whether the arrival date is already past, that is before the accounting date.</summary>
    Public Shared Function IsPastCancelDate(ByVal dArrival As Date) As Boolean
        Return dArrival.Date < Utility.AccountingTimeStamp().Date
    End Function

    ''' <summary>Whether the reservation of the sub-folio was prepaid through the central reservation system.</summary>
    Public Shared Function IsCRSPrePaid(ByVal iResSubFolioID As Integer) As Boolean
        Return ScalarInt("SELECT IFNULL(R.CRS_PREPAID, 0) FROM Reservation R JOIN ReservationSubFolio S ON S.ResID = R.ResID WHERE S.ResSubFolioID = @ID", P("@ID", iResSubFolioID)) <> 0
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

    ''' <summary>The confirmation letter's header of a reservation booked through the central reservation system.</summary>
    Public Function RegConfirmHeaderCentralResOnly(ByVal iResSubFolioID As Integer) As DataTable
        Return Proc("usp_VM_RegConfirmHeaderCentralResOnly", "@ResSubFolioID", iResSubFolioID)
    End Function

    ''' <summary>The sub-folios of the central reservation system's bookings whose confirmation letters print on the run date.</summary>
    Public Function BatchConfListCentralResOnly(ByVal dRunDate As Date) As DataTable
        Return Proc("usp_VM_BatchConfListCentralResOnly", "@RunDate", dRunDate)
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

    ''' <summary>
    ''' The rows of the printed room rack (FroRoomRackReport) from the database's procedure: the
    ''' rooms of the room type (0 all) carrying iFilterCount qualifiers of sFilter, joined by
    ''' sOperator (AND every one, OR any), in the order sOrderBy.
    ''' </summary>
    Public Shared Function GetRoomRackReport(ByVal iRoomTypeID As Integer, ByVal iFilterCount As Integer, ByVal sFilter As String, ByVal sOperator As String, ByVal sOrderBy As String) As DataTable
        Return SQLServer.ExecSPReturnDT("usp_VM_GetRoomRackReport", {New SqlParameter("@RoomTypeID", iRoomTypeID), New SqlParameter("@FilterCount", iFilterCount),
                                                                    New SqlParameter("@Filter", sFilter), New SqlParameter("@Operator", sOperator), New SqlParameter("@OrderBy", sOrderBy)}, "RoomRack")
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The availability report's rows (FroResRmAvail, "RoomAva") from the database's procedure:
    ''' the fourteen nights from dStart by room type, with the totals rows (IncludeInOcc TOTAL
    ''' AVAIL, TOTAL OOO, TOTAL AUX).
    ''' </summary>
    Public Shared Function GetRoomAvailability(ByVal dStart As Date) As DataSet
        Return SQLServer.ExecSPReturnDS("usp_VM_GetRoomAvailability", {New SqlParameter("@StartDate", dStart)}, "RoomAva")
    End Function

End Class

Partial Public NotInheritable Class RoomRack

    ' The state of each room on the accounting date: OOS out of service (or out of order), DUE a
    ' checked-in guest leaving that day (or late), IN a checked-in guest, OUT vacant; RoomBlock 3
    ' when no reservation arriving that day is blocked to the room, else 1; the day's maid
    ' assignment (MaidAssigned the maid's name, MaidTimeIn, MaidInRoom while timed in and not out).
    Private Const RACK_STATUS As String =
        "CASE WHEN IFNULL(Room.OutOfService, 0) <> 0 OR Room.HskpStatus = 4 THEN 'OOS' " &
        "WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 AND date(R.DepartureDate) <= date(@D)) THEN 'DUE' " &
        "WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1) THEN 'IN' ELSE 'OUT' END AS RoomStatus"
    Private Const RACK_BLOCK As String =
        "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID IN (3, 4) AND date(R.ArrivalDate) = date(@D)) THEN 1 ELSE 3 END AS RoomBlock"
    Private Const RACK_MAID As String =
        "CASE WHEN MA.MaidTimeIn IS NOT NULL AND MA.MaidTimeOut IS NULL THEN 1 ELSE 0 END AS MaidInRoom, M.Name AS MaidAssigned, MA.MaidTimeIn"
    Private Const RACK_FROM As String =
        " FROM Room LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = Room.RoomTypeID " &
        "LEFT JOIN HSKPMaidAssignment MA ON MA.MaidAssignmentID = (SELECT A.MaidAssignmentID FROM HSKPMaidAssignment A WHERE A.RoomID = Room.RoomID AND date(A.AssignDate) = date(@D) ORDER BY A.MaidAssignmentID DESC LIMIT 1) " &
        "LEFT JOIN vw_VM_HSKPMaid M ON M.EmployeeID = MA.MaidID WHERE (@RT = 0 OR Room.RoomTypeID = @RT)"

    Private Shared Function RackQualifier(ByVal iIndex As Integer) As String
        Return "IFNULL((SELECT QT.Description FROM RoomQualifier RQ JOIN RoomQualifierType QT ON QT.QualifierTypeID = RQ.QualifierTypeID WHERE RQ.RoomID = Room.RoomID " &
               "ORDER BY QT.Description LIMIT 1 OFFSET " & iIndex.ToString & "), '') AS Qualifier" & (iIndex + 1).ToString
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
        Dim sSQL As String = "SELECT Room.RoomID, Room.RoomNumber, '' AS Cond, Room.HskpStatus, " & RACK_STATUS & ", T.RoomType, Room.RoomTypeID, " & RACK_BLOCK &
                             ", NULL AS Conn1, NULL AS Conn2, " & RackQualifier(0) & ", " & RackQualifier(1) & ", " & RackQualifier(2) & ", '' AS Details, '' AS Pic, " & RACK_MAID & RACK_FROM
        If iFilterCount > 0 AndAlso Trim(sFilter & "") <> "" Then
            sSQL &= " AND (SELECT COUNT(*) FROM RoomQualifier WHERE RoomQualifier.RoomID = Room.RoomID AND " & sFilter & ") " &
                    If(Trim(sOperator).ToUpper = "AND", "= " & iFilterCount.ToString, ">= 1")
        End If
        sSQL &= " ORDER BY " & If(Trim(sOrderBy & "") = "", "RoomNumber", sOrderBy)
        Return QueryDT(sSQL, "RoomRackExpanded", P("@D", SqlDate(Utility.AccountingTimeStamp().Date)), P("@RT", iRoomTypeID))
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
        Dim sSQL As String = "SELECT Room.RoomID, Room.RoomNumber, T.RoomType, " & RACK_STATUS & ", Room.HskpStatus, " & RACK_BLOCK & ", " & RACK_MAID & RACK_FROM
        If lstQual.Count > 0 Then
            sSQL &= " AND (SELECT COUNT(*) FROM RoomQualifier WHERE RoomQualifier.RoomID = Room.RoomID AND QualifierTypeID IN (@Q1, @Q2, @Q3, @Q4)) " &
                    If(iFilterExclusive = 1, "= " & lstQual.Count.ToString, ">= 1")
        End If
        sSQL &= If(iSortBy = 4, " ORDER BY T.RoomType, Room.RoomNumber", " ORDER BY Room.RoomNumber")
        Return QueryDT(sSQL, "RoomRackSummary", P("@D", SqlDate(Utility.AccountingTimeStamp().Date)), P("@RT", iRoomTypeID),
                       P("@Q1", iQual1ID), P("@Q2", iQual2ID), P("@Q3", iQual3ID), P("@Q4", iQual4ID))
    End Function

End Class
