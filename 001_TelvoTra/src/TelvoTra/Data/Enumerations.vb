Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic

Namespace TelvoTra.Data

#Region "Global Enumerations"
    ''' <summary>
    ''' This enumeration represents the conditions to evaluate when
    ''' processing Document Expiration rules. They are useful to both
    ''' the RsArchiveClient and Service since the they share the same
    ''' rules file.
    ''' </summary>
    Public Enum ExpirationTagsEnum
        ''' <summary>
        ''' ExpiredIgnore has value 0, so a tag that was never set defaults to ExpiredIgnore.
        ''' </summary>
        ExpiredIgnore
        ExpiredAfter
        ExpiredBefore
        ExpiredAt
    End Enum

    ''' <summary>
    ''' This enumeration represents the access rights which can be
    ''' given on any physical item (Ex. Folder) to different archive
    ''' users. Each right is represented by a separate bit.
    ''' </summary>
    Public Enum AccessRightsEnum As Integer
        ''' <summary>
        ''' Rights combine with Or and are tested with And, for example ACF_READ Or ACF_WRITE = 3.
        ''' ACF_FULL = 255 sets every defined bit and also 32, 64 and 128.
        ''' </summary>
        ACF_NONE = 0
        ACF_READ = 1
        ACF_WRITE = 2
        ACF_MODIFY = 4
        ACF_MOVE = 8
        ACF_DELETE = 16
        ACF_FULL = 255
    End Enum

    ''' <summary>
    ''' This enumeration represents the list of queries available 
    ''' for both SQL and Access databases. There are other custom 
    ''' independent queries defined elsewhere in the application.
    ''' </summary>
    Public Enum GlobalQueryEnum
        ''' <summary>
        ''' No member has an explicit value, so they are numbered from 0 in declaration order.
        ''' Inserting or reordering a member renumbers every member after it.
        ''' </summary>
        GetFoldersQuery01
        GetFoldersQuery02
        GetDocumentsQuery01
        GetDocumentsQuery02
        GetFolderQuery01
        GetFolderQuery02
        GetDocumentQuery01
        GetDocumentQuery02
        GetPageCount
        GetPageIdQuery
        GetPageIdsQuery
        GetPageNrQuery
        GetDocumentIdQuery
        GetPageContentQuery01
        GetPageContentQuery02
        GetPageContentQuery03
        GetPageMetaData
        GetVirtualPathQuery
        VirtualPathIdQuery
        GetImageInfoQuery
        UsersQuery01
        UsersQuery02
        LicenseInformationQuery01
        LicenseInformationQuery02
        LicenseInformationQuery03
        LicenseInformationQuery04
        LicenseInformationQuery05
        LicenseInformationQuery06
        LicenseInformationQuery07
        LicenseInformationQuery08
        AccessRightsQuery01
        HasLoginRightsQuery
        GetChildIdsQuery01
        GetChildIdsQuery02
        GetChildIdsQuery03
        DocumentQuery01
        ItemTypeQuery
        ThumbsQuery01
        ThumbsQuery02
        LayoutQuery01
        WebSessionQuery01
        GetUsersQuery01
        GetUserGroups01
        GetUserGroups02
        GetUserGroups03
        GetInfoPageCount
        GetInfoDocumentCount
        GetInfoFolderCount
    End Enum

    Public Enum GlobalNonQueryEnum
        RemoveLock01
        RemoveLock02
        AddLock01
        AddLock02
        SetSessionDetails01
        UpdateUserEmail01
        UpdateWidthHeight
    End Enum

    ''' <summary>
    ''' Connected has value 0, so a result variable that was never assigned reads as Connected.
    ''' </summary>
    Public Enum ConnectResultEnum
        Connected
        InvalidUserNamePassword
        MissingParameter
        SystemError
        AccessDenied
        LicenseInUse
        InvalidLicense
        NoLoginRights
        InvalidWebSession
        AlreadyLoggedIn
    End Enum

    Public Enum ExportFormatEnum
        PDFImageOnly
        PDFSearchable
        Graphical
        RTF
        UseDefault
    End Enum

#End Region

    Public Enum PDFTypesEnum
        PDFTypeUnknown
        PDFTypeImageOnly
        PDFTypeSearchable
        PDFTypeNormal
    End Enum

    Public Enum ImageTypeEnum
        ImageTypeUnknown
        ImageTypeAuto
        ImageTypePNG
        ImageTypeJPEG
        ImageTypeBitmap
        ImageTypeTIFF
    End Enum

    Public Enum ThumbSizeEnum
        Small
        Medium
        Large
    End Enum

    Public Enum IconSizeEnum
        Icon16x16
        Icon32x32
    End Enum

    ''' <summary>
    ''' The values are 0, 1 and 2, not the angles, so they cannot be used as degrees. No member
    ''' means no rotation.
    ''' </summary>
    Public Enum RotationAngleEnum
        Rotate90
        Rotate180
        Rotate270
    End Enum

End Namespace
