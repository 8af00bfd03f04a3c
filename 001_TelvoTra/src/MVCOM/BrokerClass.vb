' Binds a COM coclass, identified by the Guid attribute, to a managed class. Because of ComImport,
' the empty member bodies are not run: creating an instance creates the COM object, and each call
' goes to that object, matched to its type library member by the DispId. Members return MailItem
' objects, directory strings, counts and a settable flag.
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace MVCOM
''' <summary>
''' FCanCreate marks the coclass as creatable, which is what lets New construct it;
''' ClassInterfaceType.None means callers reach it only through the Broker and IBroker interfaces.
''' </summary>
<ComImportAttribute(), _
 Guid("F7A7D366-9C33-4882-B600-F67DA0ED512C"), _
 ClassInterface(ClassInterfaceType.None), _
 TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)> _
Public Class BrokerClass
    Implements Broker, IBroker

    <DispId(1)> _
    Public Overridable Sub Clear() Implements IBroker.Clear
    End Sub

    <DispId(2)> _
    Public Overridable Sub AddFile(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String, <[In]()> ByVal IgnoreExtension As Boolean) Implements IBroker.AddFile
    End Sub

    <DispId(3)> _
    Public Overridable Function Read() As <MarshalAs(UnmanagedType.Interface)> MailItem Implements IBroker.Read
    End Function

    <DispId(4)> _
    Public Overridable ReadOnly Property Count() As Integer Implements IBroker.Count
        <DispId(4)> _
        Get
        End Get
    End Property

    <DispId(5)> _
    Public Overridable Function ReadByID(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Id As String) As <MarshalAs(UnmanagedType.Interface)> MailItem Implements IBroker.ReadByID
    End Function

    <DispId(6)> _
    Public Overridable Function ChangeDir(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal dir As String) As <MarshalAs(UnmanagedType.BStr)> String Implements IBroker.ChangeDir
    End Function

    <DispId(7)> _
    Public Overridable Function CollectDir() As <MarshalAs(UnmanagedType.BStr)> String Implements IBroker.CollectDir
    End Function

    ''' <summary>
    ''' Getter and setter share DispId 8, as a COM property pair must.
    ''' </summary>
    <DispId(8)> _
    Public Overridable Property MoveRecursively() As Boolean Implements IBroker.MoveRecursively
        <DispId(8)> _
        Get
        End Get
        <DispId(8)> _
        Set(<[In]()> ByVal value As Boolean)
        End Set
    End Property

    <DispId(9)> _
    Public Overridable Function ReadHeader() As <MarshalAs(UnmanagedType.Interface)> MailItem Implements IBroker.ReadHeader
    End Function

    ''' <summary>
    ''' This DispId, like 81 below, breaks the 1 to 9 sequence and has to keep matching the type
    ''' library value, or late-bound calls reach the wrong member.
    ''' </summary>
    <DispId(61)> _
    Public Overridable ReadOnly Property CountDir() As Integer Implements IBroker.CountDir
        <DispId(61)> _
        Get
        End Get
    End Property

    <DispId(81)> _
    Public Overridable ReadOnly Property HasSubfolders() As Boolean Implements IBroker.HasSubfolders
        <DispId(81)> _
        Get
        End Get
    End Property
End Class
End Namespace
