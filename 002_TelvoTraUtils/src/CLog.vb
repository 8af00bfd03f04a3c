' Appends leveled, prefixed and timestamped lines to a text file, and picks a default folder for
' that file from the Windows major version. A message is written only when the instance level is
' at least the message level and a log file is set. The file is opened, appended to and closed on
' every call. The second constructor takes its file path from GetAppDataPath.
Imports System.IO
Imports Microsoft.Win32
Public Class CLog
#Region "const"
    Private Const FMT_NEWLINE As String = "{n}"
    Private Const OS_WINVISTA_VERSION As Integer = 6
#End Region

#Region "Properties"
    Protected m_nLogLevel As Integer
    Public Property LogLevel() As Integer
        Get
            Return m_nLogLevel
        End Get
        Set(ByVal value As Integer)
            m_nLogLevel = value
        End Set
    End Property

    Protected m_sPrefix As String
    Public Property Prefix() As String
        Get
            Return m_sPrefix
        End Get
        Set(ByVal value As String)
            Try
                ' Upper-cases, pads with three spaces and keeps the first three characters: "ab"
                ' gives "AB " and "abcd" gives "ABC". Nothing fails inside the Try and is reported
                ' as an invalid prefix.
                m_sPrefix = value.ToUpper + "   "
                m_sPrefix = m_sPrefix.Substring(0, 3)
            Catch ex As Exception
                Throw New ApplicationException("Invalid prefix")
            End Try
        End Set
    End Property

    Protected m_sLogFile As String
    Public Property LogFile() As String
        Get
            Return m_sLogFile
        End Get
        Set(ByVal value As String)
            m_sLogFile = value
        End Set
    End Property
#End Region

    ' Methode zur Übersetzung von "{n}" in Environment.NewLine und
    ' string.Format für leichte Handhabung solcher Logeinträge
    Public Sub LogMessage(ByVal nLevel As Integer, _
                          ByVal sExpression As String, _
                          ByVal ParamArray args As Object())
        ' Any exception, including a bad format string or an unset log file, is caught here, so
        ' logging never throws to the caller.
        Try
            Dim sMesg As String = sExpression.Replace(FMT_NEWLINE, Environment.NewLine)
            sMesg = String.Format(sMesg, args)
            ' m_nLogLevel is the highest level written: with LogLevel 2, messages at levels 0, 1
            ' and 2 are logged and level 3 is dropped.
            If (m_nLogLevel >= nLevel And m_sLogFile.Length > 0) Then
                Using objWriter As New System.IO.StreamWriter(m_sLogFile, True)
                    Dim sLine As String = m_sPrefix + " [" + Now.ToString("yyyy-MM-dd") + "] [" + Now.ToString("HH:mm:ss") + "]: "
                    ' Each line of a multi-line message gets the same prefix and timestamp, so
                    ' "a{n}b" writes two lines that both start with the header.
                    sMesg = sMesg.Replace(Environment.NewLine, Environment.NewLine + sLine)
                    objWriter.WriteLine(sLine + sMesg)
                    objWriter.Flush()
                    objWriter.Close()
                End Using

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' From major version 6 on, the folder is one of two fixed names under the all-users profile,
    ''' chosen by bExpert. Older versions use the application's base directory. The folder is not
    ''' created here.
    ''' </summary>
    Public Shared Function GetAppDataPath(ByVal bExpert As Boolean) As String
        Dim di As New DirectoryInfo(Environment.GetEnvironmentVariable("ALLUSERSPROFILE"))
        Dim os As OperatingSystem = Environment.OSVersion
        If (os.Version.Major >= OS_WINVISTA_VERSION) Then
            ' Vista or Win7
            Dim sSubDir As String
            If bExpert Then
                sSubDir = "Scan and Sort it Expert"
            Else
                sSubDir = "Scan and Sort it"
            End If

            Return CFileHelper.CombinePath(di.FullName, sSubDir)
        Else
            Return AppDomain.CurrentDomain.BaseDirectory
        End If

    End Function

    ''' <summary>
    ''' The constructors set the fields directly and bypass the Prefix setter, so a prefix given
    ''' here is not upper-cased or cut to three characters.
    ''' </summary>
    Public Sub New(Optional ByVal sPrefix As String = "???", Optional ByVal sLogFile As String = "", Optional ByVal nLogLevel As Integer = 0)
        m_sPrefix = sPrefix
        m_sLogFile = sLogFile
        m_nLogLevel = nLogLevel
    End Sub

    Public Sub New(ByVal sPrefix As String, ByVal bIsExpert As Boolean, ByVal nLogLevel As Integer)
        m_sPrefix = sPrefix
        m_sLogFile = CFileHelper.CombinePath(GetAppDataPath(bIsExpert), "scansort.log")
        m_nLogLevel = nLogLevel
    End Sub
End Class
