' Process-wide record of the signed-in employee, held in Shared members, so every screen reads one
' login and a new sign-in must overwrite each member. Until then every Access flag, Supervisor and
' AllowRateOverRide are False, EmployeeID and DeptID are 0, the names are "" and LangID is 1, the
' same default as Translate.LanguageID.
Partial Public Module Globals

    ''' <summary>
    ''' The employee signed in to this session and what that employee may open. The sign-in
    ''' fills it; EmployeeID 1 is the administrator.
    ''' </summary>
    Public Class VM_EmpLogIn
        Public Shared EmployeeID As Integer
        ''' <summary>
        ''' Unlike its neighbours this is an auto-property, not a field, so reflection sees it as a
        ''' property whose value lives in a hidden backing field.
        ''' </summary>
        Public Shared Property EmpLogIn As String = ""
        Public Shared Firstname As String = ""
        Public Shared LastName As String = ""
        Public Shared DeptID As Integer
        Public Shared LangID As Integer = 1
        Public Shared Supervisor As Boolean
        Public Shared AllowRateOverRide As Boolean

        ''' <summary>
        ''' Each flag stands alone: nothing here derives a sub-area flag such as AccessSAM_REPORTS
        ''' from its area flag AccessSAM, so each one has to be set on its own and a check must read
        ''' the exact flag it needs.
        ''' </summary>
        Public Shared AccessFRONTOFFICE_RES As Boolean
        Public Shared AccessFRONTOFFICE_GROUPS As Boolean
        Public Shared AccessFRONTOFFICE_CASHIERING As Boolean
        Public Shared AccessFRONTOFFICE_ROOMRACK As Boolean
        Public Shared AccessFRONTOFFICE_REPORTS As Boolean
        Public Shared AccessFRONTOFFICE_SUPERVISOR As Boolean
        Public Shared AccessFRONTOFFICE_INTERFACES As Boolean
        Public Shared AccessFRONTOFFICE_PBX As Boolean
        Public Shared AccessACCOUNTING As Boolean
        Public Shared AccessACCOUNTING_CITYLEDGER As Boolean
        Public Shared AccessACCOUNTING_NIGHTAUDIT As Boolean
        Public Shared AccessACCOUNTING_OWNERSTATEMENTS As Boolean
        Public Shared AccessACCOUNTING_TRAVELAGENT As Boolean
        Public Shared AccessHOUSEKEEPING_ROOMSTATUS As Boolean
        Public Shared AccessHOUSEKEEPING_LOSTFOUND As Boolean
        Public Shared AccessHOUSEKEEPING_REPORTS As Boolean
        Public Shared AccessHOUSEKEEPING_SETUP As Boolean
        Public Shared AccessMAINENTANCE_WORKORDERS As Boolean
        Public Shared AccessMAINENTANCE_PREVENTATIVE As Boolean
        Public Shared AccessMAINENTANCE_WARRANTY As Boolean
        Public Shared AccessMAINENTANCE_REPORTS As Boolean
        Public Shared AccessMAINENTANCE_SETUP As Boolean
        Public Shared AccessSAM As Boolean
        Public Shared AccessSAM_GUESTPROFILER As Boolean
        Public Shared AccessSAM_MARKETING As Boolean
        Public Shared AccessSAM_SOURCE As Boolean
        Public Shared AccessSAM_TRAVELAGENT As Boolean
        Public Shared AccessSAM_CITYLEDGER As Boolean
        Public Shared AccessSAM_IMPORT As Boolean
        Public Shared AccessSAM_REPORTS As Boolean
        Public Shared AccessSAM_SETUP As Boolean
        Public Shared AccessMGT As Boolean
        Public Shared AccessMGT_ADMIN As Boolean
        Public Shared AccessMGT_SETUP As Boolean
        Public Shared AccessMGT_KEYROTATION As Boolean
    End Class

End Module
