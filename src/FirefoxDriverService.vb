' Wraps a Selenium Firefox driver service for COM clients. Besides the common host, port and
' logging settings, it exposes Firefox-specific ones: the browser binary path, the browser
' communication port, and the toolbox and attach-to-running options. FDS is Nothing until
' CreateDefaultService assigns it, and every other member forwards straight to FDS, so that call
' has to come first. Start and Dispose also forward to the service. After Dispose, FDS keeps
' referring to the disposed object until CreateDefaultService runs again.
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium.Firefox
<ComClass(InterfaceShadows:=True)>
Public Class FirefoxDriverService
    ''' <summary>
    ''' This field is public, so other project code can read the Selenium service directly or
    ''' replace it.
    ''' </summary>
    Public FDS As OpenQA.Selenium.Firefox.FirefoxDriverService
    Public Property BrowserCommunicationPort As Integer
        Get
            Return FDS.BrowserCommunicationPort
        End Get
        Set(value As Integer)
            FDS.BrowserCommunicationPort = value
        End Set
    End Property
    Public Property ConnectToRunningBrowser As Boolean
        Get
            Return FDS.ConnectToRunningBrowser
        End Get
        Set(value As Boolean)
            FDS.ConnectToRunningBrowser = value
        End Set
    End Property
    ''' <summary>
    ''' This makes the same three-way choice as the Edge wrapper. An empty or Nothing driverPath
    ''' selects the parameterless overload and ignores driverExecutableFileName. A path alone uses
    ''' the one-argument overload, and both values together use the two-argument one.
    ''' </summary>
    Public Sub CreateDefaultService(Optional driverPath As String = "", Optional driverExecutableFileName As String = "")
        If driverPath = "" Then
            FDS = OpenQA.Selenium.Firefox.FirefoxDriverService.CreateDefaultService()
        Else
            If driverExecutableFileName = "" Then
                FDS = OpenQA.Selenium.Firefox.FirefoxDriverService.CreateDefaultService(driverPath)
            Else
                FDS = OpenQA.Selenium.Firefox.FirefoxDriverService.CreateDefaultService(driverPath, driverExecutableFileName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The class does not implement IDisposable, so a Using block cannot call this and callers must
    ''' invoke it explicitly.
    ''' </summary>
    Public Sub Dispose()
        FDS.Dispose()
    End Sub
    Public Property FirefoxBinaryPath As String
        Get
            Return FDS.FirefoxBinaryPath
        End Get
        Set(value As String)
            FDS.FirefoxBinaryPath = value
        End Set
    End Property
    Public Property HideCommandPromptWindow As Boolean
        Get
            Return FDS.HideCommandPromptWindow
        End Get
        Set(value As Boolean)
            FDS.HideCommandPromptWindow = value
        End Set
    End Property
    Public Property Host As String
        Get
            Return FDS.Host
        End Get
        Set(value As String)
            FDS.Host = value
        End Set
    End Property
    Public Property HostName As String
        Get
            Return FDS.HostName
        End Get
        Set(value As String)
            FDS.HostName = value
        End Set
    End Property
    Public ReadOnly Property IsRunning As Boolean
        Get
            Return FDS.IsRunning
        End Get
    End Property
    Public Property OpenBrowserToolbox As Boolean
        Get
            Return FDS.OpenBrowserToolbox
        End Get
        Set(value As Boolean)
            FDS.OpenBrowserToolbox = value
        End Set
    End Property
    Public Property Port As Integer
        Get
            Return FDS.Port
        End Get
        Set(value As Integer)
            FDS.Port = value
        End Set
    End Property
    Public ReadOnly Property ProcessId As Integer
        Get
            Return FDS.ProcessId
        End Get
    End Property
    ''' <summary>
    ''' Launches the driver process using the settings already applied to FDS, which is why those
    ''' properties are set before this call.
    ''' </summary>
    Public Sub Start()
        FDS.Start()
    End Sub
    Public Property SuppressInitialDiagnosticInformation As Boolean
        Get
            Return FDS.SuppressInitialDiagnosticInformation
        End Get
        Set(value As Boolean)
            FDS.SuppressInitialDiagnosticInformation = value
        End Set
    End Property
End Class
