' Gives each test a new database file in the temp folder. The constructor publishes the file's
' path through the environment variable, reinitialises the global SQLServer and sets
' DataAccess.Current. Dispose closes the connection before deleting the file and ignores a failed
' delete.
Imports System.IO
Imports BelroVan.Data
Imports BelroVan.Shared.Services.Common

''' <summary>A fresh database made from the schema for each test class instance.</summary>
Public Class TestDatabase
    Implements IDisposable

    Public ReadOnly Property File As String

    Public Sub New()
        File = Path.Combine(Path.GetTempPath(), "belrovan-test-" & Guid.NewGuid().ToString("N") & ".db")
        Environment.SetEnvironmentVariable(SQLServerDatabase.DatabasePathVariable, File)
        DataGlobals.SQLServer.Init(0, "")
        DataAccess.Current = New SqliteDataAccess()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DataGlobals.SQLServer.Dispose()
        Try
            IO.File.Delete(File)
        Catch
        End Try
    End Sub
End Class
