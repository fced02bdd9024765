' Exposes Selenium's frame, window, alert and focus switching to COM callers through the locator
' held in ITL, which must be assigned first. Results come back as wrapper objects whose public
' field receives the Selenium object.
Imports System.Runtime.InteropServices
<ComClass(InterfaceShadows:=True)>
Public Class ITargetLocator
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITargetLocator.ITargetLocator"]/*'/>
    Public ITL As OpenQA.Selenium.ITargetLocator = Nothing

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.ITargetLocator.DefaultContent"]/*'/>
    Public Shadows Sub DefaultContent()
        ITL.DefaultContent()
    End Sub
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.ITargetLocator.Frame-1"]/*'/>
    Public Shadows Sub Frame(identifier As Object)
        ' Branch order matters here: a string such as "2" goes to the name-or-id overload, and
        ' only non-string numerics reach the index overload. A Double such as 2.7 is rounded by
        ' CType, so it selects frame 3.
        If (TypeOf identifier Is IWebElement) Then
            ITL.Frame(CType(identifier, IWebElement).IWE)
        ElseIf (TypeOf identifier Is String) Then
            ITL.Frame(CType(identifier, String))
        ElseIf (IsNumeric(identifier)) Then
            ITL.Frame(CType(identifier, Integer))
        Else
            ' Any other type only shows this message and switches nothing.
            MsgBox("Invalid parameter type", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.ITargetLocator.Window"]/*'/>
    Public Shadows Sub Window(ByVal windowName As String)
        ITL.Window(windowName)
    End Sub
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.ITargetLocator.ActiveElement"]/*'/>
    Public Shadows Function ActiveElement() As IWebElement
        WE = New IWebElement
        WE.IWE = ITL.ActiveElement
        Return WE
    End Function
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.ITargetLocator.Alert"]/*'/>
    Public Shadows Function Alert() As IAlert
        Dim RetV As New IAlert
        ' Only a missing alert is absorbed, and it turns into a Nothing result; other exceptions
        ' still propagate to the caller.
        Try
            RetV.IA = ITL.Alert
        Catch ex As OpenQA.Selenium.NoAlertPresentException
            RetV = Nothing
        End Try
        Return RetV
    End Function
End Class
