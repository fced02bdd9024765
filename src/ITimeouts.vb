Imports System.Runtime.InteropServices
''' <summary>
''' Wraps a Selenium ITimeouts and exposes each timeout as whole seconds. IT must be set before any
''' member is used, which IOptions.Timeouts does.
''' </summary>
<ComClass(InterfaceShadows:=True)>
Public Class ITimeouts
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="F:OpenQA.Selenium.ITimeouts.*"]/*'/>
    Public IT As OpenQA.Selenium.ITimeouts = Nothing
    Dim TS1 As TimeSpan
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.AsynchronousJavaScript"]/*'/>
    Public Shadows Property AsynchronousJavaScript() As Integer
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.AsynchronousJavaScript.gAsynchronousJavaScript"]/*'/>
        Get
            TS1 = IT.AsynchronousJavaScript
            ' TotalSeconds is a Double and is rounded to an Integer on return, so a 0.4 s timeout
            ' reads back as 0 and a 2.6 s one as 3.
            Return TS1.TotalSeconds
        End Get
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.AsynchronousJavaScript.sAsynchronousJavaScript"]/*'/>
        Set(ByVal value As Integer)
            ' value is whole seconds, so 30 becomes a 30 s TimeSpan and sub-second timeouts cannot
            ' be set through this property.
            TS1 = TimeSpan.FromSeconds(value)
            IT.AsynchronousJavaScript = TS1
        End Set
    End Property
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.ImplicitWait"]/*'/>
    Public Shadows Property ImplicitWait() As Integer
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.ImplicitWait.gImplicitWait"]/*'/>
        Get
            TS1 = IT.ImplicitWait
            Return TS1.TotalSeconds
        End Get
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.ImplicitWait.sImplicitWait"]/*'/>
        Set(ByVal value As Integer)
            TS1 = TimeSpan.FromSeconds(value)
            IT.ImplicitWait = TS1
        End Set
    End Property
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.PageLoad"]/*'/>
    Public Shadows Property PageLoad() As Integer
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.PageLoad.gPageLoad"]/*'/>
        Get
            TS1 = IT.PageLoad
            Return TS1.TotalSeconds
        End Get
        ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.ITimeouts.PageLoad.sPageLoad"]/*'/>
        Set(ByVal value As Integer)
            TS1 = TimeSpan.FromSeconds(value)
            IT.PageLoad = TS1
        End Set
    End Property
End Class
