Imports OpenQA.Selenium.IE

<ComClass(InterfaceShadows:=True)>
Public Class InternetExplorerOptions

    ''' <summary>
    ''' IEO is created on construction, so every property can be set before the options are used.
    ''' Each member only forwards to IEO and adds no checks or defaults of its own.
    ''' </summary>
    Public IEO As New OpenQA.Selenium.IE.InternetExplorerOptions

    '~~> Sets a capability for this driver's configuration.
    Public Property AcceptInsecureCertificates As Boolean
        Set(ByVal Value As Boolean)
            IEO.AcceptInsecureCertificates = Value
        End Set
        Get
            Return IEO.AcceptInsecureCertificates
        End Get
    End Property

    '~~>  Adds an additional capability to the current set of capabilities.
    Public Sub AddAdditionalCapability(ByVal capabilityName As String, ByVal capabilityValue As Object, Optional ByVal isGlobalCapability As Boolean = False)
        ' If the COM caller leaves out isGlobalCapability, False is forwarded. The name and value
        ' are passed to IEO unchanged.
        IEO.AddAdditionalCapability(capabilityName, capabilityValue, isGlobalCapability)
    End Sub

    '~~>  Gets or sets a value indicating the additional command-line arguments
    '~~>  used by Internet Explorer when it is launched. Note that the "-"
    '~~>  character must be interpreted literally such that, for instance, the
    '~~>  "-k" argument will bring IE into the kiosk mode. Similarly, arguments
    '~~>  which contain literal "=" must be preceded with an escape character
    '~~>  (typically '"'). Please note that most of the available options are
    '~~>  incompatible with the WebDriver API and should thus be used with
    '~~>  caution.
    Public Property BrowserCommandLineArguments As String
        Set(ByVal Value As String)
            ' The string is stored exactly as given. No escaping, splitting or checking is done
            ' here, so any escaping rules must already be applied by the caller.
            IEO.BrowserCommandLineArguments = Value
        End Set
        Get
            Return IEO.BrowserCommandLineArguments
        End Get
    End Property

    '~~> Gets the name of the browser to used.
    Public Property BrowserName As String
        Get
            Return IEO.BrowserName
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    '~~> Gets or sets the version of the browser.
    Public Property BrowserVersion As String
        Get
            Return IEO.BrowserVersion
        End Get
        Set(ByVal Value As String)
            ' The version string is forwarded to IEO unchanged, with no format check.
            IEO.BrowserVersion = Value
        End Set
    End Property

    '~~> Gets or sets a value indicating whether the InternetExplorerDriver
    '~~> should use native events instead of JavaScript events.
    Public Property EnableNativeEvents As Boolean
        Set(ByVal Value As Boolean)
            IEO.EnableNativeEvents = Value
        End Set
        Get
            Return IEO.EnableNativeEvents
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to use persistent hovering.
    Public Property EnablePersistentHover As Boolean
        Set(ByVal Value As Boolean)
            IEO.EnablePersistentHover = Value
        End Set
        Get
            Return IEO.EnablePersistentHover
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to ensure a clean Internet
    '~~> Explorer session is created.
    Public Property EnsureCleanSession As Boolean
        Set(ByVal Value As Boolean)
            IEO.EnsureCleanSession = Value
        End Set
        Get
            Return IEO.EnsureCleanSession
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to use the CreateProcess API of the
    '~~> Windows API call to launch Internet Explorer.
    Public Property ForceCreateProcessApi As Boolean
        Set(ByVal Value As Boolean)
            IEO.ForceCreateProcessApi = Value
        End Set
        Get
            Return IEO.ForceCreateProcessApi
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to force the use of the Shell
    '~~> Windows API to locate the controlled instance of Internet Explorer.
    Public Property ForceShellWindowsApi As Boolean
        Set(ByVal Value As Boolean)
            IEO.ForceShellWindowsApi = Value
        End Set
        Get
            Return IEO.ForceShellWindowsApi
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to ignore the zoom level
    '~~> of the browser.
    Public Property IgnoreZoomLevel As Boolean
        Set(ByVal Value As Boolean)
            IEO.IgnoreZoomLevel = Value
        End Set
        Get
            Return IEO.IgnoreZoomLevel
        End Get
    End Property

    '~~> Gets or sets an initial URL to which to navigate immediately after the
    '~~> browser session has started.
    Public Property InitialBrowserUrl As String
        Set(ByVal Value As String)
            ' The URL is forwarded to IEO as given and is not checked or normalised here.
            IEO.InitialBrowserUrl = Value
        End Set
        Get
            Return IEO.InitialBrowserUrl
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to completely ignore any
    '~~> security settings for Protected Mode zones. Enabling this setting
    '~~> WILL cause your browser to become unstable. Disabling Protected
    '~~> Mode settings will remove a browser-level security boundary, and
    '~~> is NOT RECOMMENDED. Use this setting at your own risk.
    Public Property IntroduceInstabilityByIgnoringProtectedModeSettings As Boolean
        Set(ByVal Value As Boolean)
            ' The flag is forwarded to IEO unchanged. The wrapper keeps the long library property
            ' name so the setting stays visible to script callers.
            IEO.IntroduceInstabilityByIgnoringProtectedModeSettings = Value
        End Set
        Get
            Return IEO.IntroduceInstabilityByIgnoringProtectedModeSettings
        End Get
    End Property

    '~~> Gets or sets the name of the operating system on which the browser is run.
    Public Property PlatformName As String
        Get
            Return IEO.PlatformName
        End Get
        Set(ByVal Value As String)
            IEO.PlatformName = Value
        End Set
    End Property

    '~~> Gets or sets the proxy to use with this instance.
    Public Property Proxy As Proxy
        Get
            ' Each read builds a new Proxy wrapper around the current IEO.Proxy, so two reads
            ' never return the same wrapper object, even when nothing changed in between.
            Proxy = New Proxy
            Proxy.P = IEO.Proxy
        End Get
        Set(ByVal Value As Proxy)
            ' Value must not be Nothing, since its P field is read without a check and a Nothing
            ' argument throws here.
            IEO.Proxy = Value.P
        End Set
    End Property

    '~~> Provides the DesiredCapabilities values that will be used to create the specific driver.
    Public Function ToCapabilities() As ICapabilities
        ' Each call returns a new ICapabilities wrapper whose IC is filled from IEO at the moment
        ' of the call.
        ToCapabilities = New ICapabilities
        ToCapabilities.IC = IEO.ToCapabilities()
    End Function

    '~~> Returns a string representation of the current options.
    Public Overloads Overrides Function ToString() As String
        ' Overloads Overrides replaces Object.ToString with the text of the wrapped options.
        Return IEO.ToString()
    End Function

    '~~> Gets or sets a value indicating whether to require that the browser window
    '~~> of Internet Explorer have input focus to interact with the page.
    '~~> Setting this Value to true can cause unexpected behaviors when the
    '~~> browser window does not have input focus, but is required for some
    '~~> drag and drop actions.
    Public Property RequireWindowFocus As Boolean
        Set(ByVal Value As Boolean)
            ' The flag is forwarded to IEO unchanged. The wrapper adds no focus handling of its
            ' own.
            IEO.RequireWindowFocus = Value
        End Set
        Get
            Return IEO.RequireWindowFocus
        End Get
    End Property

    '~~> Gets or sets a value indicating whether to launch Internet Explorer
    '~~> using a per-process proxy.
    Public Property UsePerProcessProxy As Boolean
        Set(ByVal Value As Boolean)
            IEO.UsePerProcessProxy = Value
        End Set
        Get
            Return IEO.UsePerProcessProxy
        End Get
    End Property

End Class
