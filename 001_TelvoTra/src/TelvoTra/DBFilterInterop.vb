Imports RTFConvert
Imports RsThumbCreater
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports ImageHandling

Namespace TelvoTra

    ''' <summary>
    ''' The three GUIDs are the COM class, interface and events identities that COM clients bind to.
    ''' Changing any of them breaks callers that are already registered.
    ''' </summary>
    <ComClass(DBFilterInterop.ClassId, DBFilterInterop.InterfaceId, DBFilterInterop.EventsId)> _
    Public Class DBFilterInterop

        ''' <summary>
        ''' Each COM object owns one ArchiveClient, and every method below forwards to it.
        ''' </summary>
        Private objArchiveClient As New ArchiveClient()

        Public Const ClassId As String = "306ea29c-e147-43e3-b5da-db0f8b982bf3"
        Public Const InterfaceId As String = "02c711eb-3b64-49ba-94cc-f01489e4a58e"
        Public Const EventsId As String = "989c8f0b-4bb1-48a1-aebc-0c17171193ce"


        ''' <summary>
        ''' Renames a database named sOldDBName to sNewDBName.
        ''' </summary>
        ''' <param name="sOldDBName">The old name of the database</param>
        ''' <param name="sNewDBName">The new name of the database</param>
        ''' <returns>The result code of the operation</returns>
        Public Function RenameDB(ByVal sOldDBName As String, ByVal sNewDBName As String) As Integer

            ' This is logged before the call so that a call which throws still leaves its
            ' arguments in the log.
            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "Renaming database '{0}' to '{1}'", sOldDBName, sNewDBName)

            ' The result code comes back from ArchiveClient unchanged; this class neither checks
            ' nor maps it.
            Dim nRetVal As Integer = objArchiveClient.RenameDB(sOldDBName, sNewDBName)

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "Rename returned '{0}'", nRetVal)

            Return nRetVal

        End Function

        ''' <summary>
        ''' Delete a folder from Archive
        ''' </summary>
        ''' <param name="sDatabaseName">The name of the database</param>
        ''' <param name="nId">The id of the folder</param>
        ''' <returns>The result code of the operation</returns>
        Public Function DeleteFolder(ByVal sDatabaseName As String, ByVal nId As Integer) As Integer


            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "Deleting folder from database '{0}', folder id = '{1}'", sDatabaseName, nId)

            Dim nRetVal As Integer = objArchiveClient.DeleteFolder(sDatabaseName, nId)

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "DeleteFolder returned: '{0}'", nRetVal)

            Return nRetVal

        End Function

        ''' <summary>
        ''' Delete a document from Archive
        ''' </summary>
        ''' <param name="sDatabaseName">The name of the database</param>
        ''' <param name="nId">The id of the document</param>
        ''' <returns>The result code of the operation</returns>
        Public Function DeleteDocument(ByVal sDatabaseName As String, ByVal nId As Integer) As Integer

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "Deleting document from database '{0}', folder id = '{1}'", sDatabaseName, nId)

            Dim nRetVal As Integer = objArchiveClient.DeleteDocument(sDatabaseName, nId)

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "DeleteDocument returned: '{0}'", nRetVal)

            Return nRetVal

        End Function

        ''' <summary>
        ''' Stops the scheduler through ArchiveClient and returns its result, logging before and
        ''' after the call.
        ''' </summary>
        Public Function StopScheduler() As Boolean

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "Stopping scheduler")

            Dim bRetVal As Boolean = objArchiveClient.StopScheduler()

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "StopScheduler returned: '{0}'", bRetVal)

            Return bRetVal

        End Function

        ''' <summary>
        ''' Ends the database connection. Nothing is returned or logged afterwards, so a failure
        ''' reaches the COM caller only as an exception.
        ''' </summary>
        Public Sub Disconnect()

            AppLog2.Log.LogMessage(TelvoTra.Utils.Log.MessageType.Info, "Disconnecting from the database")

            objArchiveClient.Disconnect()

        End Sub

    End Class

End Namespace
