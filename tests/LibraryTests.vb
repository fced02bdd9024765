''' <summary>
''' Tests of what needs no browser, through objects made by ProgId and late binding, as a macro makes them.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Each row gives a ProgId, the expected browserName, a setting and its value, the capability
    ''' where that value appears, and the key inside that capability, or Nothing when the capability
    ''' is the value itself. For example, ChromeOptions.BinaryLocation "/usr/bin/chromium" appears
    ''' under goog:chromeOptions, key binary.
    ''' </summary>
    <Theory>
    <InlineData("ChromeOptions", "chrome", "BinaryLocation", "/usr/bin/chromium", "goog:chromeOptions", "binary")>
    <InlineData("EdgeOptions", "MicrosoftEdge", "UseInPrivateBrowsing", True, "ms:inPrivate", Nothing)>
    <InlineData("FirefoxOptions", "firefox", "BrowserExecutableLocation", "/opt/firefox", "moz:firefoxOptions", "binary")>
    <InlineData("InternetExplorerOptions", "internet explorer", "InitialBrowserUrl", "http://localhost/", "se:ieOptions", "initialBrowserUrl")>
    <InlineData("OperaOptions", "opera", "BinaryLocation", "/opt/opera", "operaOptions", "binary")>
    <InlineData("SafariOptions", "safari", "EnableAutomaticInspection", True, "safari:automaticInspection", Nothing)>
    Sub OptionsSettingsShowInCapabilitiesAndToString(progId As String, browser As String, setting As String, value As Object, capability As String, key As String)
        Dim options = CreateObject("SeleniumBasic." & progId)
        CallByName(options, setting, CallType.Let, value)
        Dim caps = options.ToCapabilities()
        Assert.Equal(browser, caps.GetCapability("browserName"))
        Assert.True(caps.HasCapability(capability))
        Dim actual = caps.GetCapability(capability)
        If key IsNot Nothing Then actual = actual(key)
        Assert.Equal(value, actual)
        Assert.Contains("""" & capability & """", options.ToString())
        ' CStr(True) is "True", but the options' text holds it in lower case, so both sides are
        ' lowered before comparing.
        Assert.Contains(LCase(CStr(value)), options.ToString())
    End Sub

    <Fact>
    Sub ProxySettingsAndKindRoundTripAndReachOptions()
        For Each kind In [Enum].GetValues(GetType(SeleniumBasic.Utility.ProxyKind))
            Dim plain = CreateObject("SeleniumBasic.Proxy")
            plain.Kind = kind
            Assert.Equal(kind, plain.Kind)
            ' GetInstance reaches the Selenium Proxy inside the wrapper, so each kind is checked
            ' both on the wrapper and on the Selenium object, by name.
            Assert.Equal(kind.ToString(), CType(SeleniumBasic.Module1.GetInstance(plain), OpenQA.Selenium.Proxy).Kind.ToString())
        Next
        Dim proxy = CreateObject("SeleniumBasic.Proxy")
        proxy.HttpProxy = "localhost:3128"
        proxy.SslProxy = "localhost:3129"
        proxy.AddBypassAddress("127.0.0.1")
        Assert.Equal("localhost:3128", proxy.HttpProxy)
        ' Setting HttpProxy alone makes the kind Manual.
        Assert.Equal(SeleniumBasic.Utility.ProxyKind.Manual, proxy.Kind)
        Dim options = CreateObject("SeleniumBasic.FirefoxOptions")
        options.Proxy = proxy
        Assert.Equal("localhost:3129", options.Proxy.SslProxy)
        Dim caps = options.ToCapabilities().GetCapability("proxy")
        Assert.Equal("manual", caps("proxyType"))
        Assert.Equal("localhost:3128", caps("httpProxy"))
        ' Bypass addresses appear in the capabilities as the noProxy array.
        Assert.Equal(New Object() {"127.0.0.1"}, caps("noProxy"))
    End Sub

    <Fact>
    Sub FirefoxProfileFromOwnFolderWritesPrefsAndZips()
        ' A random temp folder gives the profile a source of its own, holding one file to follow
        ' through the copy.
        Dim source = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        IO.File.WriteAllText(IO.Path.Combine(source, "own.txt"), "mine")
        Dim profile = CreateObject("SeleniumBasic.FirefoxProfile")
        profile.Create(source)
        profile.SetPreference("browser.startup.homepage", "about:blank")
        profile.WriteToDisk()
        Dim written As String = profile.ProfileDirectory
        ' WriteToDisk writes to a new directory rather than the source, yet that directory still
        ' holds own.txt.
        Assert.NotEqual(source, written)
        Assert.Contains("browser.startup.homepage", IO.File.ReadAllText(IO.Path.Combine(written, "user.js")))
        Assert.Equal("mine", IO.File.ReadAllText(IO.Path.Combine(written, "own.txt")))
        ' ToBase64String gives a zip of the written profile, so the decoded archive must hold both
        ' own.txt and user.js.
        Dim zip As New IO.Compression.ZipArchive(New IO.MemoryStream(Convert.FromBase64String(profile.ToBase64String())))
        Assert.Contains(zip.Entries, Function(e) e.FullName = "own.txt")
        Assert.Contains(zip.Entries, Function(e) e.FullName = "user.js")
        profile.Clean()
        IO.Directory.Delete(source, True)
    End Sub

    <Fact>
    Sub CookieCreateTakesEachBranch()
        Dim cookie = CreateObject("SeleniumBasic.Cookie")
        cookie.Create("a", "1", "example.com")
        ' The four Create calls trace the branches. Two or three arguments leave Domain and Path
        ' Nothing with expiry #1/1/2000#. A path sets Path but still drops the domain. Only all
        ' five arguments together with a non-empty domain keep the domain.
        Assert.Equal({"a", "1", Nothing, Nothing, #1/1/2000#}, {cookie.Name, cookie.Value, cookie.Domain, cookie.Path, cookie.Expiry})
        cookie.Create("b", "2", "example.com", "/p")
        Assert.Equal({Nothing, "/p", #1/1/2000#}, {cookie.Domain, cookie.Path, cookie.Expiry})
        cookie.Create("c", "3", "", "/p", #1/1/2030#)
        Assert.Equal({Nothing, "/p", #1/1/2030#}, {cookie.Domain, cookie.Path, cookie.Expiry})
        cookie.Create("d", "4", "example.com", "/q", #1/1/2030#)
        Assert.Equal({"example.com", "/q", #1/1/2030#}, {cookie.Domain, cookie.Path, cookie.Expiry})
    End Sub

    <Fact>
    Sub UtilityEqualsComparesWhatWrappersHold()
        Dim utility = CreateObject("SeleniumBasic.Utility")
        Dim options = CreateObject("SeleniumBasic.ChromeOptions")
        options.Proxy = CreateObject("SeleniumBasic.Proxy")
        ' Equals compares the Selenium objects the wrappers hold, so two reads of options.Proxy
        ' are equal and a fresh Proxy is not.
        Assert.True(CallByName(utility, "Equals", CallType.Method, options.Proxy, options.Proxy))
        Assert.False(CallByName(utility, "Equals", CallType.Method, options.Proxy, CreateObject("SeleniumBasic.Proxy")))
    End Sub

    <Theory>
    <InlineData("EdgeDriverService")>
    <InlineData("FirefoxDriverService")>
    <InlineData("InternetExplorerDriverService")>
    <InlineData("OperaDriverService")>
    <InlineData("SafariDriverService")>
    Sub ServiceWithoutDriverFileIsNotFound(progId As String)
        Dim service = CreateObject("SeleniumBasic." & progId)
        ' The temp folder holds no driver file, so creating the default service there throws.
        Assert.Throws(Of OpenQA.Selenium.DriverServiceNotFoundException)(Sub() service.CreateDefaultService(IO.Path.GetTempPath()))
    End Sub

End Class
