' Wraps a Selenium ChromeOptions object so that COM clients can configure a Chrome session. The
' constructor creates the wrapped options in CO. Every property and method then reads or writes
' that one instance, so all calls made on a wrapper add up to the same configuration.
' Selenium-typed values pass through small project wrapper classes: Proxy in both directions and
' ToCapabilities outward. A fresh wrapper is built around the Selenium value on each call.
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome

''' <summary>
''' ComClass publishes the public members to COM clients, and that requires the public parameterless
''' constructor below.
''' </summary>
<ComClass(InterfaceShadows:=True)>
Public Class ChromeOptions
    ''' <summary>
    ''' This field is public, so other project code can reach the Selenium object directly, and
    ''' replacing it swaps the configuration that every member below reads.
    ''' </summary>
    Public CO As OpenQA.Selenium.Chrome.ChromeOptions
 
    Public Sub New()
        CO = New OpenQA.Selenium.Chrome.ChromeOptions()
    End Sub
    Public Property AcceptInsecureCertificates As Boolean
        Get
            Return CO.AcceptInsecureCertificates
        End Get
        Set(value As Boolean)
            CO.AcceptInsecureCertificates = value
        End Set
    End Property
    ''' <summary>
    ''' isGlobalCapability defaults to False and is passed through unchanged; the EdgeOptions
    ''' wrapper's AddAdditionalCapability has no such flag and takes only a name and a value.
    ''' </summary>
    Public Sub AddAdditionalCapability(capabilityName As String, capabilityValue As Object, Optional isGlobalCapability As Boolean = False)
        CO.AddAdditionalCapability(capabilityName, capabilityValue, isGlobalCapability)
    End Sub
    Public Sub AddArgument(argument As String)
        CO.AddArgument(argument)
    End Sub
    Public Sub AddEncodedExtension([extension] As String)
        CO.AddEncodedExtension([extension])
    End Sub
    Public Sub AddExcludedArgument(argument As String)
        CO.AddExcludedArgument(argument)
    End Sub
    Public Sub AddExtension(pathToExtension As String)
        CO.AddExtension(pathToExtension)
    End Sub
    Public Sub AddLocalStatePreference(preferenceName As String, preferenceValue As Object)
        CO.AddLocalStatePreference(preferenceName, preferenceValue)
    End Sub
    Public Sub AddUserProfilePreference(preferenceName As String, preferenceValue As Object)
        CO.AddUserProfilePreference(preferenceName, preferenceValue)
    End Sub
    Public Sub AddWindowType(windowType As String)
        CO.AddWindowType(windowType)
    End Sub
    Public ReadOnly Property Arguments As String()
        Get
            ' ToArray returns a copied snapshot, so changing the returned array leaves CO's
            ' argument list untouched; add entries through AddArgument instead.
            Return CO.Arguments.ToArray
        End Get
    End Property
    Public Property BinaryLocation As String
        Get
            Return CO.BinaryLocation
        End Get
        Set(value As String)
            CO.BinaryLocation = value
        End Set
    End Property
    Public Property BrowserName As String
        Get
            Return CO.BrowserName
        End Get
        Set(value As String)
        End Set
    End Property
    Public Property BrowserVersion As String
        Get
            Return CO.BrowserVersion
        End Get
        Set(value As String)
            CO.BrowserVersion = value
        End Set
    End Property
    Public Property DebuggerAddress As String
        Get
            Return CO.DebuggerAddress
        End Get
        Set(value As String)
            CO.DebuggerAddress = value
        End Set
    End Property
    ''' <summary>
    ''' Builds a device-metrics object from the five values and passes it to CO, as the alternative
    ''' to naming a predefined device in EnableMobileEmulation; for example, Width 360, Height 640
    ''' and PixelRatio 3.0 describe the emulated viewport.
    ''' </summary>
    Public Sub EnableMobileEmulation_deviceSettings(EnableTouchEvents As Boolean, Width As Integer, Height As Integer, PixelRatio As Double, UserAgent As String)
        Dim settings As New ChromeMobileEmulationDeviceSettings()
        With settings
            .EnableTouchEvents = EnableTouchEvents
            .Width = Width
            .Height = Height
            .PixelRatio = PixelRatio
            .UserAgent = UserAgent
        End With
        CO.EnableMobileEmulation(settings)
    End Sub
    Public Sub EnableMobileEmulation(deviceName As String)
        CO.EnableMobileEmulation(deviceName)
    End Sub
    Public ReadOnly Property Extensions As String()
        Get
            ' This is also a copied array, so edits to it never reach CO.
            Return CO.Extensions.ToArray
        End Get
    End Property
    Public Property LeaveBrowserRunning As Boolean
        Get
            Return CO.LeaveBrowserRunning
        End Get
        Set(value As Boolean)
            CO.LeaveBrowserRunning = value
        End Set
    End Property
    Public Property MinidumpPath As String
        Get
            Return CO.MinidumpPath
        End Get
        Set(value As String)
            CO.MinidumpPath = value
        End Set
    End Property
    Public Property PlatformName As String
        Get
            Return CO.PlatformName
        End Get
        Set(value As String)
            CO.PlatformName = value
        End Set
    End Property
    Public Property Proxy As Proxy
        Get
            ' Each read builds a new Proxy wrapper around CO.Proxy, so two reads give two distinct
            ' wrapper objects.
            Dim p As New Proxy
            p.P = CO.Proxy
            Return p
        End Get
        Set(value As Proxy)
            ' value must not be Nothing, because its P member is read to set CO.
            CO.Proxy = value.P
        End Set
    End Property
    Public Function ToCapabilities() As ICapabilities
        ' ICapabilities here is the project's own class created with New, not the Selenium
        ' interface of the same name; each call wraps a fresh result of CO.ToCapabilities.
        Dim c As New ICapabilities
        c.IC = CO.ToCapabilities()
        Return c
    End Function
    Public Overrides Function ToString() As String
        Return CO.ToString()
    End Function
    Public Property UseSpecCompliantProtocol As Boolean
        Get
            Return CO.UseSpecCompliantProtocol
        End Get
        Set(value As Boolean)
            CO.UseSpecCompliantProtocol = value
        End Set
    End Property
End Class
