''' <summary>
''' One headless Chrome, started through IWebDriver.StartChrome, for the tests of this class.
''' </summary>
Public Class Chrome
    Implements IDisposable

    ''' <summary>
    ''' The driver is made by ProgId and used through late binding, as a macro would use it. xUnit
    ''' builds one Chrome fixture for the whole class and disposes it after the last test, so every
    ''' test shares this browser session.
    ''' </summary>
    Public ReadOnly Driver As Object = CreateObject("SeleniumBasic.IWebDriver")

    Public Sub New()
        Dim options = CreateObject("SeleniumBasic.ChromeOptions")
        options.AddArgument("--headless=new")
        options.AddArgument("--no-sandbox")
        options.AddArgument("--disable-background-networking")
        ' The three arguments go into the wrapper's ChromeOptions, which StartChrome hands to
        ' ChromeDriver.
        Driver.StartChrome(options)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Quit ends the shared session and its chromedriver once the class's tests are done.
        Driver.Quit()
    End Sub

End Class

''' <summary>
''' Tests of what needs a browser, through IWebDriver and the wrappers it hands on, on the pages under pages/.
''' </summary>
Public Class ChromeTests
    Implements IClassFixture(Of Chrome)

    Private ReadOnly Driver As Object

    Public Sub New(chrome As Chrome)
        Driver = chrome.Driver
        ' xUnit builds a new ChromeTests for each test, so every test starts on index.html.
        ' Cookies, timeouts, window size and any extra windows carry over from earlier tests.
        Driver.Navigate().GoToUrl(Root & "index.html")
    End Sub

    <Fact>
    Sub NavigationMovesThroughHistory()
        ' One Navigate wrapper is kept across page changes, because it wraps the driver's
        ' navigation rather than a single page.
        Dim navigation = Driver.Navigate()
        Assert.Equal("Index", Driver.Title)
        Driver.Url = Root & "page2.html"
        Assert.Equal("Second", Driver.Title)
        Dim stamp As String = Driver.FindElementById("stamp").Text
        navigation.Refresh()
        ' The test expects the text of #stamp to differ on every load, so a changed value shows
        ' that Refresh really reloaded the page.
        Assert.NotEqual(stamp, Driver.FindElementById("stamp").Text)
        navigation.Back()
        Assert.Equal(Root & "index.html", Driver.Url)
        navigation.Forward()
        Assert.Equal("Second", Driver.Title)
        Assert.Contains("id=""stamp""", Driver.PageSource)
    End Sub

    <Fact>
    Sub FindingByEachStrategyFromDriverAndElement()
        ' Each row holds a strategy name, a query and the tag of the first match. For example,
        ' "FindElementBy" & "XPath" with //option[@value='b'] must find an option element.
        Dim strategies = {({"ClassName", "big", "h1"}), ({"CssSelector", "#head", "h1"}), ({"Id", "box", "input"}),
            ({"LinkText", "Second page", "a"}), ({"Name", "q", "input"}), ({"PartialLinkText", "new window", "a"}),
            ({"TagName", "select", "select"}), ({"XPath", "//option[@value='b']", "option"})}
        ' The second context is the body element, so the same finder names are also checked on
        ' IWebElement, searching inside an element.
        For Each context In {Driver, Driver.FindElementByTagName("body")}
            For Each s In strategies
                Assert.Equal(s(2), CallByName(context, "FindElementBy" & s(0), CallType.Method, s(1)).TagName)
                Dim found As Object() = CallByName(context, "FindElementsBy" & s(0), CallType.Method, s(1))
                Assert.Equal(s(2), found(0).TagName)
                ' XPath is given a path expression and the other strategies a plain word. Either
                ' query matches nothing on the page.
                Dim missing = If(s(0) = "XPath", "//missing", "missing")
                Assert.Null(CallByName(context, "FindElementBy" & s(0), CallType.Method, missing))
                Assert.Empty(CallByName(context, "FindElementsBy" & s(0), CallType.Method, missing))
            Next
        Next
        Assert.Equal(2, Driver.FindElementsByTagName("select").Length)
        ' Searching the whole page finds both selects, while searching inside #many finds only its
        ' own three options.
        Assert.Equal(3, Driver.FindElementById("many").FindElementsByTagName("option").Length)
    End Sub

    <Fact>
    Sub ElementActionsAndState()
        Dim box = Driver.FindElementById("box")
        Assert.Equal("start", box.GetAttribute("value"))
        box.Clear()
        ' The Backspace key sent after "abcd" deletes the last character typed, leaving "abc".
        box.SendKeys("abcd" & CreateObject("SeleniumBasic.Keys").Backspace)
        Assert.Equal("abc", box.GetAttribute("value"))
        Dim check = Driver.FindElementById("check")
        Assert.False(check.Selected)
        check.Click()
        Assert.True(check.Selected)
        Assert.False(Driver.FindElementById("off").Enabled)
        Assert.False(Driver.FindElementById("hidden").Displayed)
        Dim head = Driver.FindElementById("head")
        Assert.True(head.Displayed And head.Enabled)
        Assert.Equal({"h1", "Heading", "rgba(255, 0, 0, 1)"}, {head.TagName, head.Text, head.GetCssValue("color")})
        Assert.Equal(8, head.Location.X)
        Assert.True(head.Location.Y > 0 And head.Size.Width > 0 And head.Size.Height > 0)
        box.Submit()
        ' Submit sends the input's form, and the expected address shows the value "abc" under the
        ' name q on page2.html.
        Assert.Equal(Root & "page2.html?q=abc", Driver.Url)
    End Sub

    <Fact>
    Sub DropDownsSelectAndDeselect()
        Dim one = Driver.FindElementById("one")
        Assert.False(one.IsMultiple)
        Assert.Equal(3, one.Options().Length)
        ' Index 2 is the third option, Cherry.
        one.SelectByIndex(2)
        Assert.Equal("Cherry", one.SelectedOption().Text)
        one.SelectByText("Banana", True)
        Assert.Equal("Banana split", one.SelectedOption().Text)
        one.SelectByValue("1")
        Assert.Equal("Apple", one.SelectedOption().Text)
        Assert.Throws(Of OpenQA.Selenium.NoSuchElementException)(Sub() one.SelectByText("Banana"))
        Dim many = Driver.FindElementById("many")
        Assert.True(many.IsMultiple)
        many.SelectByIndex(0)
        many.SelectByText("Green")
        many.SelectByValue("c")
        ' In a multiple select, each Select call adds to the selection instead of replacing it,
        ' giving 3 selected options.
        Assert.Equal(3, many.AllSelectedOptions().Length)
        many.DeselectByIndex(0)
        ' Once index 0 is deselected, SelectedOption gives the first option still selected, which
        ' is Green.
        Assert.Equal("Green", many.SelectedOption().Text)
        many.DeselectByText("Green")
        many.DeselectByValue("c")
        Assert.Empty(many.AllSelectedOptions())
        many.SelectByIndex(1)
        many.DeselectAll()
        Assert.Empty(many.AllSelectedOptions())
        ' The select helpers work only on select elements, so calling one on an h1 throws.
        Assert.Throws(Of OpenQA.Selenium.Support.UI.UnexpectedTagNameException)(Sub() Driver.FindElementById("head").SelectByIndex(0))
    End Sub

    <Fact>
    Sub FramesWindowsAndAlerts()
        Dim switchTo = Driver.SwitchTo()
        ' Frame accepts an element, a name or id, or an index. Each of the three forms must enter
        ' the same inner frame.
        For Each frame In {Driver.FindElementById("inner"), "inner", 0}
            switchTo.Frame(frame)
            Assert.Equal("Inside", Driver.FindElementById("inside").Text)
            switchTo.DefaultContent()
            ' Back in the top document, the frame's element cannot be reached, so the finder gives
            ' Nothing.
            Assert.Null(Driver.FindElementById("inside"))
        Next
        Driver.FindElementById("box").Click()
        Assert.Equal("box", switchTo.ActiveElement().GetAttribute("id"))
        Dim main As String = Driver.CurrentWindowHandle
        Driver.FindElementById("popup").Click()
        Assert.Equal(2, Driver.WindowHandles.Length)
        ' WindowHandles comes back late-bound as Object, so it is cast to String() before LINQ can
        ' pick the handle that is not main.
        switchTo.Window(CType(Driver.WindowHandles, String()).First(Function(handle) handle <> main))
        ' The popup loads in its own time, so WaitFor polls its title instead of asserting it
        ' once.
        WaitFor(Function() Driver.Title = "Second")
        ' Close shuts only the popup. The driver must switch back to main before any further call,
        ' since its current window is gone.
        Driver.Close()
        switchTo.Window(main)
        Assert.Equal({main}, Driver.WindowHandles)
        ' With no alert open, Alert gives Nothing instead of throwing.
        Assert.Null(switchTo.Alert())
        Driver.FindElementById("alert").Click()
        Assert.Equal("Hello", switchTo.Alert().Text)
        switchTo.Alert().Accept()
        Driver.FindElementById("prompt").Click()
        switchTo.Alert().Sendkeys("Bob")
        switchTo.Alert().Accept()
        Assert.Equal("Bob", Driver.Title)
        Driver.FindElementById("prompt").Click()
        switchTo.Alert().Dismiss()
        ' The page puts the prompt's answer in the title. Dismissing the prompt yields JavaScript
        ' null, which shows as "null".
        Assert.Equal("null", Driver.Title)
    End Sub

    <Fact>
    Sub CookiesAreAddedReadAndDeleted()
        Dim jar = Driver.Manage().Cookies
        Dim cookies = {CreateObject("SeleniumBasic.Cookie"), CreateObject("SeleniumBasic.Cookie"), CreateObject("SeleniumBasic.Cookie")}
        cookies(0).Create("a", "1")
        Dim expiry = Today.AddDays(30)
        cookies(1).Create("b", "2", "", "/", expiry)
        cookies(2).Create("c", "3")
        For Each cookie In cookies
            jar.AddCookie(cookie)
        Next
        Assert.Equal(3, jar.AllCookies().Length)
        Dim read = jar.GetCookieNamed("b")
        Assert.Equal({"b", "2", "127.0.0.1", "/", expiry, False, False}, {read.Name, read.Value, read.Domain, read.Path, read.Expiry, read.Secure, read.IsHttpOnly})
        ' A cookie created from name and value alone gets #1/1/2000# as its expiry.
        Assert.Equal(#1/1/2000#, jar.GetCookieNamed("a").Expiry)
        jar.DeleteCookie(cookies(0))
        ' After deletion, GetCookieNamed still gives a wrapper, but its Ck field is Nothing.
        Assert.Null(jar.GetCookieNamed("a").Ck)
        jar.DeleteCookieNamed("b")
        ' Once a and b are deleted, only c remains.
        Assert.Equal("c", jar.AllCookies()(0).Name)
        jar.DeleteAllCookies()
        Assert.Empty(jar.AllCookies())
    End Sub

    <Fact>
    Sub TimeoutsAreSetAndReadInSeconds()
        Dim timeouts = Driver.Manage().Timeouts()
        timeouts.ImplicitWait = 2
        timeouts.PageLoad = 30
        timeouts.AsynchronousJavaScript = 5
        Assert.Equal({2, 30, 5}, {timeouts.ImplicitWait, timeouts.PageLoad, timeouts.AsynchronousJavaScript})
        ' The implicit wait goes back to 0 so that later lookups of missing elements in the shared
        ' session fail at once instead of waiting 2 seconds each.
        timeouts.ImplicitWait = 0
    End Sub

    <Fact>
    Sub WindowIsSizedPlacedAndMaximized()
        Dim window = Driver.Manage().Window
        window.SetSize(800, 600)
        Assert.Equal({800, 600}, {window.Size.Width, window.Size.Height})
        ' SetPositon is the wrapper's member name as it stands.
        window.SetPositon(10, 20)
        Assert.Equal({10, 20}, {window.Position.X, window.Position.Y})
        window.Maximize()
        ' Maximize is checked only against the size set before it, because the maximized size
        ' depends on the screen.
        Assert.True(window.Size.Width >= 800)
    End Sub

    <Fact>
    Sub ElementScreenshotIsSavedAndRead()
        Dim shot = Driver.FindElementById("head").GetScreenshot()
        Dim bytes As Byte() = shot.AsByteArray
        Assert.Equal(New Byte() {&H89, &H50, &H4E, &H47}, bytes.Take(4))
        ' AsBase64EncodedString must decode to exactly the same bytes as AsByteArray.
        Assert.Equal(bytes, Convert.FromBase64String(shot.AsBase64EncodedString))
        Dim file = IO.Path.GetTempFileName()
        shot.SaveAsFile(file, SeleniumBasic.Utility.ScreenshotImageFormat.Png)
        Assert.Equal(bytes.Take(4), IO.File.ReadAllBytes(file).Take(4))
        shot.SaveAsFile(file)
        ' Without a format, SaveAsFile writes a bitmap, whose file starts with "BM".
        Assert.Equal("BM", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(file), 0, 2))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Sub UtilityEqualsOnElements()
        Dim utility = CreateObject("SeleniumBasic.Utility")
        ' Equals is true for two wrappers of the same element, even when one was found by id and
        ' the other by tag.
        Assert.True(CallByName(utility, "Equals", CallType.Method, Driver.FindElementById("head"), Driver.FindElementByTagName("h1")))
        Assert.False(CallByName(utility, "Equals", CallType.Method, Driver.FindElementById("head"), Driver.FindElementById("box")))
    End Sub

End Class
