Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Collection of MAPI attachments
''' </summary>
''' <!-- MVCOMClassItem --><!-- 1-6b689571-4694-4f11-9957-71fb237a9a4f -->
<ComImportAttribute(), _
 GuidAttribute("6B689571-4694-4F11-9957-71FB237A9A4F"), _
 TypeLibTypeAttribute(TypeLibTypeFlags.FAggregatable), _
 ClassInterface(ClassInterfaceType.None)> _
Public Class AttachmentsClass
    Implements IEnumerable, Attachments, IAttachments

    ''' <summary>
    ''' Gets an Attachment object by its number or filename.
    ''' </summary>
    ''' <param name="index">The number or filename of the Attachment you want to retrieve.</param>
    ''' <returns>An Attachment object that represents an attachment to a MailItem.</returns>
    ''' <!-- MVCOMMethodItem --><!-- 1-6b689571-4694-4f11-9957-71fb237a9a4f -->
    <DispId(1)> _
    Public Overridable Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal index As [Object]) As <MarshalAs(UnmanagedType.Interface)> AttachmentItem Implements IAttachments.Item
    End Function

    ''' <summary>
    ''' The DispId on the property and on its getter must both equal the interface's DispId 2. Calls
    ''' go to the COM object, so the empty bodies never run.
    ''' </summary>
    <DispId(2)> _
    Public Overridable ReadOnly Property Count() As Integer Implements IAttachments.Count
        <DispId(2)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Implements both IEnumerable and IAttachments.GetEnumerator, so For Each over the class
    ''' reaches the same COM enumerator.
    ''' </summary>
    <DispId(-4)> _
    Public Overridable Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator, IAttachments.GetEnumerator
    End Function

End Class
End Namespace
