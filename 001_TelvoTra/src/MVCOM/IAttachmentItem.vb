Imports System
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Contain attachment description
''' </summary>
''' <!-- MVCOMClassItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
<ComImportAttribute(), _
 GuidAttribute("3A9AA2A4-8B8C-4601-8D56-45A45B7B2E8C"), _
 TypeLibTypeAttribute(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface IAttachmentItem
    ''' <summary>
    ''' Gets the name for display
    ''' </summary>
    ''' <remarks>The name is an empty string if there is no name specified</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(1)> ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Gets the name of the file.
    ''' </summary>
    ''' <remarks>The name is an empty string if there is no name specified</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(2)> ReadOnly Property FileName() As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Gets the size in bytes for the Attachment object.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(3)> ReadOnly Property Size() As Integer
    ''' <summary>
    ''' Specifies the type of the Attachment object.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(4)> ReadOnly Property Type() As Integer
    ''' <summary>
    ''' Saves an attachment to a file.
    ''' </summary>
    ''' <param name="FileName">A String containing the path and file name to save the attachment. 
    ''' For attachments of Type OLE, it must have the correct file name extension or when later opened, 
    ''' you may only see the OLE object source code.</param>
    ''' <!-- MVCOMMethodItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(5)> Sub Save(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)
    ''' <summary>
    ''' Returns the attachment's embedded OLE item object
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(6)> ReadOnly Property OLEObject() As <MarshalAs(UnmanagedType.Struct)> [Object]
    ''' <summary>
    ''' Gets content id was assigned by IMessage.SetAttachmentCID.
    ''' </summary>
    ''' <remarks>Must be called after IMessage.SaveChanges.</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(7)> ReadOnly Property CID() As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Gets the position in bytes of the attachment relative to the beginning of the MailItem body source code.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(8)> ReadOnly Property RenderingPosition() As Integer
    ''' <summary>
    ''' Returns the index of an attachment in internal collection of attachments
    ''' </summary>
    ''' <remarks>The attachment index in mail item is fixed and does not change as the working attachments, unlike the other indices.</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(9)> ReadOnly Property InternalIndex() As Integer
End Interface
End Namespace
