' Wraps a Selenium EdgeOptions instance, created by the constructor in EO, so that COM clients can
' configure an Edge session. All members read or write that one instance, so settings build up on
' it across calls. Proxy and ToCapabilities convert through the project's Proxy and ICapabilities
' wrapper classes, and a new wrapper is built on every read.
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium.Edge

<ComClass(InterfaceShadows:=True)>
Public Class EdgeOptions
    ''' <summary>
    ''' This field is public, so other project code can use or replace the Selenium options
    ''' directly.
    ''' </summary>
    Public EO As OpenQA.Selenium.Edge.EdgeOptions
    Public Sub New()
        EO = New OpenQA.Selenium.Edge.EdgeOptions()
    End Sub
    Public Property AcceptInsecureCertificates As Boolean
        Get
            Return EO.AcceptInsecureCertificates
        End Get
        Set(value As Boolean)
            EO.AcceptInsecureCertificates = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the Chrome wrapper, this has no global-capability flag; the name and value go
    ''' straight to EO.
    ''' </summary>
    Public Sub AddAdditionalCapability(capabilityName As String, capabilityValue As Object)
        EO.AddAdditionalCapability(capabilityName, capabilityValue)
    End Sub
    Public Sub AddExtensionPath(extensionPath As String)
        EO.AddExtensionPath(extensionPath)
    End Sub
    Public Property BrowserName As String
        Get
            Return EO.BrowserName
        End Get
        Set(value As String)
        End Set
    End Property
    Public Property BrowserVersion As String
        Get
            Return EO.BrowserVersion
        End Get
        Set(value As String)
            EO.BrowserVersion = value
        End Set
    End Property
    Public Property PlatformName As String
        Get
            Return EO.PlatformName
        End Get
        Set(value As String)
            EO.PlatformName = value
        End Set
    End Property
    Public Property Proxy As Proxy
        Get
            ' Each read creates a separate wrapper around EO.Proxy rather than returning a stored
            ' one.
            Dim p As New Proxy
            p.P = EO.Proxy
            Return p
        End Get
        Set(value As Proxy)
            ' value must not be Nothing, because its P member is read.
            EO.Proxy = value.P
        End Set
    End Property
    Public Property StartPage As String
        Get
            Return EO.StartPage
        End Get
        Set(value As String)
            EO.StartPage = value
        End Set
    End Property
    Public Function ToCapabilities() As ICapabilities
        Dim c As New ICapabilities
        ' ToCapabilities is called without parentheses, which VB allows for a parameterless
        ' function; the result goes into a freshly created project ICapabilities wrapper.
        c.IC = EO.ToCapabilities
        Return c
    End Function
    Public Overrides Function ToString() As String
        Return EO.ToString()
    End Function
    Public Property UseInPrivateBrowsing As Boolean
        Get
            Return EO.UseInPrivateBrowsing
        End Get
        Set(value As Boolean)
            EO.UseInPrivateBrowsing = value
        End Set
    End Property
End Class
