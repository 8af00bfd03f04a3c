''' <summary>
''' Gathers user32, kernel32 and shlwapi entry points for reparenting, styling, positioning and
''' finding windows, reading INI values, sending notification messages and shortening paths. It also
''' holds the two sequential structures those calls marshal. The only managed helper,
''' SetFormTopMost, wraps SetWindowPos.
''' </summary>
Friend NotInheritable Class NativeWindowMethods
    Public Sub New()
    End Sub

    Friend Declare Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Int32
    Friend Declare Function SetWindowLong Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As IntPtr) As Int32

    ''' <summary>
    ''' Fills Rect with the window's screen coordinates; Right and Bottom are edges, not width and
    ''' height.
    ''' </summary>
    Friend Declare Function GetWindowRect Lib "user32.dll" (ByVal hwnd As IntPtr, ByRef lpRect As Rect) As Boolean

    ''' <summary>
    ''' Returns defaultInt when the section or key is absent from the INI file.
    ''' </summary>
    Friend Declare Auto Function GetPrivateProfileInt Lib "kernel32.dll" (ByVal appName As String, ByVal keyName As String, ByVal defaultInt As Integer, ByVal fileName As String) As Integer
    ''' <summary>
    ''' nSize counts characters, so with this wide entry point the byte array must hold twice nSize
    ''' bytes, and the bytes it gets back are UTF-16 text.
    ''' </summary>
    Friend Declare Auto Function GetPrivateProfileStringW Lib "kernel32.dll" (ByVal appName As String, ByVal keyName As String, ByVal defaultString As String, ByVal returnByteArray() As Byte, ByVal nSize As Integer, ByVal fileName As String) As Integer

    'DWORD GetPrivateProfileString( LPCTSTR lpAppName,  
    '                               LPCTSTR lpKeyName,  
    '                               LPCTSTR lpDefault,  
    '                               LPTSTR lpReturnByteArray,  
    '                               DWORD nSize,  
    '                               LPCTSTR lpFileName 
    '                             );
    Friend Declare Function FindWindow Lib "user32.dll" (ByVal className As String, ByVal windowName As String) As IntPtr

    ''' <summary>
    ''' lp is passed by reference, so the message's lParam points at an NmHeader laid out like the
    ''' Win32 NMHDR.
    ''' </summary>
    Friend Declare Function SendMessageW Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lp As NmHeader) As Boolean

    Friend Declare Function GetWindowLong Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Int32

    '创建缩略路径名称
    Friend Declare Function PathCompactPathEx Lib "shlwapi.dll" (ByVal pszOut As System.Text.StringBuilder, ByVal pszSrc As String, ByVal cchMax As Int32, ByVal dwFlags As Int32) As Boolean

    ''' <summary>
    ''' Fits the path to dx pixels, measured with the font selected into hdc, such as one from
    ''' GetWindowDC.
    ''' </summary>
    Public Declare Function PathCompactPath Lib "shlwapi.dll" (ByVal hdc As IntPtr, ByVal lpstr As String, ByVal dx As Int32) As Boolean

    Public Declare Function GetWindowDC Lib "user32" (ByVal hWnd As IntPtr) As IntPtr

    Friend Declare Function SetWindowPos Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Boolean

    '将窗口置于最顶层 (SWP_FRAMECHANGED Or SWP_SHOWWINDOW)
    Friend Shared Sub SetFormTopMost(ByVal form As System.Windows.Forms.Form)
        ' New IntPtr(-1) is HWND_TOPMOST, and 96 is 0x20 plus 0x40. The form's current bounds are
        ' passed because neither the no-move nor the no-size flag is set.
        SetWindowPos(form.Handle, New IntPtr(-1L), form.Left, form.Top, form.Width, form.Height, 96)

    End Sub

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure NmHeader
        Public HwndFrom As IntPtr
        Public IdFrom As IntPtr
        Public Code As Integer
    End Structure

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure Rect
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

End Class
