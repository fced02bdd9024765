' Wraps a Selenium options object for COM callers, handing out fresh wrappers for cookies,
' timeouts and the browser window. Each accessor builds a new wrapper and stores the matching
' Selenium object in that wrapper's public field, so IOp must be assigned before any member is
' used.
Imports System.Runtime.InteropServices
<ComClass(InterfaceShadows:=True)>
Public Class IOptions

    Public IOp As OpenQA.Selenium.IOptions = Nothing
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.IOptions.Cookies"]/*'/>
    Public Shadows ReadOnly Property Cookies() As ICookieJar
        Get
            Dim retV As New ICookieJar
            retV.ICJ = IOp.Cookies
            Return retV
        End Get
    End Property
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.IOptions.Timeouts"]/*'/>
    Public Shadows Function Timeouts() As ITimeouts
        Dim retV As New ITimeouts
        retV.IT = IOp.Timeouts
        Return retV
    End Function
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.IOptions.Window"]/*'/>
    Public Shadows ReadOnly Property Window() As IWindow

        Get
            Dim retV As New IWindow
            retV.IW = IOp.Window
            Return retV
        End Get
    End Property


End Class
