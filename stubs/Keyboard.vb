' Stand-in for the modifier keys of My.Computer.Keyboard (Visual Basic's run-time library), which
' fail here: under Mono they come from Control.ModifierKeys, which knows only the key events that
' reached this program's own windows, so Shift+Ctrl+Alt held before the start, or while another
' window has the focus, reads as up. This asks the X server for the state of the keyboard instead.
' Compiled into cytology2s (see its .vbproj); where no X server answers, the library's values stand.
Imports System.Runtime.InteropServices

Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly e_keyboard As New ServerKeyboard

        Public Shadows ReadOnly Property Keyboard() As ServerKeyboard
            Get
                Return e_keyboard
            End Get
        End Property
    End Class

    Friend Class ServerKeyboard
        Inherits Global.Microsoft.VisualBasic.Devices.Keyboard

        Private Const ShiftMask As UInteger = 1
        Private Const ControlMask As UInteger = 4
        Private Const Mod1Mask As UInteger = 8
        Private Shared display As IntPtr

        <DllImport("libX11.so.6")> _
        Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> _
        Private Shared Function XDefaultRootWindow(ByVal display As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> _
        Private Shared Function XQueryPointer(ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef child As IntPtr, ByRef rootX As Integer, ByRef rootY As Integer, ByRef winX As Integer, ByRef winY As Integer, ByRef mask As UInteger) As Boolean
        End Function

        Private Shared Function held(ByVal bit As UInteger, ByVal libraryValue As Boolean) As Boolean
            Try
                If display = IntPtr.Zero Then display = XOpenDisplay(IntPtr.Zero)
                If display = IntPtr.Zero Then Return libraryValue
                Dim root, child As IntPtr
                Dim x, y, wx, wy As Integer
                Dim mask As UInteger
                XQueryPointer(display, XDefaultRootWindow(display), root, child, x, y, wx, wy, mask)
                Return (mask And bit) <> 0
            Catch ex As DllNotFoundException
                Return libraryValue
            End Try
        End Function

        Public Shadows ReadOnly Property ShiftKeyDown() As Boolean
            Get
                Return held(ShiftMask, MyBase.ShiftKeyDown)
            End Get
        End Property

        Public Shadows ReadOnly Property CtrlKeyDown() As Boolean
            Get
                Return held(ControlMask, MyBase.CtrlKeyDown)
            End Get
        End Property

        Public Shadows ReadOnly Property AltKeyDown() As Boolean
            Get
                Return held(Mod1Mask, MyBase.AltKeyDown)
            End Get
        End Property
    End Class

End Namespace
