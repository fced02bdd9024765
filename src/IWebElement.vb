' Wraps a single Selenium web element in a COM-visible class so that COM clients can read its
' state, act on it, search beneath it and drive it as a select list. Almost every member forwards
' to the wrapped IWE element, so IWE must be assigned before any call. Single-element searches go
' through the private FindElement, which leaves its result in WE for the public FindElementBy
' methods to return. Multi-element searches and option lists are converted to arrays of wrappers
' by IEnumerable2Array. Select-list members rebuild a SelectElement through Bind before each use.
Option Explicit On
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium.Support.UI
Imports OpenQA.Selenium.Interactions


<ComClass(InterfaceShadows:=True)>
Public Class IWebElement

    ''' <summary>
    ''' The wrapped Selenium element. The find and option methods fill this field on the new
    ''' wrappers they return.
    ''' </summary>
    Public IWE As OpenQA.Selenium.IWebElement = Nothing

    Public ReadOnly Property Displayed As Boolean
        Get
            Return IWE.Displayed
        End Get
    End Property

    Public ReadOnly Property Enabled As Boolean
        Get
            Return IWE.Enabled
        End Get
    End Property

    Public ReadOnly Property Selected As Boolean
        Get
            Return IWE.Selected
        End Get
    End Property

    Public ReadOnly Property TagName As String
        Get
            Return IWE.TagName
        End Get
    End Property

    Public ReadOnly Property Text As String
        Get
            Return IWE.Text
        End Get
    End Property

    ''' <summary>
    ''' Copies the coordinates into a Utility.Position structure so COM callers get a plain value
    ''' instead of a Selenium point. IWE.Location is read once for each coordinate.
    ''' </summary>
    Public ReadOnly Property Location As Utility.Position
        Get
            Dim pos As Utility.Position
            pos.X = IWE.Location.X
            pos.Y = IWE.Location.Y
            Return pos
        End Get
    End Property

    ''' <summary>
    ''' Converts the size the same way as Location, reading IWE.Size once for Width and once for
    ''' Height.
    ''' </summary>
    Public ReadOnly Property Size As Utility.Size
        Get
            Dim sz As Utility.Size
            sz.Width = IWE.Size.Width
            sz.Height = IWE.Size.Height
            Return sz
        End Get
    End Property

    Public Function GetAttribute(ByVal attributeName As String) As String
        GetAttribute = IWE.GetAttribute(attributeName)
    End Function

    Public Function GetCssValue(ByVal propertyName As String) As String
        GetCssValue = IWE.GetCssValue(propertyName)
    End Function

    Public Sub Click()
        IWE.Click()
    End Sub

    Public Sub Clear()
        IWE.Clear()
    End Sub

    Public Sub SendKeys(ByVal text As String)
        IWE.SendKeys(text)
    End Sub

    Public Sub Submit()
        IWE.Submit()
    End Sub

    ''' <summary>
    ''' Puts a new wrapper in WE and fills it with the first match found beneath this element. On
    ''' NoSuchElementException, WE is set to Nothing, so a missing element gives the caller Nothing
    ''' instead of an error. Other exceptions still propagate.
    ''' </summary>
    Private Sub FindElement(ByVal by As OpenQA.Selenium.By)
        WE = New IWebElement
        Try
            WE.IWE = IWE.FindElement(by)
        Catch e As OpenQA.Selenium.NoSuchElementException
            WE = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads its result from the shared WE field that FindElement has just set. Every FindElementBy
    ''' method below relies on this same call-then-read order.
    ''' </summary>
    Public Function FindElementByClassName(ByVal className As String) As IWebElement
        FindElement(OpenQA.Selenium.By.ClassName(className))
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

    ''' <summary>
    ''' Searches only beneath this element and passes all matches to IEnumerable2Array to build the
    ''' returned array of wrappers. The other FindElementsBy methods differ only in the locator they
    ''' use.
    ''' </summary>
    Public Function FindElementsByClassName(ByVal className As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.ClassName(className)))
    End Function

    Public Function FindElementsByCssSelector(ByVal cssSelector As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.CssSelector(cssSelector)))
    End Function

    Public Function FindElementsById(ByVal id As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.Id(id)))
    End Function

    Public Function FindElementsByLinkText(ByVal linkText As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.LinkText(linkText)))
    End Function

    Public Function FindElementsByName(ByVal Name As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.Name(Name)))
    End Function

    Public Function FindElementsByPartialLinkText(ByVal partialLinkText As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.PartialLinkText(partialLinkText)))
    End Function

    Public Function FindElementsByTagName(ByVal tagName As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.TagName(tagName)))
    End Function

    Public Function FindElementsByXPath(ByVal xpath As String) As IWebElement()
        Return IEnumerable2Array(IWE.FindElements(OpenQA.Selenium.By.XPath(xpath)))
    End Function

    ''' <summary>
    ''' Casts the wrapped element to ITakesScreenshot and stores the captured image in the S field
    ''' of a new Screenshot wrapper.
    ''' </summary>
    Public Function GetScreenshot() As Screenshot
        GetScreenshot = New Screenshot()
        GetScreenshot.S = CType(IWE, OpenQA.Selenium.ITakesScreenshot).GetScreenshot()
    End Function

    ''' <summary>
    ''' Holds the select-list helper. It is replaced on every select-related call, so it never keeps
    ''' state between calls.
    ''' </summary>
    Dim SE As SelectElement

    ''' <summary>
    ''' Builds a new SelectElement from the current IWE each time, so the helper always matches the
    ''' wrapped element. Selenium's constructor throws if the element is not a select tag, which
    ''' makes every select member below fail for other elements.
    ''' </summary>
    Private Sub Bind()
        SE = New SelectElement(IWE)
    End Sub

    Public Sub DeselectByIndex(ByVal index As Integer)
        Bind()
        SE.DeselectByIndex(index)
    End Sub

    Public Sub DeselectByText(ByVal text As String)
        Bind()
        SE.DeselectByText(text)
    End Sub

    Public Sub DeselectByValue(ByVal value As String)
        Bind()
        SE.DeselectByValue(value)
    End Sub

    Public Sub DeselectAll()
        Bind()
        SE.DeselectAll()
    End Sub

    Public Sub SelectByIndex(ByVal index As Integer)
        Bind()
        SE.SelectByIndex(index)
    End Sub

    ''' <summary>
    ''' With partialMatch left at False, the option text must match exactly. Passing True allows a
    ''' match on part of the text.
    ''' </summary>
    Public Sub SelectByText(ByVal text As String, Optional ByVal partialMatch As Boolean = False)
        Bind()
        SE.SelectByText(text, partialMatch)
    End Sub

    Public Sub SelectByValue(ByVal value As String)
        Bind()
        SE.SelectByValue(value)
    End Sub

    ''' <summary>
    ''' This getter also calls Bind, so reading it on an element that is not a select list throws
    ''' instead of returning False.
    ''' </summary>
    Public ReadOnly Property IsMultiple As Boolean
        Get
            Bind()
            IsMultiple = SE.IsMultiple
        End Get
    End Property

    Public Function AllSelectedOptions() As IWebElement()
        Bind()
        Return IEnumerable2Array(SE.AllSelectedOptions.AsEnumerable)
    End Function

    ''' <summary>
    ''' Returns a wrapper for every option in the list, selected or not. AllSelectedOptions returns
    ''' only the selected ones.
    ''' </summary>
    Public Function Options() As IWebElement()
        Bind()
        Return IEnumerable2Array(SE.Options.AsEnumerable)
    End Function

    ''' <summary>
    ''' Wraps the first selected option. Selenium's SelectedOption throws NoSuchElementException
    ''' when nothing is selected, and this method does not catch it.
    ''' </summary>
    Public Function SelectedOption() As IWebElement
        SelectedOption = New IWebElement
        Bind()
        SelectedOption.IWE = SE.SelectedOption
    End Function

    ''' <summary>
    ''' Returns a new wrapper around the element that the SelectElement was built from, which is the
    ''' same element IWE already holds.
    ''' </summary>
    Public Function WrappedElement() As IWebElement
        WrappedElement = New IWebElement
        Bind()
        WrappedElement.IWE = SE.WrappedElement
    End Function
End Class
