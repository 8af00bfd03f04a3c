' Wraps an aggregatable COM mail message object whose headers, recipients, attachments, bodies and
' properties are read through these members. Strings come back as BSTRs. Collections come back as
' interface pointers to other wrappers in this namespace, so the property collection returned here
' is walked through MailPropertiesClass and its entries are read through MailPropertyClass. Each
' member implements both IMailItem and MailItem with one signature, so any change must suit both
' interfaces.
Imports System.Runtime.InteropServices
Namespace MVCOM
<ComImport(), Guid("EA61A82F-583E-43FA-BB67-0D1609655CB4"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FAggregatable)> _
Public Class MailItemClass
    Implements IMailItem, MailItem
    ' Properties
    ''' '' The name of a file that contains the message.
    <DispId(1)> Public Overridable ReadOnly Property FileName() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.FileName, MailItem.FileName
        Get

        End Get
    End Property
    ''' ''  The path to the file that contains the message.
    <DispId(2)> Public Overridable ReadOnly Property Path() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.Path, MailItem.Path
        Get

        End Get
    End Property
    ''' '' The sender's email address
    <DispId(3)> Public Overridable ReadOnly Property From() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.From, MailItem.From
        Get

        End Get
    End Property
    <DispId(4)> Public Overridable ReadOnly Property Subject() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.Subject, MailItem.Subject
        Get

        End Get
    End Property
    ''' <summary>
    ''' To is in brackets because it is a Visual Basic keyword. To, CC and BCC all return an
    ''' interface pointer of the same Recipients type.
    ''' </summary>
    <DispId(5)> Public Overridable ReadOnly Property [To]() As <MarshalAs(UnmanagedType.Interface)> Recipients Implements IMailItem.To, MailItem.To
        Get

        End Get
    End Property
    <DispId(6)> Public Overridable ReadOnly Property CC() As <MarshalAs(UnmanagedType.Interface)> Recipients Implements IMailItem.CC, MailItem.CC
        Get

        End Get
    End Property
    <DispId(7)> Public Overridable ReadOnly Property BCC() As <MarshalAs(UnmanagedType.Interface)> Recipients Implements IMailItem.BCC, MailItem.BCC
        Get

        End Get
    End Property
    <DispId(8)> Public Overridable ReadOnly Property Attachments() As <MarshalAs(UnmanagedType.Interface)> Attachments Implements IMailItem.Attachments, MailItem.Attachments
        Get

        End Get
    End Property
    ''' <summary>
    ''' Properties and HeaderProperties return the same MailProperties collection type, so lookup by
    ''' index, by tag or by enumeration works the same on both.
    ''' </summary>
    <DispId(9)> Public Overridable ReadOnly Property Properties() As <MarshalAs(UnmanagedType.Interface)> MailProperties Implements IMailItem.Properties, MailItem.Properties
        Get

        End Get
    End Property
    <DispId(10)> Public Overridable ReadOnly Property EntryID() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.EntryID, MailItem.EntryID
        Get

        End Get
    End Property
    ' Methods
    <DispId(11)> Public Overridable Sub Save(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String) Implements IMailItem.Save, MailItem.Save

    End Sub
    ''' <summary>
    ''' Type is passed ByRef as a VARIANT marked both In and Out, so the COM side may overwrite it,
    ''' and the caller sees the new value after the call returns. The result is a single
    ''' MailProperty interface pointer.
    ''' </summary>
    <DispId(12)> Public Overridable Function GetBodyProp(<[In](), Out(), MarshalAs(UnmanagedType.Struct)> _
    ByRef Type As Object) As <MarshalAs(UnmanagedType.Interface)> MailProperty Implements IMailItem.GetBodyProp, MailItem.GetBodyProp

    End Function
    ''' <summary>
    ''' Unlike GetBodyProp, GetBody takes its body type by value, so nothing is written back to the
    ''' caller. The text is returned as a BSTR.
    ''' </summary>
    <DispId(13)> Public Overridable Function GetBody(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Type As Object) As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.GetBody, MailItem.GetBody

    End Function
    ''' <summary>
    ''' SubmitTime and DeliveryTime arrive as strings rather than Date values, so callers that need
    ''' a date must parse the text themselves.
    ''' </summary>
    <DispId(14)> Public Overridable ReadOnly Property SubmitTime() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.SubmitTime, MailItem.SubmitTime
        Get

        End Get
    End Property
    <DispId(15)> Public Overridable ReadOnly Property DeliveryTime() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.DeliveryTime, MailItem.DeliveryTime
        Get

        End Get
    End Property
    <DispId(16)> Public Overridable Function GetProperBodyType() As Integer Implements MailItem.GetProperBodyType, IMailItem.GetProperBodyType

    End Function
    ' Properties
    <DispId(17)> Public Overridable ReadOnly Property FileType() As Integer Implements IMailItem.FileType, MailItem.FileType
        Get

        End Get
    End Property
    <DispId(18)> Public Overridable ReadOnly Property SenderAddressType() As Integer Implements IMailItem.SenderAddressType, MailItem.SenderAddressType
        Get

        End Get
    End Property
    <DispId(19)> Public Overridable ReadOnly Property SenderAddress() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.SenderAddress, MailItem.SenderAddress
        Get

        End Get
    End Property
    <DispId(20)> Public Overridable ReadOnly Property SenderName() As <MarshalAs(UnmanagedType.BStr)> String Implements IMailItem.SenderName, MailItem.SenderName
        Get

        End Get
    End Property
    ''' <summary>
    ''' ExportBody takes the body type as a VARIANT, the same form GetBody uses, and takes the
    ''' destination as a BSTR path.
    ''' </summary>
    <DispId(21)> Public Overridable Sub ExportBody(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Type As Object, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal fullPath As String) Implements MailItem.ExportBody, IMailItem.ExportBody

    End Sub
    <DispId(22)> Public Overridable ReadOnly Property HasAttachments() As Boolean Implements IMailItem.HasAttachments, MailItem.HasAttachments
        Get

        End Get
    End Property
    ' Methods
    <DispId(23)> Public Overridable Sub SaveToEML(<[In](), MarshalAs(UnmanagedType.BStr)> _
    ByVal FileName As String) Implements IMailItem.SaveToEML, MailItem.SaveToEML

    End Sub
    ' Properties
    <DispId(24)> Public Overridable ReadOnly Property Size() As Integer Implements MailItem.Size, IMailItem.Size
        Get

        End Get
    End Property
    ''' <summary>
    ''' Dispatch numbers jump from 24 to 91 here. Late-bound callers find this property only by the
    ''' number 91, so the number must stay as the COM object defines it.
    ''' </summary>
    <DispId(91)> Public Overridable ReadOnly Property HeaderProperties() As <MarshalAs(UnmanagedType.Interface)> MailProperties Implements IMailItem.HeaderProperties, MailItem.HeaderProperties
        Get

        End Get
    End Property
    End Class
End Namespace
