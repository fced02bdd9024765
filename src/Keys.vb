Imports System.Runtime.InteropServices
Imports OpenQA.Selenium

''' <summary>
''' Exposes Selenium's special key strings to COM callers, who join them with text before sending it
''' to an element. For example, Control followed by "a" selects all. No state is held, so one
''' instance can be shared.
''' </summary>
<ComClass(InterfaceShadows:=True)>
Public Class Keys
    ''' <summary>
    ''' Each getter returns the library value at call time, so nothing is copied or cached here.
    ''' </summary>
    Public Shadows ReadOnly Property Add As String
        Get
            ' The library name is written out in full because, inside this class, the bare name
            ' Keys refers to this class and not to the Selenium one, so each getter below uses the
            ' same qualified form.
            Return OpenQA.Selenium.Keys.Add
        End Get
    End Property

    ''' <summary>
    ''' Alt, Control and Shift are modifiers: they stay pressed for the rest of the string being
    ''' sent unless released by the Null key.
    ''' </summary>
    Public Shadows ReadOnly Property Alt As String
        Get
            ' The value is an ordinary string, so a COM caller joins it with text, as in Alt &
            ' "f", and the whole result goes out in one send.
            Return OpenQA.Selenium.Keys.Alt
        End Get
    End Property

    ''' <summary>
    ''' Being ReadOnly, this property and every other one here gets only a getter on the COM
    ''' interface that ComClass generates, so a macro cannot overwrite a key value.
    ''' </summary>
    Public Shadows ReadOnly Property ArrowDown As String
        Get
            ' ArrowDown and Down each read their own library field; this class adds no mapping of
            ' its own between the two names.
            Return OpenQA.Selenium.Keys.ArrowDown
        End Get
    End Property

    Public Shadows ReadOnly Property ArrowLeft As String
        Get
            Return OpenQA.Selenium.Keys.ArrowLeft
        End Get
    End Property

    Public Shadows ReadOnly Property ArrowRight As String
        Get
            Return OpenQA.Selenium.Keys.ArrowRight
        End Get
    End Property

    Public Shadows ReadOnly Property ArrowUp As String
        Get
            Return OpenQA.Selenium.Keys.ArrowUp
        End Get
    End Property

    Public Shadows ReadOnly Property Backspace As String
        Get
            ' Repeating the string repeats the key: Backspace & Backspace & Backspace presses it
            ' three times in one send.
            Return OpenQA.Selenium.Keys.Backspace
        End Get
    End Property

    Public Shadows ReadOnly Property Cancel As String
        Get
            ' Cancel, Clear, Help and Pause are passed through like any other key; how they act is
            ' up to the browser and the page, not to this class.
            Return OpenQA.Selenium.Keys.Cancel
        End Get
    End Property

    Public Shadows ReadOnly Property Clear As String
        Get
            Return OpenQA.Selenium.Keys.Clear
        End Get
    End Property

    Public Shadows ReadOnly Property Command As String
        Get
            ' Command combines like the other modifiers, as in Command & "c", and stays held until
            ' the end of the string or a Null.
            Return OpenQA.Selenium.Keys.Command
        End Get
    End Property

    Public Shadows ReadOnly Property Control As String
        Get
            ' With Control & "a" & Null & "x", Control is held only for "a"; the Null string
            ' releases it, so "x" is typed as plain text.
            Return OpenQA.Selenium.Keys.Control
        End Get
    End Property

    ''' <summary>
    ''' Decimal, End, Null and Return are VB keywords and need brackets to be used as member names.
    ''' </summary>
    Public Shadows ReadOnly Property [Decimal] As String
        Get
            ' Only the declaration needs brackets; after the dot in OpenQA.Selenium.Keys.Decimal a
            ' keyword is read as a member name, which also holds for End, Null and Return below.
            Return OpenQA.Selenium.Keys.Decimal
        End Get
    End Property

    Public Shadows ReadOnly Property Delete As String
        Get
            Return OpenQA.Selenium.Keys.Delete
        End Get
    End Property

    Public Shadows ReadOnly Property Divide As String
        Get
            ' Divide, Multiply, Subtract, Add, Decimal and Separator are library key strings, not
            ' the plain "/", "*", "-", "+" or "." characters, so a page may see a different key
            ' for each.
            Return OpenQA.Selenium.Keys.Divide
        End Get
    End Property

    ''' <summary>
    ''' Down, Left, Right and Up are kept alongside the Arrow names so either spelling works from a
    ''' macro.
    ''' </summary>
    Public Shadows ReadOnly Property Down As String
        Get
            Return OpenQA.Selenium.Keys.Down
        End Get
    End Property

    Public Shadows ReadOnly Property [End] As String
        Get
            ' End is returned as the library value, so End & "x" presses End and then types "x" in
            ' the same send.
            Return OpenQA.Selenium.Keys.End
        End Get
    End Property

    Public Shadows ReadOnly Property Enter As String
        Get
            Return OpenQA.Selenium.Keys.Enter
        End Get
    End Property

    Public Shadows ReadOnly Property Equal As String
        Get
            Return OpenQA.Selenium.Keys.Equal
        End Get
    End Property

    Public Shadows ReadOnly Property Escape As String
        Get
            ' Escape is sent as a key press inside the string; it does not stop the rest of the
            ' string from being sent.
            Return OpenQA.Selenium.Keys.Escape
        End Get
    End Property

    Public Shadows ReadOnly Property F1 As String
        Get
            ' The function keys are declared in text order, F1, F10, F11, F12, then F2 to F9; the
            ' order has no effect on what each getter returns.
            Return OpenQA.Selenium.Keys.F1
        End Get
    End Property

    Public Shadows ReadOnly Property F10 As String
        Get
            Return OpenQA.Selenium.Keys.F10
        End Get
    End Property

    Public Shadows ReadOnly Property F11 As String
        Get
            Return OpenQA.Selenium.Keys.F11
        End Get
    End Property

    Public Shadows ReadOnly Property F12 As String
        Get
            Return OpenQA.Selenium.Keys.F12
        End Get
    End Property

    Public Shadows ReadOnly Property F2 As String
        Get
            Return OpenQA.Selenium.Keys.F2
        End Get
    End Property

    Public Shadows ReadOnly Property F3 As String
        Get
            Return OpenQA.Selenium.Keys.F3
        End Get
    End Property

    Public Shadows ReadOnly Property F4 As String
        Get
            Return OpenQA.Selenium.Keys.F4
        End Get
    End Property

    Public Shadows ReadOnly Property F5 As String
        Get
            Return OpenQA.Selenium.Keys.F5
        End Get
    End Property

    Public Shadows ReadOnly Property F6 As String
        Get
            Return OpenQA.Selenium.Keys.F6
        End Get
    End Property

    Public Shadows ReadOnly Property F7 As String
        Get
            Return OpenQA.Selenium.Keys.F7
        End Get
    End Property

    Public Shadows ReadOnly Property F8 As String
        Get
            Return OpenQA.Selenium.Keys.F8
        End Get
    End Property

    Public Shadows ReadOnly Property F9 As String
        Get
            Return OpenQA.Selenium.Keys.F9
        End Get
    End Property

    Public Shadows ReadOnly Property Help As String
        Get
            Return OpenQA.Selenium.Keys.Help
        End Get
    End Property

    Public Shadows ReadOnly Property Home As String
        Get
            Return OpenQA.Selenium.Keys.Home
        End Get
    End Property

    Public Shadows ReadOnly Property Insert As String
        Get
            ' Insert, Home and the other editing keys take effect on whatever element receives the
            ' send.
            Return OpenQA.Selenium.Keys.Insert
        End Get
    End Property

    Public Shadows ReadOnly Property Left As String
        Get
            ' Left reads its own library field beside ArrowLeft, so both names stay available to
            ' macros.
            Return OpenQA.Selenium.Keys.Left
        End Get
    End Property

    ''' <summary>
    ''' LeftAlt, LeftControl and LeftShift sit beside Alt, Control and Shift so macros can use
    ''' either name.
    ''' </summary>
    Public Shadows ReadOnly Property LeftAlt As String
        Get
            Return OpenQA.Selenium.Keys.LeftAlt
        End Get
    End Property

    Public Shadows ReadOnly Property LeftControl As String
        Get
            Return OpenQA.Selenium.Keys.LeftControl
        End Get
    End Property

    Public Shadows ReadOnly Property LeftShift As String
        Get
            Return OpenQA.Selenium.Keys.LeftShift
        End Get
    End Property

    ''' <summary>
    ''' Meta and Command are both offered so macros can use the name that matches the platform they
    ''' target.
    ''' </summary>
    Public Shadows ReadOnly Property Meta As String
        Get
            Return OpenQA.Selenium.Keys.Meta
        End Get
    End Property

    Public Shadows ReadOnly Property Multiply As String
        Get
            Return OpenQA.Selenium.Keys.Multiply
        End Get
    End Property

    Public Shadows ReadOnly Property [Null] As String
        Get
            ' Null is the key that releases the modifiers held so far in a send, which is what
            ' lets a string press Shift or Control for only part of its text.
            Return OpenQA.Selenium.Keys.Null
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad0 As String
        Get
            ' NumberPad0 to NumberPad9 are separate getters rather than one indexed property, so a
            ' macro names the digit directly, as in NumberPad5.
            Return OpenQA.Selenium.Keys.NumberPad0
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad1 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad1
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad2 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad2
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad3 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad3
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad4 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad4
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad5 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad5
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad6 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad6
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad7 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad7
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad8 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad8
        End Get
    End Property

    Public Shadows ReadOnly Property NumberPad9 As String
        Get
            Return OpenQA.Selenium.Keys.NumberPad9
        End Get
    End Property

    Public Shadows ReadOnly Property PageDown As String
        Get
            ' PageDown and PageUp are single key presses; to move several pages a caller repeats
            ' the string, as in PageDown & PageDown.
            Return OpenQA.Selenium.Keys.PageDown
        End Get
    End Property

    Public Shadows ReadOnly Property PageUp As String
        Get
            Return OpenQA.Selenium.Keys.PageUp
        End Get
    End Property

    Public Shadows ReadOnly Property Pause As String
        Get
            Return OpenQA.Selenium.Keys.Pause
        End Get
    End Property

    ''' <summary>
    ''' Return and Enter are separate keys in Selenium, so pages that tell them apart can react
    ''' differently to each.
    ''' </summary>
    Public Shadows ReadOnly Property [Return] As String
        Get
            ' Both the bracketed name and the library member are read at call time, so Return here
            ' always matches the Selenium field of the same name.
            Return OpenQA.Selenium.Keys.Return
        End Get
    End Property

    Public Shadows ReadOnly Property Right As String
        Get
            Return OpenQA.Selenium.Keys.Right
        End Get
    End Property

    Public Shadows ReadOnly Property Semicolon As String
        Get
            ' Semicolon and Equal are library key strings, not the plain ";" and "=" characters,
            ' so they may reach the page as different keys.
            Return OpenQA.Selenium.Keys.Semicolon
        End Get
    End Property

    Public Shadows ReadOnly Property Separator As String
        Get
            Return OpenQA.Selenium.Keys.Separator
        End Get
    End Property

    Public Shadows ReadOnly Property Shift As String
        Get
            ' Shift & "abc" sends the letters with Shift held, since Shift stays down for the rest
            ' of the string unless a Null follows.
            Return OpenQA.Selenium.Keys.Shift
        End Get
    End Property

    Public Shadows ReadOnly Property Space As String
        Get
            ' Space is a key string in its own right; a literal " " in the text is a separate,
            ' plain character.
            Return OpenQA.Selenium.Keys.Space
        End Get
    End Property

    Public Shadows ReadOnly Property Subtract As String
        Get
            Return OpenQA.Selenium.Keys.Subtract
        End Get
    End Property

    Public Shadows ReadOnly Property Tab As String
        Get
            ' Tab may move focus, so text joined after it in the same send may land in another
            ' element.
            Return OpenQA.Selenium.Keys.Tab
        End Get
    End Property

    Public Shadows ReadOnly Property Up As String
        Get
            ' Like every getter here, Up reads the library value on each call and holds nothing
            ' between calls, so one shared instance serves all callers.
            Return OpenQA.Selenium.Keys.Up
        End Get
    End Property
End Class
