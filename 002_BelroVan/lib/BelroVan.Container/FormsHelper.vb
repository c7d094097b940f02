Imports Autofac
Imports Autofac.Core

''' <summary>
''' Gives the forms access to the container that modMain.SetUpDi builds: Create resolves one
''' instance, WithDependency resolves inside a lifetime scope that ends when the action returns.
''' </summary>
Public Module FormsHelper

    Private _container As IContainer

    Public Sub SetupDi(container As IContainer)
        _container = container
    End Sub

    Private ReadOnly Property BuiltContainer As IContainer
        Get
            If _container Is Nothing Then
                Throw New InvalidOperationException("FormsHelper.SetupDi has not been called.")
            End If
            Return _container
        End Get
    End Property

    Public Function Create(Of T)(ParamArray parameters As Parameter()) As T
        Return BuiltContainer.Resolve(Of T)(parameters)
    End Function

    Public Sub WithDependency(Of T)(action As Action(Of T))
        Using scope As ILifetimeScope = BuiltContainer.BeginLifetimeScope()
            action(scope.Resolve(Of T)())
        End Using
    End Sub

    Public Sub WithDependency(Of T, U)(action As Action(Of T, U))
        Using scope As ILifetimeScope = BuiltContainer.BeginLifetimeScope()
            action(scope.Resolve(Of T)(), scope.Resolve(Of U)())
        End Using
    End Sub

End Module
