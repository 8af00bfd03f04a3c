' Runs a named pipe server that handles one message per client connection on a thread-pool thread,
' and offers a shared call that sends a message to such a pipe. StartNamePipe must run first to
' create the pipe handle in hPipe. StartListening then queues ListenToNamedPipe, which for each
' client waits for the connection, reads one message, disconnects and raises MessageReceived.
' StopPipeServer clears bKeepRunning and sends the pipe a message of its own, so the blocked wait
' returns and the loop can end. hPipe and bKeepRunning are shared between the caller's thread and
' the worker.
Imports System.IO
Imports System.IO.Pipes
Imports System.Threading
Imports Microsoft.Win32.SafeHandles
Imports System.Runtime.InteropServices
Imports System.Text

Public Class NamedPipeServer

#Region " WIN32 KERNEL HEADERS"

    Public Declare Auto Function CreateNamedPipe Lib "kernel32" (ByVal lpName As String, ByVal dwOpenMode As Int32, ByVal dwPipeMode As Int32, ByVal nMaxInstances As Int32, ByVal nOutBufferSize As Int32, ByVal nInBufferSize As Int32, ByVal nDefaultTimeOut As Int32, ByVal lpSecurityAttributes As IntPtr) As IntPtr

    Public Declare Function ConnectNamedPipe Lib "kernel32" (ByVal hNamedPipe As IntPtr, ByVal lpOverlapped As IntPtr) As Boolean

    Public Declare Function DisconnectNamedPipe Lib "kernel32" (ByVal hNamedPipe As Integer) As Integer

    Public Declare Function WriteFile Lib "kernel32" (ByVal hFile As IntPtr, ByVal lpBuffer As Byte(), ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As IntPtr) As Integer

    Public Declare Function ReadFile Lib "kernel32" (ByVal hFile As IntPtr, ByVal lpBuffer As Byte(), ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As IntPtr) As Integer

    Public Declare Function FlushFileBuffers Lib "kernel32" (ByVal hFile As IntPtr) As Integer

    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer

    Public Declare Auto Function CallNamedPipe Lib "kernel32" (ByVal lpNamedPipeName As String, _
    ByVal lpInBuffer As Byte(), _
    ByVal nInBufferSize As Int32, _
    ByVal lpOutBuffer As Byte(), _
    ByVal nOutBufferSize As Int32, _
    ByRef lpBytesRead As Int32, _
    ByVal nTimeOut As Int32 _
    ) As Boolean

#End Region

#Region "WIN32 KERNEL 32 CONSTANTS"

    Public Const FILE_ATTRIBUTE_NORMAL As Short = 128
    Public Const FILE_FLAG_NO_BUFFERING As Int32 = &H20000000
    Public Const FILE_FLAG_WRITE_THROUGH As Int32 = &H80000000
    Public Const PIPE_ACCESS_DUPLEX As Short = 3
    Public Const PIPE_READMODE_MESSAGE As Short = &H2
    Public Const PIPE_TYPE_MESSAGE As Short = &H4
    Public Const PIPE_WAIT As Short = &H0
    Public Const INVALID_HANDLE_VALUE As Short = -1

#End Region

#Region "Read/Write Pipe Message"

    Private Const BUFFSIZE As Short = 10000
    Private Buffer(BUFFSIZE) As Byte
    Private hPipe As Int32

#End Region


#Region " WRITE MESSAGE PIPE STREAM "

    Public Event MessageReceived(ByVal sMessage As String)


