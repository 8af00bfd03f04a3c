Imports System.Collections
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' The coclass interfaces that COM interop pairs with each XClass: same GUID as IX, CoClass names
''' the class. Where the class writes both Implements clauses on every member, X declares the
''' members itself; elsewhere X simply inherits IX.
''' </summary>
<ComImport(), Guid("E535AEC5-0DC2-4320-8E60-8409E56106BB"), CoClass(GetType(MailItemClass))> _
Public Interface MailItem
    <DispId(1)> ReadOnly Property FileName() As String
    <DispId(2)> ReadOnly Property Path() As String
    <DispId(3)> ReadOnly Property From() As String
    <DispId(4)> ReadOnly Property Subject() As String
    <DispId(5)> ReadOnly Property [To]() As Recipients
    <DispId(6)> ReadOnly Property CC() As Recipients
    <DispId(7)> ReadOnly Property BCC() As Recipients
    <DispId(8)> ReadOnly Property Attachments() As Attachments
    <DispId(9)> ReadOnly Property Properties() As MailProperties
    <DispId(10)> ReadOnly Property EntryID() As String
    <DispId(11)> Sub Save(ByVal FileName As String)
    <DispId(12)> Function GetBodyProp(ByRef Type As Object) As MailProperty
    <DispId(13)> Function GetBody(ByVal Type As Object) As String
    <DispId(14)> ReadOnly Property SubmitTime() As String
    <DispId(15)> ReadOnly Property DeliveryTime() As String
    <DispId(16)> Function GetProperBodyType() As Integer
    <DispId(17)> ReadOnly Property FileType() As Integer
    <DispId(18)> ReadOnly Property SenderAddressType() As Integer
    <DispId(19)> ReadOnly Property SenderAddress() As String
    <DispId(20)> ReadOnly Property SenderName() As String
    <DispId(21)> Sub ExportBody(ByVal Type As Object, ByVal fullPath As String)
    <DispId(22)> ReadOnly Property HasAttachments() As Boolean
    <DispId(23)> Sub SaveToEML(ByVal FileName As String)
    <DispId(24)> ReadOnly Property Size() As Integer
    <DispId(91)> ReadOnly Property HeaderProperties() As MailProperties
End Interface

<ComImport(), Guid("F0B984BD-0ED2-4613-B873-396DB3E4B91C"), CoClass(GetType(LibraryClass))> _
Public Interface Library
    <DispId(1)> Sub SetLicenseInfo(ByVal email As String, ByVal serialkey As String)
    <DispId(2)> ReadOnly Property Version() As String
    <DispId(3)> Sub LogStart(ByVal logFile As String)
    <DispId(4)> Property TimeFormat() As String
    <DispId(5)> Property DateFormat() As String
    <DispId(6)> Property UseMAPIIfPossible() As Boolean
End Interface

<ComImport(), Guid("10A7A66D-666E-46F4-BC06-70FCCA5E2F1A"), CoClass(GetType(MailPropertiesClass))> _
Public Interface MailProperties
    Inherits IEnumerable
    <DispId(1)> ReadOnly Property Count() As Integer
    <DispId(2)> Function Item(ByVal index As Object) As MailProperty
    <DispId(3)> Function ItemByTag(ByVal tag As Object) As MailProperty
End Interface

<ComImport(), Guid("DC59142F-87F6-4192-9164-04C2DC6D206D"), CoClass(GetType(MailPropertyClass))> _
Public Interface MailProperty
    <DispId(1)> ReadOnly Property Id() As Integer
    <DispId(2)> ReadOnly Property ParentId() As Integer
    <DispId(3)> ReadOnly Property Name() As String
    <DispId(4)> ReadOnly Property Value() As String
    <DispId(5)> ReadOnly Property MAPITag() As Integer
    <DispId(6)> ReadOnly Property ValueBinary() As Object
    <DispId(7)> ReadOnly Property Size() As Integer
    <DispId(8)> Shadows Function ToString() As String
End Interface

<ComImport(), Guid("5866DB0B-089C-4654-8F97-A18E78EB92CA"), CoClass(GetType(MessageViewerCtlClass))> _
Public Interface MessageViewerCtl
    <DispId(1)> Property MailItem() As MailItem
    <DispId(3)> Sub PrintOut(ByVal vWithDialog As Boolean)
    <DispId(4)> Sub Clear()
    <DispId(5)> ReadOnly Property AdjustedHeight() As UInteger
    <DispId(6)> Sub ExportEMF(ByVal FileName As String)
    <DispId(7)> Property LocalizationStrings() As String
    <DispId(8)> Property PopupMenuVisible() As Boolean
    <DispId(10)> Property PlainTextBody() As Boolean
End Interface

<ComImport(), Guid("8203E32F-791D-48FB-BD1F-C205D0764791"), CoClass(GetType(RecipientsClass))> _
Public Interface Recipients : Inherits IRecipients : End Interface

<ComImport(), Guid("3682A96B-FEF7-4F43-9B9C-AB4C96EA2E6F"), CoClass(GetType(RecipientItemClass))> _
Public Interface RecipientItem : Inherits IRecipientItem : End Interface

<ComImport(), Guid("CF02E869-682E-40D9-8996-E1808B642B30"), CoClass(GetType(AttachmentsClass))> _
Public Interface Attachments : Inherits IAttachments : End Interface

<ComImport(), Guid("3A9AA2A4-8B8C-4601-8D56-45A45B7B2E8C"), CoClass(GetType(AttachmentItemClass))> _
Public Interface AttachmentItem : Inherits IAttachmentItem : End Interface

<ComImport(), Guid("D1315A76-FE59-44F6-A11D-1E06EA1F7361"), CoClass(GetType(BrokerClass))> _
Public Interface Broker : Inherits IBroker : End Interface

<ComImport(), Guid("FD678353-89C5-4C8B-8A02-FAAF2F70C905"), CoClass(GetType(SQLiteMailSelectorClass))> _
Public Interface SQLiteMailSelector : Inherits ISQLiteMailSelector : End Interface
End Namespace
