' Collects helpers and shared types for COM clients: a blocking sleep, a two-argument equality
' test, the Position and Size structures, and the proxy-kind and image-format enums that Proxy and
' Screenshot convert by number.
Imports System
Imports System.Runtime.InteropServices

Imports Microsoft.VisualBasic

<ComClass(InterfaceShadows:=True)> _
Public Class Utility
    Public Sub Sleep(milliseconds AS Integer)
        ' Blocks the calling thread for the given number of milliseconds.
        System.Threading.Thread.Sleep(milliseconds)
    End Sub    
    ''' <summary>
    ''' Both arguments first pass through module1.GetInstance. Object.Equals then returns True when
    ''' both results are Nothing, False when only one is, and otherwise calls the first result's
    ''' Equals.
    ''' </summary>
    Public Overloads Function Equals(objA As Object, objB As object) as Boolean
        objA = module1.GetInstance(objA) : objB = module1.GetInstance(objB)
        Return Object.Equals(objA, objB)
    End Function

    Public Structure Position
        Public X As Integer
        Public Y As Integer
    End Structure

    ''' <summary>
    ''' Each name's explicit number is what the Proxy wrapper's Kind conversion relies on.
    ''' </summary>
    Public Enum ProxyKind 
         AutoDetect = 4
         Direct = 0
         Manual = 1
         ProxyAutoConfigure = 2
         System = 5
         Unspecified = 6
    End Enum 
    ''' <summary>
    ''' Screenshot.SaveAsFile passes these values on by number, with Bmp as its default.
    ''' </summary>
    Public Enum ScreenshotImageFormat 
         Png = 0
        Jpeg = 1
        Gif = 2
        Tiff = 3
        Bmp = 4
    End Enum 
    
    Public Structure Size
        Public Width As Integer
        Public Height as Integer
    End Structure

End Class
