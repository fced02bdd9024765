''' <summary>
''' The five browsers whose drivers can't be had here, through their services and options, on the driver stand-in
''' that stubs/ builds into one folder under each driver's file name.
''' </summary>
Public Class StandInTests

    ''' <summary>
    ''' The stubs project's build output, reached from the test binaries' folder four levels up.
    ''' </summary>
    Private Shared ReadOnly StandIns As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/bin/Debug/net48"))

    <Theory>
    <InlineData("Edge", "MicrosoftWebDriver.exe")>
    <InlineData("Firefox", "geckodriver")>
    <InlineData("InternetExplorer", "IEDriverServer.exe")>
    <InlineData("Opera", "operadriver.exe")>
    <InlineData("Safari", "safaridriver")>
    Sub ServiceAndSessionOnTheStandIn(browser As String, fileName As String)
        Dim service = CreateObject("SeleniumBasic." & browser & "DriverService")
        service.CreateDefaultService(StandIns, fileName)
        service.Port = FreePort()
        If browser <> "Opera" Then
            service.Start()
            Assert.True(service.IsRunning)
            ' /proc/<pid>/cmdline shows that the service started the file under the given driver
            ' name.
            Assert.Contains(fileName, IO.File.ReadAllText("/proc/" & service.ProcessId & "/cmdline"))
            service.Dispose()
            Assert.False(service.IsRunning)
        End If

        ' Without a file name, the service looks in the folder for its driver's default name.
        service.CreateDefaultService(StandIns)
        service.Port = FreePort()
        Dim options = CreateObject("SeleniumBasic." & browser & "Options")
        options.AcceptInsecureCertificates = True
        Dim driver = CreateObject("SeleniumBasic.IWebDriver")
        CallByName(driver, "Start" & browser, CallType.Method, service, options)
        Dim standIn As Integer = service.ProcessId
        driver.Navigate().GoToUrl(Root & "index.html")
        Assert.Equal("Index", driver.Title)
        driver.FindElementById("box").SendKeys("!")
        Assert.Equal("start!", driver.FindElementById("box").GetAttribute("value"))
        driver.Quit()
        Assert.False(service.IsRunning)
        WaitFor(Function() Not IO.Directory.Exists("/proc/" & standIn) And Process.GetProcessesByName("chromedriver").Length = 0)
    End Sub

End Class
