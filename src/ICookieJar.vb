' Gives COM callers the cookie jar in ICJ, wrapping each Selenium cookie in a Cookie whose Ck
' field holds it, and passing Ck back on input.
Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)>
Public Class ICookieJar

    Public ICJ As OpenQA.Selenium.ICookieJar = Nothing

    Public Function AllCookies() As Cookie()
        ' jarCookies is walked twice, first by Count to size the array and then by For Each to fill
        ' it.
        Dim jarCookies As Collections.Generic.IEnumerable(Of OpenQA.Selenium.Cookie) = ICJ.AllCookies()
        Dim index As Integer = 0
        ' An upper bound of Count - 1 gives exactly Count slots, so an empty jar yields -1 and a
        ' zero-length array.
        Dim wrappers(jarCookies.Count - 1) As Cookie
        For Each jarCookie As OpenQA.Selenium.Cookie In jarCookies
            wrappers(index) = New Cookie
            wrappers(index).Ck = jarCookie
            index += 1
        Next
        Return wrappers
    End Function

    Public Function GetCookieNamed(ByVal name As String) As Cookie
        Dim cookie As New Cookie
        ' The wrapper is always created, so whatever the jar returns, even Nothing, lands in Ck.
        cookie.Ck = ICJ.GetCookieNamed(name)
        Return cookie
    End Function

    Public Sub AddCookie(ByVal cookie As Cookie)
        ICJ.AddCookie(cookie.Ck)
    End Sub

    Public Sub DeleteCookie(ByVal cookie As Cookie)
        ICJ.DeleteCookie(cookie.Ck)
    End Sub

    Public Sub DeleteCookieNamed(ByVal name As String)
        ICJ.DeleteCookieNamed(name)
    End Sub

    Public Sub DeleteAllCookies()
        ICJ.DeleteAllCookies()
    End Sub

End Class
