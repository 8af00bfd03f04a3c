Namespace TelvoTra
    ''' <summary>
    ''' This enumeration represents the types of items which can be stored
    ''' within the archive.
    ''' </summary>
    Public Enum ItemTypeEnum As Integer
        ''' <summary>
        ''' ItemTypeFolder has value 0, so an item type that was never set reads as a folder.
        ''' </summary>
        ItemTypeFolder
        ItemTypeGraphical
        ItemTypeOther
    End Enum
End Namespace
