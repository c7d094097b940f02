Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>How UpdateAvailUsage changes a room type's availability for each night.</summary>
Public Enum VM_UpdateUsageType
    Decr = -1
    Incr = 1
End Enum

''' <summary>
''' Maintenance: work orders (blocking rooms out of service), preventative maintenance and
''' warranties. A module: the maintenance screens call its members unqualified under
''' Imports BelroVan.Business, and as Business.Maintenance.X.
''' </summary>
Public Module Maintenance

    Private Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return Management.Param(sName, oValue)
    End Function

    Private Function Day(ByVal dDate As Date) As String
        Return Management.SqlDay(dDate)
    End Function

#Region "Writing back"
    Public Function UpdateDataTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SQLServer.UpdateByDataTable(dt)
    End Function

    Public Function UpdateMaintPreventativeWorkOrder(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        dt.TableName = "MaintPreventativeWorkOrder"
        Return SQLServer.UpdateByDataTable(dt)
    End Function

    Public Function UpdateMaintWarrantyItem(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        dt.TableName = "MaintWarrantyItem"
        Return SQLServer.UpdateByDataTable(dt)
    End Function
#End Region

#Region "Setup tables"
    Public Function GetMaintCommonArea() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintCommonArea] ORDER BY CommonAreaCode", "MaintCommonArea")
    End Function

    Public Function GetMaintItem() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintItem] ORDER BY Description", "MaintItem")
    End Function

    Public Function GetMaintPreventativeItem() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintPreventativeItem] ORDER BY Description", "MaintPreventativeItem")
    End Function

    Public Function GetMaintPreventativeAssignment() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintPreventativeAssignment] ORDER BY PAssignmentID", "MaintPreventativeAssignment")
    End Function

    Public Function GetMaintPreventativeWorkOrder() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintPreventativeWorkOrder] ORDER BY PWorkOrderID", "MaintPreventativeWorkOrder")
    End Function

    Public Function GetRoomTypeConfig() As DataTable
        Return Management.GetRoomTypeConfigDT()
    End Function

    Public Function GetMaintWarrantyItem() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintWarrantyItem] ORDER BY Description", "MaintWarrantyItem")
    End Function

    ''' <summary>The warranty records (serial numbers of an item in a room or common area).</summary>
    Public Function PrimaryWarrantyList() As DataTable
        Return Management.ReadDT("SELECT * FROM [MaintWarrantyList] ORDER BY MaintWarrantyListID", "MaintWarrantyList")
    End Function

    ''' <summary>Every room and common area with its warranty record of the item (the procedure usp_VM_WarrantyList).</summary>
    Public Function GetMaintWarrantyList(ByVal iWarrantyItemID As Integer) As DataTable
        Return SQLServer.ExecSPReturnDT("usp_VM_WarrantyList", New SqlParameter() {P("@WarrantyItemID", iWarrantyItemID)}, "MaintWarrantyList")
    End Function

    ''' <summary>Returns 1 (and deletes nothing) while a work order or preventative assignment uses the area, else deletes it and returns 0.</summary>
    Public Function DeleteMaintCommonArea(ByVal iCommonAreaCodeID As Integer) As Integer
        If Management.Count("SELECT (SELECT COUNT(*) FROM [MaintWorkOrder] WHERE CommonAreaCodeID = @ID) + (SELECT COUNT(*) FROM [MaintPreventativeAssignment] WHERE CommonAreaCodeID = @ID) + (SELECT COUNT(*) FROM [MaintWarrantyList] WHERE CommonAreaCodeID = @ID)", P("@ID", iCommonAreaCodeID)) > 0 Then Return 1
        Management.Exec("DELETE FROM [MaintCommonArea] WHERE CommonAreaCodeID = @ID", P("@ID", iCommonAreaCodeID))
        Return 0
    End Function

    ''' <summary>Returns 1 while a work order uses the item, else deletes it and returns 0.</summary>
    Public Function DeleteMaintItem(ByVal iMaintItemID As Integer) As Integer
        If Management.Count("SELECT COUNT(*) FROM [MaintWorkOrder] WHERE MaintItemID = @ID", P("@ID", iMaintItemID)) > 0 Then Return 1
        Management.Exec("DELETE FROM [MaintItem] WHERE MaintItemID = @ID", P("@ID", iMaintItemID))
        Return 0
    End Function

    ''' <summary>Returns 1 while an assignment uses the item, else deletes it and returns 0.</summary>
    Public Function DeleteMaintPreventativeItem(ByVal iPreventativeItemID As Integer) As Integer
        If Management.Count("SELECT COUNT(*) FROM [MaintPreventativeAssignment] WHERE PreventativeItemID = @ID", P("@ID", iPreventativeItemID)) > 0 Then Return 1
        Management.Exec("DELETE FROM [MaintPreventativeItem] WHERE PreventativeItemID = @ID", P("@ID", iPreventativeItemID))
        Return 0
    End Function

    ''' <summary>Returns True (and deletes nothing) while a room or area holds the item, else deletes it.</summary>
    Public Function DeleteWarrantyItem(ByVal iWarrantyItemID As Integer) As Boolean
        If Management.Count("SELECT COUNT(*) FROM [MaintWarrantyList] WHERE WarrantyItemID = @ID", P("@ID", iWarrantyItemID)) > 0 Then Return True
        Management.Exec("DELETE FROM [MaintWarrantyItem] WHERE WarrantyItemID = @ID", P("@ID", iWarrantyItemID))
        Return False
    End Function

    ''' <summary>
    ''' Stores the serial number of the item in the room and in the common area (each when its ID
    ''' is above 0). The screen sends both grids' current rows on every edit, so a blank serial
    ''' number keeps no record there (clearing one takes the item off the location).
    ''' </summary>
    Public Function InsertUpdateSerNum_MaintWarrantyList(ByVal iWarrantyItemID As Integer, ByVal iRoomID As Integer, ByVal sRoomSerialNumber As String,
                                                         ByVal iCommonAreaCodeID As Integer, ByVal sCommonAreaSerialNumber As String) As Boolean
        If iWarrantyItemID <= 0 Then Return False
        If iRoomID > 0 Then SaveSerialNumber(iWarrantyItemID, "RoomID", iRoomID, sRoomSerialNumber)
        If iCommonAreaCodeID > 0 Then SaveSerialNumber(iWarrantyItemID, "CommonAreaCodeID", iCommonAreaCodeID, sCommonAreaSerialNumber)
        Return True
    End Function

    Private Sub SaveSerialNumber(ByVal iWarrantyItemID As Integer, ByVal sLocationColumn As String, ByVal iLocationID As Integer, ByVal sSerialNumber As String)
        Dim sWhere As String = " WHERE WarrantyItemID = @Item AND " & sLocationColumn & " = @Loc"
        If Trim(sSerialNumber & "") = "" Then
            Management.Exec("DELETE FROM [MaintWarrantyList]" & sWhere, P("@Item", iWarrantyItemID), P("@Loc", iLocationID))
        ElseIf Management.Count("SELECT COUNT(*) FROM [MaintWarrantyList]" & sWhere, P("@Item", iWarrantyItemID), P("@Loc", iLocationID)) > 0 Then
            Management.Exec("UPDATE [MaintWarrantyList] SET SerialNumber = @Serial" & sWhere, P("@Serial", If(sSerialNumber, "")), P("@Item", iWarrantyItemID), P("@Loc", iLocationID))
        Else
            Management.Exec("INSERT INTO [MaintWarrantyList] (WarrantyItemID, " & sLocationColumn & ", SerialNumber) VALUES (@Item, @Loc, @Serial)",
                            P("@Item", iWarrantyItemID), P("@Loc", iLocationID), P("@Serial", If(sSerialNumber, "")))
        End If
    End Sub
