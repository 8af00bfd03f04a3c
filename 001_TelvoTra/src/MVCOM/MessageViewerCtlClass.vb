' Declares a COM class that FCanCreate lets COM create directly and FControl marks as an ActiveX
' control. Its MailItem property takes and returns a MailItem interface pointer, the same type
' wrapped by MailItemClass. As with the other wrappers here, each member serves both
' MessageViewerCtl and IMessageViewerCtl with one signature, and late-bound callers reach members
' only by their DispIds.
Imports System.Runtime.InteropServices
Namespace MVCOM
<ComImport(), Guid("77AA5070-7FF3-429A-80EE-526F1606BC58"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate Or TypeLibTypeFlags.FControl)> _
Public Class MessageViewerCtlClass
    Implements IMessageViewerCtl, MessageViewerCtl
    ' Properties
    <DispId(1)> Public Overridable Property MailItem() As <MarshalAs(UnmanagedType.Interface)> MailItem Implements IMessageViewerCtl.MailItem, MessageViewerCtl.MailItem
        Get

        End Get
        Set(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal value As MailItem)

        End Set
    End Property
    ' Methods
    <DispId(3)> Public Overridable Sub PrintOut(<[In]()> ByVal vWithDialog As Boolean) Implements MessageViewerCtl.PrintOut, IMessageViewerCtl.PrintOut

    End Sub
    <DispId(4)> Public Overridable Sub Clear() Implements IMessageViewerCtl.Clear, MessageViewerCtl.Clear

    End Sub
    ''' <summary>
    ''' AdjustedHeight is an unsigned 32-bit value, so it is never negative. Converting it to
    ''' Integer overflows for any value above Integer.MaxValue.
    ''' </summary>
    <DispId(5)> Public Overridable ReadOnly Property AdjustedHeight() As UInteger Implements MessageViewerCtl.AdjustedHeight, IMessageViewerCtl.AdjustedHeight
        Get

        End Get
    End Property
    <DispId(6)> Public Overridable Sub ExportEMF(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String) Implements IMessageViewerCtl.ExportEMF, MessageViewerCtl.ExportEMF

    End Sub
    ''' <summary>
    ''' LocalizationStrings is a single BSTR in both directions. This declaration places no format
    ''' on its content.
    ''' </summary>
    <DispId(7)> Public Overridable Property LocalizationStrings() As <MarshalAs(UnmanagedType.BStr)> String Implements MessageViewerCtl.LocalizationStrings, IMessageViewerCtl.LocalizationStrings
        Get

        End Get
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)

        End Set
    End Property
    <DispId(8)> Public Overridable Property PopupMenuVisible() As Boolean Implements IMessageViewerCtl.PopupMenuVisible, MessageViewerCtl.PopupMenuVisible
        Get

        End Get
        Set(<[In]()> ByVal value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' Dispatch numbers skip from 8 to 10 here, so late-bound calls reach PlainTextBody only by the
    ''' number 10.
    ''' </summary>
    <DispId(10)> Public Overridable Property PlainTextBody() As Boolean Implements IMessageViewerCtl.PlainTextBody, MessageViewerCtl.PlainTextBody
        Get

        End Get
        Set(<[In]()> ByVal value As Boolean)

        End Set
    End Property
End Class
End Namespace
