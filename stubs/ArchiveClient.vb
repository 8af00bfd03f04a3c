' STAND-IN: the client of the outside archive service that DBFilterInterop forwards to (the service
' renames archive databases, deletes their folders and documents and runs the scheduler). The
' service isn't here; this client keeps, per instance, what it has been told and answers from
' it: 0 for a request it carried out, 1 for one it can't (an empty or unchanged name, an item
' already deleted, a request after Disconnect).
Public Class ArchiveClient
    Private ReadOnly m_deleted As New HashSet(Of String)
    Private ReadOnly m_renamed As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private m_bConnected As Boolean = True
    Private m_bSchedulerRunning As Boolean = True

    Public Function RenameDB(ByVal sOldDBName As String, ByVal sNewDBName As String) As Integer
        If Not m_bConnected OrElse String.IsNullOrEmpty(sOldDBName) OrElse String.IsNullOrEmpty(sNewDBName) _
            OrElse String.Equals(sOldDBName, sNewDBName, StringComparison.OrdinalIgnoreCase) _
            OrElse m_renamed.ContainsKey(sOldDBName) Then Return 1
        m_renamed(sOldDBName) = sNewDBName
        Return 0
    End Function

    Public Function DeleteFolder(ByVal sDatabaseName As String, ByVal nId As Integer) As Integer
        Return Delete(sDatabaseName, "folder", nId)
    End Function

    Public Function DeleteDocument(ByVal sDatabaseName As String, ByVal nId As Integer) As Integer
        Return Delete(sDatabaseName, "document", nId)
    End Function

    Private Function Delete(ByVal sDatabaseName As String, ByVal sKind As String, ByVal nId As Integer) As Integer
        If Not m_bConnected OrElse String.IsNullOrEmpty(sDatabaseName) OrElse nId <= 0 Then Return 1
        If m_renamed.ContainsKey(sDatabaseName) Then Return 1
        Return If(m_deleted.Add(sDatabaseName.ToLowerInvariant() & "/" & sKind & "/" & nId), 0, 1)
    End Function

    ''' <summary>
    ''' True when the scheduler was running and is now stopped.
    ''' </summary>
    Public Function StopScheduler() As Boolean
        Dim bWasRunning As Boolean = m_bConnected AndAlso m_bSchedulerRunning
        m_bSchedulerRunning = False
        Return bWasRunning
    End Function

    Public Sub Disconnect()
        m_bConnected = False
    End Sub
End Class
