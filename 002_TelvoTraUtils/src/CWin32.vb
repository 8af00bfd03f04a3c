' Declares kernel32 and user32 entry points for reading INI-style profile values, finding a
' top-level window and sending it a message, plus the COPYDATASTRUCT record passed by reference to
' SendMessageW.
Imports System.Runtime.InteropServices

Public Class CWin32
    ''' <summary>
    ''' Field order and types follow the Win32 record of the same name. A VB structure's default
    ''' sequential layout keeps that order when it is marshalled.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

#Region " APIs "
    <DllImport("Kernel32.dll", EntryPoint:="GetPrivateProfileInt", CharSet:=CharSet.Auto)> _
    Public Shared Function GetPrivateProfileInt(ByVal lpAppName As String, _
                           ByVal lpKeyName As String, _
                               ByVal lpDefault As Integer, _
                               ByVal lpFileName As String) As Integer
    End Function

    <DllImport("Kernel32.dll", EntryPoint:="GetPrivateProfileStringW", CharSet:=CharSet.Auto)> _
    Public Shared Function GetPrivateProfileStringW(ByVal lpAppName As String, _
                                                    ByVal lpKeyName As String, _
                     ByVal lpDefault As String, _
      ByVal lpReturnedString() As Byte, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="FindWindow")> _
    Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    ''' <summary>
    ''' lParam is ByRef, so the marshaller hands the native call a pointer to the structure.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Public Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As Integer, _
    ByVal wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As Boolean
    End Function
#End Region


End Class
