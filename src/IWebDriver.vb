''' <summary>
''' Wraps a Selenium IWebDriver: a Start method starts a browser, and the other members reach it.
''' </summary>
<ComClass(InterfaceShadows:=True)>
Public Class IWebDriver

    ''' <summary>
    ''' Nothing until a Start method runs. Every other member dereferences it.
    ''' </summary>
    Public IWD As OpenQA.Selenium.IWebDriver = Nothing

    ''' <summary>
    ''' Starts Chrome with the given options, or a new ChromeOptions wrapper's, on Selenium's default
    ''' service, which finds chromedriver beside the program or on PATH.
    ''' </summary>
    Public Sub StartChrome(Optional ByVal options As ChromeOptions = Nothing)
        ' When the caller passes no options, a fresh ChromeOptions wrapper supplies the defaults.
        ' Its CO field is the Selenium object that ChromeDriver receives.
        If options Is Nothing Then options = New ChromeOptions
        ' This replaces any driver that an earlier Start call stored, without quitting it first.
        ' Call Quit on the old session before starting another.
        IWD = New OpenQA.Selenium.Chrome.ChromeDriver(options.CO)
    End Sub

    ''' <summary>
    ''' Each of these starts its browser on the given service and options. Without a service, Selenium's default one,
    ''' which looks for its driver file itself; without options, a new wrapper's.
    ''' </summary>
    Public Sub StartEdge(Optional ByVal service As EdgeDriverService = Nothing, Optional ByVal options As EdgeOptions = Nothing)
        ' In a one-line If, both statements after Then belong to the Then clause. So
        ' CreateDefaultService runs only on the wrapper created here, and a service the caller
        ' passes in is used as it stands.
        If service Is Nothing Then service = New EdgeDriverService : service.CreateDefaultService()
        If options Is Nothing Then options = New EdgeOptions
        ' EDS and EO are the Selenium objects the two wrappers hold. The other Start methods below
        ' follow the same three steps with their own browser's fields.
        IWD = New OpenQA.Selenium.Edge.EdgeDriver(service.EDS, options.EO)
    End Sub

    Public Sub StartFirefox(Optional ByVal service As FirefoxDriverService = Nothing, Optional ByVal options As FirefoxOptions = Nothing)
        If service Is Nothing Then service = New FirefoxDriverService : service.CreateDefaultService()
        If options Is Nothing Then options = New FirefoxOptions
        IWD = New OpenQA.Selenium.Firefox.FirefoxDriver(service.FDS, options.FO)
    End Sub

    Public Sub StartInternetExplorer(Optional ByVal service As InternetExplorerDriverService = Nothing, Optional ByVal options As InternetExplorerOptions = Nothing)
        If service Is Nothing Then service = New InternetExplorerDriverService : service.CreateDefaultService()
        If options Is Nothing Then options = New InternetExplorerOptions
        IWD = New OpenQA.Selenium.IE.InternetExplorerDriver(service.IEDS, options.IEO)
    End Sub

    Public Sub StartOpera(Optional ByVal service As OperaDriverService = Nothing, Optional ByVal options As OperaOptions = Nothing)
        If service Is Nothing Then service = New OperaDriverService : service.CreateDefaultService()
        If options Is Nothing Then options = New OperaOptions
        IWD = New OpenQA.Selenium.Opera.OperaDriver(service.ODS, options.OO)
    End Sub

    Public Sub StartSafari(Optional ByVal service As SafariDriverService = Nothing, Optional ByVal options As SafariOptions = Nothing)
        If service Is Nothing Then service = New SafariDriverService : service.CreateDefaultService()
        If options Is Nothing Then options = New SafariOptions
        IWD = New OpenQA.Selenium.Safari.SafariDriver(service.SDS, options.SO)
    End Sub

    Public Property Url As String
        Get
            ' Reading gives the current page's address. Setting it makes Selenium navigate, as the
            ' tests do with Driver.Url = Root & "page2.html".
            Return IWD.Url
        End Get
        Set(ByVal value As String)
            IWD.Url = value
        End Set
    End Property

    Public ReadOnly Property Title As String
        Get
            Return IWD.Title
        End Get
    End Property

    Public ReadOnly Property PageSource As String
        Get
            Return IWD.PageSource
        End Get
    End Property

    Public ReadOnly Property CurrentWindowHandle As String
        Get
            Return IWD.CurrentWindowHandle
        End Get
    End Property

    Public ReadOnly Property WindowHandles As String()
        Get
            ' ToArray copies the driver's handle collection into a plain String array. The caller
            ' gets a snapshot that windows opened or closed later do not change.
            Return IWD.WindowHandles.ToArray
        End Get
    End Property

    Public Sub Close()
        ' This closes only the current window and leaves the session open. After it, the caller
        ' must SwitchTo another window before using the driver again.
        IWD.Close()
    End Sub

    Public Sub Quit()
        ' This ends the whole session. IWD still holds the ended driver, so a Start method must
        ' run before the wrapper is used again.
        IWD.Quit()
    End Sub

    Public Function Navigate() As INavigation
        Dim retV As New INavigation
        ' Each call wraps the driver's navigation object in a new INavigation. A kept wrapper goes
        ' on working after the page changes.
        retV.INg = IWD.Navigate()
        Return retV
    End Function

    Public Function Manage() As IOptions
        Dim retV As New IOptions
        retV.IOp = IWD.Manage()
        Return retV
    End Function

    Public Function SwitchTo() As ITargetLocator
        Dim retV As New ITargetLocator
        retV.ITL = IWD.SwitchTo()
        Return retV
    End Function

    ''' <summary>
    ''' As IWebElement's: WE gets a new wrapper for the match, or Nothing when nothing matches; other
    ''' driver errors reach the caller.
    ''' </summary>
    Private Sub FindElement(ByVal by As OpenQA.Selenium.By)
        ' The new wrapper is made before the lookup, so a successful find only fills in its IWE
        ' field.
        WE = New IWebElement
        Try
            WE.IWE = IWD.FindElement(by)
        Catch e As OpenQA.Selenium.NoSuchElementException
            ' A missing element leaves WE as Nothing instead of raising an error. Callers test for
            ' Nothing, as the tests do with Assert.Null.
            WE = Nothing
        End Try
    End Sub

    Public Function FindElementByClassName(ByVal className As String) As IWebElement
        FindElement(OpenQA.Selenium.By.ClassName(className))
        ' WE is shared module state that the next find or ActiveElement call replaces. Each finder
        ' therefore returns it straight after FindElement, with no other lookup in between.
        Return WE
    End Function

    Public Function FindElementByCssSelector(ByVal cssSelector As String) As IWebElement
        FindElement(OpenQA.Selenium.By.CssSelector(cssSelector))
        Return WE
    End Function

    Public Function FindElementById(ByVal id As String) As IWebElement
        FindElement(OpenQA.Selenium.By.Id(id))
        Return WE
    End Function

    Public Function FindElementByLinkText(ByVal linkText As String) As IWebElement
        FindElement(OpenQA.Selenium.By.LinkText(linkText))
        Return WE
    End Function

    Public Function FindElementByName(ByVal name As String) As IWebElement
        FindElement(OpenQA.Selenium.By.Name(name))
        Return WE
    End Function

    Public Function FindElementByPartialLinkText(ByVal partialLinkText As String) As IWebElement
        FindElement(OpenQA.Selenium.By.PartialLinkText(partialLinkText))
        Return WE
    End Function

    Public Function FindElementByTagName(ByVal tagName As String) As IWebElement
        FindElement(OpenQA.Selenium.By.TagName(tagName))
        Return WE
    End Function

    Public Function FindElementByXPath(ByVal xpath As String) As IWebElement
        FindElement(OpenQA.Selenium.By.XPath(xpath))
        Return WE
    End Function

    Public Function FindElementsByClassName(ByVal className As String) As IWebElement()
        ' FindElements gives an empty collection when nothing matches, so the result is a
        ' zero-length array, never Nothing. These finders leave WE untouched.
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.ClassName(className)))
    End Function

    Public Function FindElementsByCssSelector(ByVal cssSelector As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.CssSelector(cssSelector)))
    End Function

    Public Function FindElementsById(ByVal id As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.Id(id)))
    End Function

    Public Function FindElementsByLinkText(ByVal linkText As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.LinkText(linkText)))
    End Function

    Public Function FindElementsByName(ByVal Name As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.Name(Name)))
    End Function

    Public Function FindElementsByPartialLinkText(ByVal partialLinkText As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.PartialLinkText(partialLinkText)))
    End Function

    Public Function FindElementsByTagName(ByVal tagName As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.TagName(tagName)))
    End Function

    Public Function FindElementsByXPath(ByVal xpath As String) As IWebElement()
        Return IEnumerable2Array(IWD.FindElements(OpenQA.Selenium.By.XPath(xpath)))
    End Function

End Class
