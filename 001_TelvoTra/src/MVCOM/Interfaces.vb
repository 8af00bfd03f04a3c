Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.Collections

Namespace MVCOM
''' <summary>
''' The GUID and member order must match the library's type library exactly. A read-write property
''' takes two vtable slots and a read-only one takes one. Type arguments travel as VARIANTs, so
''' their accepted kinds are decided by the library. GetBodyProp passes Type by reference, so the
''' caller's value may change after the call.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("E535AEC5-0DC2-4320-8E60-8409E56106BB")> _
Public Interface IMailItem
    '[dispid(1), helpstring("Full path to opened MSG file")]
    <DispId(1)> _
    ReadOnly Property FileName() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(2), helpstring("Prop Folder When Path Is Set")]
    <DispId(2)> _
    ReadOnly Property Path() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(3), helpstring("Sender Name")]
    <DispId(3)> _
    ReadOnly Property From() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(4), helpstring("Subject")]
    <DispId(4)> _
    ReadOnly Property Subject() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(5), helpstring("Recipients To")]
    <DispId(5)> _
    ReadOnly Property [To]() As <MarshalAs(UnmanagedType.Interface)> Recipients

    '[dispid(6), helpstring("Recipients CC")]
    <DispId(6)> _
    ReadOnly Property CC() As <MarshalAs(UnmanagedType.Interface)> Recipients

    '[dispid(7), helpstring("Recipients BCC")]
    <DispId(7)> _
    ReadOnly Property BCC() As <MarshalAs(UnmanagedType.Interface)> Recipients

    '[dispid(8), helpstring("Attachments")]
    <DispId(8)> _
    ReadOnly Property Attachments() As <MarshalAs(UnmanagedType.Interface)> Attachments

    '[dispid(9), helpstring("MailProperties")]
    <DispId(9)> _
    ReadOnly Property Properties() As <MarshalAs(UnmanagedType.Interface)> MailProperties

    '[dispid(10), helpstring("Entry ID")]
    <DispId(10)> _
    ReadOnly Property EntryID() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(11), helpstring("Save the file to FileName")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(11)> _
    Sub Save(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)

    '[dispid(12), helpstring("Get Body Property Item")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(12)> _
    Function GetBodyProp(<[In](), [Out](), MarshalAs(UnmanagedType.Struct)> ByRef Type As Object) As <MarshalAs(UnmanagedType.Interface)> MailProperty

    '[dispid(13), helpstring("Get Body By PropType")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(13)> _
    Function GetBody(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Type As Object) As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(14), helpstring("Email orginal submit time")]
    <DispId(14)> _
    ReadOnly Property SubmitTime() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(15), helpstring("Email orginal delivery time")]
    <DispId(15)> _
    ReadOnly Property DeliveryTime() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(16), helpstring("BestBody calculation based on RTFCompressed & InetBodyPart determination")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(16)> _
    Function GetProperBodyType() As Integer

    '[dispid(17), helpstring("MailItem type (MSG;EML;OFT;OLK16)")]
    <DispId(17)> _
    ReadOnly Property FileType() As Integer

    '[dispid(18), helpstring("Sender Address Type")]
    <DispId(18)> _
    ReadOnly Property SenderAddressType() As Integer

    '[dispid(19), helpstring("Sender E-Mail Address")]
    <DispId(19)> _
    ReadOnly Property SenderAddress() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(20), helpstring("Sender Name")]
    <DispId(20)> _
    ReadOnly Property SenderName() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(21), helpstring("[optional] As BodyType: Export Plain or HTML/RTF Body to File")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(21)> _
    Sub ExportBody(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Type As Object, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal fullPath As String)

    '[dispid(22), helpstring("whether it has attachments")]
    <DispId(22)> _
    ReadOnly Property HasAttachments() As Boolean

    '[dispid(23), helpstring("Save the file to FileName as EML format")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(23)> _
    Sub SaveToEML(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)

    '[dispid(24), helpstring("size of Msg file")]
    <DispId(24)> _
    ReadOnly Property Size() As Integer

    '[dispid(91), helpstring("Property Folder（Header Properties）")]
    <DispId(91)> _
    ReadOnly Property HeaderProperties() As <MarshalAs(UnmanagedType.Interface)> MailProperties
End Interface

' ======================== MailProperties_COM ===================

<ComImport(), Guid("10A7A66D-666E-46F4-BC06-70FCCA5E2F1A"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface IMailProperties
    Inherits IEnumerable

    '[dispid(1), helpstring("property Count")]
    <DispId(1)> _
    ReadOnly Property Count() As Integer

    '[dispid(2), helpstring("property Item")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
    Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal index As Object) As <MarshalAs(UnmanagedType.Interface)> MailProperty

    '[dispid(3), helpstring("method ItemByTag")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Function ItemByTag(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal tag As Object) As <MarshalAs(UnmanagedType.Interface)> MailProperty

    ''' <summary>
    ''' DispId -4 is the standard COM enumerator id, which lets For Each walk the collection.
    ''' Shadows replaces the inherited IEnumerable declaration so the call binds to this COM slot
    ''' rather than a separate managed one.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(-4)> _
    Shadows Function GetEnumerator() As IEnumerator

End Interface

''' <summary>
''' Value comes back as a BSTR, while ValueBinary comes back as a VARIANT whose contents the library
''' chooses. ToString is a COM method at DispId 8, so through this interface it does not fall back
''' to Object.ToString.
''' </summary>
<ComImport(), Guid("DC59142F-87F6-4192-9164-04C2DC6D206D"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface IMailProperty
    '[dispid(1), helpstring("property Id")]
    <DispId(1)> _
    ReadOnly Property Id() As Integer

    '[dispid(2), helpstring("property ParentId")]
    <DispId(2)> _
    ReadOnly Property ParentId() As Integer

    '[dispid(3), helpstring("property Name")]
    <DispId(3)> _
    ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(4), helpstring("property Value")]
    <DispId(4)> _
    ReadOnly Property Value() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(5), helpstring("property MAPITag")]
    <DispId(5)> _
    ReadOnly Property MAPITag() As Integer

    '[dispid(6), helpstring("property ValueBinary")]
    <DispId(6)> _
    ReadOnly Property ValueBinary() As <MarshalAs(UnmanagedType.Struct)> Object

    '[dispid(7), helpstring("property Size")]
    <DispId(7)> _
    ReadOnly Property Size() As Integer

    '[dispid(8), helpstring("method ToString")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(8)> _
    Shadows Function ToString() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

