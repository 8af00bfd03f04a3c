Imports System
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Keeps an attachment description
''' </summary>
''' <!-- MVCOMClassItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
<ComImportAttribute(), _
 ClassInterface(ClassInterfaceType.None), _
 GuidAttribute("A8653574-504C-4A22-AAEF-A59B6E811646"), _
 TypeLibTypeAttribute(TypeLibTypeFlags.FAggregatable)> _
Public Class AttachmentItemClass
    Implements AttachmentItem, IAttachmentItem

    ''' <summary>
    ''' Gets the name for display
    ''' </summary>
    ''' <remarks>The name is an empty string if there is no name specified</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(1)> _
    Public Overridable ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String Implements IAttachmentItem.Name
        <DispId(1)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the file.
    ''' </summary>
    ''' <remarks>The name is an empty string if there is no name specified</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(2)> _
    Public Overridable ReadOnly Property FileName() As <MarshalAs(UnmanagedType.BStr)> String Implements IAttachmentItem.FileName
        <DispId(2)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Gets the size in bytes for the Attachment object.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(3)> _
    Public Overridable ReadOnly Property Size() As Integer Implements IAttachmentItem.Size
        <DispId(3)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Specifies the type of the Attachment object.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(4)> _
    Public Overridable ReadOnly Property Type() As Integer Implements IAttachmentItem.Type
        <DispId(4)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Saves an attachment to a file.
    ''' </summary>
    ''' <param name="FileName">A String containing the path and file name to save the attachment. 
    ''' For attachments of Type OLE, it must have the correct file name extension or when later opened, 
    ''' you may only see the OLE object source code.</param>
    ''' <!-- MVCOMMethodItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(5)> _
    Public Overridable Sub Save(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String) Implements IAttachmentItem.Save
    End Sub

    ''' <summary>
    ''' Returns the attachment's embedded OLE item object
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(6)> _
    Public Overridable ReadOnly Property OLEObject() As <MarshalAs(UnmanagedType.Struct)> Object Implements IAttachmentItem.OLEObject
        <DispId(6)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Gets content id was assigned by IMessage.SetAttachmentCID.
    ''' </summary>
    ''' <remarks>Must be called after IMessage.SaveChanges.</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(7)> _
    Public Overridable ReadOnly Property CID() As <MarshalAs(UnmanagedType.BStr)> String Implements IAttachmentItem.CID
        <DispId(7)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Gets the position in bytes of the attachment relative to the beginning of the MailItem body source code.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(8)> _
    Public Overridable ReadOnly Property RenderingPosition() As Integer Implements IAttachmentItem.RenderingPosition
        <DispId(8)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Returns the index of an attachment in internal collection of attachments
    ''' </summary>
    ''' <remarks>The attachment index in mail item is fixed and does not change as the working attachments, unlike the other indices.</remarks>
    ''' <!-- MVCOMPropertyItem --><!-- 1-a8653574-504c-4a22-aaef-a59b6e811646 -->
    <DispId(9)> _
    Public Overridable ReadOnly Property InternalIndex() As Integer Implements IAttachmentItem.InternalIndex
        <DispId(9)> _
        Get
        End Get
    End Property
End Class 'AttachmentItemClass
End Namespace
