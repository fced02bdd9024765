' Forwards window sizing and placement commands to the Selenium window held in IW. It converts the
' window's coordinates into the project's Utility position and size types for COM callers. The
' readers return copies, so changing them does not move the window; only SetPositon and SetSize
' write back.
Imports OpenQA.Selenium
Imports System.Drawing
Imports System.Runtime.InteropServices
<ComClass(InterfaceShadows:=True)>
Public Class IWindow
    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.IWindow.*"]/*'/>
    Public IW As OpenQA.Selenium.IWindow = Nothing

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.IWindow.FullScreen"]/*'/>
    Public Shadows  Sub FullScreen()
        IW.FullScreen()
    End Sub

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.IWindow.Maximize"]/*'/>
    Public Shadows  Sub Maximize()
        IW.Maximize()
    End Sub

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.IWindow.Minimize"]/*'/>
    Public Shadows  Sub Minimize()
        IW.Minimize()
    End Sub

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.IWindow.Position"]/*'/>
    Public Shadows ReadOnly Property Position() As Utility.Position
        Get
            Dim pos As New Utility.Position
            ' IW.Position is read separately for X and for Y, so a window moved between the two
            ' reads could yield mixed coordinates.
            pos.X = IW.Position.X
            pos.Y = IW.Position.Y
            Return pos
        End Get
    End Property

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.IWindow.Position"]/*'/>
    Public Shadows Sub SetPositon(ByVal X As Integer, ByVal Y As Integer)
        ' The new Point replaces both coordinates at once, so changing just one still requires
        ' passing the other.
        IW.Position = New Point(X, Y)
    End Sub

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="P:OpenQA.Selenium.IWindow.Size"]/*'/>
    Public Shadows ReadOnly Property Size() As Utility.Size
        Get
            Dim siz As New Utility.Size()
            siz.Width = IW.Size.Width
            siz.Height = IW.Size.Height
            Return siz
        End Get
    End Property

    ''' <include file='doc.xml' path='doc/Windows/Public/Member[@name="M:OpenQA.Selenium.IWindow.Size"]/*'/>
    Public Shadows Sub SetSize(ByVal Width As Integer, ByVal Height As Integer)
        ' Likewise, both dimensions are set together from the given integers.
        IW.Size = New System.Drawing.Size(Width, Height)
    End Sub

End Class
