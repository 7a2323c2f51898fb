' Declares Win32 entry points for initializing common controls, checking for a debugger, showing
' or hiding the cursor, writing debug output, and calling ANSI ShellExecute.
Option Explicit On

Imports System

Module modImport

    Public Declare Sub InitCommonControls Lib "comctl32.dll" ()

    Public Declare Function IsDebuggerPresent Lib "kernel32.dll" () As Integer

    ''' <summary>
    ''' ShowCursor raises or lowers a display counter and returns it; the cursor is visible while
    ''' the counter is zero or more.
    ''' </summary>
    Public Declare Function ShowCursor Lib "user32.dll" (ByVal bShow As Integer) _
     As Integer

    Public Declare Sub OutputDebugString Lib "kernel32.dll" Alias _
     "OutputDebugStringA" (ByVal lpOutputString As String)

    ' The strings go as plain pointers, so Nothing arrives as a null pointer.
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
     (ByVal hwnd As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpOperation As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFile As _
     String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpParameters As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDirectory As String, ByVal _
     nShowCmd As Integer) As Integer

End Module
