Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Mono.Data.Sqlite

''' <summary>
''' The server's logins, which SQL Server keeps in its "master" catalog. Here master is the file
''' master.db beside the program's database, with one table, syslogins (name, salted SHA-256 hash
''' of the password, sysadmin). It is made, with the login sa, the first time a login signs in to
''' master while the environment variable BELROVAN_SA_PASSWORD (or the appSettings key
''' "BelroVan.SaPassword") gives sa's password, as SQL Server's set-up is given it; after that
''' the catalog keeps the password and the setting is not read again. A login to any catalog is
''' checked against master when master is there; master itself cannot be reached without it.
''' USE switches the connection to another catalog, sp_password sets a login's password.
''' </summary>
Partial Public Class SQLServerDatabase

    Public Const SaPasswordVariable As String = "BELROVAN_SA_PASSWORD"
    Public Const SaPasswordSetting As String = "BelroVan.SaPassword"
    Private Const MasterCatalog As String = "master"

    ''' <summary>The connection the batches of this database run on (it changes with USE).</summary>
    Friend ReadOnly Property CurrentConnection As SqliteConnection
        Get
            Return Connection()
        End Get
    End Property

    Private Shared Function LoginFailed(ByVal sUserID As String) As Exception
        Return New SqliteException("Login failed for user '" & sUserID & "'.")
    End Function

    ''' <summary>Checks a login before a catalog is opened (see the class remarks).</summary>
    Private Shared Sub CheckLogin(ByVal sFile As String, ByVal sUserID As String, ByVal sPassword As String)
        Dim sMaster As String = CatalogFile(MasterCatalog)
        Dim bMaster As Boolean = String.Equals(sFile, sMaster, StringComparison.Ordinal)
        If bMaster AndAlso Not File.Exists(sMaster) Then MakeMaster(sMaster)
        If Not File.Exists(sMaster) Then
            If bMaster Then Throw New SqliteException("Cannot open database ""master"" requested by the login. The login failed.")
            Return
        End If
        If String.IsNullOrEmpty(sUserID) Then
            If bMaster Then Throw LoginFailed("")
            Return
        End If
        Using oConn As SqliteConnection = OpenMaster(sMaster)
            If Not PasswordMatches(oConn, sUserID, sPassword) Then Throw LoginFailed(sUserID)
        End Using
    End Sub

    Private Shared Function OpenMaster(ByVal sMaster As String) As SqliteConnection
        Dim oConn As New SqliteConnection("Data Source=" & sMaster & ";Version=3;FailIfMissing=True;")
        oConn.Open()
        Return oConn
    End Function

    ''' <summary>Makes master.db with the login sa when the setting gives sa's password.</summary>
    Private Shared Sub MakeMaster(ByVal sMaster As String)
        Dim sPassword As String = Environment.GetEnvironmentVariable(SaPasswordVariable)
        If String.IsNullOrEmpty(sPassword) Then sPassword = ConfigurationManager.AppSettings(SaPasswordSetting)
        If String.IsNullOrEmpty(sPassword) Then Return
        Dim sTemp As String = sMaster & ".new"
        Using oConn As New SqliteConnection("Data Source=" & sTemp & ";Version=3;")
            oConn.Open()
            Using oCmd As New SqliteCommand("CREATE TABLE syslogins (name nvarchar(128) NOT NULL PRIMARY KEY COLLATE NOCASE, password_hash nvarchar(200) NULL, sysadmin bit NOT NULL DEFAULT 0);" &
                                            "INSERT INTO syslogins (name, password_hash, sysadmin) VALUES ('sa', @h, 1)", oConn)
                oCmd.Parameters.Add(New SqliteParameter("@h", HashPassword(sPassword)))
                oCmd.ExecuteNonQuery()
            End Using
        End Using
        File.Move(sTemp, sMaster)
    End Sub

    Private Shared Function Hash(ByVal salt() As Byte, ByVal sPassword As String) As Byte()
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(salt.Concat(Encoding.Unicode.GetBytes(If(sPassword, ""))).ToArray())
        End Using
    End Function

    ''' <summary>The stored form of a password: a random salt and the SHA-256 of salt and password, both in Base64.</summary>
    Private Shared Function HashPassword(ByVal sPassword As String) As String
        Dim salt(15) As Byte
        Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
            rng.GetBytes(salt)
        End Using
        Return Convert.ToBase64String(salt) & ":" & Convert.ToBase64String(Hash(salt, sPassword))
    End Function

    Private Shared Function LoginRow(ByVal oConn As SqliteConnection, ByVal sLogin As String) As DataRow
        Dim dt As New DataTable
        Using oCmd As New SqliteCommand("SELECT name, password_hash, sysadmin FROM syslogins WHERE name = @n", oConn)
            oCmd.Parameters.Add(New SqliteParameter("@n", sLogin))
            Using da As New SqliteDataAdapter(oCmd)
                da.Fill(dt)
            End Using
        End Using
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    Private Shared Function PasswordMatches(ByVal oConn As SqliteConnection, ByVal sLogin As String, ByVal sPassword As String) As Boolean
        Dim r As DataRow = LoginRow(oConn, sLogin)
        If r Is Nothing OrElse r.IsNull("password_hash") Then Return False
        Dim parts() As String = CStr(r("password_hash")).Split(":"c)
        If parts.Length <> 2 Then Return False
        Return Convert.ToBase64String(Hash(Convert.FromBase64String(parts(0)), sPassword)) = parts(1)
    End Function

    ''' <summary>USE catalog: the connection goes over to that catalog with the same login.</summary>
    Friend Sub UseCatalog(ByVal sCatalog As String)
        If String.Equals(sCatalog, mCatalog, StringComparison.OrdinalIgnoreCase) Then Return
        Dim sFile As String = CatalogFile(sCatalog)
        If Not File.Exists(sFile) Then Throw New SqliteException("Database '" & sCatalog & "' does not exist. Make sure that the name is entered correctly.")
        CheckLogin(sFile, mUserID, mPassword)
        Open(sFile, False, mUserID, mPassword)
    End Sub

    ''' <summary>
    ''' EXEC inside a batch: the server's own procedures (sp_password) and the database's
    ''' (DatabaseObjects). Returns what the procedure gives (its rows, a count), or Nothing when the
    ''' name is neither.
    ''' </summary>
    Friend Function RunServerProcedure(ByVal sName As String, ByVal named As IDictionary(Of String, Object), ByVal positional As IList(Of Object)) As Object
        Dim oObject As DbObject = DatabaseObjects.Find(sName)
        If oObject IsNot Nothing Then
            Dim a As New DbObjectArgs
            For i As Integer = 0 To positional.Count - 1
                a.Add(If(i < oObject.Parameters.Length, oObject.Parameters(i), "@" & (i + 1).ToString()), positional(i))
            Next
            For Each kv As KeyValuePair(Of String, Object) In named
                a.Add(kv.Key, kv.Value)
            Next
            Return If(Run(oObject, a), -1)
        End If
        If Not String.Equals(sName, "sp_password", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim arg = Function(sParam As String, i As Integer) As Object
                      Dim v As Object = Nothing
                      If named.TryGetValue(sParam, v) Then Return v
                      Return If(i < positional.Count, positional(i), Nothing)
                  End Function
        Dim oOld As Object = arg("@old", 0)
        Dim oNew As Object = arg("@new", 1)
        Dim oLogin As Object = arg("@loginame", 2)
        Dim sLogin As String = If(oLogin Is Nothing OrElse TypeOf oLogin Is DBNull, mUserID, CStr(oLogin))
        ChangePassword(If(oOld Is Nothing OrElse TypeOf oOld Is DBNull, Nothing, CStr(oOld)), If(oNew Is Nothing OrElse TypeOf oNew Is DBNull, Nothing, CStr(oNew)), sLogin)
        Return 0
    End Function

    ''' <summary>
    ''' sp_password: sets the login's password. Without the old password only a sysadmin login (sa)
    ''' may do it; with it, the old password must match.
    ''' </summary>
    Private Sub ChangePassword(ByVal sOld As String, ByVal sNew As String, ByVal sLogin As String)
        Dim sMaster As String = CatalogFile(MasterCatalog)
        If Not File.Exists(sMaster) Then Throw New SqliteException("Could not find database 'master'.")
        Using oConn As SqliteConnection = OpenMaster(sMaster)
            Dim r As DataRow = LoginRow(oConn, sLogin)
            If r Is Nothing Then Throw New SqliteException("'" & sLogin & "' is not a valid login or you do not have permission.")
            If sOld Is Nothing Then
                Dim oCaller As DataRow = LoginRow(oConn, mUserID)
                If oCaller Is Nothing OrElse Convert.ToInt64(oCaller("sysadmin")) = 0 Then
                    Throw New SqliteException("'" & sLogin & "' is not a valid login or you do not have permission.")
                End If
            ElseIf Not PasswordMatches(oConn, sLogin, sOld) Then
                Throw New SqliteException("Old (current) password incorrect for user. The password was not changed.")
            End If
            Using oCmd As New SqliteCommand("UPDATE syslogins SET password_hash = @h WHERE name = @n", oConn)
                oCmd.Parameters.Add(New SqliteParameter("@h", HashPassword(sNew)))
                oCmd.Parameters.Add(New SqliteParameter("@n", sLogin))
                oCmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Class
