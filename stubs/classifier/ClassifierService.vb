Imports System.IO
Imports System.Threading
Imports NClassifier.Bayesian

' STAND-IN: the classifier service, an outside program. It serves the pipe "classifier" with the
' PipeEvents protocol through part 001's own PipeClient (on the kernel32 pipe stand-in) and calls
' the client back on its pipe (PipeEvents.CLIENT_NAMED_PIPE_NAME). Its word store is
' part 001's CachedDataSource on an SQLite file. Only page ids reach it, not page text, so a page
' is taught as the word "page<id>" in its category (a folder id), and classifying a page lists the
' classifiable categories (in the groupset, unless it is "*" or empty) that were taught that
' page, most taught first. It classifies one category per step, reporting each step's percentage.
' Run: mono ClassifierService.exe [word store file]; it serves until it is ended.
Public Class ClassifierService
    Private Const STEP_MILLISECONDS As Integer = 100
    Private ReadOnly m_pipe As New PipeClient
    Private ReadOnly m_store As CachedDataSource
    Private m_sDatabaseName As String
    Private m_bConnected As Boolean
    Private m_nPercentage As Integer
    Private m_bClassifying As Boolean
    Private m_bCancelled As Boolean
    Private ReadOnly m_scheduled As New List(Of Integer)

    Public Sub New(ByVal sWordStoreFile As String)
        m_store = New CachedDataSource(New FastSQLiteConnectionManager(New System.Data.SQLite.SQLiteConnection("Data Source=" & sWordStoreFile), False))
        m_sDatabaseName = Path.GetFileNameWithoutExtension(sWordStoreFile)
    End Sub

    Public Sub Start()
        AddHandler m_pipe.CallbackReceived, AddressOf OnCommand
        m_pipe.OpenPipe(TelvoTra.RsInterop.RsInteropClassifier.CLASSIFIER_NAMED_PIPE_NAME)
        m_pipe.StartListening()
    End Sub

    Public Sub [Stop]()
        m_pipe.StopListening()
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Dim service As New ClassifierService(If(args.Length > 0, args(0), "classifier.db"))
        service.Start()
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub OnCommand(ByVal sCommand As String, ByRef sAnswer As String)
        Dim nSplit As Integer = sCommand.IndexOf(";"c)
        Dim sName As String = If(nSplit < 0, sCommand, sCommand.Substring(0, nSplit + 1))
        Dim args() As String = If(nSplit < 0, New String() {}, sCommand.Substring(nSplit + 1).Split(New Char() {","c}, 2))
        Try
            sAnswer = Answer(sName, args)
        Catch ex As Exception
            sAnswer = Boolean.FalseString
        End Try
    End Sub

    Private Function Answer(ByVal sName As String, ByVal args() As String) As String
        Select Case sName
            Case PipeEvents.CONNECT
                If Not m_store.IsInitialized() Then m_store.Init()
                m_bConnected = m_store.IsInitialized()
                Return m_bConnected.ToString()
            Case PipeEvents.DISCONNECT
                m_bConnected = False
                Return Boolean.TrueString
            Case PipeEvents.RENAME_DB
                If Not String.Equals(args(0), m_sDatabaseName, StringComparison.OrdinalIgnoreCase) Then Return Boolean.FalseString
                m_sDatabaseName = args(1)
                Return Boolean.TrueString
            Case PipeEvents.TEACH_PAGE
                m_store.AddMatch(args(1), "page" & Integer.Parse(args(0)))
                Return Boolean.TrueString
            Case PipeEvents.TEACH_DATABASE
                m_store.Init()
                Return m_store.IsInitialized().ToString()
            Case PipeEvents.CLASSIFY_PAGE
                If Not m_bConnected OrElse m_bClassifying Then Return Boolean.FalseString
                Dim nPageId As Integer = Integer.Parse(args(0))
                Dim sGroupset As String = If(args.Length > 1, args(1), String.Empty)
                m_bClassifying = True
                m_bCancelled = False
                m_nPercentage = 0
                Dim worker As New Thread(Sub() Classify(nPageId, sGroupset))
                worker.Start()
                Return Boolean.TrueString
            Case PipeEvents.CLASSIFY_CANCEL
                m_bCancelled = True
                Return m_bClassifying.ToString()
            Case PipeEvents.GET_PERCENTAGE_DONE
                Return m_nPercentage.ToString()
            Case PipeEvents.GET_CLASSIFIER_STATE
                ' 0: not connected, 1: connected and idle, 2: classifying.
                Return If(Not m_bConnected, 0, If(m_bClassifying, 2, 1)).ToString()
            Case PipeEvents.IS_CLASSIFIABLE
                Return m_store.IsClassifiable(Integer.Parse(args(0))).ToString()
            Case PipeEvents.SET_CLASSIFIABLE
                Return m_store.SetClassifiable(Integer.Parse(args(0)), Boolean.Parse(args(1))).ToString()
            Case PipeEvents.SCHEDULE_PDF_COORDS_EXCTRACTION
                Dim nDocumentId As Integer = Integer.Parse(args(0))
                If m_scheduled.Contains(nDocumentId) Then Return Boolean.FalseString
                m_scheduled.Add(nDocumentId)
                Return Boolean.TrueString
            Case PipeEvents.STOP_SCHEDULER
                ' The scheduler stand-in ends when this file appears beside it.
                Dim sFolder As String = TelvoTra.Utils.AppLog.GetLogFilePathDirectory()
                If Not File.Exists(Path.Combine(sFolder, "scheduler.run")) Then Return Boolean.FalseString
                File.WriteAllText(Path.Combine(sFolder, "scheduler.stop"), String.Empty)
                Return Boolean.TrueString
        End Select
        Return Boolean.FalseString
    End Function

    Private Sub Classify(ByVal nPageId As Integer, ByVal sGroupset As String)
        Dim groupset As New List(Of String)(sGroupset.Split(New Char() {","c, ";"c, " "c}, StringSplitOptions.RemoveEmptyEntries))
        Dim categories As New List(Of Integer)
        Dim all As IDictionaryEnumerator = m_store.GetAll()
        While all.MoveNext()
            categories.Add(CInt(all.Key))
        End While
        Dim scores As New List(Of KeyValuePair(Of Long, Integer))
        For i As Integer = 0 To categories.Count - 1
            If m_bCancelled Then Exit For
            Dim nCategory As Integer = categories(i)
            If (groupset.Count = 0 OrElse groupset.Contains("*") OrElse groupset.Contains(nCategory.ToString())) AndAlso m_store.IsClassifiable(nCategory) = 1 Then
                Dim nCount As Long = m_store.GetWordProbability(nCategory.ToString(), "page" & nPageId).MatchingCount
                If nCount > 0 Then scores.Add(New KeyValuePair(Of Long, Integer)(nCount, nCategory))
            End If
            Thread.Sleep(STEP_MILLISECONDS)
            m_nPercentage = (i + 1) * 100 \ categories.Count
            PipeClient.SendAndReceive(PipeEvents.CLIENT_NAMED_PIPE_NAME, My.Resources.PERCENTAGE_DONE & ";" & m_nPercentage)
        Next
        ' The service is idle again before the result goes out, so the client may classify next.
        m_bClassifying = False
        If Not m_bCancelled Then
            scores.Sort(Function(a, b) If(b.Key <> a.Key, b.Key.CompareTo(a.Key), a.Value.CompareTo(b.Value)))
            Dim sResult As String = String.Join(",", scores.ConvertAll(Function(s) s.Value.ToString()).ToArray())
            m_nPercentage = 100
            PipeClient.SendAndReceive(PipeEvents.CLIENT_NAMED_PIPE_NAME, My.Resources.COMMAND_RESULT & ";" & sResult)
        End If
    End Sub
End Class
