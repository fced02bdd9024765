' Wraps one Selenium Proxy object, held in P, so COM clients can set proxy addresses, credentials
' and the proxy mode. Each member reads or writes the matching library member. OperaOptions and
' SafariOptions build these wrappers around their own proxy objects and take them back through
' their Proxy setters, with P as the link between the two.
Imports System
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium 

<ComClass(InterfaceShadows:=True)> _
Public Class Proxy
    ''' <summary>
    ''' Starts as a fresh library proxy; the options wrappers replace P when they hand out a wrapper
    ''' for their own proxy.
    ''' </summary>
    Public P As OpenQA.Selenium.Proxy = new OpenQA.Selenium.Proxy

    Public Sub AddBypassAddress(address As String)
        P.AddBypassAddress(address)
    End Sub
    ''' <summary>
    ''' Read-only; entries are added through AddBypassAddress.
    ''' </summary>
    Public ReadOnly Property BypassProxyAddresses As String
        Get
            BypassProxyAddresses= P.BypassProxyAddresses
        End Get
    End Property 
    Public Property FtpProxy As String
        Get
            FtpProxy = P.FtpProxy
        End Get
        Set(value As String)
            P.FtpProxy=value
        End Set
    End Property 
    Public Property HttpProxy As String
        Get
            HttpProxy = P.HttpProxy 
        End Get
        Set(value as string)
            P.HttpProxy = value
        End Set
    End Property 
    Public Property IsAutoDetect As Boolean
        Get
            IsAutoDetect = P.IsAutoDetect 
        End Get
        Set(value As Boolean)
            P.IsAutoDetect = value
        End Set
    End Property 
    ''' <summary>
    ''' Values convert between Utility.ProxyKind and the library's kind by their numbers, so the
    ''' number given to each name in Utility.ProxyKind decides which library kind that name selects.
    ''' </summary>
    Public Property Kind As Utility.ProxyKind
        Get
            Kind = P.Kind 
        End Get
        Set(value As Utility.ProxyKind)
            P.Kind = value
        End Set
    End Property 
    Public Property ProxyAutoConfigUrl As string
        Get
            ProxyAutoConfigUrl =P.ProxyAutoConfigUrl
        End Get
        Set(value As string)
            P.ProxyAutoConfigUrl=value
        End Set
    End Property 
    ''' <summary>
    ''' Read-only text form of the proxy kind, as the library reports it.
    ''' </summary>
    Public ReadOnly Property SerializableProxyKind As string
        Get
            SerializableProxyKind=P.SerializableProxyKind
        End Get
    End Property 
    Public Property SocksPassword As string
        Get
            SocksPassword=P.SocksPassword
        End Get
        Set(value As string)
            P.SocksPassword =value
        End Set
    End Property 
    Public Property SocksProxy As string
        Get
            SocksProxy=P.SocksProxy
        End Get
        Set(value As String)
            P.SocksProxy = value
        End Set
    End Property 
    Public Property SocksUserName As String
        Get
            ' VB names are case-insensitive, so SocksUsername here is the property's own return
            ' value.
            SocksUsername =P.SocksUserName
        End Get
        Set(value As String)
            P.SocksUserName = value 
        End Set
    End Property 
    Public Property SslProxy As String
        Get
            SslProxy = P.SslProxy 
        End Get
        Set(value As String)
            P.SslProxy = value 
        End Set
    End Property
    Public Overrides Function ToString() AS String
        ' Delegates to the library proxy's text form.
        Return P.ToString

    End Function

End Class
