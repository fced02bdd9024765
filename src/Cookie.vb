' Holds one Selenium cookie in Ck and exposes its fields read-only to COM clients. Ck starts as
' Nothing, so Create, or code that assigns Ck directly, must run before any property is read.
' Create picks one of four Selenium constructors according to which optional arguments were given.
Imports System.Runtime.InteropServices
Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)>
Public Class Cookie
    Public Ck As OpenQA.Selenium.Cookie = Nothing
    Public ReadOnly Property Domain As String
        Get
            Return Ck.Domain
        End Get
    End Property
    Public ReadOnly Property Expiry As DateTime
        Get
            ' A cookie without expiry gives #1/1/2000#, the value Create takes for "no expiry".
            Return Ck.Expiry.GetValueOrDefault(#1/1/2000#)
        End Get
    End Property
    Public ReadOnly Property IsHttpOnly As Boolean
        Get
            Return Ck.IsHttpOnly
        End Get
    End Property
    Public ReadOnly Property Name As String
        Get
            Return Ck.Name
        End Get
    End Property
    Public ReadOnly Property Path As String
        Get
            Return Ck.Path
        End Get
    End Property
    Public ReadOnly Property Secure As Boolean
        Get
            Return Ck.Secure
        End Get
    End Property
    Public ReadOnly Property Value As String
        Get
            Return Ck.Value
        End Get
    End Property
    ''' <summary>
    ''' Nothing counts as empty in these VB string comparisons. The optional arguments only take
    ''' effect in order: without a path, domain and expiry are ignored, and with a path but the
    ''' default expiry, domain is ignored. For example, Create("a", "b", domain:="d", path:="/")
    ''' keeps only the name, value and path.
    ''' </summary>
    Public Sub Create(name As String, value As String, Optional domain As String = "", Optional path As String = "", Optional expiry As DateTime = #1/1/2000#)
        If path = "" Then
            Ck = New OpenQA.Selenium.Cookie(name, value)
        Else
            If expiry = #1/1/2000# Then
                Ck = New OpenQA.Selenium.Cookie(name, value, path)
            Else
                If domain = "" Then
                    Ck = New OpenQA.Selenium.Cookie(name, value, path, expiry:=expiry)
                Else
                    Ck = New OpenQA.Selenium.Cookie(name, value, domain, path, expiry:=expiry)
                End If
            End If
        End If
    End Sub
End Class
