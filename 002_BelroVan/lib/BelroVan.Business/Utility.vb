Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports BelroVan.Business.Globals

''' <summary>
''' Helpers shared by the program's screens: combo lists, the system dates, the property's own
''' settings, input checks and the grid colours. Database reads go through Globals.SQLServer.
''' </summary>
Partial Public Module Utility

#Region "Enums"
    ''' <summary>The kind of a security log entry (SecurityLog.SecLogType).</summary>
    Public Enum eSecLog
        eSuccess = 0
        eInvalidLogin = 1
        InvalidLogin = 1
        LoginFail = 2
        ViewCreditCard = 3
        slSystemConfig = 4
        Security = 5
        SecChange = 6
        SecUser = 7
        EMPLOYEES = 8
    End Enum
#End Region

#Region "Combo lists"
    ''' <summary>
    ''' Reads a combo list from a table, view or table function (sTable is used as it is). Each row
    ''' gives Description from sDescField (after sCodeField and sCode2Field when given, joined with
    ''' " - ") and ID from sIDField, as read (the description when no ID field is given).
    ''' sWhere and sOrderBy are SQL without their keywords; sOrderBy "*Free*" leaves the rows in the
    ''' order the table gives them. bDistinct leaves out repeated rows.
    ''' </summary>
    Public Function BuildComboArray(ByVal sTable As String, ByVal sDescField As String, Optional ByVal sIDField As String = "",
                                           Optional ByVal sCodeField As String = "", Optional ByVal sCode2Field As String = "",
                                           Optional ByVal sWhere As String = "", Optional ByVal sOrderBy As String = "",
                                           Optional ByVal bDistinct As Boolean = True) As ArrayList
        Dim oFields As New List(Of String)
        For Each s As String In New String() {sDescField, sIDField, sCodeField, sCode2Field}
            If s <> "" AndAlso Not oFields.Contains(s) Then oFields.Add(s)
        Next
        Dim sSQL As String = "SELECT " & If(bDistinct, "DISTINCT ", "") & String.Join(", ", oFields.ConvertAll(Function(f) "[" & f & "]")) & " FROM " & sTable
        If sWhere <> "" Then sSQL &= " WHERE " & sWhere
        If sOrderBy <> "" AndAlso sOrderBy <> "*Free*" Then sSQL &= " ORDER BY " & sOrderBy
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(sSQL, sTable)
        Dim arr As New ArrayList
        For Each dr As DataRow In dt.Rows
            Dim sDesc As String = Convert.ToString(dr(sDescField))
            If sCode2Field <> "" Then sDesc = Convert.ToString(dr(sCode2Field)) & " - " & sDesc
            If sCodeField <> "" Then sDesc = Convert.ToString(dr(sCodeField)) & " - " & sDesc
            arr.Add(New ComboArray(sDesc, If(sIDField = "", CObj(sDesc), dr(sIDField))))
        Next
        Return arr
    End Function

    ''' <summary>KeyDown handler for combo boxes: Delete or Backspace clears the selection.</summary>
    Public Sub ComboKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim cbo As ComboBox = TryCast(sender, ComboBox)
        If cbo Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            cbo.SelectedIndex = -1
            e.Handled = True
        End If
    End Sub
#End Region

#Region "System dates"
    ''' <summary>The database's clock.</summary>
    Public Function ServerTimeStamp() As Date
        Return CDate(SQLServer.ExecSQLReturnDT("SELECT GETDATE()", "Now").Rows(0)(0))
    End Function

    ''' <summary>The date of the last night audit (SystemParam.AuditDate).</summary>
    Public Function GetAuditDate() As Date
        Return CDate(SQLServer.ExecSQLReturnDT("SELECT AuditDate FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)).Date
    End Function

    ''' <summary>
    ''' The accounting date, the day after the last night audit, with the server's time of day.
    ''' </summary>
    Public Function AccountingTimeStamp() As Date
        Dim dNow As Date = ServerTimeStamp()
        Return GetAuditDate().AddDays(1).Add(dNow.TimeOfDay)
    End Function

    ''' <summary>Gives the server's clock and the accounting time stamp.</summary>
    Public Sub GetSysAccountingDates(ByRef dServer As Date, ByRef dAccounting As Date)
        dServer = ServerTimeStamp()
        dAccounting = GetAuditDate().AddDays(1).Add(dServer.TimeOfDay)
    End Sub

    ''' <summary>The accounting period that holds the accounting date (0 when none does).</summary>
    Public Function GetSysCurrentPeriod() As Integer
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT AcctPeriodID, StartDate, EndDate FROM AccountingPeriod ORDER BY StartDate", "AccountingPeriod")
        Dim dAcct As Date = AccountingTimeStamp().Date
        For Each dr As DataRow In dt.Rows
            If CDate(dr("StartDate")).Date <= dAcct AndAlso CDate(dr("EndDate")).Date >= dAcct Then Return CInt(dr("AcctPeriodID"))
        Next
        Return 0
    End Function

    ''' <summary>The first day of an accounting period.</summary>
    Public Function PeriodStartDate(ByVal iPeriodID As Integer) As Date
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT StartDate FROM AccountingPeriod WHERE AcctPeriodID = " & iPeriodID.ToString, "AccountingPeriod")
        If dt.Rows.Count = 0 Then Throw New ArgumentException("No accounting period " & iPeriodID.ToString)
        Return CDate(dt.Rows(0)(0)).Date
    End Function
#End Region

#Region "Property and system settings"
    Private Function PropertyInfoValue(ByVal sColumn As String) As String
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT TOP 1 [" & sColumn & "] FROM PropertyInfo ORDER BY PropertyInfoID", "PropertyInfo")
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)(0))
    End Function

    Public Function GetHotelName() As String
        Return PropertyInfoValue("PropertyName")
    End Function

    Public Function GetHotelEmail() As String
        Return PropertyInfoValue("Email")
    End Function

    ''' <summary>The name of the machine that runs the device server.</summary>
    Public Function GetDeviceServer() As String
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT TOP 1 ServerIP FROM DeviceSRV ORDER BY DeviceSRVID", "DeviceSRV")
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)(0))
    End Function
