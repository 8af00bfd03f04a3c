Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Namespace MVCOM
''' <summary>
''' A dual interface whose vtable follows declaration order. TimeFormat, DateFormat and
''' UseMAPIIfPossible each have a getter and a setter, so each takes two slots. Adding members
''' anywhere but the end shifts every later call.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("F0B984BD-0ED2-4613-B873-396DB3E4B91C")> _
Public Interface ILibrary
    '[id(1), helpstring("Need to Verify one time")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
    Sub SetLicenseInfo(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal email As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal serialkey As String)

    '[id(2), helpstring("Version Information"), return: MarshalAs(UnmanagedType.BStr)]
    <DispId(2)> _
    ReadOnly Property Version() As <MarshalAs(UnmanagedType.BStr)> String

    '[id(3), helpstring("Start Logging to File - Requires Verification First")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Sub LogStart(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal logFile As String)

    '[id(4), helpstring("TimeFormat used for logging"), return: MarshalAs(UnmanagedType.BStr)]
    <DispId(4)> _
    Property TimeFormat() As <MarshalAs(UnmanagedType.BStr)> String

    '[id(5), helpstring("DateFormat used for logging"), return: MarshalAs(UnmanagedType.BStr)]
    <DispId(5)> _
    Property DateFormat() As <MarshalAs(UnmanagedType.BStr)> String

    '[id(6), helpstring("UseMAPIIfPossible - in some case MSG Files cannot be parsed but MAPI")]
    <DispId(6)> _
    Property UseMAPIIfPossible() As Boolean
End Interface
End Namespace
