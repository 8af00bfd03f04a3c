Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Collection of MAPI attachments
''' </summary>
''' <!-- MVCOMClassItem --><!-- 1-6b689571-4694-4f11-9957-71fb237a9a4f -->
<ComImportAttribute(), _
GuidAttribute("CF02E869-682E-40D9-8996-E1808B642B30"), _
TypeLibTypeAttribute(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable)> _
Public Interface IAttachments
    Inherits IEnumerable
    ''' <summary>
    ''' Gets an Attachment object by its number or filename.
    ''' </summary>
    ''' <param name="index">The number or filename of the Attachment you want to retrieve.</param>
    ''' <returns>An Attachment object that represents an attachment to a MailItem.</returns>
    ''' <!-- MVCOMMethodItem --><!-- 1-6b689571-4694-4f11-9957-71fb237a9a4f -->
    <DispId(1)> Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal index As [Object]) As <MarshalAs(UnmanagedType.Interface)> AttachmentItem
    ''' <summary>
    ''' Gets the number of objects in the collection.
    ''' </summary>
    ''' <!-- MVCOMPropertyItem --><!-- 1-6b689571-4694-4f11-9957-71fb237a9a4f -->
    <DispId(2)> ReadOnly Property Count() As Integer
    ''' <summary>
    ''' Shadows IEnumerable.GetEnumerator so that it carries DispId -4, the COM enumerator id that
    ''' For Each over the collection relies on.
    ''' </summary>
    <DispId(-4)> Shadows Function GetEnumerator() As IEnumerator
End Interface
End Namespace
