Imports BelroVan.Business.Globals

''' <summary>
''' The WindSurfer interface's groups and the reservations still to be sent. Group messages go to
''' the device server's CRF adapter and fail (False) without the hotel's WindSurfer ID or when
''' the adapter cannot be reached.
''' </summary>
Partial Public NotInheritable Class WindSurfer

    Private Shared Function SendGroupMessage(ByVal iFunction As enFNCodesToWI, ByVal sMessage As String) As Boolean
        If GetHotelID() = "" Then Return False
        Return DeviceServer.sbSendWI(iFunction, sMessage)
    End Function

    ''' <summary>
    ''' Sends the group to WindSurfer: "GroupID~arrival~departure~room type~rooms~Y|N" (room type
    ''' 0 and rooms 0 for the whole block). False when nothing was sent.
    ''' </summary>
    Public Shared Function SyncNewGroup(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iRoomTypeID As Integer, ByVal iRooms As Integer, ByVal bChange As Boolean) As Boolean
        Return SendGroupMessage(enFNCodesToWI.WI_PGROUP, String.Join("~", {CStr(iGroupID), Format(dArrival, "MM/dd/yy"), Format(dDeparture, "MM/dd/yy"), CStr(iRoomTypeID), CStr(iRooms), If(bChange, "Y", "N")}))
    End Function

    ''' <summary>Cancels the group's block at WindSurfer: "GroupID~room type~Y|N" (all of it when bAll). False when nothing was sent.</summary>
    Public Shared Function WI_GroupCancel(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal bAll As Boolean) As Boolean
        Return SendGroupMessage(enFNCodesToWI.WI_GROUPRESPONSE, String.Join("~", {CStr(iGroupID), CStr(iRoomTypeID), If(bAll, "Y", "N")}))
    End Function

    ''' <summary>Whether the group or its guest record changed from the rows kept before the edit.</summary>
    Public Shared Function HasGroupInfoChanged(ByVal ds As DataSet, ByVal dtGroupAllocationOrg As DataTable, ByVal dtGuestHistoryOrg As DataTable) As Boolean
        Return CRSGroups.GroupInfoChanged(ds, {"GroupAllocation", "GuestHistory"}, {dtGroupAllocationOrg, dtGuestHistoryOrg})
    End Function

    ''' <summary>The active reservations arriving up to dEnd (default date: no end) without a central confirmation number, of a group (bGroup) or of none.</summary>
    Public Shared Function GetNewReservations(ByVal dEnd As Date, ByVal bGroup As Boolean) As DataTable
        Return CRSGroups.NewReservations(dEnd, bGroup)
    End Function

    ''' <summary>The groups whose allocation drops on the audit date.</summary>
    Public Shared Function GetGroupDrops() As DataTable
        Return CRSGroups.GroupDrops()
    End Function
End Class
