' Forwards COM navigation calls to the Selenium navigation in INg, which starts as Nothing and
' must be assigned first.
Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)>
Public Class INavigation

    Public INg As OpenQA.Selenium.INavigation = Nothing

    Public Sub GoToUrl(ByVal url As String)
        INg.GoToUrl(url)
    End Sub

    Public Sub Back()
        INg.Back()
    End Sub

    Public Sub Forward()
        INg.Forward()
    End Sub

    Public Sub Refresh()
        INg.Refresh()
    End Sub

End Class
