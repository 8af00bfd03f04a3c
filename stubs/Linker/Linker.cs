// STAND-IN for the outside linker (a DLL/EXE that reports to RsLink with WM_COPYDATA).
// It starts RsLink in its own process with the DC file given, finds RsLink's window titled
// "RsLinkerWindowEventReceiver", delivers one progress message (dwData &H8002) for each
// further argument, one a second, and then the finished message (dwData &H8001).
// Usage: mono Linker.exe <DC file> [progress text ...]
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Windows.Forms;

internal static class Linker
{
    private const int WM_COPYDATA = 0x4A;

    private static int Main(string[] args)
    {
        Thread program = new Thread(() => Assembly.Load("RsLink").EntryPoint.Invoke(null, new object[] { new[] { args[0] } }));
        program.SetApartmentState(ApartmentState.STA);
        program.Start();

        Form receiver = null;
        while (receiver == null && program.IsAlive)
        {
            Thread.Sleep(200);
            foreach (Form form in Application.OpenForms)
            {
                foreach (Form owned in form.OwnedForms)
                {
                    if (owned.Text == "RsLinkerWindowEventReceiver") receiver = owned;
                }
            }
        }
        if (receiver == null) return 1;

        for (int i = 1; i < args.Length; i++)
        {
            Thread.Sleep(1000);
            Send(receiver, 0x8002, args[i]);
        }
        Thread.Sleep(1000);
        Send(receiver, 0x8001, "finished");
        program.Join();
        return 0;
    }

    // Delivers WM_COPYDATA to the window's own message handling on its UI thread.
    private static void Send(Form receiver, int kind, string text)
    {
        TelvoTra.Utils.CWin32.COPYDATASTRUCT cds = new TelvoTra.Utils.CWin32.COPYDATASTRUCT();
        cds.dwData = new IntPtr(kind);
        cds.lpData = Marshal.StringToHGlobalAuto(text);
        // In bytes, with the terminating NUL: UTF-8 where the platform's char size is 1 (Mono).
        cds.cbData = (Marshal.SystemDefaultCharSize == 1 ? Encoding.UTF8.GetByteCount(text) : text.Length * 2) + Marshal.SystemDefaultCharSize;
        IntPtr lParam = Marshal.AllocHGlobal(Marshal.SizeOf(cds));
        Marshal.StructureToPtr(cds, lParam, false);
        MethodInfo wndProc = typeof(Form).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic);
        receiver.Invoke(new Action(() => wndProc.Invoke(receiver, new object[] { Message.Create(receiver.Handle, WM_COPYDATA, IntPtr.Zero, lParam) })));
        Marshal.FreeHGlobal(lParam);
        Marshal.FreeHGlobal(cds.lpData);
    }
}
