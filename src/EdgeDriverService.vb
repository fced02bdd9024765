' Wraps a Selenium Edge driver service for COM clients. EDS stays Nothing until
' CreateDefaultService runs, so that call must come before Start, Dispose or any property. Each of
' those forwards straight to EDS with no checks or state of its own. Calling CreateDefaultService
' again replaces EDS with a newly created service.
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium.Edge
<ComClass(InterfaceShadows:=True)>
Public Class EdgeDriverService
    ''' <summary>
    ''' This field is public, so other project code can read the Selenium service directly or
    ''' replace it.
    ''' </summary>
    Public EDS As OpenQA.Selenium.Edge.EdgeDriverService
    ''' <summary>
    ''' driverExecutableFileName is used only when driverPath is non-empty. An empty or Nothing
    ''' driverPath selects the parameterless overload, so CreateDefaultService("", "name.exe")
    ''' ignores the file name and uses the default lookup.
    ''' </summary>
    Public Sub CreateDefaultService(Optional driverPath As String = "", Optional driverExecutableFileName As String = "")
        If driverPath = "" Then
            EDS = OpenQA.Selenium.Edge.EdgeDriverService.CreateDefaultService()
        Else
            If driverExecutableFileName = "" Then
                EDS = OpenQA.Selenium.Edge.EdgeDriverService.CreateDefaultService(driverPath)
            Else
                EDS = OpenQA.Selenium.Edge.EdgeDriverService.CreateDefaultService(driverPath, driverExecutableFileName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The class does not implement IDisposable, so a Using block cannot call this and callers must
    ''' invoke it themselves. EDS still refers to the disposed service afterwards, until
    ''' CreateDefaultService assigns a new one.
    ''' </summary>
    Public Sub Dispose()
        EDS.Dispose()
    End Sub
    Public Property HideCommandPromptWindow As Boolean
        Get
            Return EDS.HideCommandPromptWindow
        End Get
        Set(value As Boolean)
            EDS.HideCommandPromptWindow = value
        End Set
    End Property
    Public Property Host As String
        Get
            Return EDS.Host
        End Get
        Set(value As String)
            EDS.Host = value
        End Set
    End Property
    Public Property HostName As String
        Get
            Return EDS.HostName
        End Get
        Set(value As String)
            EDS.HostName = value
        End Set
    End Property
    ''' <summary>
    ''' This reports the wrapped service's own state; the class keeps no running flag of its own.
    ''' </summary>
    Public ReadOnly Property IsRunning As Boolean
        Get
            Return EDS.IsRunning
        End Get
    End Property
    Public Property Package As String
        Get
            Return EDS.Package
        End Get
        Set(value As String)
            EDS.Package = value
        End Set
    End Property
    Public Property Port As Integer
        Get
            Return EDS.Port
        End Get
        Set(value As Integer)
            EDS.Port = value
        End Set
    End Property
    Public ReadOnly Property ProcessId As Integer
        Get
            Return EDS.ProcessId
        End Get
    End Property
    ''' <summary>
    ''' Launches the driver process using whatever settings have already been applied to EDS through
    ''' the properties.
    ''' </summary>
    Public Sub Start()
        EDS.Start()
    End Sub
    Public Property SuppressInitialDiagnosticInformation As Boolean
        Get
            Return EDS.SuppressInitialDiagnosticInformation
        End Get
        Set(value As Boolean)
            EDS.SuppressInitialDiagnosticInformation = value
        End Set
    End Property
    Public Property UseSpecCompliantProtocol As Boolean
        Get
            Return EDS.UseSpecCompliantProtocol
        End Get
        Set(value As Boolean)
            EDS.UseSpecCompliantProtocol = value
        End Set
    End Property
    Public Property UseVerboseLogging As Boolean
        Get
            Return EDS.UseVerboseLogging
        End Get
        Set(value As Boolean)
            EDS.UseVerboseLogging = value
        End Set
    End Property

End Class
