Imports System.Collections.Concurrent
Imports System.Text
Imports System.Threading.Tasks
Imports TelvoTra.Utils

Public Class NamedPipeServerTests
    <Fact>
    Public Sub ServerRaisesEachMessageSentToItsPipe()
        Dim name As String = "t" & Guid.NewGuid().ToString("N")
        Dim received As New BlockingCollection(Of String)
        Dim server As New NamedPipeServer()
        AddHandler server.MessageReceived, Sub(m) received.Add(m)
        server.StartNamePipe(name)
        server.StartListening()
        NamedPipeServer.SendMessageToNamedPipe(name, "hello")
        Dim msg As String = Nothing
        Assert.True(received.TryTake(msg, 10000))
        Assert.Equal("hello", msg)
        server.StopPipeServer()
        Assert.True(received.TryTake(msg, 10000))
        Assert.Equal("PING", msg)
    End Sub

    <Fact>
    Public Sub SendMessageReturnsTheServersReply()
        Dim name As String = "t" & Guid.NewGuid().ToString("N")
        Dim h As IntPtr = NamedPipeServer.CreateNamedPipe("\\.\pipe\" & name, 3, 6, 10, 10000, 2000, 10000, IntPtr.Zero)
        Dim serve As Task = Task.Run(
            Sub()
                Dim buf(256) As Byte, n As Integer
                NamedPipeServer.ConnectNamedPipe(h, IntPtr.Zero)
                NamedPipeServer.ReadFile(h, buf, buf.Length, n, IntPtr.Zero)
                Dim reply As Byte() = Encoding.ASCII.GetBytes("re:" & Encoding.ASCII.GetString(buf, 0, n))
                NamedPipeServer.WriteFile(h, reply, reply.Length, n, IntPtr.Zero)
                NamedPipeServer.DisconnectNamedPipe(CInt(h))
            End Sub)
        Assert.Equal("re:ping", NamedPipeServer.SendMessageToNamedPipe(name, "ping"))
        serve.Wait(10000)
        NamedPipeServer.CloseHandle(h)
    End Sub
End Class
