' Wraps a creatable COM selector. It takes mail file and folder paths plus an extension filter,
' runs a selection under a timeout, and works on a database that it creates or opens by path.
' Every member forwards to the COM object through InternalCall, with strings passed as BSTRs.
' Late-bound callers bind to the fixed dispatch IDs, so changing one breaks them.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace MVCOM
    <ComImport(), Guid("75291FE4-4178-45B2-874C-6F10D947DEC9"), _
     ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)> _
    Public Class SQLiteMailSelectorClass
        Implements ISQLiteMailSelector, SQLiteMailSelector

        <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
        Public Overridable Sub AddFile(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FileName As String) Implements ISQLiteMailSelector.AddFile
        End Sub

        <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
        Public Overridable Sub AddFolder(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal folderName As String, <[In]()> ByVal recursively As Boolean) Implements ISQLiteMailSelector.AddFolder
        End Sub

        <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
        Public Overridable Sub SetFileExtensions(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal extensions As String) Implements ISQLiteMailSelector.SetFileExtensions
        End Sub

        <DispId(4)> _
        Public Overridable ReadOnly Property ProcessDescription As <MarshalAs(UnmanagedType.BStr)> String Implements ISQLiteMailSelector.ProcessDescription
            <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> _
            Get
            End Get
        End Property

        <DispId(5)> _
        Public Overridable ReadOnly Property ProcessPercentDone As Integer Implements ISQLiteMailSelector.ProcessPercentDone
            <MethodImpl(MethodImplOptions.InternalCall), DispId(5)> _
            Get
            End Get
        End Property

        <MethodImpl(MethodImplOptions.InternalCall), DispId(6)> _
        Public Overridable Function [Select](<[In]()> ByVal timeout As Integer) As Boolean Implements ISQLiteMailSelector.[Select]
        End Function

        <MethodImpl(MethodImplOptions.InternalCall), DispId(7)> _
        Public Overridable Sub Clear() Implements ISQLiteMailSelector.Clear
        End Sub

        <MethodImpl(MethodImplOptions.InternalCall), DispId(8)> _
        Public Overridable Function CreateDB(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Path As String) As Boolean Implements ISQLiteMailSelector.CreateDB
        End Function

        <MethodImpl(MethodImplOptions.InternalCall), DispId(9)> _
        Public Overridable Function OpenDB(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Path As String) As Boolean Implements ISQLiteMailSelector.OpenDB
        End Function

        <MethodImpl(MethodImplOptions.InternalCall), DispId(10)> _
        Public Overridable Function CreateTableEx(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As Boolean Implements ISQLiteMailSelector.CreateTableEx
        End Function

        <MethodImpl(MethodImplOptions.InternalCall), DispId(11)> _
        Public Overridable Function CreateTable() As Boolean Implements ISQLiteMailSelector.CreateTable
        End Function

        <MethodImpl(MethodImplOptions.InternalCall), DispId(13)> _
        Public Overridable Sub CloseDB() Implements ISQLiteMailSelector.CloseDB
        End Sub
    End Class
End Namespace
