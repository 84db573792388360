Imports System.IO
Imports Autofac
Imports Microsoft.Extensions.Logging
Imports Serilog
Imports Serilog.Events
Imports Serilog.Extensions.Logging

''' <summary>
''' Registers the program's log: Serilog writing a daily file under Logs beside the program,
''' Debug level when verbose logging is ticked in Centre Details, else Information. The CCS
''' clients get it as an ILoggerFactory.
''' </summary>
Public Class SerilogLogModule
    Inherits Autofac.Module

    Protected Overrides Sub Load(builder As ContainerBuilder)
        Dim level = If(My.Settings.KM_EnableVerboseLog, LogEventLevel.Debug, LogEventLevel.Information)
        Log.Logger = New LoggerConfiguration() _
            .MinimumLevel.Is(level) _
            .WriteTo.File(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs", "log-.txt"), rollingInterval:=RollingInterval.Day) _
            .CreateLogger()

        builder.RegisterInstance(Log.Logger).As(Of Serilog.ILogger)()
        builder.Register(Function(c As IComponentContext) New SerilogLoggerFactory(Log.Logger)).As(Of ILoggerFactory)().SingleInstance()
    End Sub
End Class
