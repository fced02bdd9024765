Imports OpenQA.Selenium
Imports OpenQA.Selenium.IE

<ComClass(InterfaceShadows:=True)>
Public Class InternetExplorerDriverService

    ''' <summary>
    ''' IEDS has no initializer. CreateDefaultService must run before any other member, because
    ''' every other member dereferences it directly.
    ''' </summary>
    Public IEDS As OpenQA.Selenium.IE.InternetExplorerDriverService

    '~~> Creates a default instance of the InternetExplorerDriverService
    Public Sub CreateDefaultService(Optional ByVal driverPath As String = "", Optional ByVal driverExecutableFileName As String = "")
        ' The arguments pick the overload. An empty driverPath ignores driverExecutableFileName
        ' entirely, and a file name is used only when a path is also given. For example,
        ' ("C:\drv", "") uses the path-only overload.
        If driverPath = "" Then
            IEDS = OpenQA.Selenium.IE.InternetExplorerDriverService.CreateDefaultService()
        ElseIf driverExecutableFileName = "" Then
            IEDS = OpenQA.Selenium.IE.InternetExplorerDriverService.CreateDefaultService(driverPath)
        Else
            ' Both arguments are non-empty here, so the path and the executable name are passed
            ' together.
            IEDS = OpenQA.Selenium.IE.InternetExplorerDriverService.CreateDefaultService(driverPath, driverExecutableFileName)
        End If
    End Sub

    '~~> Disposes the Service object.
    Public Sub Dispose()
        ' IEDS keeps pointing at the disposed object. A new service object exists only after
        ' CreateDefaultService runs again.
        IEDS.Dispose()
    End Sub

    '~~> Gets or sets a value indicating whether the driver service should be hidden.
    Public Property HideCommandPromptWindow As Boolean
        Set(ByVal Value As Boolean)
            IEDS.HideCommandPromptWindow = Value
        End Set
        Get
            Return IEDS.HideCommandPromptWindow
        End Get
    End Property

    '~~> Gets or sets the IP address for the driver service host should listen.
    Public Property Host As String
        Set(ByVal Value As String)
            ' The address string is forwarded unchanged, with no format check here.
            IEDS.Host = Value
        End Set
        Get
            Return IEDS.Host
        End Get
    End Property

    '~~> Gets or sets the host name for the driver service host should listen.
    Public Property HostName As String
        Set(ByVal Value As String)
            IEDS.HostName = Value
        End Set
        Get
            Return IEDS.HostName
        End Get
    End Property

    '~~> Gets a value indicating whether the service is running.
    Public ReadOnly Property IsRunning As Boolean
        Get
            Return IEDS.IsRunning
        End Get
    End Property

    '~~> Gets or sets the path where InternetExplorerDriver will extract temporary files needed at run time.
    Public Property LibraryExtractionPath As String
        Set(ByVal Value As String)
            IEDS.LibraryExtractionPath = Value
        End Set
        Get
            Return IEDS.LibraryExtractionPath
        End Get
    End Property

    '~~> Gets or sets the full path to the log file.
    Public Property LogFile As String
        Set(ByVal Value As String)
            IEDS.LogFile = Value
        End Set
        Get
            Return IEDS.LogFile
        End Get
    End Property

    '~~> Gets or sets the port number on which the service will listen for commands.
    Public Property Port As Integer
        Set(ByVal Value As Integer)
            ' The port number is forwarded to IEDS with no range check here.
            IEDS.Port = Value
        End Set
        Get
            Return IEDS.Port
        End Get
    End Property

    '~~> Gets process ID of an active process the service is controlling.
    Public ReadOnly Property ProcessId As Integer
        Get
            ' This is read from IEDS on every call and is not cached by the wrapper.
            Return IEDS.ProcessId
        End Get
    End Property

    '~~> Starts the InternetExplorerDriver service.
    Public Sub Start()
        IEDS.Start()
    End Sub

    '~~> Gets or sets a value indicating whether to suppress the initial diagnostic
    '~~> information when starting the driver service.
    Public Property SuppressInitialDiagnosticInformation As Boolean
        Set(ByVal Value As Boolean)
            IEDS.SuppressInitialDiagnosticInformation = Value
        End Set
        Get
            Return IEDS.SuppressInitialDiagnosticInformation
        End Get
    End Property

    '~~> Gets or sets the white list of allowed IP addresses which can send non-browser commands.
    Public Property WhitelistedIPAddresses As String
        Set(ByVal Value As String)
            ' The value is one string passed through unchanged. Any list separator is up to the
            ' caller.
            IEDS.WhitelistedIPAddresses = Value
        End Set
        Get
            Return IEDS.WhitelistedIPAddresses
        End Get
    End Property

End Class
