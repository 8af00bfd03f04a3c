' Exposes a COM-visible classifier front end that sends requests as text commands over the
' "classifier" named pipe. In the WebServices edition it runs classification and cancel in-process
' through an ExpertClassifier instead. The constructor picks the edition path and probes the
' callback pipe, starting its own listener when none replies. ClassifyPage sends its request, then
' blocks on a shared lock until the callback handler stores the result in s_LastResults and
' pulses, or until CancelClassify sets the cancel flag. Progress callbacks are re-raised as
' ClassificationProgress, and most pipe calls log and swallow failures, returning a default value.
Imports System
Imports System.Diagnostics
Imports System.Threading
Imports TelvoTra.Utils

Namespace TelvoTra.RsInterop

    ''' <summary>
    ''' ComClass registers the class for COM under these three identifiers, so existing COM clients
    ''' depend on them staying unchanged. Public members become the COM interface, and events become
    ''' the event interface.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass(RsInteropClassifier.ClassId, RsInteropClassifier.InterfaceId, RsInteropClassifier.EventsId)> _
    Public Class RsInteropClassifier

        Public Const ClassId As String = "696EDC4F-879A-45F5-88E2-D83DA47E631D"
        Public Const InterfaceId As String = "2B21DBBC-7C8A-43DD-BF9C-CBB8D7D00123"
        Public Const EventsId As String = "5D1E90A3-C6E9-4E51-8E1B-60A898DC2B7A"
        ''' <summary>
        ''' Pipe that every request to the classifier server is sent on; callbacks arrive instead on
        ''' PipeEvents.CLIENT_NAMED_PIPE_NAME, which the constructor may listen on.
        ''' </summary>
        Public Const CLASSIFIER_NAMED_PIPE_NAME As String = "classifier"
        Public Const CLASSIFICATION_FINISED As String = "classifierfinsished"
        Public Const CLASSIFICATION_PROGRESS As String = "classifierprogress"

        ''' <summary>
        ''' Field initializers such as Log run before this body, so logging works from its first
        ''' line. Any exception is logged and swallowed, so the object can exist without the expert
        ''' instance or without a pipe listener.
        ''' </summary>
        Public Sub New()

            Try
                Log.LogMessage(2, "Creating RsInteropClassifier; {0}", Log.LogLevel, BuildInfo.GetVersionString())
                m_bIsExpert = False
                ' The three setup calls run in this order against the same base path. An empty
                ' path throws before any expert instance is made.
                If RegistryHelper.GetProductEdition().Equals("WebServices") = True Then

                    Dim sDBPath As String = RegistryHelper.BuildAuthCode(False, String.Empty)
                    If String.IsNullOrEmpty(sDBPath) = True Then Throw New Exception("Can't get base configuration.")
                    m_DBPackAndActInstance = New ExpertClassifier(Log)
                    Me.m_DBPackAndActInstance.InitDBPackAndAct(sDBPath)
                    Me.m_DBPackAndActInstance.HandleNewLibrary(sDBPath)
                    Me.m_DBPackAndActInstance.LoadBaseConfig(sDBPath)
                    ' Set only once the expert instance is ready, so a failed setup leaves the
                    ' standard edition's paths in use.
                    m_bIsExpert = True
                End If

                ' Probes the callback pipe with CLEANUP_SERIALS, which a listener's handler
                ' answers with "true;". An empty reply means no listener exists yet, so this
                ' instance becomes it; only that instance receives CallbackReceived.
                Dim sResult As String = PipeClient.SendAndReceive(PipeEvents.CLIENT_NAMED_PIPE_NAME, My.Resources.CLEANUP_SERIALS)

                If (sResult.Trim.Length = 0) Then
                    Me.m_namedPipeServer = New PipeClient
                    m_namedPipeServer.OpenPipe(PipeEvents.CLIENT_NAMED_PIPE_NAME)
                    m_namedPipeServer.StartListening()
                Else
                    Log.LogMessage(1, "Named Pipe Server already running.")
                End If
            Catch ex As Exception
                Log.LogMessage(1, "Failed to create RsInteropClassifier. Exception: {0}", ex)
            End Try

        End Sub

        ''' <summary>
        ''' Latest result text, shared by all instances, written by the callback handler and read by
        ''' ClassifyPage. Empty means no result yet, which is why a failed callback stores ";"
        ''' instead.
        ''' </summary>
        Private Shared s_LastResults As String = String.Empty
        ''' <summary>
        ''' Monitor shared by ClassifyPage, CancelClassify and the callback handler. ClassifyPage
        ''' holds it while waiting, and the others pulse it to end that wait early.
        ''' </summary>
        Private Shared s_classifyLock As Object = New Object
        ''' <summary>
        ''' The thread whose ClassifyPage owns s_LastResults until it returns; Nothing when none does.
        ''' </summary>
        Private Shared s_classifyingThread As Thread = Nothing

        Private Log As Log = New Log(AppLog.GetLogFilePath(My.Resources.CLASSIFIER_DEFAULT_LOG_FILE), RegistryHelper.GetLogLevel(), My.Resources.CLASSIFIER_DEFAULT_LANGUAGE_AND_CODEPAGE)
        Private m_DBPackAndActInstance As ExpertClassifier
        Dim m_bIsExpert As Boolean = False
        Dim m_sLanguageAndCodepage As String = My.Resources.CLASSIFIER_DEFAULT_LANGUAGE_AND_CODEPAGE
        ''' <summary>
        ''' Per instance, set by CancelClassify and cleared at the start of each ClassifyPage, so a
        ''' cancel on one instance does not end a ClassifyPage waiting on another.
        ''' </summary>
        Dim m_bClassifyCancelled As Boolean = False

        Event ClassificationFinished(ByVal Results As String)
        Event ClassificationProgress(ByVal nPercentage As Integer)

        ''' <summary>
        ''' WithEvents wires CallbackReceived to the handler below; assigning Nothing detaches it.
        ''' </summary>
        Private WithEvents m_namedPipeServer As PipeClient
        ''' <summary>
        ''' Only the process this instance started, used to avoid starting a second copy.
        ''' </summary>
        Private m_schedulerProcess As Process
#Region "UtilityFunctions"

        ' SYSTEM INDEPENDENT

        Public Function Connect() As Boolean
            ' No Try here, so pipe errors reach the caller. The result is True only when the reply
            ' equals TRUE_STRING_VALUE exactly.
            Log.LogMessage(2, "Connect started")
            Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.CONNECT)
            Log.LogMessage(2, "Connect: {0}", sResults)
            Return sResults.Equals(My.Resources.TRUE_STRING_VALUE)
        End Function

        Public Sub UnloadClassifier()
            Log.LogMessage(2, "UnloadClassifier started")
            ' Only the callback listener is affected; the server connection and any expert
            ' instance stay loaded until Disconnect.
            If (Not (Me.m_namedPipeServer) Is Nothing) Then
                Me.m_namedPipeServer.StopListening()
            End If

        End Sub

        Public Sub Disconnect()
            Log.LogMessage(2, "Disconnect started")
            ' The expert base configuration is released first, and the DISCONNECT command is sent
            ' in both editions.
            If m_bIsExpert = True Then
                m_DBPackAndActInstance.UnloadBaseConfig()
            End If

            Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.DISCONNECT)
            Log.LogMessage(2, "Disconnect: {0}", sResults)
        End Sub

        Public Function RenameDB(ByVal sDBName As String, ByVal sNewDBName As String) As Boolean
            Log.LogMessage(2, "RenameDB; DBName:{0}, NewDBName:{1}", sDBName, sNewDBName)
            ' Payload is the RENAME_DB prefix, then the old and new names joined by String_Comma,
            ' with neither name escaped.
            Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.RENAME_DB & sDBName & My.Resources.String_Comma & sNewDBName)
            Log.LogMessage(2, "RenameDB result:{0}", sResults)
            Return sResults.Equals(My.Resources.TRUE_STRING_VALUE)
        End Function

        Public Property LogFile() As String
            Get
                Return Log.LogFile
            End Get
            Set(ByVal Value As String)
                Log.LogFile = Value
            End Set
        End Property

        ' Represents language and codepage as two byte hexadecimal
        Public Property LanguageAndCodepage() As String
            Get
                Return m_sLanguageAndCodepage
            End Get
            Set(ByVal Value As String)
                ' Only the first four characters are read, as a hexadecimal LCID. For example
                ' "0409" parses to 1033 and is stored as "en-US", so the getter returns a culture
                ' name, not the string that was set. Fewer than four characters or an unknown LCID
                ' throws to the caller.
                Dim lcidResults As Integer = Int32.Parse(Value.Substring(0, 4), Globalization.NumberStyles.HexNumber)
                Dim cultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo(lcidResults)
                m_sLanguageAndCodepage = cultureInfo.Name
            End Set
        End Property

        Public Property LogLevel() As Integer
            Get
                Return Log.LogLevel
            End Get
            Set(ByVal Value As Integer)
                Log.LogLevel = Value
            End Set
        End Property

        Public Property IsExpert() As Boolean
            Get
                Return Me.m_bIsExpert
            End Get
            Set(ByVal Value As Boolean)
                ' Disconnect, CancelClassify and ClassifyPage call m_DBPackAndActInstance whenever
                ' this is True. Only the constructor's WebServices setup creates that instance.
                Me.m_bIsExpert = Value
            End Set
        End Property



#End Region


        Public Sub StartScheduler(ByVal bConfirmScheduling As Boolean, ByVal hWndOwner As Integer)

            Try
                Log.LogMessage(2, "Running StartScheduler")

                ' An existing reference is kept only while more than one process named "scheduler"
                ' is found. Otherwise it is disposed and cleared so a new process starts below.
                ' Dispose releases the handle and does not end the process.
                If (Not (m_schedulerProcess) Is Nothing) Then
                    If (Process.GetProcessesByName("scheduler").Length > 1) Then
                        Log.LogMessage(2, "Running StartScheduler - Process already running")
                    Else
                        Log.LogMessage(2, "Running StartScheduler - Process reference was not NULL but process was not running, disposing the process and setting it to NULL")
                        Try
                            m_schedulerProcess.Dispose()
                        Catch exception As Exception
                            Log.LogMessage(1, "Failed to dispose process. Exception: {0}", exception.ToString)
                        Finally
                            m_schedulerProcess = Nothing
                        End Try
                    End If
                End If

                If (m_schedulerProcess Is Nothing) Then
                    Log.LogMessage(2, "Running StartScheduler - process reference was NULL, starting process scheduler.exe with arguments: bConfirmScheduling :{0}, hWndOwner:{1}", bConfirmScheduling, hWndOwner)
                    Dim sAppLogPath As String = AppLog.GetLogFilePathDirectory
                    ' The program is looked up in the log directory under its file name,
                    ' "scheduler.exe"; its process is named "scheduler".
                    Dim sSchedulerPath As String = System.IO.Path.Combine(sAppLogPath, "scheduler.exe")

                    If (System.IO.File.Exists(sSchedulerPath) = True) Then
                        ' The flag and window handle are joined by ";"; for example True and 1234
                        ' give "True;1234".
                        Dim sArguments As String = bConfirmScheduling.ToString & ";" & hWndOwner.ToString()
                        Log.LogMessage(2, "Starting scheduler from: {0}", sSchedulerPath)
                        m_schedulerProcess = System.Diagnostics.Process.Start(sSchedulerPath, sArguments)
                    Else
                        Log.LogMessage(1, "Failed to locate scheduler path: {0}", sSchedulerPath)
                        ' The outer Catch logs this, so callers of StartScheduler never see the
                        ' failure.
                        Throw New Exception("Classifier failed to locate the scheduler file on the file system. Scheduler was not started.  Path: " & sSchedulerPath)

                    End If
                End If
            Catch exception As Exception
                Log.LogMessage(1, "Failed to start the RsIndex scheduler. Exception: {0}", exception.ToString)
            End Try

        End Sub

        Public Function IsSchedulerRunning() As Boolean
            Dim result As Boolean = False
            Try

                ' True only when more than one process named "scheduler" exists. Any error returns
                ' False.
                If (Process.GetProcessesByName("scheduler").Length > 1) Then
                    result = True
                End If
                Log.LogMessage(2, "IsSchedulerRunning RESULTS: {0}", result)
            Catch exception As Exception
                Log.LogMessage(1, "Failed to start the RsIndex scheduler. Exception: {0}", exception.ToString)
            End Try

            Return result

        End Function

        Public Sub CancelClassify()

            Dim sResults As String = String.Empty

            Try
                Log.LogMessage(2, "CancelClassify Thread: {0}", Thread.CurrentThread.ManagedThreadId)
                ' The expert instance handles its own cancel; the pipe path has to wake
                ' ClassifyPage itself.
                If (m_bIsExpert = True) Then
                    m_DBPackAndActInstance.CancelClassify()
                Else
                    SyncLock s_classifyLock
                        ' The pulse comes before the flag is set, so a woken ClassifyPage may
                        ' still see False and wait again. Its 250 ms timeout lets it see the flag
                        ' on the next pass. SyncLock is re-entrant, so this also works when called
                        ' on the UI thread from inside ClassifyPage's DoEvents.
                        Monitor.Pulse(s_classifyLock)
                    End SyncLock
                    m_bClassifyCancelled = True
                    ' The server is told to cancel as well, and its reply is only logged.
                    sResults = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.CLASSIFY_CANCEL)
                    Log.LogMessage(2, "SERVER RESULTS FROM CANCEL: {0}", sResults)
                End If  ' IF (m_bIsExpert = True) 

            Catch exception As Exception
                Log.LogMessage(1, "Failed to CancelClassify. Exception: {0}", exception.ToString)
            End Try

        End Sub

        Public Sub StopScheduler()

            Try

                Log.LogMessage(2, "Run StopScheduler")
                If m_schedulerProcess Is Nothing Then
                    Log.LogMessage(1, "Cannot stop scheduler. the process reference was NULL.")
                Else
                    ' Disposing only drops this instance's handle. The STOP_SCHEDULER command
                    ' below is sent even when no reference was held.
                    m_schedulerProcess.Dispose()
                    m_schedulerProcess = Nothing
                End If

                PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.STOP_SCHEDULER)

            Catch exception As Exception
                Log.LogMessage(1, "Failed to Stop the RsIndex scheduler.  Exception: {0}", exception.ToString)
            End Try

        End Sub

        Public Sub TeachPage(ByVal nPageId As Integer, ByVal sCategory As String)

            Try
                Log.LogMessage(2, "TeachPage; PageId:{0}, Category: {1}, Thread:{2}", nPageId, sCategory, Thread.CurrentThread.ManagedThreadId)
                ' Payload is TEACH_PAGE, the page id, String_Comma and the category. The reply is
                ' only logged and errors are swallowed.
                Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.TEACH_PAGE & nPageId.ToString & My.Resources.String_Comma & sCategory)
                Log.LogMessage(2, "TeachPage results:{0}", sResults)
            Catch ex As Exception
                Log.LogMessage(1, "Failed to TeachPage. Exception: {0}", ex.ToString)
            End Try

        End Sub

        ''' <summary>
        ''' Blocks until a result arrives, a cancel is seen, or the request is not accepted. It
        ''' returns the trimmed result, or an empty string on cancel, failure or same-thread
        ''' re-entry.
        ''' </summary>
        Public Function ClassifyPage(ByVal nPageId As Integer, ByVal sGroupset As String) As String
            Dim sResults As String = String.Empty
            Dim bOwnsResults As Boolean = False
            Try
                SyncLock s_classifyLock
                    Log.LogMessage(2, "PassResults; PageId:{0}, Groupset:{1}, Thread;{2}", nPageId, sGroupset, Thread.CurrentThread.ManagedThreadId)
                    ' Because the Wait below releases the lock, a second ClassifyPage can get here
                    ' while an earlier one is waiting. One on another thread waits until the earlier
                    ' call has returned; one re-entered on the same thread (through DoEvents) fails
                    ' with an empty result. Neither clears or takes the earlier call's result.
                    While s_classifyingThread IsNot Nothing AndAlso s_classifyingThread IsNot Thread.CurrentThread
                        Monitor.Wait(s_classifyLock, 250)
                    End While
                    ' Returning inside Try still runs Finally, which leaves ownership alone
                    ' because bOwnsResults is still False.
                    If s_classifyingThread IsNot Nothing Then Return String.Empty
                    s_classifyingThread = Thread.CurrentThread
                    bOwnsResults = True
                    m_bClassifyCancelled = False
                    ' Cleared so a result left from an earlier page cannot end the wait below.
                    s_LastResults = String.Empty
                    If (m_bIsExpert = False) Then
                        Dim sResultParameters As String = PipeEvents.CLASSIFY_PAGE & nPageId.ToString & My.Resources.String_Comma & sGroupset
                        sResults = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, sResultParameters)
                        Log.LogMessage(3, "ClassifyPage: {0}", sResults)
                    Else
                        sResults = m_DBPackAndActInstance.ClassifyPage(nPageId, sGroupset)
                    End If  ' END IF (m_bIsExpert = True) 

                    ' Waiting starts only when the immediate reply is TRUE_STRING_VALUE. Any other
                    ' reply skips it and, since s_LastResults was just cleared, usually returns
                    ' empty.
                    If (sResults.Equals(My.Resources.TRUE_STRING_VALUE)) Then
                        While (m_bClassifyCancelled = False AndAlso s_LastResults.Length = 0)
                            ' DoEvents keeps the caller's message loop running. Wait releases the
                            ' lock for up to 250 ms so the callback handler and CancelClassify can
                            ' take it and pulse.
                            System.Windows.Forms.Application.DoEvents()
                            Monitor.Wait(s_classifyLock, 250)
                        End While
                    End If

                    If (m_bClassifyCancelled = True) Then
                        sResults = String.Empty
                        Log.LogMessage(3, "ClassifyPage canceled.")
                    Else
                        ' s_LastResults is the lowercased callback text after its first ";" plus a
                        ' trailing ";". For example, a callback ending in ";cat1,80" returns
                        ' "cat1,80;", and a failed callback returns ";".
                        sResults = s_LastResults.Trim()
                    End If
                    Log.LogMessage(2, "ClassifyPage returning. Results: {0}", sResults)
                End SyncLock
            Catch exception As Exception
                Log.LogMessage(1, "Failed to CancelClassify. Exception: {0}", exception.ToString)
            Finally
                ' Only the call that took ownership releases it, so an early same-thread return
                ' cannot free an earlier call's claim.
                If bOwnsResults Then s_classifyingThread = Nothing
            End Try

            Return sResults

        End Function

        Public Sub TeachDatabase()
            Try
                Log.LogMessage(2, "TeachDatabase starting.")
                ' The reply is only logged and errors are swallowed.
                Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.TEACH_DATABASE)
                Log.LogMessage(2, "TeachDatabase: {0}", sResults)
            Catch ex As Exception
                Log.LogMessage(1, "Classifier failed to TeachDatabase. Exception: {0}", ex.ToString)
            End Try
        End Sub

        Public Sub SchedulePDFCoordsExctraction(ByVal nDocumentID As Integer)
            Try
                Log.LogMessage(2, "SchedulePDFCoordsExctraction; DocumentID: {0}", nDocumentID)
                ' Payload is the command prefix followed directly by the document id, with no
                ' separator.
                Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.SCHEDULE_PDF_COORDS_EXCTRACTION & nDocumentID.ToString)
                Log.LogMessage(2, "SchedulePDFCoordsExctraction; Results {0}", sResults)
            Catch ex As Exception
                Log.LogMessage(1, "Classifier failed to SchedulePDFCoordsExctraction. Exception: {0}", ex.ToString)
            End Try
        End Sub

        Public ReadOnly Property GetPercentageDone() As Integer
            Get
                Dim nResults As Integer = 0
                Try
                    Log.LogMessage(2, "GetPercentageDone")
                    Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.GET_PERCENTAGE_DONE)
                    ' TryParse leaves 0 on a non-numeric or missing reply, so 0 also stands for
                    ' any failure.
                    Integer.TryParse(sResults, nResults)
                    Log.LogMessage(2, "GetPercentageDone; {0}", nResults)
                Catch exception As Exception
                    Log.LogMessage(1, "Failed to GetPercentageDone. Exception: {0}", exception.ToString)
                End Try

                Return nResults
            End Get
        End Property

        Public ReadOnly Property GetClassifierState() As Integer
            Get
                ' -1 remains when the pipe call throws and -2 marks an empty reply. A non-numeric
                ' reply becomes 0, because TryParse resets the value on failure.
                Dim nResults As Integer = -1

                Try
                    Log.LogMessage(2, "GetClassifierState; Thread:{0}", Thread.CurrentThread.ManagedThreadId.ToString)
                    Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, PipeEvents.GET_CLASSIFIER_STATE)
                    If (sResults.Length > 0) Then
                        Integer.TryParse(sResults, nResults)
                    Else
                        nResults = -2
                    End If

                    Log.LogMessage(2, "GetClassifierState; {0}, {1}", sResults, nResults)
                Catch ex As Exception
                    Log.LogMessage(1, "Failed to GetClassifierState. Exception: {0}", ex)
                End Try

                Return nResults
            End Get
        End Property

        Public Function IsClassifiable(ByVal nFolderId As Integer) As Integer
            ' 2 is returned when the call throws or the reply is empty; a non-empty, non-numeric
            ' reply gives 0 through TryParse.
            Dim nResults As Integer = 2
            Try
                Log.LogMessage(2, "IsClassifiable; {0}", nFolderId)
                Dim sResultParameters As String = PipeEvents.IS_CLASSIFIABLE & nFolderId.ToString
                Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, sResultParameters)
                If (sResults.Length > 0) Then
                    Integer.TryParse(sResults, nResults)
                End If

            Catch ex As Exception
                Log.LogMessage(1, "Failed to GetClassifierState. Exception: {0}", ex)
            End Try
            Log.LogMessage(2, "IsClassifiable returning: {0}", nResults)
            Return nResults
        End Function

        Public Function SetClassifiable(ByVal nFolderId As Integer, ByVal bIsClassifiable As Boolean) As Boolean
            Dim bResults As Boolean = False
            Try
                Log.LogMessage(2, "SetClassifiable; {0}, {1}", nFolderId, bIsClassifiable)
                ' Payload is the folder id and "True" or "False" joined by String_Comma.
                ' Boolean.TryParse ignores case, and any other reply returns False.
                Dim sResultParameters As String = PipeEvents.SET_CLASSIFIABLE & nFolderId.ToString & My.Resources.String_Comma & bIsClassifiable.ToString()
                Dim sResults As String = PipeClient.SendAndReceive(CLASSIFIER_NAMED_PIPE_NAME, sResultParameters)
                If (sResults.Length > 0) Then
                    Boolean.TryParse(sResults, bResults)
                End If
            Catch ex As Exception
                Log.LogMessage(1, "Failed to SetClassifiable. Exception: {0}", ex)
            End Try
            Log.LogMessage(2, "SetClassifiable returning: {0}", bResults)
            Return bResults
        End Function

        ''' <summary>
        ''' Runs for each command on the callback pipe, and sResults is the reply sent back. The
        ''' command is trimmed and lowercased first, so prefixes compare in lower case and result
        ''' text reaches ClassifyPage lowercased.
        ''' </summary>
        Private Sub m_namedPipeServer_CallabackReceived_1(ByVal sCommand As String, ByRef sResults As String) Handles m_namedPipeServer.CallbackReceived

            Log.LogMessage(3, "m_namedPipeServer_CallabackReceived_1: {0}", sCommand)
            sCommand = sCommand.Trim.ToLower
            Dim bSuccess As Boolean = True
            If (sCommand.StartsWith(My.Resources.COMMAND_RESULT)) Then
                sResults = My.Resources.TRUE_STRING_VALUE
                Try

                    ' Splits at the first ";" into at most two parts, so later semicolons stay in
                    ' the result text.
                    Dim results() As String = sCommand.Split(New Char() {";"c}, 2)
                    If (results.Length <> 2) Then
                        Log.LogMessage(3, "PassResults failed: {0}", sCommand)
                        sResults = My.Resources.FALSE_STRING_VALUE
                        ' ";" rather than empty, so the waiting ClassifyPage sees a non-empty
                        ' result and stops waiting.
                        s_LastResults = ";"
                        Exit Try
                    End If

                    Dim sClassifyResults As String = results(1)

                    Log.LogMessage(3, "PassResults results: {0}", sClassifyResults)
                    s_LastResults = sClassifyResults & ";"

                Catch exception As Exception

                    Log.LogMessage(1, "PassResults failed.  Exception: {0}", exception)
                    sResults = My.Resources.FALSE_STRING_VALUE
                    s_LastResults = ";"
                Finally
                    ' Also runs after Exit Try and on exceptions, so every result callback wakes
                    ' the waiting ClassifyPage. s_LastResults is already written before the lock
                    ' is taken.
                    SyncLock s_classifyLock
                        Monitor.Pulse(s_classifyLock)
                    End SyncLock
                End Try

            ElseIf (sCommand.StartsWith(My.Resources.PERCENTAGE_DONE)) Then
                sResults = My.Resources.TRUE_STRING_VALUE
                Try
                    ' Unlike the result branch, this splits at every ";" and needs exactly two
                    ' parts. "x;45" raises 45, while "x;45;1" is rejected.
                    Dim results() As String = sCommand.Split(";"c)
                    If (results.Length <> 2) Then
                        Log.LogMessage(3, "Percentage done failed: {0}", sCommand)
                        sResults = My.Resources.FALSE_STRING_VALUE
                        Exit Try
                    End If

                    ' A non-numeric value throws here, and the Catch replies FALSE_STRING_VALUE.
                    Dim nPercentageDone As Integer = System.Convert.ToInt32(results(1))

                    Log.LogMessage(3, "PERCENTAGE DONE")
                    ' Handlers run synchronously on the thread delivering the callback, before the
                    ' reply is returned.
                    RaiseEvent ClassificationProgress(nPercentageDone)
                    Log.LogMessage(3, "RETURNED FROM RaiseEvent ClassificationProgress")

                Catch exception As Exception

                    Log.LogMessage(1, "PERCENTAGE DONE failed.  Exception: {0}", exception)
                    sResults = My.Resources.FALSE_STRING_VALUE

                End Try

            ElseIf (sCommand.Equals(My.Resources.CLEANUP_SERIALS)) Then
                ' This reply is what the constructor's probe takes as proof that a listener is
                ' already running.
                sResults = "true;"
            Else
                Log.LogMessage(1, "received unidentified command: {0}", sCommand)
                bSuccess = False
                ' Shared across instances, this counts consecutive unrecognised commands, since
                ' any recognised one resets it below even when its parsing failed.
                clientEventCount += 1

                ' With a threshold of 10, the eleventh consecutive unknown command stops and drops
                ' the listener; the counter is not reset then.
                If (clientEventCount > Me.EVENT_FAILURE_MAX_THRESHOLD) Then

                    Log.LogMessage(1, "Client event failure exceeds failure threshold.  The failure count is: {0}.", clientEventCount)

                    If Not (Me.m_namedPipeServer Is Nothing) Then
                        Me.m_namedPipeServer.StopListening()
                        Me.m_namedPipeServer = Nothing
                    End If
                End If
            End If

            If (bSuccess = True) Then
                clientEventCount = 0
            End If

        End Sub

#Region "<Declarations>"

        ''' <summary>
        ''' Shared by all instances and changed only by the callback handler.
        ''' </summary>
        Private Shared clientEventCount As Integer = 0
        Private Const EVENT_FAILURE_MAX_THRESHOLD As Integer = 10
#End Region

    End Class

End Namespace
