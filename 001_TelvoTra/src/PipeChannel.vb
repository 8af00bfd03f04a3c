' Runs a named-pipe command server on a thread-pool thread and also sends commands to such a
' server. OpenPipe must come first to create the handle that the other members share.
' StartListening then queues ServerLoop, which serves one client at a time: it reads an ASCII
' command, lets CallbackReceived handlers fill in the answer, writes the answer back and
' disconnects. StopListening clears the shared listening flag and sends "exit" to its own pipe
' through SendAndReceive, so the blocked loop wakes, replies and ends before the handle is closed.
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Threading

Friend NotInheritable Class PipeClient
    'API functions
    Private Declare Auto Function CreateNamedPipe Lib "kernel32" (
                                                                  ByVal lpName As String,
                                                                  ByVal dwOpenMode As Integer,
                                                                  ByVal dwPipeMode As Integer,
                                                                  ByVal nMaxInstances As Integer,
                                                                  ByVal nOutBufferSize As Integer,
                                                                  ByVal nInBufferSize As Integer,
                                                                  ByVal nDefaultTimeOut As Integer,
                                                                  ByVal lpSecurityAttributes As IntPtr
                                                                 ) As IntPtr

    Private Declare Function ConnectNamedPipe Lib "kernel32" (
                                                              ByVal hNamedPipe As IntPtr,
                                                              ByVal lpOverlapped As IntPtr
                                                             ) As Boolean

    Private Declare Function DisconnectNamedPipe Lib "kernel32" (
                                                                 ByVal hNamedPipe As IntPtr
                                                                ) As Integer

    Public Declare Function CallNamedPipeA Lib "kernel32" (
                                                           ByVal lpNamedPipeName As String,
                                                           ByRef lpInBuffer As Byte,
                                                           ByVal nInBufferSize As Integer,
                                                           ByRef lpOutBuffer As Byte,
                                                           ByVal nOutBufferSize As Integer,
                                                           ByRef lpBytesRead As Integer,
                                                           ByVal nTimeOut As Integer
                                                          ) As Integer

    ''' <summary>
    ''' Passing the first array element ByRef hands the native call the address of the buffer, so
    ''' the array must have at least one element.
    ''' </summary>
    Public Declare Function WriteFile Lib "kernel32" (
                                                      ByVal hFile As IntPtr,
                                                      ByRef lpBuffer As Byte,
                                                      ByVal nNumberOfBytesToWrite As Integer,
                                                      ByRef lpNumberOfBytesWritten As Integer,
                                                      ByVal lpOverlapped As IntPtr
                                                     ) As Integer

    Private Declare Function ReadFile Lib "kernel32" (
                                                      ByVal hFile As IntPtr,
                                                      ByVal lpBuffer As Byte(),
                                                      ByVal nNumberOfBytesToRead As Integer,
                                                      ByRef lpNumberOfBytesRead As Integer,
                                                      ByVal lpOverlapped As IntPtr
                                                     ) As Integer

    Private Declare Function FlushFileBuffers Lib "kernel32" (
                                                              ByVal hFile As IntPtr
                                                             ) As Integer

    Private Declare Function CloseHandle Lib "kernel32" (
                                                         ByVal hObject As IntPtr
                                                        ) As Integer

    Private messageBuffer(10000) As Byte

    Private pipeHandle As IntPtr
    ''' <summary>
    ''' Read by ServerLoop after each client and changed by StartListening and StopListening; it
    ''' decides whether another connection is awaited.
    ''' </summary>
    Private listening As Boolean = False

    Private serverPipeName As String = String.Empty

    ''' <summary>
    ''' Adding and removing handlers is synchronized, and RaiseEvent invokes a copy of the handlers.
    ''' </summary>
    Public Event CallbackReceived As MessageHandler

    ''' <summary>
    ''' Returns an empty string until OpenPipe has been called.
    ''' </summary>
    Public Function GetPipeName() As String
        Return serverPipeName
    End Function

    Friend Sub OpenPipe(ByVal pipeName As String)
        AppLog2.Log.LogMessage(2, Language.logServerStart, pipeName, Thread.CurrentThread.Priority.ToString)
        ' The bare name is kept so that StopListening can reach this same pipe, and the created
        ' pipe allows up to 10 instances, with buffers of 10000 bytes outbound and 2000 bytes
        ' inbound and a default timeout of 10000.
        serverPipeName = pipeName

        ' Serverpipe anlegen
        pipeHandle = CreateNamedPipe(("\\.\pipe\" + pipeName), -2147483645, &H6, 10, 10000, 2000, 10000, IntPtr.Zero)
    End Sub

    Friend Sub StartListening()
        ' Set before the loop is queued, so a StopListening that comes before the loop starts
        ' still sends its "exit", which the loop's first round answers before it ends.
        listening = True
        Dim cb = New WaitCallback(AddressOf Me.ServerLoop)
        ThreadPool.QueueUserWorkItem(cb)
    End Sub

    Private Sub ServerLoop(ByVal stateInfo As Object)
        ' Holds 257 bytes, so one read takes in at most that many bytes of a command.
        Dim recvBuffer As Byte() = New Byte(256) {}
        Try
            Do
                ' Blocks until a client connects. StopListening relies on this by connecting with "exit".
                Dim bRet As Boolean = ConnectNamedPipe(pipeHandle, IntPtr.Zero)

                Dim nBytesRead As Integer = recvBuffer.Length
                Dim nRet As Long = ReadFile(pipeHandle, recvBuffer, recvBuffer.Length, nBytesRead, IntPtr.Zero)
                ' Only the bytes actually read are decoded, so stale bytes left by a longer
                ' earlier command do not leak into this one.
                Dim receivedData As String = System.Text.Encoding.ASCII.GetString(recvBuffer, 0, nBytesRead)
                ' Stays "ERROR" when no handler is attached or none assigns the ByRef answer.
                Dim output As String = "ERROR"
                AppLog2.Log.LogMessage(3, Language.logClientInData, receivedData)
                ' The "exit" test is case-insensitive, so "EXIT" also stops dispatch. Handler
                ' exceptions are caught and logged here so that one failing command still gets a
                ' reply and does not end the loop.
                Try
                    'Nur aufrufen wenn geforderte Funktion nicht der Exit-Befehl ist
                    If Not receivedData.ToLower.Equals("exit") Then
                        RaiseEvent CallbackReceived(receivedData, output)
                    Else
                        output = Language.httpCmdOK
                    End If
                Catch e As Exception
                    AppLog2.Log.LogMessage(1, Language.logServerCallbackFehler, e.ToString)
                End Try

                ' An empty answer sends nothing, which also avoids indexing element 0 of an empty
                ' byte array.
                If (output.Length > 0) Then
                    Dim writeBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(output)
                    nRet = WriteFile(pipeHandle, writeBytes(0), writeBytes.Length, nBytesRead, IntPtr.Zero)
                End If

                nRet = FlushFileBuffers(pipeHandle)
                ' Flushing waits until the client has read the reply, and disconnecting frees the
                ' pipe instance so the next ConnectNamedPipe can accept a new client. The flag is
                ' tested only after a client has been served, so the "exit" round still completes.
                nRet = DisconnectNamedPipe(pipeHandle)
            Loop While listening
        Catch e As Exception
            AppLog2.Log.LogMessage(1, Language.logServerThreadFehler, e.ToString)
        End Try
    End Sub

    Friend Sub StopListening()
        ' Repeated calls do nothing, so "exit" is sent and the handle is closed only once per
        ' StartListening.
        If listening Then
            listening = False
            ' Blocks until the loop answers or the 30-second call times out; the flag was cleared
            ' first so that this round is the loop's last.
            SendAndReceive(serverPipeName, "exit")
            CloseHandle(pipeHandle)
        End If
    End Sub

    Friend Shared Function SendAndReceive(ByVal pipeName As String, ByVal p_sCmd As String) As String
        Dim sndBuffer(256) As Byte
        Dim recvBuffer(256) As Byte
        ' An empty command would produce an empty byte array, and sndBuffer(0) below would then be
        ' out of range.
        If p_sCmd.Length = 0 Then
            p_sCmd = "empty"
        End If
        AppLog2.Log.LogMessage(3, Language.logClientSendPipe, pipeName, p_sCmd)
        sndBuffer = System.Text.Encoding.ASCII.GetBytes(p_sCmd)
        Dim bytesRead As Integer
        ' CallNamedPipeA connects, writes, reads one reply of up to 257 bytes and closes the
        ' connection in one call, waiting up to 30000 ms.
        Dim nRet As Integer = CallNamedPipeA("\\.\pipe\" & pipeName, sndBuffer(0), sndBuffer.Length, recvBuffer(0), recvBuffer.Length, bytesRead, 30000)
        ' A zero return is logged as a timeout, whatever the cause.
        If nRet = 0 Then
            AppLog2.Log.LogMessage(1, Language.logClientTimeout, p_sCmd)
        End If
        ' bytesRead stays 0 if nothing was received, so a failed call returns an empty string.
        Dim result As String = System.Text.Encoding.ASCII.GetString(recvBuffer, 0, bytesRead)
        AppLog2.Log.LogMessage(3, Language.logClientRecvPipe, result.Trim)
        Return result.Trim
    End Function

    ''' <summary>
    ''' The answer is ByRef so that a handler can set the text ServerLoop writes back; with several
    ''' handlers, each sees the value left by the one before.
    ''' </summary>
    Public Delegate Sub MessageHandler(command As String, ByRef answer As String)
End Class
