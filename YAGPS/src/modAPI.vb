' Platform calls into the Windows CE coredll and aygshell libraries, plus two helpers that set the
' soft keyboard's input mode. Both helpers act only once the current process has a main window,
' and they write the native return code to debug output.
Imports System.Runtime.InteropServices

Friend Module modAPI

    <DllImport("coredll.dll", SetLastError:=True)> _
    Public Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("coredll.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Function GetWindowText(ByVal hwnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal cch As Integer) As Integer
    End Function

    <DllImport("coredll.dll")> _
    Public Function GetCapture() As IntPtr
    End Function

    Public Declare Function SHSetImeMode Lib "aygshell" (ByVal hWnd As IntPtr, ByVal nMode As Shime_Mode) As Integer

    ''' <summary>
    ''' Input modes passed to SHSetImeMode as its nMode argument.
    ''' </summary>
    Public Enum Shime_Mode
        SHIME_MODE_NONE = &H0
        SHIME_MODE_SPELL = &H1
        SHIME_MODE_SPELL_CAPS = &H2
        SHIME_MODE_SPELL_CAPS_LOCK = &H3
        SHIME_MODE_AMBIGUOUS = &H4
        SHIME_MODE_AMBIGUOUS_CAPS = &H5
        SHIME_MODE_AMBIGUOUS_CAPS_LOCK = &H6
        SHIME_MODE_NUMBERS = &H7
        SHIME_MODE_CUSTOM = &H8
    End Enum
    ''' <summary>
    ''' Puts the given window into number mode; the main-window check guards the call, but the
    ''' handle used is the caller's.
    ''' </summary>
    Public Sub SetKeyboardNumeric(ByVal Hnd As IntPtr)

        Dim pro As Process = Process.GetCurrentProcess()
        If pro.MainWindowHandle <> IntPtr.Zero Then
            Dim iRes As Integer = SHSetImeMode(Hnd, Shime_Mode.SHIME_MODE_NUMBERS)
            System.Diagnostics.Debug.WriteLine(iRes)
        End If


    End Sub
    ''' <summary>
    ''' Sets the main window to the caps-lock spelling mode.
    ''' </summary>
    Public Sub SetKeyboardNormal()

        Dim pro As Process = Process.GetCurrentProcess()
        If pro.MainWindowHandle <> IntPtr.Zero Then
            Dim iRes As Integer = SHSetImeMode(pro.MainWindowHandle, Shime_Mode.SHIME_MODE_SPELL_CAPS_LOCK)
            System.Diagnostics.Debug.WriteLine(iRes)
        End If


    End Sub
End Module
