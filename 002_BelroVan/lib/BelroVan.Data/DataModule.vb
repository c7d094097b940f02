Imports Autofac
Imports BelroVan.Shared.Services.Common

''' <summary>
''' Registers this assembly's repositories as themselves and as the interfaces they implement,
''' and hands the database access on to the services of BelroVan.Shared.
''' </summary>
Public Class DataModule
    Inherits Autofac.Module

    Protected Overrides Sub Load(builder As ContainerBuilder)
        Dim access As New SqliteDataAccess()
        DataAccess.Current = access
        builder.RegisterInstance(access).As(Of IDataAccess)()
        builder.RegisterAssemblyTypes(GetType(DataModule).Assembly) _
            .Where(Function(t) t.IsClass AndAlso Not t.IsAbstract AndAlso t.IsPublic AndAlso t IsNot GetType(DataModule) AndAlso t IsNot GetType(SqliteDataAccess) AndAlso t IsNot GetType(DataGlobals) AndAlso t IsNot GetType(SQLServerDatabase)) _
            .AsSelf().AsImplementedInterfaces()
    End Sub
End Class
