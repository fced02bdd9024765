' Exposes a Selenium alert to COM callers by forwarding each call to the alert held in IA.
Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)>
Public Class IAlert

    ''' <summary>
    ''' Must be assigned before any member is called, because it starts as Nothing.
    ''' </summary>
    Public IA As OpenQA.Selenium.IAlert = Nothing

    Public Sub Accept()
        IA.Accept()
    End Sub

    Public Sub Dismiss()
        IA.Dismiss()
    End Sub

    Public Sub Sendkeys(ByVal keysToSend As String)
        IA.SendKeys(keysToSend)
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return IA.Text
        End Get
    End Property

    Public Sub SetAuthenticationCredentials(ByVal userName As String, ByVal password As String)
        IA.SetAuthenticationCredentials(userName, password)
    End Sub

End Class
