' Wraps Selenium's Opera driver service so COM callers can create, configure and start it.
' CreateDefaultService must run first, because it is the only member that assigns ODS, and every
' property and Start forward to that object. IsRunning and ProcessId report on the process that
' Start launches.
Imports OpenQA.Selenium.Opera
Imports System.Runtime.InteropServices
<ComClass(InterfaceShadows:=True)>
Public Class OperaDriverService
    ''' <summary>
    ''' Stays Nothing until CreateDefaultService assigns it. Each call to that method replaces the
    ''' reference with a new service, and no call is made on the previous one.
    ''' </summary>
    Public ODS As OpenQA.Selenium.Opera.OperaDriverService

    Public Shadows Property AndroidDebugBridgePort() As Integer
        Get
            Return ODS.AndroidDebugBridgePort
        End Get
        Set(ByVal value As Integer)
            ODS.AndroidDebugBridgePort = value
        End Set
    End Property
    ''' <summary>
    ''' Empty strings act as missing arguments and pick the overload. No path uses the default
    ''' lookup, and a path alone uses the default file name in that folder. The file name counts
    ''' only when a path is also given, so ("", "x.exe") behaves like a call with no arguments.
    ''' </summary>
    Public Shadows Sub CreateDefaultService(Optional driverPath As String = "", Optional driverExecutableFileName As String = "")
        If driverPath = "" Then
            ODS = OpenQA.Selenium.Opera.OperaDriverService.CreateDefaultService()
        Else
            If driverExecutableFileName = "" Then
                ODS = OpenQA.Selenium.Opera.OperaDriverService.CreateDefaultService(driverPath)
            Else
                ODS = OpenQA.Selenium.Opera.OperaDriverService.CreateDefaultService(driverPath, driverExecutableFileName)
            End If
        End If
    End Sub

    Public Shadows Property EnableVerboseLogging() As Boolean
        Get
            Return ODS.EnableVerboseLogging
        End Get
        Set(ByVal value As Boolean)
            ODS.EnableVerboseLogging = value
        End Set
    End Property
    Public Shadows Property HideCommandPromptWindow() As Boolean
        Get
            Return ODS.HideCommandPromptWindow
        End Get
        Set(ByVal value As Boolean)
            ODS.HideCommandPromptWindow = value
        End Set
    End Property
    Public Shadows Property HostName() As String
        Get
            Return ODS.HostName
        End Get
        Set(ByVal value As String)
            ODS.HostName = value
        End Set
    End Property
    Public Shadows ReadOnly Property IsRunning() As Boolean
        Get
            Return ODS.IsRunning
        End Get
    End Property
    Public Shadows Property LogPath() As String
        Get
            Return ODS.LogPath
        End Get
        Set(ByVal value As String)
            ODS.LogPath = value
        End Set
    End Property
    Public Shadows Property Port() As Integer
        Get
            Return ODS.Port
        End Get
        Set(ByVal value As Integer)
            ODS.Port = value
        End Set
    End Property
    Public Shadows Property PortServerAddress() As String
        Get
            Return ODS.PortServerAddress
        End Get
        Set(ByVal value As String)
            ODS.PortServerAddress = value
        End Set
    End Property
    Public Shadows ReadOnly Property ProcessId() As Integer
        Get
            Return ODS.ProcessId
        End Get
    End Property
    Public Shadows Sub Start()
        ' Launches the driver executable chosen by CreateDefaultService, using whatever port, host
        ' and logging values have been set through these properties.
        ODS.Start()
    End Sub
    Public Shadows Property SuppressInitialDiagnosticInformation() As Boolean
        Get
            Return ODS.SuppressInitialDiagnosticInformation
        End Get
        Set(ByVal value As Boolean)
            ODS.SuppressInitialDiagnosticInformation = value
        End Set
    End Property
    Public Shadows Property UrlPathPrefix() As String
        Get
            Return ODS.UrlPathPrefix
        End Get
        Set(ByVal value As String)
            ODS.UrlPathPrefix = value
        End Set
    End Property
End Class
