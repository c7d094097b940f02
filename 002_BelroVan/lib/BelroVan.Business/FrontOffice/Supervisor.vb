Imports BelroVan.Business.Globals

''' <summary>
''' The front-office supervisor's screens: the property's settings, the employees, a supervisor's
''' approval, and the reservations the supervisor follows up.
''' </summary>
Partial Public NotInheritable Class Supervisor

    Private Sub New()
    End Sub

    ''' <summary>The property's settings (the one SystemParam row), to change and save with UpdateDataTable.</summary>
    Public Shared Function GetSystemParamDT() As DataTable
        Return QueryDT("SELECT * FROM SystemParam", "SystemParam")
    End Function

    ''' <summary>The audit date as SystemDate and the first day of the week (WeekStartsOn, 1 Sunday).</summary>
    Public Shared Function GetSuperParms() As DataTable
        Return QueryDT("SELECT AuditDate AS SystemDate, WeekStartsOn FROM SystemParam", "SystemParam")
    End Function

    ''' <summary>Writes the changes of a table read from the database to the table of its TableName.</summary>
    Public Shared Function UpdateDataTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SaveTable(dt, dt.TableName, KeyColumn(dt.TableName))
    End Function

    ''' <summary>Writes the changes of the data set's table sTableName.</summary>
    Public Shared Function UpdateDataSet(ByVal ds As DataSet, ByVal sTableName As String) As Integer
        If ds Is Nothing OrElse Not ds.Tables.Contains(sTableName) Then Return 0
        Return SaveTable(ds.Tables(sTableName), sTableName, KeyColumn(sTableName))
    End Function

    ''' <summary>
    ''' The EmployeeID of the active supervisor with this login and (encrypted) password; 0 when
    ''' there is none.
    ''' </summary>
    Public Shared Function IsSupervisor(ByVal sLogin As String, ByVal sPassword As String) As Integer
        Return ScalarInt("SELECT EmployeeID FROM SecEmployee WHERE EmpLogIn = @Login AND Password = @Pwd AND Supervisor = 1 AND StatusActive = 1",
                         P("@Login", Trim(sLogin & "")), P("@Pwd", sPassword))
    End Function

    ''' <summary>The employee's login name ("" for none).</summary>
    Public Shared Function GetEmployeeLogin(ByVal iEmployeeID As Object) As String
        If iEmployeeID Is Nothing OrElse IsDBNull(iEmployeeID) Then Return ""
        Return Trim(ScalarStr("SELECT EmpLogIn FROM SecEmployee WHERE EmployeeID = @ID", P("@ID", iEmployeeID)))
    End Function

    ''' <summary>The employees' logins, to name who entered what.</summary>
    Public Shared Function GetSecEmployee() As DataTable
        Return QueryDT("SELECT EmployeeID, EmpLogIn, FirstName, LastName FROM SecEmployee ORDER BY EmpLogIn", "SecEmployee")
    End Function

    ''' <summary>The employee iEmployeeID, or all of them for 0.</summary>
    Public Shared Function GetSecEmployeeDT(ByVal iEmployeeID As Integer) As DataTable
        If iEmployeeID = 0 Then Return QueryDT("SELECT * FROM SecEmployee ORDER BY EmpLogIn", "SecEmployee")
        Return QueryDT("SELECT * FROM SecEmployee WHERE EmployeeID = @ID", "SecEmployee", P("@ID", iEmployeeID))
    End Function

    ''' <summary>The active employees by name (Name, and Employee as the messages screen reads it).</summary>
    Public Shared Function GetSecEmployeeListDT() As DataTable
        Return QueryDT("SELECT EmployeeID, ISNULL(LastName, '') + ', ' + ISNULL(FirstName, '') AS Name, EmpLogIn, ISNULL(LastName, '') + ', ' + ISNULL(FirstName, '') AS Employee " &
                       "FROM SecEmployee WHERE StatusActive = 1 ORDER BY LastName, FirstName",
                       "SecEmployee")
    End Function

End Class
