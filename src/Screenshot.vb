' Exposes a Selenium screenshot to COM clients, so they can save it to a file or read it as Base64
' text or as bytes.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices

<ComClass(InterfaceShadows:=True)> _
Public Class Screenshot

    ''' <summary>
    ''' Stays Nothing until other code assigns a library screenshot. Each member dereferences it and
    ''' throws a NullReferenceException while it is unset.
    ''' </summary>
    Public S as OpenQA.Selenium.Screenshot = Nothing
    ''' <summary>
    ''' format defaults to Bmp and is converted to the library's format by its numeric value.
    ''' </summary>
    Public Sub SaveAsFile(fileName As string, Optional format as Utility.ScreenshotImageFormat = Utility.ScreenshotImageFormat.Bmp)
        S.SaveAsFile(fileName, format)
    end Sub
    Public ReadOnly Property AsBase64EncodedString As string
        Get
            AsBase64EncodedString = S.AsBase64EncodedString
        end Get
    end Property 
    Public ReadOnly Property AsByteArray As byte()
        Get
            AsByteArray = s.AsByteArray
        end Get
    end Property 
end class
