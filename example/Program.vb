''' <summary>
''' Plays a macro's part: opens the page it is given (an address or a file path) in headless Chrome
''' and prints the page title and the text of each link.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim options = CreateObject("SeleniumBasic.ChromeOptions")
        options.AddArgument("--headless=new")
        options.AddArgument("--no-sandbox")
        Dim driver = CreateObject("SeleniumBasic.IWebDriver")
        driver.StartChrome(options)
        Try
            Dim page As String = args(0)
            If IO.File.Exists(page) Then page = New Uri(IO.Path.GetFullPath(page)).AbsoluteUri
            driver.Navigate().GoToUrl(page)
            Console.WriteLine(driver.Title)
            For Each link In driver.FindElementsByTagName("a")
                Console.WriteLine(link.Text)
            Next
        Finally
            driver.Quit()
        End Try
    End Sub
End Module