#End Region

#Region "Searches and reports"
    ''' <summary>The rows of sSelect that the screen's condition sWhere keeps, in the order sOrderBy, in a table named sName.</summary>
    Private Function Search(ByVal sName As String, ByVal sSelect As String, ByVal sWhere As String, ByVal sOrderBy As String) As DataTable
        Return Management.ReadDT("SELECT * FROM (" & sSelect & ") AS X" & If(Trim(sWhere & "") = "", "", " WHERE (" & sWhere & ")") & " ORDER BY " & sOrderBy, sName)
    End Function

    ''' <summary>The work orders: the room (RoomNumber) or common area (Area), the item (Description), who it is assigned to (AssignedTo as the screens' employee lists show it, "5 - Fixer"), the dates and costs.</summary>
    Private Const WORK_ORDERS As String =
        "SELECT wo.MaintWorkOrderID, wo.RoomID, rm.RoomNumber, wo.CommonAreaCodeID, ca.Description AS Area, wo.MaintItemID, mi.Description, wo.WorkOrderDetail, wo.ReportedDate, " &
        "wo.AssignedToID, CONVERT(varchar(10), wo.AssignedToID) + ' - ' + ISNULL(se.LastName, '') AS AssignedTo, wo.OutOfServiceDate, wo.BackInServiceDate, wo.ReferredTo, " &
        "wo.MaterialCost, wo.LaborCost, wo.MiscCost, ISNULL(wo.MaterialCost, 0) + ISNULL(wo.LaborCost, 0) + ISNULL(wo.MiscCost, 0) AS TotalCost, wo.CompletedDate, wo.CompletedByID " &
        "FROM [MaintWorkOrder] wo LEFT JOIN [Room] rm ON rm.RoomID = wo.RoomID LEFT JOIN [MaintCommonArea] ca ON ca.CommonAreaCodeID = wo.CommonAreaCodeID " &
        "LEFT JOIN [MaintItem] mi ON mi.MaintItemID = wo.MaintItemID LEFT JOIN [SecEmployee] se ON se.EmployeeID = wo.AssignedToID"

    ''' <summary>The work orders of rooms.</summary>
    Public Function Getvw_VM_ManWorkOrderRoom() As DataTable
        Return Search("vw_VM_ManWorkOrderRoom", WORK_ORDERS, "RoomID IS NOT NULL", "OutOfServiceDate DESC, RoomNumber")
    End Function

    ''' <summary>The work orders of common areas.</summary>
    Public Function Getvw_VM_ManWorkOrderArea() As DataTable
        Return Search("vw_VM_ManWorkOrderArea", WORK_ORDERS, "CommonAreaCodeID IS NOT NULL", "OutOfServiceDate DESC, Area")
    End Function

    ''' <summary>The work orders that the analysis screen's condition keeps (on RoomNumber, Area, Description, AssignedTo, OutOfServiceDate, CompletedDate).</summary>
    Public Function Getvw_VM_ManWorkOrderAnalysis(ByVal sWhere As String) As DataTable
        Return Search("vw_VM_ManWorkOrderAnalysis", WORK_ORDERS, sWhere, "OutOfServiceDate, RoomNumber, Area")
    End Function

    ''' <summary>The warranty records: each item's serial number in a room (RoomNumber) and in a common area (Area), with the item's company, invoice and dates.</summary>
    Friend Function WarrantyRecords() As String
        Const sItem As String = "wl.MaintWarrantyListID, wi.WarrantyItemID, wi.Description, wi.CompanyName, wi.Contact, wi.AreaCode, wi.Telephone, wi.CustomerNumber, wi.InvoiceNumber, " &
                                "wi.PurchaseDate, wi.WarrantyExpires, wl.SerialNumber FROM [MaintWarrantyList] wl JOIN [MaintWarrantyItem] wi ON wi.WarrantyItemID = wl.WarrantyItemID "
        Return "SELECT rm.RoomNumber, NULL AS Area, " & sItem & "JOIN [Room] rm ON rm.RoomID = wl.RoomID UNION ALL " &
               "SELECT NULL, ca.Description, " & sItem & "JOIN [MaintCommonArea] ca ON ca.CommonAreaCodeID = wl.CommonAreaCodeID"
    End Function

    Public Function Getvw_VM_ManWarRoomSearch() As DataTable
        Return Search("vw_VM_ManWarRoomSearch", WarrantyRecords(), "RoomNumber IS NOT NULL", "RoomNumber, Description")
    End Function

    Public Function Getvw_VM_ManWarAreaSearch() As DataTable
        Return Search("vw_VM_ManWarAreaSearch", WarrantyRecords(), "Area IS NOT NULL", "Area, Description")
    End Function

    ''' <summary>The preventative jobs: the room or common area, the item (MaintenanceItem), who it is assigned to (AssignedTo as the screens' employee lists show it), the dates and costs.</summary>
    Private Const PREVENTATIVE_JOBS As String =
        "SELECT pw.PWorkOrderID, pw.PAssignmentID, pw.RoomID, rm.RoomNumber, pw.CommonAreaCodeID, ca.Description AS CommonArea, pi.Description AS MaintenanceItem, pa.Quantity, " &
        "pw.DateAssigned, pw.AssignedToID, CONVERT(varchar(10), pw.AssignedToID) + ' - ' + ISNULL(se.LastName, '') AS AssignedTo, pw.MaterialCost, pw.LaborCost, pw.MiscCost, " &
        "ISNULL(pw.MaterialCost, 0) + ISNULL(pw.LaborCost, 0) + ISNULL(pw.MiscCost, 0) AS TotalCost, pw.CompletedDate, pw.CompletedByID " &
        "FROM [MaintPreventativeWorkOrder] pw LEFT JOIN [MaintPreventativeAssignment] pa ON pa.PAssignmentID = pw.PAssignmentID " &
        "LEFT JOIN [MaintPreventativeItem] pi ON pi.PreventativeItemID = pa.PreventativeItemID LEFT JOIN [Room] rm ON rm.RoomID = pw.RoomID " &
        "LEFT JOIN [MaintCommonArea] ca ON ca.CommonAreaCodeID = pw.CommonAreaCodeID LEFT JOIN [SecEmployee] se ON se.EmployeeID = pw.AssignedToID"

    Public Function Getvw_VM_ManPreMaintSearch() As DataTable
        Return Search("vw_VM_ManPreMaintSearch", PREVENTATIVE_JOBS, "", "DateAssigned DESC, PWorkOrderID")
    End Function

    ''' <summary>The preventative jobs that the analysis screen's condition keeps (on RoomNumber, CommonArea, MaintenanceItem, AssignedTo, DateAssigned, CompletedDate).</summary>
    Public Function Getvw_VM_ManPreMaintAnalysis(ByVal sWhere As String) As DataTable
        Return Search("vw_VM_ManPreMaintAnalysis", PREVENTATIVE_JOBS, sWhere, "DateAssigned, RoomNumber, CommonArea")
    End Function
#End Region

#Region "Work orders and room availability"
    Public Function GetEmployeeLogin(ByVal iEmployeeID As Integer) As String
        Dim dt As DataTable = Management.ReadDT("SELECT EmpLogIn FROM [SecEmployee] WHERE EmployeeID = @ID", "SecEmployee", P("@ID", iEmployeeID))
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)(0))
    End Function

    ''' <summary>The room type of a room (0 when the room has none).</summary>
    Public Function GetRoomType(ByVal iRoomID As Integer) As Integer
        Dim dt As DataTable = Management.ReadDT("SELECT RoomTypeID FROM [Room] WHERE RoomID = @ID", "Room", P("@ID", iRoomID))
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>Whether another open work order of the room (not iMaintWorkOrderID) overlaps the range.</summary>
    Public Function IsDupWorkOrder(ByVal iRoomID As Integer, ByVal dOutOfService As Date, ByVal dBackInService As Date, ByVal iMaintWorkOrderID As Integer) As Boolean
        Return Management.Count("SELECT COUNT(*) FROM [MaintWorkOrder] WHERE RoomID = @Room AND MaintWorkOrderID <> @WO AND CompletedDate IS NULL " &
                                "AND CAST(OutOfServiceDate AS date) < CAST(@To AS date) AND CAST(BackInServiceDate AS date) > CAST(@From AS date)",
                                P("@Room", iRoomID), P("@WO", iMaintWorkOrderID), P("@From", Day(dOutOfService)), P("@To", Day(dBackInService))) > 0
    End Function

    ''' <summary>Takes the room out of service for each night from dFrom up to (not including) dTo.</summary>
    Public Sub BlockRoom(ByVal iRoomID As Integer, ByVal dFrom As Date, ByVal dTo As Date)
        Dim d As Date = dFrom.Date
        While d < dTo.Date
            Management.Exec("INSERT INTO [MaintRoomBlock] (RoomID, BlockDate) SELECT @Room, @Day WHERE NOT EXISTS (SELECT 1 FROM [MaintRoomBlock] WHERE RoomID = @Room AND BlockDate = @Day)",
                            P("@Room", iRoomID), P("@Day", Day(d)))
            d = d.AddDays(1)
        End While
    End Sub

    ''' <summary>Puts the room back in service for the nights from dFrom up to (not including) dTo.</summary>
    Public Sub UnblockRoom(ByVal iRoomID As Integer, ByVal dFrom As Date, ByVal dTo As Date)
        Management.Exec("DELETE FROM [MaintRoomBlock] WHERE RoomID = @Room AND BlockDate >= @From AND BlockDate < @To",
                        P("@Room", iRoomID), P("@From", Day(dFrom)), P("@To", Day(dTo)))
    End Sub

    ''' <summary>Changes the availability of a room type by iUsage (-1 or 1, VM_UpdateUsageType) for each night of the range.</summary>
    Public Sub UpdateAvailUsage(ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iUsage As Integer)
        Dim d As Date = dFrom.Date
        While d < dTo.Date
            If Management.Exec("UPDATE [RoomTypeAvailUsage] SET AvailAdjust = AvailAdjust + @Usage WHERE RoomTypeID = @RT AND AvailDate = @Day",
                               P("@Usage", iUsage), P("@RT", iRoomTypeID), P("@Day", Day(d))) = 0 Then
                Management.Exec("INSERT INTO [RoomTypeAvailUsage] (RoomTypeID, AvailDate, AvailAdjust) VALUES (@RT, @Day, @Usage)",
                                P("@RT", iRoomTypeID), P("@Day", Day(d)), P("@Usage", iUsage))
            End If
            d = d.AddDays(1)
        End While
    End Sub

    ''' <summary>Whether a reservation (not cancelled or checked out) holds the room on a night of the range.</summary>
    Private Function IsRoomReserved(ByVal iRoomID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As Boolean
        Return Management.Count("SELECT COUNT(*) FROM [Reservation] WHERE RoomID = @Room AND ResStatusID NOT IN (2, 5) AND CAST(ArrivalDate AS date) < CAST(@To AS date) AND CAST(DepartureDate AS date) > CAST(@From AS date)",
                                P("@Room", iRoomID), P("@From", Day(dFrom)), P("@To", Day(dTo))) > 0
    End Function

    ''' <summary>
    ''' Whether the room type has fewer than iRooms rooms left on any night of the range: its rooms,
    ''' less its reservations (cancelled and checked out ones aside), plus the availability changes of UpdateAvailUsage.
    ''' </summary>
    Private Function IsRoomTypeOversold(ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iRooms As Integer) As Boolean
        Dim iTotal As Integer = Management.Count("SELECT COUNT(*) FROM [Room] WHERE RoomTypeID = @RT", P("@RT", iRoomTypeID))
        Dim d As Date = dFrom.Date
        While d < dTo.Date
            Dim iUsed As Integer = Management.Count("SELECT COUNT(*) FROM [Reservation] r WHERE r.RoomTypeID = @RT AND r.ResStatusID NOT IN (2, 5) " &
                                                    "AND CAST(r.ArrivalDate AS date) <= CAST(@Day AS date) AND CAST(r.DepartureDate AS date) > CAST(@Day AS date)", P("@RT", iRoomTypeID), P("@Day", Day(d)))
            Dim iAdjust As Integer = Management.Count("SELECT ISNULL(SUM(AvailAdjust), 0) FROM [RoomTypeAvailUsage] WHERE RoomTypeID = @RT AND AvailDate = @Day", P("@RT", iRoomTypeID), P("@Day", Day(d)))
            If iTotal - iUsed + iAdjust < iRooms Then Return True
            d = d.AddDays(1)
        End While
        Return False
    End Function

    ''' <summary>
    ''' Element 0: 2 when the room is already out of service or reserved on a night of the range,
    ''' 1 when its room type is oversold, else 0.
    ''' </summary>
    Public Function GetRoomAvailability(ByVal iRoomID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As ArrayList
        Dim arr As New ArrayList
        If Management.Count("SELECT COUNT(*) FROM [MaintRoomBlock] WHERE RoomID = @Room AND BlockDate >= @From AND BlockDate < @To",
                            P("@Room", iRoomID), P("@From", Day(dFrom)), P("@To", Day(dTo))) > 0 OrElse IsRoomReserved(iRoomID, dFrom, dTo) Then
            arr.Add(2)
        ElseIf IsRoomTypeOversold(GetRoomType(iRoomID), dFrom, dTo, 1) Then
            arr.Add(1)
        Else
            arr.Add(0)
        End If
        Return arr
    End Function

    ''' <summary>
    ''' 3 when the dates are not a range, 2 when a reservation holds the room, 4 when the room type
    ''' is overbooked on at least one night (intNumRooms rooms, at least 1), else 0.
    ''' </summary>
    Public Function GetRoomAvailabilityStatus(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer, ByVal iRoomID As Integer, Optional ByVal intNumRooms As Integer = 0) As Integer
        If dFrom.Date >= dTo.Date Then Return 3
        If iRoomID > 0 AndAlso IsRoomReserved(iRoomID, dFrom, dTo) Then Return 2
        If IsRoomTypeOversold(iRoomTypeID, dFrom, dTo, Math.Max(intNumRooms, 1)) Then Return 4
        Return 0
    End Function

    ''' <summary>
    ''' Charges the cost of a completed work order (or preventative work order) of a room to the
    ''' room's owner, as an owner history line. A room with no owner gets none.
    ''' </summary>
    Public Sub InsertOwnerDetail(ByVal sRoomNumber As String, ByVal iMaintWorkOrderID As Integer, ByVal iPWorkOrderID As Integer)
        Dim dtOwner As DataTable = Management.ReadDT("SELECT o.OwnerID FROM [Owner] o JOIN [Room] rm ON rm.RoomID = o.RoomID WHERE rm.RoomNumber = @RoomNo", "Owner", P("@RoomNo", sRoomNumber))
        If dtOwner.Rows.Count = 0 Then Exit Sub
        Dim dtCost As DataTable
        If iMaintWorkOrderID > 0 Then
            dtCost = Management.ReadDT("SELECT wo.MaintWorkOrderID AS ID, ISNULL(mi.Description, wo.WorkOrderDetail) AS Description, ISNULL(wo.MaterialCost, 0) + ISNULL(wo.LaborCost, 0) + ISNULL(wo.MiscCost, 0) AS Amount " &
                                       "FROM [MaintWorkOrder] wo LEFT JOIN [MaintItem] mi ON mi.MaintItemID = wo.MaintItemID WHERE wo.MaintWorkOrderID = @ID", "Cost", P("@ID", iMaintWorkOrderID))
        Else
            dtCost = Management.ReadDT("SELECT pw.PWorkOrderID AS ID, pi.Description AS Description, ISNULL(pw.MaterialCost, 0) + ISNULL(pw.LaborCost, 0) + ISNULL(pw.MiscCost, 0) AS Amount " &
                                       "FROM [MaintPreventativeWorkOrder] pw LEFT JOIN [MaintPreventativeAssignment] pa ON pa.PAssignmentID = pw.PAssignmentID " &
                                       "LEFT JOIN [MaintPreventativeItem] pi ON pi.PreventativeItemID = pa.PreventativeItemID WHERE pw.PWorkOrderID = @ID", "Cost", P("@ID", iPWorkOrderID))
        End If
        If dtCost.Rows.Count = 0 Then Exit Sub
        ' A work order already charged is not charged twice.
        If Management.Count("SELECT COUNT(*) FROM [OwnerHistoryDetail] WHERE MaintWorkOrderID = @WO AND PWorkOrderID = @PWO", P("@WO", iMaintWorkOrderID), P("@PWO", iPWorkOrderID)) > 0 Then Exit Sub
        Management.Exec("INSERT INTO [OwnerHistoryDetail] (OwnerID, RoomNumber, DetailDate, Description, Amount, MaintWorkOrderID, PWorkOrderID) " &
                        "VALUES (@Owner, @RoomNo, @Date, @Desc, @Amount, @WO, @PWO)",
                        P("@Owner", dtOwner.Rows(0)(0)), P("@RoomNo", sRoomNumber), P("@Date", Day(Utility.AccountingTimeStamp())), P("@Desc", dtCost.Rows(0)("Description")),
                        P("@Amount", dtCost.Rows(0)("Amount")), P("@WO", iMaintWorkOrderID), P("@PWO", iPWorkOrderID))
    End Sub
#End Region

#Region "Preventative maintenance"
    ''' <summary>
    ''' The preventative jobs due by dDate: for each assignment, every room of its room type (or its
    ''' common area) whose last completed job (or the assignment's RefStartDate) is
    ''' FrequencyToChange days or more before dDate, with the DateAssigned and CompletedDate of its
    ''' open job (null while none is given), as the screen colours an assigned job and undoes it.
    ''' </summary>
    Public Function GetPreventativeMaintenance(ByVal dDate As Date) As DataTable
        Return Management.ReadDT(PreventativeDueSQL("d.pAssignmentID, d.PreventativeItemID, d.MaintenanceItem, d.RoomID, d.RoomNumber, d.RoomType, d.RoomTypeDescription, d.CommonAreaCodeID, " &
                                                    "d.CommonArea, d.AreaDescription, d.FrequencyToChange, d.DueDate, d.Quantity, pw.DateAssigned, pw.CompletedDate") &
                                 " LEFT JOIN [MaintPreventativeWorkOrder] pw ON pw.PAssignmentID = d.pAssignmentID AND ISNULL(pw.RoomID, -1) = ISNULL(d.RoomID, -1) " &
                                 "AND ISNULL(pw.CommonAreaCodeID, -1) = ISNULL(d.CommonAreaCodeID, -1) AND pw.CompletedDate IS NULL " &
                                 "WHERE d.DueDate <= CAST(@Date AS date) ORDER BY d.RoomTypeDescription, d.RoomNumber, d.CommonArea", "PreventativeMaintenance", P("@Date", Day(dDate)))
    End Function

    ''' <summary>The rooms and areas, with their due date, for every assignment (DueDate from the last completed job).</summary>
    Private Function PreventativeDueSQL(Optional ByVal sColumns As String = "*") As String
        Const sLast As String = "(SELECT MAX(CAST(pw.CompletedDate AS date)) FROM [MaintPreventativeWorkOrder] pw WHERE pw.PAssignmentID = pa.PAssignmentID AND {0})"
        Return "SELECT " & sColumns & " FROM (" &
               "SELECT pa.PAssignmentID AS pAssignmentID, pa.PreventativeItemID, pi.Description AS MaintenanceItem, rm.RoomID, rm.RoomNumber, rt.RoomType, rt.Description AS RoomTypeDescription, " &
               "NULL AS CommonAreaCodeID, NULL AS CommonArea, NULL AS AreaDescription, pa.FrequencyToChange, " &
               "CAST(DATEADD(day, ISNULL(pa.FrequencyToChange, 0), ISNULL(" & String.Format(sLast, "pw.RoomID = rm.RoomID") & ", pa.RefStartDate)) AS date) AS DueDate, pa.Quantity, NULL AS DateAssigned " &
               "FROM [MaintPreventativeAssignment] pa JOIN [MaintPreventativeItem] pi ON pi.PreventativeItemID = pa.PreventativeItemID " &
               "JOIN [Room] rm ON rm.RoomTypeID = pa.RoomTypeID JOIN [RoomTypeConfig] rt ON rt.RoomTypeID = pa.RoomTypeID " &
               "UNION ALL " &
               "SELECT pa.PAssignmentID, pa.PreventativeItemID, pi.Description, NULL, NULL, NULL, NULL, ca.CommonAreaCodeID, ca.CommonAreaCode, ca.Description, pa.FrequencyToChange, " &
               "CAST(DATEADD(day, ISNULL(pa.FrequencyToChange, 0), ISNULL(" & String.Format(sLast, "pw.CommonAreaCodeID = ca.CommonAreaCodeID") & ", pa.RefStartDate)) AS date), pa.Quantity, NULL " &
               "FROM [MaintPreventativeAssignment] pa JOIN [MaintPreventativeItem] pi ON pi.PreventativeItemID = pa.PreventativeItemID " &
               "JOIN [MaintCommonArea] ca ON ca.CommonAreaCodeID = pa.CommonAreaCodeID) d"
    End Function

    ''' <summary>The preventative jobs of rooms that fall due in the sixty days from dStart.</summary>
    Public Function MaintSixtyDayFC_Rooms(ByVal dStart As Date) As DataTable
        Return Management.ReadDT(PreventativeDueSQL() & " WHERE d.RoomID IS NOT NULL AND d.DueDate >= CAST(@From AS date) AND d.DueDate < CAST(@To AS date) ORDER BY d.DueDate, d.RoomNumber",
                                 "MaintSixtyDayFC_Rooms", P("@From", Day(dStart)), P("@To", Day(dStart.AddDays(60))))
    End Function

    ''' <summary>The preventative jobs of common areas that fall due in the sixty days from dStart.</summary>
    Public Function MaintSixtyDayFC_CommonArea(ByVal dStart As Date) As DataTable
        Return Management.ReadDT(PreventativeDueSQL() & " WHERE d.CommonAreaCodeID IS NOT NULL AND d.DueDate >= CAST(@From AS date) AND d.DueDate < CAST(@To AS date) ORDER BY d.DueDate, d.CommonArea",
                                 "MaintSixtyDayFC_CommonArea", P("@From", Day(dStart)), P("@To", Day(dStart.AddDays(60))))
    End Function
#End Region

End Module
