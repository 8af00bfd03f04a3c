Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Namespace MVCOM
''' <summary>
''' Flags 4160 mark this as a dual, dispatchable interface, so calls go through the vtable in
''' declaration order. Members must keep the type library's order and signatures; DispId 9 is absent
''' here, and inserting or reordering members misroutes calls.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("5866DB0B-089C-4654-8F97-A18E78EB92CA")> _
Public Interface IMessageViewerCtl
    '[dispid(0x00000001), helpstring("Active MailItem")]
    <DispId(1)> _
    Property MailItem() As <MarshalAs(UnmanagedType.Interface)> MailItem

    '[dispid(0x00000003), helpstring("PrintOut MailItem")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Sub PrintOut(<[In]> ByVal vWithDialog As Boolean)

    '[dispid(0x00000004), helpstring("Clear Preview")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> _
    Sub Clear()

    '[dispid(0x00000005), helpstring("AdjustedHeight Preview")]
    <DispId(5)> _
    ReadOnly Property AdjustedHeight() As UInteger

    '[dispid(0x00000006), helpstring("Export To EMF")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(6)> _
    Sub ExportEMF(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)

    '[dispid(0x00000007)]
    <DispId(7)> _
    Property LocalizationStrings() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(0x00000008), helpstring("Whether the popup menu is visible or hidden")]
    <DispId(8)> _
    Property PopupMenuVisible() As Boolean

    '[dispid(0x0000000a), helpstring("Whether body should be plain text without tables and images")]
    <DispId(10)> _
    Property PlainTextBody() As Boolean
End Interface
End Namespace