#End Region
    Private Const NAME_PIPE_PREFIX As String = "\\.\pipe\"
    ''' <summary>
    ''' Message arrays are declared with this upper bound, so they hold 257 bytes.
    ''' </summary>
    Private Const MAX_MESSAGE_LENGTH As Int32 = 256
    Private bKeepRunning As Boolean = False
    Private m_sPipeName As String = ""


    Public Sub StartNamePipe(ByVal sPipeName As String)
        m_sPipeName = sPipeName
        ' Combines duplex access with write-through, and uses a blocking message-type pipe mode,
        ' so ConnectNamedPipe and ReadFile wait until a client or data arrives.
        Dim dwFlags As Int32 = PIPE_ACCESS_DUPLEX Or FILE_FLAG_WRITE_THROUGH
        Dim dwPipeMode As Int32 = PIPE_TYPE_MESSAGE Or PIPE_READMODE_MESSAGE Or PIPE_WAIT
        ' The argument order is open mode, pipe mode, instances, out buffer, in buffer,
        ' timeout: 10 instances, 10000 and 2000 bytes, and 10000 ms.
        hPipe = CInt(CreateNamedPipe(NAME_PIPE_PREFIX & sPipeName, dwFlags, dwPipeMode, 10, 10000, 2000, 10000, IntPtr.Zero))


    End Sub

    Public Sub StartListening()
        Dim tmrCallBack As New WaitCallback(AddressOf ListenToNamedPipe)
        Dim NewWork As Boolean = ThreadPool.QueueUserWorkItem(tmrCallBack)

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread, so MessageReceived handlers run there too; handlers that touch
    ''' UI controls must marshal to the UI thread themselves.
    ''' </summary>
    Private Sub ListenToNamedPipe(ByVal state As Object)
        Dim retVal As Integer
        Dim Msg(MAX_MESSAGE_LENGTH) As Byte
        Dim nBytesRead As Integer
        Dim sMsg As String
        ' bKeepRunning becomes True only here, so StopPipeServer has no effect until this worker
        ' has started.
        bKeepRunning = True
        While (bKeepRunning)
            retVal = ConnectNamedPipe(hPipe, 0)

            ' Only the nBytesRead bytes reported by ReadFile are decoded, and a message of up to
            ' 257 bytes fits in Msg.
            nBytesRead = Msg.Length
            retVal = ReadFile(hPipe, Msg, Msg.Length, nBytesRead, 0)
            sMsg = System.Text.Encoding.ASCII.GetString(Msg, 0, nBytesRead)
            retVal = FlushFileBuffers(hPipe)
            ' This server writes no reply before disconnecting the client.
            retVal = DisconnectNamedPipe(hPipe)
            ' During shutdown this also fires once with the "PING" text sent by StopPipeServer,
            ' before the loop checks bKeepRunning again.
            RaiseEvent MessageReceived(sMsg)
        End While
    End Sub
    Public Sub StopPipeServer()
        If (bKeepRunning) Then
            bKeepRunning = False
            ' The PING connects as a client and releases the ConnectNamedPipe wait in
            ' ListenToNamedPipe. The handle is closed only after this call returns.
            SendMessageToNamedPipe(m_sPipeName, "PING")
            CloseHandle(hPipe)
        End If
    End Sub

    ''' <summary>
    ''' Shared, so another process can act as the client side. In one call it connects, writes the
    ''' message, waits up to 30000 ms for a reply and returns the reply text, which is empty when no
    ''' bytes come back.
    ''' </summary>
    Public Shared Function SendMessageToNamedPipe(ByVal sPipename As String, ByVal sMessage As String) As String
        Dim Msg(MAX_MESSAGE_LENGTH) As Byte
        Dim Response(MAX_MESSAGE_LENGTH) As Byte
        ' GetBytes replaces the preallocated array. ASCII gives one byte per character, so
        ' sMessage.Length is the number of bytes sent.
        Msg = Encoding.ASCII.GetBytes(sMessage)
        Dim retVal As Integer
        Dim nBytesRead As Integer
        retVal = CallNamedPipe(NAME_PIPE_PREFIX & sPipename, Msg, sMessage.Length, Response, Response.Length, nBytesRead, 30000)
        Return System.Text.Encoding.ASCII.GetString(Response, 0, nBytesRead)
    End Function

End Class
