Partial Friend NotInheritable Class PdfOcrWorker

#Region "Data members"

    Private _updateProgress As ProgressCallback
    Private _ocrReportProgress As CancellableProgressCallback
    ''' <summary>
    ''' Wrapped as SendOrPostCallback to match the signature that AsyncOperation.Post and
    ''' SynchronizationContext expect.
    ''' </summary>
    Private onOCRReportProgressReport As New System.Threading.SendOrPostCallback(AddressOf OCRReportProgress)
    Private onUpdateProgressReportDelegate As New System.Threading.SendOrPostCallback(AddressOf UpdateProgressReport)
    Private _stepProgress As CancellableStepCallback
    Private encManager As NativeApi.LibrarySession
    Private m_ThumbnailLayout As New ThumbnailLayout()
    'Log object
    Private AppLog As TelvoTra.Utils.Log
    Private m_AppOptions As New ProcessingOptions()
    Private IsPDFCreated As Boolean = False
    Private OCRMode As Integer = 0
    Private IsEncryptContent As Boolean = False
    Private ConnectionString As String = String.Empty
    Private IsProcessCanceled As Boolean = False
    Private XMLOuputFileName As String = String.Empty
    Private PDFOuputFileName As String = String.Empty
    Private m_iDocumentID As Integer = -1
    Private m_iBasicSkipPagesNum As Integer = -1
    Private contentAnalyzer As PdfContentAnalyzer
    'Deserialized content and PDF info
    Private m_DeSerializedContent As TelvoTra.FTR.PDFContent
    'An operation that can be invoked on a particular SynchronizationContext.
    Private _asyncOp As System.ComponentModel.AsyncOperation

#Region "DLL exports"

    ''' <summary>
    ''' Declare Ansi marshals strings as ANSI, so characters outside the system code page are lost.
    ''' The callback must stay referenced while native code can call it.
    ''' </summary>
    Private Declare Ansi Function ExtractPDFCoords Lib "rsocr.dll" (ByVal lpPDFFileName As String, ByVal action As NativeExtractCallback) As Integer

    Private Declare Ansi Function FTRHighlightPDF Lib "rsocr.dll" (ByVal lpszFileName As String, ByVal action As Object, ByVal typeflag As Integer, ByVal hwnd As Integer) As Integer

    Private Declare Ansi Sub LogFile Lib "rsocr.dll" (ByVal filename As String)

#End Region 'DLL exports

    ''' <summary>
    ''' Shared, so it is one lock for all instances.
    ''' </summary>
    Private Shared locker As New Object()

#End Region 'Data members

#Region "Constructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="PdfOcrWorker"/> class.
    ''' </summary>
    ''' <param name="AppLog">External log object.</param>
    Public Sub New(ByVal AppLog As TelvoTra.Utils.Log)
        ' Exceptions here are logged, not rethrown, so the object is still created; fields
        ' assigned after the failing step stay Nothing.
        Try
            ' Assigned first because the Catch block logs through it; Me is needed because the
            ' parameter shadows the field.
            Me.AppLog = AppLog
            contentAnalyzer = New PdfContentAnalyzer()
            Dim LicenseFile As String = StringTable.fpr(1630937808)
            encManager = New NativeApi.LibrarySession(LicenseFile)
            ' Only a result of exactly 1 counts as valid; otherwise the licence file path is
            ' logged and construction still completes.
            If encManager.bjy(StringTable.fpr(1630937798)) <> 1 Then
                'Invalid license
                Me.AppLog.LogMessage(1, StringTable.fpr(1630937830) & LicenseFile)
            Else
                Me.AppLog.LogMessage(1, StringTable.fpr(1630937740))
            End If
        Catch ex As Exception
            ' The exception is a format argument, so its full ToString text, including the stack
            ' trace, is logged.
            Dim msg As String = String.Format(StringTable.fpr(1630937766), ex)
            'Write directly to the Event log.
            Me.AppLog.LogMessage(1, msg)
        End Try
    End Sub

#End Region 'Constructors

#Region "Declarations"

    Public Delegate Sub ProgressCallback(ByVal PerformStep As Integer, ByVal MaxSteps As Integer)
    ''' <summary>
    ''' ByRef so the handler can write a cancel flag back to the caller.
    ''' </summary>
    Public Delegate Sub CancellableProgressCallback(ByVal currentEntryNum As Integer, ByVal maxEntries As Integer, ByRef bProcessCanceled As Boolean)
    Public Delegate Sub CancellableStepCallback(ByVal currentStep As Integer, ByRef bProcessCanceled As Boolean)

    Private Enum PdfKind As Integer
        PDFTYPE_UNKNOWN = 0
        PDFTYPE_IMAGE_ONLY = 1
        PDFTYPE_IMAGE_SEARCHABLE = 2
        PDFTYPE_NORMAL = 3
    End Enum

    Private Delegate Function NativeExtractCallback(ByVal text As String, ByVal first As Integer, ByVal second As Integer) As Integer

#End Region 'Declarations

End Class 'PdfOcrWorker
