' Registers the CCS REST client types with Autofac, each client resolved as its own concrete type,
' while authentication and device services are exposed only through their interfaces. The
' configuration object comes from a factory that the host supplies.
Imports System.Reflection
Imports Autofac
Imports VALLANOR.CCS.Client

Public Class CCSRestClientModule
    Inherits Autofac.Module

    ''' <summary>
    ''' Must be assigned before the container first resolves CCSServiceConfiguration; it is invoked
    ''' anew on each resolution.
    ''' </summary>
    Public ConfigurationCreator As Func(Of CCSServiceConfiguration)

    Protected Overrides Sub Load(builder As ContainerBuilder)
        builder.RegisterType(Of AuthClient).As(Of IAuthClient)()
        builder.RegisterType(Of DeviceRegistration.DeviceServices).As(Of DeviceRegistration.IDeviceServices)()

        ' The lambda defers the call, so ConfigurationCreator is read at resolve time, not when
        ' Load runs.
        builder.Register(Of CCSServiceConfiguration)(Function(c) ConfigurationCreator()).AsSelf()
        builder.RegisterType(Of GenericCCSClient).AsSelf()
        builder.RegisterType(Of EnrolmentsClient).AsSelf()
        builder.RegisterType(Of SessionReportsClient).AsSelf()
        builder.RegisterType(Of SessionSubsidiesClient).AsSelf()
        builder.RegisterType(Of ReturnFeeReductionClient).AsSelf()
        builder.RegisterType(Of DebtClient).AsSelf()
        builder.RegisterType(Of ACCSClient).AsSelf()
        builder.RegisterType(Of AccountManagementClient).AsSelf()
        builder.RegisterType(Of EntitlementClient).AsSelf()
        builder.RegisterType(Of PaymentsClient).AsSelf()
    End Sub
End Class
