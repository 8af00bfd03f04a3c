Imports System
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Describes the contents of an item's Attachment object
''' </summary>
''' <!-- MVCOMEnumItem --><!-- 2-bdd1e324-bcce-4b74-ab1d-1d23fc8ad5ad -->
<GuidAttribute("BDD1E324-BCCE-4B74-AB1D-1D23FC8AD5AD")> _
Public Enum AttachmentType
    ''' <summary>
    ''' Unknown type
    ''' </summary>
    AttachNone = 0

    ''' <summary>
    ''' The Attachment contains a file
    ''' </summary>
    AttachByValue = 1

    ''' <summary>
    ''' The Attachment contains an embedded file
    ''' </summary>
    ''' <remarks>Access embeded item with Attachment's OLEObject</remarks>
    AttachEmbeddedByValue = 2

    ''' <summary>
    ''' The Attachment contains a MailItem object
    ''' </summary>
    AttachEmbeddedMsg = 3

    ''' <summary>
    ''' The Attachment contains an OLE document
    ''' </summary>
    AttachOLE = 4
End Enum
End Namespace
