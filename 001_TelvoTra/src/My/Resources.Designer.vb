Namespace My.Resources

    ''' <summary>
    ''' The strings of Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private s_resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If s_resourceMan Is Nothing Then
                    s_resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return s_resourceMan
            End Get
        End Property

        Friend ReadOnly Property GetChildIdsQuery01() As String
            Get
                Return ResourceManager.GetString("GetChildIdsQuery01")
            End Get
        End Property

        Friend ReadOnly Property GetChildIdsQuery02() As String
            Get
                Return ResourceManager.GetString("GetChildIdsQuery02")
            End Get
        End Property

        Friend ReadOnly Property GetChildIdsQuery03() As String
            Get
                Return ResourceManager.GetString("GetChildIdsQuery03")
            End Get
        End Property

        Friend ReadOnly Property GetDocumentIdQuery() As String
            Get
                Return ResourceManager.GetString("GetDocumentIdQuery")
            End Get
        End Property

        Friend ReadOnly Property GetDocumentsQuery01() As String
            Get
                Return ResourceManager.GetString("GetDocumentsQuery01")
            End Get
        End Property

        Friend ReadOnly Property GetImageInfoQuery() As String
            Get
                Return ResourceManager.GetString("GetImageInfoQuery")
            End Get
        End Property

        Friend ReadOnly Property GetPageCount() As String
            Get
                Return ResourceManager.GetString("GetPageCount")
            End Get
        End Property

        Friend ReadOnly Property GetPageIdQuery() As String
            Get
                Return ResourceManager.GetString("GetPageIdQuery")
            End Get
        End Property

        Friend ReadOnly Property GetPageIdsQuery() As String
            Get
                Return ResourceManager.GetString("GetPageIdsQuery")
            End Get
        End Property

        Friend ReadOnly Property GetPageMetaDataQuery() As String
            Get
                Return ResourceManager.GetString("GetPageMetaDataQuery")
            End Get
        End Property

        Friend ReadOnly Property GetPageNrQuery() As String
            Get
                Return ResourceManager.GetString("GetPageNrQuery")
            End Get
        End Property

        Friend ReadOnly Property GetVirtualPathsQuery() As String
            Get
                Return ResourceManager.GetString("GetVirtualPathsQuery")
            End Get
        End Property

        Friend ReadOnly Property InfoDocumentCount() As String
            Get
                Return ResourceManager.GetString("InfoDocumentCount")
            End Get
        End Property

        Friend ReadOnly Property InfoFolderCount() As String
            Get
                Return ResourceManager.GetString("InfoFolderCount")
            End Get
        End Property

        Friend ReadOnly Property InfoPageCount() As String
            Get
                Return ResourceManager.GetString("InfoPageCount")
            End Get
        End Property

        Friend ReadOnly Property UpdateWidthHeightIntoPagesTable() As String
            Get
                Return ResourceManager.GetString("UpdateWidthHeightIntoPagesTable")
            End Get
        End Property

        Friend ReadOnly Property UserGroups02() As String
            Get
                Return ResourceManager.GetString("UserGroups02")
            End Get
        End Property

        Friend ReadOnly Property VirtualPathIdQuery() As String
            Get
                Return ResourceManager.GetString("VirtualPathIdQuery")
            End Get
        End Property

        Friend ReadOnly Property sAdmin() As String
            Get
                Return ResourceManager.GetString("sAdmin")
            End Get
        End Property

        Friend ReadOnly Property sGetDocument01() As String
            Get
                Return ResourceManager.GetString("sGetDocument01")
            End Get
        End Property

        Friend ReadOnly Property sGetFolder() As String
            Get
                Return ResourceManager.GetString("sGetFolder")
            End Get
        End Property

        Friend ReadOnly Property sGetFolders() As String
            Get
                Return ResourceManager.GetString("sGetFolders")
            End Get
        End Property

        Friend ReadOnly Property sGetItemType() As String
            Get
                Return ResourceManager.GetString("sGetItemType")
            End Get
        End Property

        Friend ReadOnly Property sGetLinkedFolder() As String
            Get
                Return ResourceManager.GetString("sGetLinkedFolder")
            End Get
        End Property

        Friend ReadOnly Property sNotImplemented() As String
            Get
                Return ResourceManager.GetString("sNotImplemented")
            End Get
        End Property

        Friend ReadOnly Property TRUE_STRING_VALUE() As String
            Get
                Return ResourceManager.GetString("TRUE_STRING_VALUE")
            End Get
        End Property

        Friend ReadOnly Property FALSE_STRING_VALUE() As String
            Get
                Return ResourceManager.GetString("FALSE_STRING_VALUE")
            End Get
        End Property

        Friend ReadOnly Property String_Comma() As String
            Get
                Return ResourceManager.GetString("String_Comma")
            End Get
        End Property

        Friend ReadOnly Property CLEANUP_SERIALS() As String
            Get
                Return ResourceManager.GetString("CLEANUP_SERIALS")
            End Get
        End Property

        Friend ReadOnly Property COMMAND_RESULT() As String
            Get
                Return ResourceManager.GetString("COMMAND_RESULT")
            End Get
        End Property

        Friend ReadOnly Property PERCENTAGE_DONE() As String
            Get
                Return ResourceManager.GetString("PERCENTAGE_DONE")
            End Get
        End Property

        Friend ReadOnly Property CLASSIFIER_DEFAULT_LOG_FILE() As String
            Get
                Return ResourceManager.GetString("CLASSIFIER_DEFAULT_LOG_FILE")
            End Get
        End Property

        Friend ReadOnly Property CLASSIFIER_DEFAULT_LANGUAGE_AND_CODEPAGE() As String
            Get
                Return ResourceManager.GetString("CLASSIFIER_DEFAULT_LANGUAGE_AND_CODEPAGE")
            End Get
        End Property

    End Module

End Namespace
