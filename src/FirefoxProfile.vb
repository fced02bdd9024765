Imports OpenQA.Selenium.Firefox

<ComClass(InterfaceShadows:=True)>
Public Class FirefoxProfile

    ''' <summary>
    ''' FP starts as a fresh default profile. Create replaces this object, so anything set on FP
    ''' before Create is lost.
    ''' </summary>
    Public FP As New OpenQA.Selenium.Firefox.FirefoxProfile

    '~~> Gets or sets a value indicating whether to accept SSL certificates
    '~~> without validating them.
    Public Property AcceptUntrustedCertificates As Boolean
        Set(ByVal Value As Boolean)
            FP.AcceptUntrustedCertificates = Value
        End Set
        Get
            Return FP.AcceptUntrustedCertificates
        End Get
    End Property

    '~~> Adds an extension to the profile.
    Public Sub AddExtension(ByVal extensionToInstall As String)
        ' The extension path is forwarded to FP without any existence or format check here.
        FP.AddExtension(extensionToInstall)
    End Sub

    '~~> Gets or sets a value indicating whether to always load the native events binaries
    '~~> from the root directory of the profile.
    Public Property AlwaysLoadNoFocusLibrary As Boolean
        Set(ByVal Value As Boolean)
            FP.AlwaysLoadNoFocusLibrary = Value
        End Set
        Get
            Return FP.AlwaysLoadNoFocusLibrary
        End Get
    End Property

    '~~> Gets or sets a value indicating whether untrusted certificate issuers are
    '~~> assumed when accepting untrusted certificates.
    Public Property AssumeUntrustedCertificateIssuer As Boolean
        Set(ByVal Value As Boolean)
            FP.AssumeUntrustedCertificateIssuer = Value
        End Set
        Get
            Return FP.AssumeUntrustedCertificateIssuer
        End Get
    End Property

    '~~> Cleans the profile in preparation for use with Firefox.
    Public Sub Clean()
        FP.Clean()
    End Sub

    '~~> Gets or sets a value indicating whether this profile will be deleted after use
    Public Property DeleteAfterUse As Boolean
        Set(ByVal Value As Boolean)
            FP.DeleteAfterUse = Value
        End Set
        Get
            Return FP.DeleteAfterUse
        End Get
    End Property

    '~~> Gets or sets a value indicating whether native DOM events should be used
    '~~> for simulating input.
    Public Property EnableNativeEvents As Boolean
        Set(ByVal Value As Boolean)
            FP.EnableNativeEvents = Value
        End Set
        Get
            Return FP.EnableNativeEvents
        End Get
    End Property

    '~~>Copies a directory for use as a Firefox profile.
    Public Sub Create(Optional ByVal profileDirectory As String = "", Optional ByVal deleteSourceOnClean As Boolean = False)
        ' Call this before setting preferences, extensions or flags. It assigns a new FP built
        ' from the two arguments, and both defaults are passed to the constructor unchanged.
        FP = New OpenQA.Selenium.Firefox.FirefoxProfile(profileDirectory, deleteSourceOnClean)
    End Sub

    '~~> Gets or sets the port used by the profile.
    Public Property Port As Integer
        Set(ByVal Value As Integer)
            ' The port number is forwarded to FP with no range check here.
            FP.Port = Value
        End Set
        Get
            Return FP.Port
        End Get
    End Property

    '~~> Gets the directory of the Firefox profile.
    Public ReadOnly Property ProfileDirectory As String
        Get
            ' This reads the directory of the current FP, which changes after Create assigns a new
            ' profile object.
            Return FP.ProfileDirectory
        End Get
    End Property

    '~~> Sets a named preference for the Firefox profile.
    Public Sub SetPreference(name As String, value As Object)
        ' The value is typed Object, so any script value is passed to FP unchanged.
        FP.SetPreference(name, value)
    End Sub

    '~~> Gets a base-64 encoded string a ZIP of this profile directory.
    Public Function ToBase64String() As String
        ' This reads the current FP, so a call made after Create reflects the new profile.
        Return FP.ToBase64String()
    End Function

    '~~> Returns a string representation of the profile.
    Public Overloads Overrides Function ToString() As String
        Return FP.ToString()
    End Function

    '~~> Writes this profile to disk.
    Public Sub WriteToDisk()
        FP.WriteToDisk()
    End Sub

End Class
