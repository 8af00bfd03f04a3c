' Exposes a COM recipient object to .NET: the empty member bodies are marked InternalCall, so the
' runtime forwards each call to the COM class named by the GUID, with strings marshalled as BSTRs.
' The type library flags mark it aggregatable but not creatable, and RecipientsClass.Item hands
' out instances typed as RecipientItem.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace MVCOM
    <ComImport(), Guid("E991FB17-CBCE-4096-AA87-DD516001D18B"), _
     ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FAggregatable)> _
    Public Class RecipientItemClass
        Implements IRecipientItem, RecipientItem

        <DispId(1)> _
        Public Overridable ReadOnly Property Name As <MarshalAs(UnmanagedType.BStr)> String Implements IRecipientItem.Name
            <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
            Get
            End Get
        End Property

        <DispId(2)> _
        Public Overridable ReadOnly Property Address As <MarshalAs(UnmanagedType.BStr)> String Implements IRecipientItem.Address
            <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
            Get
            End Get
        End Property

        <DispId(3)> _
        Public Overridable ReadOnly Property AddressType As Integer Implements IRecipientItem.AddressType
            <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
            Get
            End Get
        End Property

        <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> _
        Public Overridable Shadows Function ToString() As <MarshalAs(UnmanagedType.BStr)> String Implements IRecipientItem.ToString
        End Function
    End Class
End Namespace
