Namespace TelvoTra

    ''' <summary>
    ''' The search state a provider hands out for an archive (IDatabase.RequestSearchInstance).
    ''' </summary>
    Public Class SearchInstance
        Private ReadOnly m_oArchive As Archive

        Public Sub New(ByVal archive As Archive)
            m_oArchive = archive
        End Sub
    End Class

    ''' <summary>
    ''' The search instance of the SQL Server provider.
    ''' </summary>
    Public Class MsSQL_Search
        Inherits SearchInstance

        Public Sub New(ByVal archive As Archive)
            MyBase.New(archive)
        End Sub
    End Class

End Namespace
