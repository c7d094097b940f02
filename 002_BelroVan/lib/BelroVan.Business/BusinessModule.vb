Imports Autofac

''' <summary>
''' The Autofac module of this library (modMain.SetUpDi registers it): every concrete class of
''' BelroVan.Business, as itself and as the interfaces it implements.
''' </summary>
Public Class BusinessModule
    Inherits Autofac.Module

    Protected Overrides Sub Load(ByVal builder As ContainerBuilder)
        builder.RegisterAssemblyTypes(GetType(BusinessModule).Assembly) _
            .Where(Function(t) t IsNot GetType(BusinessModule)) _
            .AsSelf() _
            .AsImplementedInterfaces()
        ' The point of sale (BelroVan.Shared, below this library) opens its cash drawer through the
        ' device server's link.
        [Shared].Services.POS.POS_Service.DeviceServerSend = AddressOf DeviceServer.sbSend
    End Sub

End Class
