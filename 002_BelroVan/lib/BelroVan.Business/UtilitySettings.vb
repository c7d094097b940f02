Imports System.Diagnostics
Imports System.IO
Imports BelroVan.Business.Globals

Partial Public Module Utility

#Region "SystemParam"
    Private Function SystemParamValue(ByVal sColumn As String) As Object
        Return SQLServer.ExecSQLReturnDT("SELECT [" & sColumn & "] FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)
    End Function

    Private Sub SetSystemParamValue(ByVal sColumn As String, ByVal oValue As Object)
        Dim p() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@Value", If(oValue, DBNull.Value))}
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL("UPDATE SystemParam SET [" & sColumn & "] = @Value WHERE SystemParamID = 1", p)
    End Sub

    Private Function SystemParamFlag(ByVal sColumn As String) As Boolean
        Dim o As Object = SystemParamValue(sColumn)
        Return Not IsDBNull(o) AndAlso CBool(o)
    End Function

    Public Function IsWorldHotelsActive() As Boolean
        Return SystemParamFlag("IsWorldHotelsActive")
    End Function

    Public Function IsAllowAddCLFromRes() As Boolean
        Return SystemParamFlag("AllowAddCLFromRes")
    End Function

    Public Function IsAllowPostPreCheckIn() As Boolean
        Return SystemParamFlag("AllowPostPreCheckIn")
    End Function

    Public Function IsEmailReq4DirectCheckIn() As Boolean
        Return SystemParamFlag("EmailReq4DirectCheckIn")
    End Function

    ''' <summary>Reports print on pre-printed paper, which carries its own date.</summary>
    Public Function IsPrePrintedPaper() As Boolean
        Return SystemParamFlag("IsPrePrintedPaper")
    End Function

    Public Function IsMexicoPrintInvoiceDetail() As Boolean
        Return SystemParamFlag("IsMexicoPrintInvoiceDetail")
    End Function

    ''' <summary>Whether the night of dDate is a weekend night (SystemParam.IsWkndSun ... IsWkndSat).</summary>
    Public Function IsWeekEnd(ByVal dDate As Date) As Boolean
        Dim sDays() As String = {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}
        Return SystemParamFlag("IsWknd" & sDays(CInt(dDate.DayOfWeek)))
    End Function

    ''' <summary>Gives the default allocation drop code and days of group allocations.</summary>
    Public Sub GetSysParamAllocDropType(ByRef sAllocDropCode As String, ByRef sAllocDropDays As String)
        Dim dr As DataRow = SQLServer.ExecSQLReturnDT("SELECT AllocDropCode, AllocDropDays FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)
        sAllocDropCode = Convert.ToString(dr("AllocDropCode"))
        sAllocDropDays = Convert.ToString(dr("AllocDropDays"))
    End Sub

    Public Function SysParamRemoveConfNumMonths() As Integer
        Return CInt(SystemParamValue("RemoveConfNumMonths"))
    End Function

    Public Function GetLeastUsedRoomNumberDays() As Integer
        Return CInt(SystemParamValue("LeastUsedRoomNumberDays"))
    End Function

    Public Function GetSerialNum() As String
        Return Convert.ToString(SystemParamValue("SerialNum"))
    End Function

    Public Function GetPropertyID() As String
        Return Convert.ToString(SystemParamValue("PropertyID"))
    End Function

    Public Function GetDBVersion() As String
        Return Convert.ToString(SystemParamValue("DBVersion"))
    End Function

    ''' <summary>
    ''' The number of users signed in to the program, this one among them: the workstations the
    ''' device server has linked (DeviceServer.GetConnectedUsers, as the program's other counts of
    ''' connected users ask). When the device server does not answer only this user is known: 1.
    ''' </summary>
    Public Function GetUserCount() As Integer
        Try
            Return DeviceServer.GetConnectedUsers(VM_EmpLogIn.EmpLogIn, 30000)
        Catch ex As IOException
            Return 1
        End Try
    End Function
#End Region

#Region "Folders"
    Private Function WithSeparator(ByVal sPath As String) As String
        If sPath <> "" AndAlso Not sPath.EndsWith(Path.DirectorySeparatorChar) AndAlso Not sPath.EndsWith("\") Then sPath &= Path.DirectorySeparatorChar
        Return sPath
    End Function

    ''' <summary>The program's folder, ending with a separator.</summary>
    Public Function VM_InstallPath() As String
        Return WithSeparator(AppDomain.CurrentDomain.BaseDirectory)
    End Function

    ''' <summary>
    ''' The folder shared by the property's machines (SystemParam.SharePath), else the folder of
    ''' the database file; it ends with a separator.
    ''' </summary>
    Public Function VM_SharePath() As String
        Dim s As String = Convert.ToString(SystemParamValue("SharePath"))
        If s = "" Then s = Path.GetDirectoryName(SQLServer.DBDataSource)
        Return WithSeparator(s)
    End Function

    ''' <summary>The folder that exported reports are written to: Reports in the shared folder.</summary>
    Public Function VM_ReportPath() As String
        Dim s As String = WithSeparator(Path.Combine(VM_SharePath(), "Reports"))
        Directory.CreateDirectory(s)
        Return s
    End Function

    ''' <summary>The folder backups are written to: GetBackupPath, else Backup in the shared folder.</summary>
    Public Function VM_BackupDir() As String
        Dim s As String = GetBackupPath()
        If s = "" Then s = Path.Combine(VM_SharePath(), "Backup")
        s = WithSeparator(s)
        Directory.CreateDirectory(s)
        Return s
    End Function

    Public Function GetBackupPath() As String
        Return Convert.ToString(SystemParamValue("BackupPath"))
    End Function

    Public Sub SetBackupPath(ByVal sPath As String)
        SetSystemParamValue("BackupPath", sPath)
    End Sub

    Public Function GetBackupCopyPath() As String
        Return Convert.ToString(SystemParamValue("BackupCopyPath"))
    End Function

    Public Sub SetBackupCopyPath(ByVal sPath As String)
        SetSystemParamValue("BackupCopyPath", sPath)
    End Sub

    ''' <summary>
    ''' Opens the help of a module: the file named after sModule (e.g. VMMG.EXE gives VMMG.chm) in
    ''' the Help folder beside sExecutablePath, with the program the system has for it.
    ''' </summary>
    Public Sub PlayHelp(ByVal sModule As String, ByVal sExecutablePath As String)
        Dim sFile As String = Path.Combine(Path.GetDirectoryName(sExecutablePath), "Help", Path.GetFileNameWithoutExtension(sModule) & ".chm")
        If Not File.Exists(sFile) Then Throw New FileNotFoundException("Help file not found: " & sFile, sFile)
        Process.Start(sFile)
    End Sub
#End Region

#Region "Lookups"
    Private Function Lookup(ByVal sSQL As String, ByVal sTable As String, ByVal ParamArray p() As SqlClient.SqlParameter) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, p, sTable)
    End Function

    ''' <summary>The cities and states of a zip code (columns City, State).</summary>
    Public Function GetCityStateByZip(ByVal sZip As String) As DataTable
        Return Lookup("SELECT City, State FROM ZipCode WHERE Zip = @Zip ORDER BY City", "ZipCode", New SqlClient.SqlParameter("@Zip", Trim(sZip)))
    End Function

    ''' <summary>The cities, states and countries of a zip code (columns City, State, CountryID).</summary>
    Public Function GetCityStateCountryByZip(ByVal sZip As String) As DataTable
        Return Lookup("SELECT City, State, CountryID FROM ZipCode WHERE Zip = @Zip ORDER BY City", "ZipCode", New SqlClient.SqlParameter("@Zip", Trim(sZip)))
    End Function

    ''' <summary>The streets and towns of a UK postcode (columns Addr1, Addr2, City).</summary>
    Public Function GetCityStreetByUKZip(ByVal sPostCode As String) As DataTable
        Return Lookup("SELECT Addr1, Addr2, City FROM UKPostCode WHERE REPLACE(UPPER(PostCode), ' ', '') = @PostCode ORDER BY Addr1", "UKPostCode",
                      New SqlClient.SqlParameter("@PostCode", UCase(Replace(Trim(sPostCode), " ", ""))))
    End Function

    Public Function GetCountryIDByCode(ByVal sCode As String) As Integer
        Dim dt As DataTable = Lookup("SELECT CountryID FROM Country WHERE UPPER(CountryCode) = @Code OR UPPER(CountryCode3) = @Code", "Country", New SqlClient.SqlParameter("@Code", UCase(Trim(sCode))))
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The country's ISO code: two letters with bTwoLetters, else three.</summary>
    Public Function GetCountryCodeByID(ByVal iCountryID As Integer, ByVal bTwoLetters As Boolean) As String
        Dim dt As DataTable = Lookup("SELECT CountryCode, CountryCode3 FROM Country WHERE CountryID = @ID", "Country", New SqlClient.SqlParameter("@ID", iCountryID))
        If dt.Rows.Count = 0 Then Return ""
        Return CStr(dt.Rows(0)(If(bTwoLetters, "CountryCode", "CountryCode3")))
    End Function

    Public Function GetCountryNameById(ByVal iCountryID As Integer) As String
        Dim dt As DataTable = Lookup("SELECT CountryName FROM Country WHERE CountryID = @ID", "Country", New SqlClient.SqlParameter("@ID", iCountryID))
        If dt.Rows.Count = 0 Then Return ""
        Return CStr(dt.Rows(0)(0))
    End Function

    ''' <summary>The payment terms of a city ledger account, in days.</summary>
    Public Function GetPaymentTermsByCLID(ByVal iCLID As Integer) As Integer
        Dim dt As DataTable = Lookup("SELECT PaymentTerms FROM CityLedger WHERE CLID = @CLID", "CityLedger", New SqlClient.SqlParameter("@CLID", iCLID))
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>Whether the account's terms count from the end of the month.</summary>
    Public Function IsEndOfMonth(ByVal iCLID As Integer) As Boolean
        Dim dt As DataTable = Lookup("SELECT IsEndOfMonth FROM CityLedger WHERE CLID = @CLID", "CityLedger", New SqlClient.SqlParameter("@CLID", iCLID))
        Return dt.Rows.Count > 0 AndAlso CBool(dt.Rows(0)(0))
    End Function

    ''' <summary>The subject (item 0) and body (item 1) of an e-mail in a language.</summary>
    Public Function GetSubjectEndBody(ByVal iLangID As Integer, ByVal sMailType As String) As ArrayList
        Dim dt As DataTable = Lookup("SELECT TOP 1 Subject, Body FROM MailText WHERE MailType = @MailType ORDER BY (LangID <> @LangID), LangID", "MailText",
                                     New SqlClient.SqlParameter("@MailType", sMailType), New SqlClient.SqlParameter("@LangID", iLangID))
        Dim arr As New ArrayList
        If dt.Rows.Count = 0 Then
            arr.Add("")
            arr.Add("")
        Else
            arr.Add(CStr(dt.Rows(0)("Subject")))
            arr.Add(CStr(dt.Rows(0)("Body")))
        End If
        Return arr
    End Function

    ''' <summary>The settings of the letters e-mailed to guests automatically (SystemParam, where the night audit reads them).</summary>
    Public Function GetAutGuestCorrespInfo() As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM SystemParam WHERE SystemParamID = 1", "AutoSendGuestLetterInfo")
    End Function

    ''' <summary>Replaces those settings with the first row of dt (its columns are SystemParam's).</summary>
    Public Sub SetAutGuestCustLettersInfo(ByVal dt As DataTable)
        Dim dr As DataRow = dt.Rows(0)
        Dim sNames As New List(Of String)
        Dim p As New List(Of SqlClient.SqlParameter)
        For Each dc As DataColumn In dt.Columns
            sNames.Add(dc.ColumnName)
            p.Add(New SqlClient.SqlParameter("@" & dc.ColumnName, dr(dc)))
        Next
        Dim db As BelroVan.Data.SQLServerDatabase = BelroVan.Data.DataGlobals.SQLServer
        db.ExecSQL("UPDATE SystemParam SET " & String.Join(", ", sNames.ConvertAll(Function(sName) "[" & sName & "] = @" & sName)) & " WHERE SystemParamID = 1", p)
    End Sub
#End Region
End Module
