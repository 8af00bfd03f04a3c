' Wraps a COM recipient collection. The runtime forwards Count, the indexed Item and ToString to
' the COM object, and each Item result comes back as a RecipientItem interface.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace MVCOM
    <ComImport(), TypeLibType(TypeLibTypeFlags.FAggregatable), Guid("94772140-E7C5-4B4C-9126-7681BA68AF2A"), _
     ClassInterface(ClassInterfaceType.None)> _
    Public Class RecipientsClass
        Implements IEnumerable, IRecipients, Recipients

        <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
        Public Overridable Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal index As Object) As <MarshalAs(UnmanagedType.Interface)> RecipientItem Implements IRecipients.Item
        End Function

        <DispId(2)> _
        Public Overridable ReadOnly Property Count As Integer Implements IRecipients.Count
            <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
            Get
            End Get
        End Property

        <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
        Public Overridable Shadows Function ToString() As <MarshalAs(UnmanagedType.BStr)> String Implements IRecipients.ToString
        End Function

        <MethodImpl(MethodImplOptions.InternalCall), DispId(-4)> _
        Public Overridable Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator, IRecipients.GetEnumerator
        End Function
    End Class
End Namespace
