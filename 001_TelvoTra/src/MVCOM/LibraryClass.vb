' Declares a creatable COM class, so New on this type asks COM to create the object registered
' under its GUID, and calls are made on that object. ClassInterfaceType.None generates no class
' interface, so clients reach these members only through ILibrary or Library. Each member below
' serves both interfaces with one signature, so any change to a signature must fit both.
Imports System.Runtime.InteropServices
Namespace MVCOM
<ComImport(), Guid("1D803348-6B00-4710-9452-11C65BF88995"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)> _
Public Class LibraryClass
    Implements ILibrary, Library
    ' Methods
    <DispId(1)> Public Overridable Sub SetLicenseInfo(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal email As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal serialkey As String) Implements ILibrary.SetLicenseInfo, Library.SetLicenseInfo

    End Sub

    ' Properties
    <DispId(2)> Public Overridable ReadOnly Property Version() As <MarshalAs(UnmanagedType.BStr)> String Implements ILibrary.Version, Library.Version
        Get

        End Get
    End Property
    <DispId(3)> Public Overridable Sub LogStart(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal logFile As String) Implements ILibrary.LogStart, Library.LogStart

    End Sub
    ''' <summary>
    ''' The date and time format strings cross the boundary as BSTRs in both directions. The In
    ''' attribute marks the setter value as passed to the object only, with nothing copied back.
    ''' </summary>
    <DispId(4)> Public Overridable Property TimeFormat() As <MarshalAs(UnmanagedType.BStr)> String Implements ILibrary.TimeFormat, Library.TimeFormat
        Get

        End Get
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)

        End Set
    End Property
    <DispId(5)> Public Overridable Property DateFormat() As <MarshalAs(UnmanagedType.BStr)> String Implements ILibrary.DateFormat, Library.DateFormat
        Get

        End Get
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)

        End Set
    End Property
    <DispId(6)> Public Overridable Property UseMAPIIfPossible() As Boolean Implements ILibrary.UseMAPIIfPossible, Library.UseMAPIIfPossible
        Get

        End Get
        Set(<[In]()> ByVal value As Boolean)

        End Set
    End Property
End Class
End Namespace
