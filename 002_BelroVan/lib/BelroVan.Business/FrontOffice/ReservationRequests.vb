Imports BelroVan.Business.Globals

''' <summary>
''' A reservation's special requests (SpecialRequest: RequestStatus 1 open, 2 filled), its
''' telephone messages (ResMessages), its payment method and whether it goes to a central
''' reservation system.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The special requests of a reservation (iResID) or of a group (iGroupID when iResID is 0), as
    ''' "SpecialRequest", and its stay ("SpecialRequestDates": ArrivalDate, DepartureDate), whose
    ''' days the request dialog offers. The request columns are in the order the dialog's grid reads
    ''' them: 3 RequestStatus, 7 FilledDate, 8 FilledBy (the login of the clerk who filled it),
    ''' 9 SpRequestID, 11 FilledByID.
    ''' </summary>
    Public Shared Function GetSpecialRequest(ByVal iResID As Integer, ByVal iGroupID As Integer) As DataSet
        Dim ds As New DataSet
        Dim sSelect As String = "SELECT S.DeptID, S.ResID, S.GroupID, S.RequestStatus, S.Request, S.RequestDate, S.RequestedByDate, S.FilledDate, E.EmpLogIn AS FilledBy, " &
                                "S.SpRequestID, S.RequestedByID, S.FilledByID, S.GuestRequest FROM SpecialRequest S LEFT JOIN SecEmployee E ON E.EmployeeID = S.FilledByID "
        If iResID > 0 Then
            ds.Tables.Add(QueryDT(sSelect & "WHERE S.ResID = @ID ORDER BY S.RequestDate", "SpecialRequest", P("@ID", iResID)))
            ds.Tables.Add(QueryDT("SELECT ArrivalDate, DepartureDate FROM Reservation WHERE ResID = @ID", "SpecialRequestDates", P("@ID", iResID)))
        Else
            ds.Tables.Add(QueryDT(sSelect & "WHERE S.GroupID = @ID ORDER BY S.RequestDate", "SpecialRequest", P("@ID", iGroupID)))
            ds.Tables.Add(QueryDT("SELECT ArrivalDate, DepartureDate FROM GroupAllocation WHERE GroupAllocationID = @ID", "SpecialRequestDates", P("@ID", iGroupID)))
        End If
        Return ds
    End Function

    ''' <summary>Writes the new and changed requests of the data set ("SpecialRequest").</summary>
    Public Shared Sub UpdateResSpecialRequest(ByVal ds As DataSet)
        SaveTable(ds.Tables("SpecialRequest"), "SpecialRequest", "SpRequestID")
    End Sub

    ''' <summary>
    ''' The state of the requests, one row with one column: "OPEN" while a request is open,
    ''' "FILLED" when all are filled, "" with none.
    ''' </summary>
    Public Shared Function GetSpecialRequestStatus(ByVal iResID As Integer, ByVal iGroupID As Integer) As DataTable
        Dim sWhere As String = If(iResID > 0, "ResID = @ID", "GroupID = @ID")
        Dim oID As Object = If(iResID > 0, iResID, iGroupID)
        Return QueryDT("SELECT CASE WHEN SUM(CASE WHEN RequestStatus = 1 THEN 1 ELSE 0 END) > 0 THEN 'OPEN' " &
                       "WHEN COUNT(*) > 0 THEN 'FILLED' ELSE '' END AS RequestStatus FROM SpecialRequest WHERE " & sWhere,
                       "SpecialRequestStatus", P("@ID", oID))
    End Function

    ''' <summary>The reservation's telephone messages; iPending 1 lists only those not yet read.</summary>
    Public Shared Function GetCheckForMessages(ByVal iResID As Integer, ByVal iPending As Integer) As DataTable
        Return QueryDT("SELECT * FROM ResMessages WHERE ResID = @ResID" & If(iPending = 1, " AND ReadDate IS NULL AND ReadByID IS NULL", "") & " ORDER BY MsgDate",
                       "ResMessages", P("@ResID", iResID))
    End Function

    ''' <summary>Marks the reservation's messages as read by the employee, now.</summary>
    Public Shared Sub UpdateMessagesAsRead(ByVal iResID As Integer, ByVal iEmployeeID As Integer)
        Exec("UPDATE ResMessages SET ReadDate = @Date, ReadByID = @Emp WHERE ResID = @ResID AND ReadDate IS NULL",
             P("@Date", Utility.ServerTimeStamp()), P("@Emp", iEmployeeID), P("@ResID", iResID))
    End Sub

    ''' <summary>The payment method (PaymentMethodID, PaymentMethod).</summary>
    Public Shared Function GetPaymentMethod(ByVal iPaymentMethodID As Integer) As DataTable
        Return QueryDT("SELECT * FROM PaymentMethod WHERE PaymentMethodID = @ID", "PaymentMethod", P("@ID", iPaymentMethodID))
    End Function

    ''' <summary>
    ''' Whether reservations are sent to WindSurfer: its settings (DeviceInterface_CR of type CRF)
    ''' send reservations to the CRS.
    ''' </summary>
    Public Shared ReadOnly Property SendResToWindSurfer As Boolean
        Get
            Return ScalarInt("SELECT COUNT(*) FROM DeviceInterface_CR WHERE [TYPE] = 'CRF' AND SendResToCRS = 1") > 0
        End Get
    End Property

End Class
