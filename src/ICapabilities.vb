' Wraps Selenium capabilities for COM callers; ToCapabilities in the options classes fills IC,
' which every member reads.
Imports OpenQA.Selenium

<ComClass(InterfaceShadows:=True)>
Public Class ICapabilities

    Public IC As OpenQA.Selenium.ICapabilities

    Public Function GetCapability(ByVal capability As String) As Object
        Return IC.GetCapability(capability)
    End Function

    Public Function HasCapability(ByVal capability As String) As Boolean
        Return IC.HasCapability(capability)
    End Function

    ''' <summary>
    ''' Without a modifier this property is still Public, the Visual Basic default for class
    ''' members.
    ''' </summary>
    ReadOnly Property Item(ByVal capabilityName As String) As Object
        Get
            Return IC.Item(capabilityName)
        End Get
    End Property

    Public Overloads Overrides Function ToString() As String
        Return IC.ToString()
    End Function

End Class
