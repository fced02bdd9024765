Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)>
Public Class ICookieJar

    ''' <summary>
    ''' ICJ starts as Nothing and must be assigned before any method here is used.
    ''' </summary>
    Public ICJ As OpenQA.Selenium.ICookieJar = Nothing

    Public Function AllCookies() As Cookie()
        ' Ret_Jar is walked twice, first by Count to size the array and then by For Each to fill
        ' it.
        Dim Ret_Jar As Collections.Generic.IEnumerable(Of OpenQA.Selenium.Cookie) = ICJ.AllCookies()
        Dim Count As Integer = 0
        ' The upper bound is Count - 1. An empty jar gives a zero-length array, and three cookies
        ' give bounds 0 to 2.
        Dim FinCookie(Ret_Jar.Count - 1) As Cookie
        For Each cook As OpenQA.Selenium.Cookie In Ret_Jar
            FinCookie(Count) = New Cookie
            FinCookie(Count).Ck = cook
            Count += 1
        Next
        Return FinCookie
    End Function

    Public Function GetCookieNamed(ByVal name As String) As Cookie
        Dim Cook As New Cookie
        ' A new wrapper is returned even when no cookie matches. Ck then holds whatever
        ' GetCookieNamed returned.
        Cook.Ck = ICJ.GetCookieNamed(name)
        Return Cook
    End Function

    Public Sub AddCookie(ByVal CK As Cookie)
        ICJ.AddCookie(CK.Ck)
    End Sub

    Public Sub DeleteCookie(ByVal CK As Cookie)
        ICJ.DeleteCookie(CK.Ck)
    End Sub

    Public Sub DeleteCookieNamed(ByVal name As String)
        ICJ.DeleteCookieNamed(name)
    End Sub

    Public Sub DeleteAllCookies()
        ICJ.DeleteAllCookies()
    End Sub

End Class
