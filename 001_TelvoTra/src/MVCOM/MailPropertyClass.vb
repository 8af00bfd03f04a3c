' Wraps one COM mail property, exposing its identifiers, name, tag and size, and its value either
' as text or as a raw VARIANT.
Imports System.Runtime.InteropServices
Namespace MVCOM
<ComImport(), Guid("CE6584AA-2439-4679-B3B1-79B776CA604B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FAggregatable)> _
Public Class MailPropertyClass
    Implements IMailProperty, MailProperty
    ' Properties
    <DispId(1)> Public Overridable ReadOnly Property Id() As Integer Implements IMailProperty.Id, MailProperty.Id
        Get

        End Get
    End Property
    <DispId(2)> Public Overridable ReadOnly Property ParentId() As Integer Implements IMailProperty.ParentId, MailProperty.ParentId
        Get

        End Get
    End Property
    <DispId(3)> Public Overridable ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailProperty.Name, MailProperty.Name
        Get

        End Get
    End Property
    <DispId(4)> Public Overridable ReadOnly Property Value() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailProperty.Value, MailProperty.Value
        Get

        End Get
    End Property
    <DispId(5)> Public Overridable ReadOnly Property MAPITag() As Integer Implements IMailProperty.MAPITag, MailProperty.MAPITag
        Get

        End Get
    End Property
    ''' <summary>
    ''' ValueBinary is a VARIANT marshalled into Object, so its .NET type depends on what the COM
    ''' object stores in it. Callers should check that type before casting.
    ''' </summary>
    <DispId(6)> Public Overridable ReadOnly Property ValueBinary() As <MarshalAs(UnmanagedType.Struct)> Object Implements IMailProperty.ValueBinary, MailProperty.ValueBinary
        Get

        End Get
    End Property
    <DispId(7)> Public Overridable ReadOnly Property Size() As Integer Implements IMailProperty.Size, MailProperty.Size
        Get

        End Get
    End Property
    ' Methods
    <DispId(8)> Public Overridable Shadows Function ToString() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailProperty.ToString, MailProperty.ToString

    End Function
End Class
End Namespace
