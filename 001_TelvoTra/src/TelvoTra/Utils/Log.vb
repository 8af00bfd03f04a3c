' Wraps log4net for numbered log levels. Constructing a Log adds one rolling file appender to the
' process-wide log4net repository, unless some appender already exists. SetLoggerOptions then
' points every file appender at the chosen file and sets its threshold. Because the repository is
' shared, a level or file set on one Log instance changes output for all instances.
Imports System.IO
Imports log4net
Imports log4net.Config
Imports log4net.Layout
Imports log4net.Appender

Namespace TelvoTra.Utils
Partial Public Class Log

    Protected m_nLogLevel As Integer
    Protected m_sLogFile As String
    Protected m_sPrefix As String

    ''' <summary>
    ''' With level 0 and no file, LogMessage writes nothing until both LogLevel and LogFile are set.
    ''' </summary>
    Public Sub New()
        m_sPrefix = "WEBVUU.LIB"
        m_sLogFile = String.Empty
        m_nLogLevel = 0
        ConfigLogger()
    End Sub

    Public Sub New(ByVal sFileName As String, ByVal nLogLevel As Integer, ByVal sPrefix As String)
        m_sPrefix = sPrefix
        m_sLogFile = sFileName
        m_nLogLevel = nLogLevel
        ConfigLogger()
        SetLoggerOptions(nLogLevel, sFileName)
    End Sub

    Private Sub ConfigLogger()
        ' - create an appender
        Dim repository = log4net.LogManager.GetRepository()
        ' A second Log instance reuses the existing appender and can change it only through
        ' SetLoggerOptions.
        If repository.GetAppenders().Length > 0 Then Exit Sub
        Dim appender As New RollingFileAppender
        appender.Name = "MyAppender"
        appender.AppendToFile = True
        appender.File = String.Empty
        appender.MaximumFileSize = "1024KB"
        appender.LockingModel = New FileAppender.MinimalLock

        Dim layout As PatternLayout = New PatternLayout("%d{dd-MM-yy} [%t] %p %c: %m%n")
        appender.Layout = layout
        appender.ImmediateFlush = True

        ' Warn stays the threshold until SetLoggerOptions picks another one for levels 1 to 3.
        appender.Threshold = log4net.Core.Level.Warn

        ' - and lets activate the appender
        appender.ActivateOptions()

        ' - add the appender to the logger
        BasicConfigurator.Configure(appender)
    End Sub

    Private Sub SetLoggerOptions(ByVal nLevel As Integer, ByVal sFile As String)
        Dim repository = log4net.LogManager.GetRepository()
        Dim appenders = repository.GetAppenders()
        For Each appender As log4net.Appender.IAppender In appenders
            Try
                ' Appenders that are not FileAppender make CType throw; the exception is caught
                ' and that appender is skipped.
                Dim fileAppender As FileAppender = CType(appender, FileAppender)
                fileAppender.File = sFile
                ' A level outside 1 to 3 still changes the file but leaves the threshold as it
                ' was. For example, level 2 sets Info, so a LogMessage call with level 3 passes
                ' DebugFormat output that the appender then drops.
                Select Case nLevel
                    Case 1
                        fileAppender.Threshold = log4net.Core.Level.Warn
                    Case 2
                        fileAppender.Threshold = log4net.Core.Level.Info
                    Case 3
                        fileAppender.Threshold = log4net.Core.Level.Trace
                End Select
                fileAppender.ActivateOptions()
            Catch ex As Exception
            End Try
        Next
    End Sub

    Public Property LogLevel() As Integer
        Get
            Return m_nLogLevel
        End Get
        Set(ByVal Value As Integer)
            m_nLogLevel = Value
            SetLoggerOptions(m_nLogLevel, m_sLogFile)
        End Set
    End Property

    Public Property Prefix() As String
        Get
            Return m_sPrefix
        End Get
        Set(ByVal Value As String)
            m_sPrefix = Value
        End Set
    End Property

    Public Property LogFile() As String
        Get
            Return m_sLogFile
        End Get
        Set(ByVal Value As String)
            m_sLogFile = Value
            SetLoggerOptions(m_nLogLevel, m_sLogFile)
        End Set
    End Property

    Public Sub LogMessage(ByVal nLevel As Integer, ByVal sExpression As String, ByVal ParamArray args() As Object)
        ' nLevel is not compared with m_nLogLevel; filtering by level is left to the appender
        ' threshold.
        If (m_nLogLevel = 0) Or (String.IsNullOrEmpty(m_sLogFile)) Then _
            Exit Sub

        Dim logger As ILog = log4net.LogManager.GetLogger(m_sPrefix)
        Try
            ' Levels 1, 2 and 3 map to Error, Info and Debug; any other value logs nothing.
            Select Case nLevel
                Case 1
                    logger.ErrorFormat(sExpression, args)
                Case 2
                    logger.InfoFormat(sExpression, args)
                Case 3
                    logger.DebugFormat(sExpression, args)
            End Select
        Catch ex As Exception
            ' A format error, such as a placeholder with no matching argument, is recorded as an
            ' error entry that includes the exception.
            logger.ErrorFormat("Error logging expression: {0} with args: {1} -> {2}", sExpression, args, ex)
        End Try

        Try
            If (Not (args) Is Nothing) AndAlso (args.Length = 0) Then Exit Sub
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends System.Diagnostics trace output to a file at a fixed path, which FileMode.Create
    ''' truncates, and turns on log4net's internal debug messages.
    ''' </summary>
    Private Sub ConfigureLogging()
        Try
            Dim fileStream As FileStream = New FileStream("c:\Trace.log", FileMode.Create, FileAccess.Write)
            System.Diagnostics.Trace.Listeners.Add(New System.Diagnostics.TextWriterTraceListener(fileStream))
            log4net.Util.LogLog.InternalDebugging = True
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