''' <summary>
''' AddressType is returned as a plain Integer; its meanings are defined by the library, not here.
''' ToString shadows Object.ToString and runs the library's own formatting.
''' </summary>
<ComImport(), Guid("3682A96B-FEF7-4F43-9B9C-AB4C96EA2E6F"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface IRecipientItem
    '[dispid(1), helpstring("property Name")]
    <DispId(1)> _
    ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(2), helpstring("property Address")]
    <DispId(2)> _
    ReadOnly Property Address() As <MarshalAs(UnmanagedType.BStr)> String

    '[dispid(3), helpstring("property AddressType")]
    <DispId(3)> _
    ReadOnly Property AddressType() As Integer

    '[dispid(4), helpstring("method ToString")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> _
    Shadows Function ToString() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

''' <summary>
''' Item is DispId 1 and Count is DispId 2, the reverse of IMailProperties. Do not copy member order
''' between the two interfaces, because each must follow its own type library entry.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("8203E32F-791D-48FB-BD1F-C205D0764791")> _
Public Interface IRecipients
    Inherits IEnumerable

    '[dispid(1), helpstring("property Item")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
    Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal index As Object) As <MarshalAs(UnmanagedType.Interface)> RecipientItem

    '[dispid(2), helpstring("property Count")]
    <DispId(2)> _
    ReadOnly Property Count() As Integer

    '[dispid(3), helpstring("method ToString")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Shadows Function ToString() As <MarshalAs(UnmanagedType.BStr)> String

    ''' <summary>
    ''' The same enumerator pattern as IMailProperties applies: DispId -4 with Shadows, so For Each
    ''' over a recipient list enumerates through the library.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(-4)> _
    Shadows Function GetEnumerator() As IEnumerator
End Interface

''' <summary>
''' DispIds jump from 9 to 61 and 81. Gaps are allowed, but vtable position still follows
''' declaration order, so CountDir and HasSubfolders must stay last. Read and ReadHeader both draw
''' from the queue that AddFile fills and Clear empties.
''' </summary>
<ComImport(), Guid("D1315A76-FE59-44F6-A11D-1E06EA1F7361"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface IBroker
    '[id(1), helpstring("Clear FileQueue")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
    Sub Clear()

    '[id(2), helpstring("Add to FileQueue")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
    Sub AddFile(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String, <[In]()> ByVal IgnoreExtension As Boolean)

    '[id(3), helpstring("Read from FileQueue")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Function Read() As <MarshalAs(UnmanagedType.Interface)> MailItem

    '[id(4), helpstring("Count of loaded files from Dir or Files")]
    <DispId(4)> _
    ReadOnly Property Count() As Integer

    '[id(5), helpstring("Read a MailItem By ID")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(5)> _
    Function ReadByID(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Id As String) As <MarshalAs(UnmanagedType.Interface)> MailItem

    '[id(6), helpstring("ChangeDir"), return: MarshalAs(UnmanagedType.BStr)]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(6)> _
    Function ChangeDir(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal dir As String) As <MarshalAs(UnmanagedType.BStr)> String

    '[id(7), helpstring("CollectDir"), return: MarshalAs(UnmanagedType.BStr)]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(7)> _
    Function CollectDir() As <MarshalAs(UnmanagedType.BStr)> String

    '[id(8), helpstring("Move with subfolders enabled")]
    <DispId(8)> _
    Property MoveRecursively() As Boolean

    '[id(9), helpstring("Read header from FileQueue")]
    <MethodImpl(MethodImplOptions.InternalCall), DispId(9)> _
    Function ReadHeader() As <MarshalAs(UnmanagedType.Interface)> MailItem

    '[id(61)]
    <DispId(61)> _
    ReadOnly Property CountDir() As Integer

    '[id(81)]
    <DispId(81)> _
    ReadOnly Property HasSubfolders() As Boolean
End Interface
End Namespace
