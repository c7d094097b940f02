' Registers with Autofac, under their own type and all their interfaces, the public, concrete,
' non-generic classes of this assembly whose namespace starts with "BelroVan.Shared.Services",
' except Autofac modules such as this one.
Imports Autofac

Namespace Services

    ''' <summary>
    ''' Registers this assembly's services as themselves and as the interfaces they implement.
    ''' </summary>
    Public Class SharedServicesModule
        Inherits Autofac.Module

        Protected Overrides Sub Load(builder As ContainerBuilder)
            builder.RegisterAssemblyTypes(GetType(SharedServicesModule).Assembly) _
                .Where(Function(t) t.IsClass AndAlso Not t.IsAbstract AndAlso t.IsPublic AndAlso t.Namespace IsNot Nothing AndAlso t.Namespace.StartsWith("BelroVan.Shared.Services") AndAlso Not GetType(Autofac.Core.IModule).IsAssignableFrom(t) AndAlso Not t.IsGenericTypeDefinition) _
                .AsSelf().AsImplementedInterfaces()
            ' Open generics are skipped above and registered here, so each closed
            ' EntityFrameworkRepository(Of X) resolves as itself only.
            builder.RegisterGeneric(GetType(Common.EntityFramework.EntityFrameworkRepository(Of ))).AsSelf()
        End Sub
    End Class

End Namespace
