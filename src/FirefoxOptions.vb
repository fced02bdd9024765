Imports OpenQA.Selenium.Firefox

<ComClass(InterfaceShadows:=True)>
Public Class FirefoxOptions

    ''' <summary>
    ''' FO is created on construction, so options can be set at once. Every member below forwards to
    ''' it.
    ''' </summary>
    Public FO As New OpenQA.Selenium.Firefox.FirefoxOptions

    '~~> Sets a capability for this driver's configuration.
    Public Property AcceptInsecureCertificates As Boolean
        Set(ByVal Value As Boolean)
            FO.AcceptInsecureCertificates = Value
        End Set
        Get
            Return FO.AcceptInsecureCertificates
        End Get
    End Property

    '~~>  Adds an additional capability to the current set of capabilities.
    Public Sub AddAdditionalCapability(ByVal capabilityName As String, ByVal capabilityValue As Object, Optional ByVal isGlobalCapability As Boolean = False)
        ' When a COM caller omits isGlobalCapability, False is passed on.
        FO.AddAdditionalCapability(capabilityName, capabilityValue, isGlobalCapability)
    End Sub

    '~~>  Adds a single argument to the list of arguments to be used in starting the Firefox application.
    Public Sub AddArgument(ByVal argumentName As String)
        FO.AddArgument(argumentName)
    End Sub

    '~~>  Gets or sets the location from which this instance of the Firefox browser will be launched.
    Public Property BrowserExecutableLocation As String
        Get
            Return FO.BrowserExecutableLocation
        End Get
        Set(ByVal Value As String)
            FO.BrowserExecutableLocation = Value
        End Set
    End Property

    '~~> Gets the name of the browser to used.
    Public Property BrowserName As String
        Get
            Return FO.BrowserName
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    '~~> Gets or sets the version of the browser.
    Public Property BrowserVersion As String
        Get
            Return FO.BrowserVersion
        End Get
        Set(ByVal Value As String)
            FO.BrowserVersion = Value
        End Set
    End Property

    '~~> Gets or sets the name of the operating system on which the browser is run.
    Public Property PlatformName As String
        Get
            Return FO.PlatformName
        End Get
        Set(ByVal Value As String)
            FO.PlatformName = Value
        End Set
    End Property

    '~~> Gets or sets the Firefox profile to use.
    Public Property Profile As FirefoxProfile
        Get
            ' Each read builds a new FirefoxProfile wrapper around the current FO.Profile, so two
            ' reads never return the same wrapper object.
            Profile = New FirefoxProfile
            Profile.FP = FO.Profile
        End Get
        Set(ByVal Value As FirefoxProfile)
            ' Value must not be Nothing, since its FP field is read without a check.
            FO.Profile = Value.FP
        End Set
    End Property

    '~~> Gets or sets the proxy to use with this instance.
    Public Property Proxy As Proxy
        Get
            ' Each read returns a new Proxy wrapper around FO.Proxy, so two reads never return the
            ' same wrapper object.
            Proxy = New Proxy
            Proxy.P = FO.Proxy
        End Get
        Set(ByVal Value As Proxy)
            ' Value must not be Nothing, since its P field is read without a check.
            FO.Proxy = Value.P
        End Set
    End Property

    '~~> Sets a named preference for the Firefox profile.
    Public Sub SetPreference(ByVal preferenceName As String, ByVal preferenceValue As Object)
        FO.SetPreference(preferenceName, preferenceValue)
    End Sub

    '~~> Provides the DesiredCapabilities values that will be used to create the specific driver.
    Public Function ToCapabilities() As ICapabilities
        ' Each call creates a new ICapabilities wrapper and fills IC from FO at the moment of the
        ' call.
        ToCapabilities = New ICapabilities
        ToCapabilities.IC = FO.ToCapabilities()
    End Function

    '~~> Creates and returns a string representation of the current options.
    Public Overloads Overrides Function ToString() As String
        Return FO.ToString()
    End Function

    '~~>  Gets or sets a value indicating whether to use the legacy implementation of the browser.
    Public Property UseLegacyImplementation As Boolean
        Set(ByVal Value As Boolean)
            FO.UseLegacyImplementation = Value
        End Set
        Get
            Return FO.UseLegacyImplementation
        End Get
    End Property

End Class
