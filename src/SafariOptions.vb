' Wraps one Selenium SafariOptions instance, held in SO, so COM clients can set Safari options and
' produce capabilities from them. Members forward to SO. As in the Opera wrapper, proxy and
' capability results are wrapped in this program's Proxy and ICapabilities classes.
Imports System
Imports OpenQA.Selenium.Safari
Imports System.Runtime.InteropServices

Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)> _
Public Class SafariOptions
    ''' <summary>
    ''' Created with the wrapper, so no setup call is needed before using its members.
    ''' </summary>
    Public SO as Safari.SafariOptions = new Safari.SafariOptions

    Public Property AcceptInsecureCertificates As Boolean
        Get
            Return SO.AcceptInsecureCertificates
        End Get
        Set(value As Boolean)
            SO.AcceptInsecureCertificates=value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the Opera wrapper, this takes no global-capability flag and uses the library's
    ''' two-argument form.
    ''' </summary>
    Public Sub AddAdditionalCapability(capabilityName As String, capabilityValue As object)
        SO.AddAdditionalCapability(capabilityName,capabilityValue)
    End Sub
    Public Property BrowserName as string
        Get
            BrowserName=SO.BrowserName
        End Get
        Set(value As string)

        End Set
    End Property
    Public Property BrowserVersion as string
        Get
            BrowserVersion=SO.BrowserVersion
        End Get
        Set(value As string)
            SO.BrowserVersion=value
        End Set
    End Property
    Public Property EnableAutomaticInspection As Boolean
        Get
            EnableAutomaticInspection=SO.EnableAutomaticInspection
        End Get
        Set(value as Boolean)
            SO.EnableAutomaticInspection= value
        End Set
    End Property
    Public Property EnableAutomaticProfiling As Boolean
        Get
            EnableAutomaticProfiling=SO.EnableAutomaticProfiling
        End Get
        Set(value as Boolean)
            SO.EnableAutomaticProfiling= value
        End Set
    End Property
    Public Property PlatformName as string
        Get
            PlatformName=SO.PlatformName
        End Get
        Set(value As string)
            SO.PlatformName = value
        End Set
    End Property
    Public Property Proxy As Proxy
        Get
            ' Each read returns a new wrapper pointed at SO's current proxy.
            Proxy = new Proxy
            Proxy.P =  SO.Proxy
        End Get
        Set(value as Proxy)
            ' value must not be Nothing, because value.P is read from it.
            SO.Proxy=value.P
        End Set
    End Property
    Public Function ToCapabilities() as ICapabilities
        ' The library result is returned inside this program's ICapabilities class.
        ToCapabilities=new ICapabilities
        ToCapabilities.IC=SO.ToCapabilities

    End Function
    Public overrides Function ToString() as string
        Return SO.ToString()
    end function
End Class
