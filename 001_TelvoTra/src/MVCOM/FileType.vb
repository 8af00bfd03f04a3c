Imports System
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Describes a MAPI file type
''' </summary>
''' <!-- MVCOMEnumItem --><!-- 2-5d11d840-95ad-4913-99f0-bd166819b5f9 -->
<GuidAttribute("BDD1E322-BCCE-4B74-AB1D-1D23FC8AD5AD")> _
Public Enum FileType
    ''' <summary>
    ''' With no explicit values, FilePST is 0, FileMSG 1 and FileEML 2. Reordering changes those
    ''' values.
    ''' </summary>
    FilePST
    FileMSG
    FileEML
End Enum
End Namespace
