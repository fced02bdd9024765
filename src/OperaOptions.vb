' Exposes the Selenium Opera browser options to COM clients by wrapping one library OperaOptions
' instance, held in OO, and forwarding its members to it. List results come back as fresh String()
' arrays. Proxy and capability results are wrapped in this program's own Proxy and ICapabilities
' classes before they are returned. Callers set options through these members and then call
' ToCapabilities to get the combined result.
Imports System
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Opera
Imports System.Linq
''' <summary>
''' ComClass makes the public members of this class callable through COM interfaces that the
''' compiler generates.
''' </summary>
<ComClass(InterfaceShadows:=True)> _
Public Class OperaOptions

    ''' <summary>
    ''' Created together with the wrapper, so every member works without a setup call. It is public,
    ''' so code holding this wrapper can read the library object directly or replace it, and all
    ''' members then act on the replacement.
    ''' </summary>
    Public OO As Opera.OperaOptions = new Opera.OperaOptions

    Public Property AcceptInsecureCertificates As Boolean
        Get
            Return OO.AcceptInsecureCertificates
        End Get
        Set(value As Boolean)
            OO.AcceptInsecureCertificates=value
        End Set
    End Property
    ''' <summary>
    ''' When a COM caller omits isGlobalCapability, it defaults to False and is passed on unchanged.
    ''' </summary>
    Public Sub AddAdditionalCapability(capabilityName As String, capabilityValue As Object, Optional isGlobalCapability as Boolean = false)
        OO.AddAdditionalCapability(capabilityName, capabilityValue, isGlobalCapability)
    End Sub
    Public Sub AddArgument(argument As String)
        OO.AddArgument(argument)
    End Sub
    Public Sub AddEncodedExtension(extension As String)
        oo.AddEncodedExtension(extension)
    End Sub
    Public Sub AddExcludedArgument(argument As String)
        OO.AddExcludedArgument(argument)
    End Sub
    Public Sub AddExtension(pathToExtension As String)
        OO.AddExtension(pathToExtension)
    End Sub
    Public Sub AddLocalStatePreference(preferenceName As String, preferenceValue As Object)
        OO.AddLocalStatePreference(preferenceName, preferenceValue)
    End Sub
    Public Sub AddUserProfilePreference(preferenceName As String, preferenceValue As Object)
        OO.AddUserProfilePreference(preferenceName, preferenceValue)
    End Sub
    Public ReadOnly Property Arguments As String()
        Get
            ' ToArray copies the library list into a new array, so editing the returned array
            ' leaves the options untouched; add entries through AddArgument. In a VB getter,
            ' assigning to the property name sets the value that is returned.
            Arguments=OO.Arguments.ToArray()
        End Get
    End Property
    Public Property BinaryLocation as String
        Get
            BinaryLocation=OO.BinaryLocation
        End Get
        Set(value as String)
            OO.BinaryLocation=value
        End Set
    End Property
    Public Property BrowserName as string
        Get
            BrowserName=OO.BrowserName
        End Get
        Set(value As string)
        End Set
    End Property
    Public Property BrowserVersion as string
        Get
            BrowserVersion=OO.BrowserVersion
        End Get
        Set(value As string)
            OO.BrowserVersion=value
        End Set
    End Property
    Public Property DebuggerAddress As string
        Get
            DebuggerAddress=OO.DebuggerAddress
        End Get
        Set(value As string)
            OO.DebuggerAddress=value
        End Set
    End Property
    Public ReadOnly Property Extensions As String ()
        Get
            ' Like Arguments, this is a copied snapshot; add entries through AddExtension or
            ' AddEncodedExtension.
            Extensions=OO.Extensions.ToArray()
        End Get
    End Property
    Public Property LeaveBrowserRunning As Boolean
        Get
            LeaveBrowserRunning=OO.LeaveBrowserRunning
        End Get
        Set(value As boolean)
            OO.LeaveBrowserRunning =value
        End Set
    End Property
    Public Property MinidumpPath As String
        Get
            MinidumpPath=OO.MinidumpPath
        End Get
        Set(value As String)
            OO.MinidumpPath=value
        End Set
    End Property
    Public Property PlatformName as string
        Get
            PlatformName=OO.PlatformName
        End Get
        Set(value As string)
            OO.PlatformName=value
        End Set
    End Property
    Public Property Proxy As Proxy
        Get
            ' Each read builds a new Proxy wrapper pointed at the library's current proxy object,
            ' so two reads give two distinct wrappers.
            Proxy = new Proxy
            Proxy.P =  OO.Proxy
        End Get
        Set(value as Proxy)
             ' value must not be Nothing, because reading value.P on Nothing throws a
             ' NullReferenceException.
             OO.Proxy=value.P
        End Set
    End Property
    Public Function ToCapabilities() as ICapabilities
        ' The library's capabilities result is returned inside this program's ICapabilities class
        ' rather than as the library type.
        ToCapabilities=new ICapabilities
        ToCapabilities.IC=OO.ToCapabilities      
    End Function
    Public Overrides Function ToString() as string
        Return OO.ToString

    End Function
End Class
