Imports BelroVan.Business.Globals

''' <summary>
''' Who is on call for each kind of alert text (SecEmployee.ONCALL_GuestTexts, _SpecialRequests,
''' _Management, _911, _HouseKeeping, _Maintenance). Each list is named after its column's suffix,
''' by which the on-call screen writes its changes back.
''' </summary>
Public NotInheritable Class OnCall

    Private Sub New()
    End Sub

    ''' <summary>The active employees with their flag ONCALL_sCategory: EmployeeID, Name, OnCall, IsDirty (False).</summary>
    Private Shared Function GetOnCall(ByVal sCategory As String) As DataTable
        Dim dt As New DataTable(sCategory)
        dt.Columns.Add("EmployeeID", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("OnCall", GetType(Boolean))
        dt.Columns.Add("IsDirty", GetType(Boolean))
        For Each r As DataRow In QueryDT("SELECT EmployeeID, LTRIM(RTRIM(ISNULL(FirstName, '') + ' ' + ISNULL(LastName, ''))) AS Name, ISNULL([ONCALL_" & sCategory & "], 0) AS OnCall " &
                                         "FROM SecEmployee WHERE StatusActive = 1 ORDER BY LastName, FirstName", "SecEmployee").Rows
            dt.Rows.Add(CInt(r("EmployeeID")), CStr(r("Name")), CBool(r("OnCall")), False)
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    Public Shared Function GetGuestTexts() As DataTable
        Return GetOnCall("GuestTexts")
    End Function

    Public Shared Function GetSpecialRequests() As DataTable
        Return GetOnCall("SpecialRequests")
    End Function

    Public Shared Function GetManagement() As DataTable
        Return GetOnCall("Management")
    End Function

    Public Shared Function Get911() As DataTable
        Return GetOnCall("911")
    End Function

    Public Shared Function GetHouseKeeping() As DataTable
        Return GetOnCall("HouseKeeping")
    End Function

    Public Shared Function GetMaintenance() As DataTable
        Return GetOnCall("Maintenance")
    End Function

End Class
