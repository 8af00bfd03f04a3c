Imports System.Runtime.InteropServices
Imports System.Threading

''' <summary>
''' Summary description for WindowMessageReceiver.
''' </summary>
''' <remarks>This is where you can receive window posting from the DLL and EXE, and parse the CWin32.COPYDATASTRUCT to extract the customized message</remarks>
Public Class WindowMessageReceiver
    Inherits System.Windows.Forms.Form

    Public Const WINDOWRECEIVERNAME As String = "RsLinkerWindowEventReceiver"
    Public Const UM_RSLINKER_MESSAGE As Integer = &H8001
    Public Const UM_PROGRESS_MESSAGE As Integer = &H8002

    Public Sub New(ByVal target As Target)
        Me.notifyTarget = target
        InitializeComponent()

        Me.Name = WINDOWRECEIVERNAME
    End Sub


    'This is the key function you want to modify for receiving the messages posted form the EXE or the DLL.
    'I will be using WM_COPYDATA to send custom windows message
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_COPYDATA As Int32 = &H4A
        If m.Msg = WM_COPYDATA Then
            Dim cds As CWin32.COPYDATASTRUCT = DirectCast(m.GetLParam(GetType(CWin32.COPYDATASTRUCT)), CWin32.COPYDATASTRUCT)
            If cds.dwData.ToInt32() = UM_RSLINKER_MESSAGE Then
                '===================================
                ' In the case of XP message, cds.lpData is a string... 
                '  and cds.cbData contains the number of bytes of this string.
                Dim message As String = ReadCopyDataString(cds)
                Dim thread As New Thread(AddressOf notifyTarget.NotifyFinished)
                ' The apartment state must be set before Start.
                thread.SetApartmentState(ApartmentState.STA)

                ' The text is copied before the thread starts, so the worker never reads the
                ' sender's buffer. A new thread per message lets WndProc return without waiting on
                ' the target.
                thread.Start(message)
            ElseIf cds.dwData.ToInt32() = UM_PROGRESS_MESSAGE Then
                Dim message As String = ReadCopyDataString(cds)
                Dim thread As New Thread(AddressOf notifyTarget.NotifyProgress)
                thread.SetApartmentState(ApartmentState.STA)

                thread.Start(message)
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    Private Shared Function ReadCopyDataString(ByVal cds As CWin32.COPYDATASTRUCT) As String
        ' cbData counts bytes, so it is divided by the platform char size to get characters. For
        ' example, 20 bytes with 2-byte chars gives 10 characters, and an odd trailing byte is
        ' dropped.
        Dim length As Integer = cds.cbData \ Marshal.SystemDefaultCharSize
        ' A null pointer or a size under one character yields an empty string, and the target is
        ' still notified.
        If cds.lpData = IntPtr.Zero OrElse length <= 0 Then Return String.Empty
        Dim text As String = Marshal.PtrToStringAuto(cds.lpData, length)
        ' The byte count may include a terminating NUL, so the text is cut at the first one.
        Dim terminator As Integer = text.IndexOf(ChrW(0))
        If terminator >= 0 Then text = text.Substring(0, terminator)
        Return text
    End Function



    Private Sub WindowMessageReceiver_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

    Private notifyTarget As Target
End Class
