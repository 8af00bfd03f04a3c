' Describes to .NET a dual COM interface identified by its GUID, so its calls go to a COM object
' rather than to managed code. Because it is dual, clients may call through the vtable, where slot
' order follows declaration order, or late-bound through IDispatch, where each member is found by
' its DispId.
Imports System.Runtime.InteropServices
Namespace MVCOM
<ComImport(), Guid("FD678353-89C5-4C8B-8A02-FAAF2F70C905"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface ISQLiteMailSelector
    ' Methods
    <DispId(1)> Sub AddFile(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)
    <DispId(2)> Sub AddFolder(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal folderName As String, <[In]()> ByVal recursively As Boolean)
    <DispId(3)> Sub SetFileExtensions(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal extensions As String)
    <DispId(4)> ReadOnly Property ProcessDescription() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(5)> ReadOnly Property ProcessPercentDone() As Integer
    ''' <summary>
    ''' Select is in brackets because it is a Visual Basic keyword. The timeout crosses as a 32-bit
    ''' integer and the result comes back as a COM boolean.
    ''' </summary>
    <DispId(6)> Function [Select](<[In]()> ByVal timeout As Integer) As Boolean
    <DispId(7)> Sub Clear()
    <DispId(8)> Function CreateDB(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Path As String) As Boolean
    <DispId(9)> Function OpenDB(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Path As String) As Boolean
    <DispId(10)> Function CreateTableEx(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As Boolean
    <DispId(11)> Function CreateTable() As Boolean
    ''' <summary>
    ''' Dispatch numbers skip from 11 to 13. Late-bound callers reach CloseDB only by the number 13.
    ''' </summary>
    <DispId(13)> Sub CloseDB()
End Interface
End Namespace
