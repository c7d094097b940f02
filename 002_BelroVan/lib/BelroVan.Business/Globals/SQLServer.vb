' Gives the rest of the program one static entry point to the database. Each Shared member reads
' the Db property and passes its arguments on unchanged; only UpdateByDataTable adds a check of
' its own. No instance is stored here, so Init, the query and update calls and Dispose all act on
' whatever object DataGlobals.SQLServer holds at the moment of each call, and they share that
' object's state.
Imports BelroVan.Data

Partial Public Module Globals

    ''' <summary>
    ''' The program's database, reached by its Shared members. Each hands on to the one shared
    ''' connection BelroVan.Data.DataGlobals.SQLServer (see BelroVan.Data.SQLServerDatabase).
    ''' </summary>
    Public NotInheritable Class SQLServer
        ''' <summary>
        ''' A private constructor keeps the class from being created, so every caller goes through
        ''' the Shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Re-read on every call rather than kept in a field, so if DataGlobals.SQLServer is given
        ''' a new object, the next call here already uses it.
        ''' </summary>
        Private Shared ReadOnly Property Db As SQLServerDatabase
            Get
                Return DataGlobals.SQLServer
            End Get
        End Property

        Public Shared ReadOnly Property DBDataSource As String
            Get
                Return Db.DBDataSource
            End Get
        End Property

        Public Shared ReadOnly Property DBCatalog As String
            Get
                Return Db.DBCatalog
            End Get
        End Property

        ''' <summary>
        ''' Both Init overloads forward to the shared object, so setting up the connection here sets
        ''' it up for every caller of this class.
        ''' </summary>
        Public Shared Sub Init(ByVal iConnection As Integer, ByVal sDatabaseExt As String)
            Db.Init(iConnection, sDatabaseExt)
        End Sub

        Public Shared Sub Init(ByVal iConnection As Integer, ByVal sCatalog As String, ByVal sServer As String, ByVal sUserID As String, ByVal sPassword As String)
            Db.Init(iConnection, sCatalog, sServer, sUserID, sPassword)
        End Sub

        Public Shared Function GetVMPassword() As String
            Return Db.GetVMPassword()
        End Function

        Public Shared Function ExecSQL(ByVal sSQL As String) As Integer
            Return Db.ExecSQL(sSQL)
        End Function

        Public Shared Function ExecSQLReturnDT(ByVal sSQL As String, Optional ByVal sTableName As String = "Table") As DataTable
            Return Db.ExecSQLReturnDT(sSQL, sTableName)
        End Function

        Public Shared Function ExecSQLReturnDS(ByVal sSQL As String, Optional ByVal sTableName As String = "Table") As DataSet
            Return Db.ExecSQLReturnDS(sSQL, sTableName)
        End Function

        ''' <summary>
        ''' The parameter list is passed on as it is; what its items must be is decided by
        ''' SQLServerDatabase, not here.
        ''' </summary>
        Public Shared Function ExecSPReturnDT(ByVal sProcedure As String, ByVal oParams As IEnumerable, Optional ByVal sTableName As String = "Table") As DataTable
            Return Db.ExecSPReturnDT(sProcedure, oParams, sTableName)
        End Function

        Public Shared Function ExecSPReturnDS(ByVal sProcedure As String, ByVal oParams As IEnumerable, Optional ByVal sTableName As String = "Table") As DataSet
            Return Db.ExecSPReturnDS(sProcedure, oParams, sTableName)
        End Function

        Public Shared Function ExecSPReturnValue(ByVal sProcedure As String, ByVal oParams As IEnumerable) As Object
            Return Db.ExecSPReturnValue(sProcedure, oParams)
        End Function

        Public Shared Function ExecSPNoQuery(ByVal sProcedure As String, ByVal oParams As IEnumerable) As Integer
            Return Db.ExecSPNoQuery(sProcedure, oParams)
        End Function

        Public Shared Function ExecSP(ByVal sProcedure As String, ByVal oParams As IEnumerable) As Integer
            Return Db.ExecSP(sProcedure, oParams)
        End Function

        ''' <summary>Writes the table's changes; a table never loaded (Nothing) writes nothing, as Tables.Update.</summary>
        Public Shared Function UpdateByDataTable(ByVal dt As DataTable, Optional ByVal sSelect As String = "") As Integer
            If dt Is Nothing Then Return 0
            Return Db.UpdateByDataTable(dt, sSelect)
        End Function

        Public Shared Function UpdateDataset(ByVal ds As DataSet, ByVal sTableName As String) As Integer
            Return Db.UpdateDataset(ds, sTableName)
        End Function

        ''' <summary>
        ''' Dispose reaches the same shared object the other members use, so it affects every caller
        ''' of this class, not one user of it.
        ''' </summary>
        Public Shared Sub Dispose()
            Db.Dispose()
        End Sub
    End Class
End Module
