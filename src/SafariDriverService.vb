' Wraps a Selenium SafariDriverService for COM clients. The wrapped service in SDS starts as
' Nothing and is created only by CreateDefaultService, so that call must come first. Every other
' member dereferences SDS and throws a NullReferenceException if it runs before that call. After
' creation, properties can be set, Start launches the service and Dispose releases it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium.Safari

<ComClass(InterfaceShadows:=True)> _
Public Class SafariDriverService

    Public SDS As OpenQA.Selenium.Safari.SafariDriverService

    ''' <summary>
    ''' The optional parameters choose the library overload. An empty driverPath uses the library
    ''' default and ignores driverExecutableFileName. A path with an empty file name, such as
    ''' ("drivers", ""), takes the path-only overload. Both set uses both. VB treats Nothing as
    ''' equal to "" in this comparison, so passing Nothing behaves like omitting the argument.
    ''' </summary>
    Public Sub CreateDefaultService(Optional driverPath As String = "",Optional driverExecutableFileName As String = "")
        If driverPath="" Then
            SDS = OpenQA.Selenium.Safari.SafariDriverService.CreateDefaultService
        Elseif driverExecutableFileName="" Then
            SDS = OpenQA.Selenium.Safari.SafariDriverService.CreateDefaultService(driverPath)
        Else
            SDS = OpenQA.Selenium.Safari.SafariDriverService.CreateDefaultService(driverPath,driverExecutableFileName)
        End If
    End Sub
    ''' <summary>
    ''' Forwards to the wrapped service; SDS keeps the disposed object until CreateDefaultService is
    ''' called again.
    ''' </summary>
    Public Sub Dispose
        SDS.Dispose
    End Sub
    Public Property HideCommandPromptWindow As Boolean
        Get
            HideCommandPromptWindow=SDS.HideCommandPromptWindow
        End Get
        Set(value as Boolean)
            SDS.HideCommandPromptWindow=value
        End Set
    End Property
    Public Property HostName As string
        Get
            HostName=SDS.HostName
        End Get
        Set(value As string)
            SDS.HostName=value
        End Set
    End Property
    ''' <summary>
    ''' Reads the live state from the wrapped service on each access.
    ''' </summary>
    Public ReadOnly Property IsRunning As Boolean
        Get
            IsRunning=SDS.IsRunning
        End Get
    End Property
    Public Property Port As Integer
        Get
            Port=SDS.Port
        End Get
        Set(value As Integer)
            SDS.Port=value
        End Set
    End Property
    ''' <summary>
    ''' Reports the process of the wrapped service as the library tracks it, so it is meaningful
    ''' after Start.
    ''' </summary>
    Public ReadOnly Property ProcessId As Integer
        Get
            ProcessId=SDS.ProcessId
        End Get
    End Property
    Public Sub Start
        SDS.Start
    End Sub
    Public Property SuppressInitialDiagnosticInformation As Boolean
        Get
            SuppressInitialDiagnosticInformation=SDS.SuppressInitialDiagnosticInformation
        End Get
        Set(value as Boolean)
            SDS.SuppressInitialDiagnosticInformation=value
        End Set
    End Property
    Public Property UseLegacyProtocol As Boolean
        Get
            UseLegacyProtocol=SDS.UseLegacyProtocol
        End Get
        Set(value as Boolean)
            SDS.UseLegacyProtocol=value
        End Set
    End Property
End Class