#End Region

#Region "Security"
    ''' <summary>
    ''' The employee whose login name and password, as typed, match (no row when none does). The
    ''' security screen stores a password as Crypto2011.EncryptPassword gives it; an employee
    ''' without one keeps '' and signs in with an empty password.
    ''' </summary>
    Public Function GetEmpByLogin(ByVal sLogin As String, ByVal sPassword As String) As DataTable
        Dim sSQL As String = "SELECT * FROM SecEmployee WHERE EmpLogIn = @EmpLogIn AND Password = @Password"
        Dim sStored As String = If(sPassword = "", "", Crypto2011.EncryptPassword(sPassword))
        Dim p() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@EmpLogIn", sLogin), New SqlClient.SqlParameter("@Password", sStored)}
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, p, "SecEmployee")
    End Function

    ''' <summary>Writes one entry of the security log, stamped with the server's clock.</summary>
    Public Sub SetSecurityLog(ByVal sDescription As String, ByVal iEmployeeID As Integer, ByVal iSupervisorID As Integer,
                                     ByVal iRefID As Integer, ByVal bSuccess As Boolean, ByVal eType As eSecLog)
        Dim sSQL As String = "INSERT INTO SecurityLog (LogDateTime, Description, EmployeeID, SupervisorID, RefID, IsSuccess, SecLogType, MachineName) " &
                             "VALUES (GETDATE(), @Description, @EmployeeID, @SupervisorID, @RefID, @IsSuccess, @SecLogType, @MachineName)"
        Dim p() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@Description", sDescription),
                                             New SqlClient.SqlParameter("@EmployeeID", iEmployeeID),
                                             New SqlClient.SqlParameter("@SupervisorID", iSupervisorID),
                                             New SqlClient.SqlParameter("@RefID", iRefID),
                                             New SqlClient.SqlParameter("@IsSuccess", bSuccess),
                                             New SqlClient.SqlParameter("@SecLogType", CInt(eType)),
                                             New SqlClient.SqlParameter("@MachineName", Environment.MachineName)}
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL(sSQL, p)
    End Sub
#End Region

#Region "Text"
    ''' <summary>The digits of a text.</summary>
    Public Function OnlyNumeric(ByVal sText As String) As String
        Return Regex.Replace(If(sText, ""), "[^0-9]", "")
    End Function

    ''' <summary>The letters and digits of a text, with spaces kept when bKeepSpaces.</summary>
    Public Function OnlyAlphaNumeric(ByVal sText As String, Optional ByVal bKeepSpaces As Boolean = False, Optional ByVal bUpperCase As Boolean = False) As String
        Dim s As String = Regex.Replace(If(sText, ""), If(bKeepSpaces, "[^A-Za-z0-9 ]", "[^A-Za-z0-9]"), "")
        Return If(bUpperCase, s.ToUpper(), s)
    End Function

    Public Function IsValidEMail(ByVal sEmail As String) As Boolean
        Return Regex.IsMatch(If(sEmail, ""), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>The day's name, abbreviated with iFormat 1 ("Mon"), else in full ("Monday").</summary>
    Public Function GetDayOfWeek(ByVal dDate As Date, Optional ByVal iFormat As Integer = 0) As String
        Return WeekdayName(Weekday(dDate), iFormat = 1)
    End Function
#End Region

#Region "Colours"
    Public ReadOnly Property GridHeaderBkgrColor As Color = Color.FromArgb(0, 51, 102)
    Public ReadOnly Property GridHeaderTextColor As Color = Color.White
    Public ReadOnly Property GridBkgrColor As Color = Color.FromArgb(236, 241, 247)
    Public ReadOnly GridFrozenColColor As Color = Color.FromArgb(214, 223, 236)
    Public ReadOnly Property GridIndicatorColColor As Color = Color.FromArgb(0, 51, 102)
    Public ReadOnly GridCellBkgrColor As Color = Color.White
    Public ReadOnly GridTextColor As Color = Color.Black
#End Region
End Module
