''' <summary>
''' Shared helpers of the wrappers.
''' </summary>
Public Module Module1

    ''' <summary>
    ''' The element that the last FindElementBy* or ActiveElement call found; Nothing when none matched.
    ''' </summary>
    Public WE As IWebElement

    ''' <summary>
    ''' One new IWebElement wrapper per element, in order; a zero-length array for none.
    ''' </summary>
    Public Function IEnumerable2Array(elements As IEnumerable(Of OpenQA.Selenium.IWebElement)) As IWebElement()
        Return elements.Select(Function(e) New IWebElement With {.IWE = e}).ToArray()
    End Function

    ''' <summary>
    ''' For a wrapper of this library, the Selenium object it holds (its public field of a Selenium
    ''' type); any other value unchanged.
    ''' </summary>
    Public Function GetInstance(obj As Object) As Object
        If obj IsNot Nothing AndAlso obj.GetType().Assembly Is GetType(Module1).Assembly Then
            For Each f In obj.GetType().GetFields()
                If f.FieldType.Namespace.StartsWith("OpenQA.Selenium") Then Return f.GetValue(obj)
            Next
        End If
        Return obj
    End Function

End Module
