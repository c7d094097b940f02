Imports Autofac

''' <summary>
''' The Autofac module of this library (registered by modMain.SetUpDi): every public concrete type
''' of the assembly (the controls and their dialogs) is registered as itself, so a form can
''' resolve them through the container like its own classes.
''' </summary>
Public Class ControlsModule
    Inherits Autofac.Module

    Protected Overrides Sub Load(ByVal builder As ContainerBuilder)
        builder.RegisterAssemblyTypes(GetType(ControlsModule).Assembly).Where(Function(t) t.IsPublic AndAlso Not t.IsAbstract AndAlso Not GetType(Autofac.Core.IModule).IsAssignableFrom(t) AndAlso Not GetType(EventArgs).IsAssignableFrom(t))
    End Sub

End Class
