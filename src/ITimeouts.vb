' Presents Selenium's TimeSpan timeouts as whole seconds so COM callers can read and write them as
' plain integers. Every property forwards straight to the object in IT, which IOptions.Timeouts
' fills; using a property before IT is set fails.
Imports System.Runtime.InteropServices
<ComClass(InterfaceShadows:=True)>
Public Class ITimeouts
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="F:OpenQA.Selenium.ITimeouts.*"]/*'/>
    Public IT As OpenQA.Selenium.ITimeouts = Nothing
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.AsynchronousJavaScript"]/*'/>
    Public Shadows Property AsynchronousJavaScript() As Integer
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.AsynchronousJavaScript.gAsynchronousJavaScript"]/*'/>
        Get
            ' TotalSeconds is a Double that is converted to Integer on return, so fractions are
            ' rounded away: a 1.6-second script timeout reads as 2, and 0.4 seconds reads as 0.
            Return IT.AsynchronousJavaScript.TotalSeconds
        End Get
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.AsynchronousJavaScript.sAsynchronousJavaScript"]/*'/>
        Set(ByVal value As Integer)
            ' Only whole seconds can be set, and 0 gives a zero TimeSpan. A sub-second value that
            ' is read back and written again therefore changes what the driver holds.
            IT.AsynchronousJavaScript = TimeSpan.FromSeconds(value)
        End Set
    End Property
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.ImplicitWait"]/*'/>
    Public Shadows Property ImplicitWait() As Integer
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.ImplicitWait.gImplicitWait"]/*'/>
        Get
            ' This uses the same rounding as the script timeout getter, so sub-second implicit
            ' waits cannot be seen exactly.
            Return IT.ImplicitWait.TotalSeconds
        End Get
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.ImplicitWait.sImplicitWait"]/*'/>
        Set(ByVal value As Integer)
            IT.ImplicitWait = TimeSpan.FromSeconds(value)
        End Set
    End Property
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.PageLoad"]/*'/>
    Public Shadows Property PageLoad() As Integer
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.PageLoad.gPageLoad"]/*'/>
        Get
            Return IT.PageLoad.TotalSeconds
        End Get
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.PageLoad.sPageLoad"]/*'/>
        Set(ByVal value As Integer)
            IT.PageLoad = TimeSpan.FromSeconds(value)
        End Set
    End Property
End Class
