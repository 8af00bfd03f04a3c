' Wraps a COM collection of MailProperty objects. It can be counted, indexed through a VARIANT
' key, searched by tag, or walked with For Each.
Imports System.Runtime.InteropServices
Namespace MVCOM
<ComImport(), Guid("6CEFE175-0432-44C4-851E-8EF0B5571B06"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FAggregatable)> _
Public Class MailPropertiesClass
    Implements System.Collections.IEnumerable, IMailProperties, MailProperties
    ' Properties
    <DispId(1)> Public Overridable ReadOnly Property Count() As Integer Implements MailProperties.Count, IMailProperties.Count
        Get

        End Get
    End Property

    ' Methods
    <DispId(2)> Public Overridable Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal index As Object) As <MarshalAs(UnmanagedType.Interface)> MailProperty Implements IMailProperties.Item, MailProperties.Item

    End Function
    ''' '' Returns the property corresponding the requested MAPITag.
    <DispId(3)> Public Overridable Function ItemByTag(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal tag As Object) As <MarshalAs(UnmanagedType.Interface)> MailProperty Implements IMailProperties.ItemByTag, MailProperties.ItemByTag

    End Function
    ''' <summary>
    ''' DispId -4 is the standard COM enumerator identifier. It is what lets For Each over this
    ''' collection work for both .NET and script clients.
    ''' </summary>
    <DispId(-4)> Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements IMailProperties.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
    End Function
End Class
End Namespace
