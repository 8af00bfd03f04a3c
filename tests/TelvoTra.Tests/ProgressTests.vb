Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports TelvoTra.Utils

Public Class ProgressTests
    ' Delivers WM_COPYDATA to the receiver window on its UI thread, as the linker's SendMessage does.
    Private Shared Sub SendCopyData(ByVal receiver As Form, ByVal kind As Integer, ByVal text As String)
        Dim cds As New CWin32.COPYDATASTRUCT()
        cds.dwData = New IntPtr(kind)
        cds.lpData = Marshal.StringToHGlobalAuto(text)
        cds.cbData = System.Text.Encoding.UTF8.GetByteCount(text) + 1
        Dim lParam As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(cds))
        Marshal.StructureToPtr(cds, lParam, False)
        Dim wndProc As MethodInfo = GetType(Form).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        receiver.Invoke(New Action(Sub() wndProc.Invoke(receiver, New Object() {Message.Create(receiver.Handle, &H4A, IntPtr.Zero, lParam)})))
    End Sub

    <Fact>
    Public Sub ShowsProgressAndClosesWhenFinished()
        Dim progress As TelvoTra.Progress = Nothing
        Dim shown As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 progress = New TelvoTra.Progress()
                                 AddHandler progress.Shown, Sub() shown.Set()
                                 Application.Run(progress)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(shown.WaitOne(20000))
        Dim receiver As Form = progress.OwnedForms.First(Function(f) f.Text = WindowMessageReceiver.WINDOWRECEIVERNAME)

        SendCopyData(receiver, WindowMessageReceiver.UM_PROGRESS_MESSAGE, "Page 1 of 3")
        Dim shownText As String = ""
        For i As Integer = 1 To 100
            shownText = CStr(progress.Invoke(New Func(Of String)(Function() progress.Controls(0).Text)))
            If shownText = "Page 1 of 3" Then Exit For
            Thread.Sleep(50)
        Next
        Assert.Equal("Page 1 of 3", shownText)

        SendCopyData(receiver, WindowMessageReceiver.UM_RSLINKER_MESSAGE, "done")
        Assert.True(ui.Join(20000))
        Assert.True(progress.IsDisposed)
    End Sub
End Class
