' Gathers static helpers: file, directory and date operations that pass straight to FileNameHelper
' and DateHelper, two conversions that turn any object into an Integer or String without throwing,
' and a nested CommandLine class. CommandLine either takes a ready token list or splits a raw
' string itself, honouring single or double quotes, and then answers lookups of options written
' with a leading "--".
Imports System.Collections.Generic

Public Class CommonUtils


    Public Shared Function UniqueFileName(ByVal sFileName As String, ByVal bIncreaseExistingPostFix As Boolean) As String
        Return FileNameHelper.GetFreeFileName(sFileName, bIncreaseExistingPostFix)
    End Function

    Public Shared Function UniqueFileName(ByVal sFileName As String) As String
        Return UniqueFileName(sFileName, False)
    End Function

    Public Shared Function UniqueDirectoryName(ByVal sDirectoryName As String) As String
        Return FileNameHelper.GetUniqueDirectoryName(sDirectoryName)
    End Function

    Public Shared Function ValidateFileName(ByVal sFileName As String) As String
        Return FileNameHelper.SanitizeFileName(sFileName)
    End Function

    Public Shared Function TryDelete(ByVal sFileName As String) As Boolean
        Return FileNameHelper.TryDeleteFile(sFileName)
    End Function

    Public Shared Function GetTempFileName(ByVal sDirectoryName As String, ByVal sPrefix As String, ByVal sPostfix As String) As String
        Return FileNameHelper.GetUniqueFileName(sDirectoryName, sPrefix, sPostfix)
    End Function

    Public Shared Function IsoDateToDate(ByVal sIsoDate As String) As Date
        Return DateHelper.ParseDate(sIsoDate)
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing, for text Int32.TryParse rejects (such as "12.5" or anything above
    ''' 2147483647) and for a ToString that throws, so a real 0 looks the same as a failure.
    ''' </summary>
    Public Shared Function SafeInt(ByVal value As Object) As Integer
        Try
            Dim nVal As Integer = 0
            If (Not (value) Is Nothing) AndAlso Int32.TryParse(value.ToString(), nVal) Then
                Return nVal
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Nothing and a ToString that throws both give String.Empty.
    ''' </summary>
    Public Shared Function EStr(ByVal value As Object) As String
        Try
            If (Not (value) Is Nothing) Then Return value.ToString()
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    Public Class CommandLine
        Protected m_args As List(Of String)
        Protected m_parameters As Dictionary(Of String, String) = New Dictionary(Of String, String)()

        Public Sub New(ByVal commandLineArgs As List(Of String))
            InitializeComponents(commandLineArgs)
        End Sub

        '''<summary>Parse a command line</summary>
        Public Sub New(ByVal sCommandLine As String)
            ' Spaces and tabs outside quotes end the current word even when it is empty, so "a  b"
            ' with two spaces yields "a", "", "b".
            Dim args As List(Of String) = New List(Of String)()
            Dim word As String = String.Empty
            Dim bQuoted As Boolean = False
            Dim chQuote As Char
            For Each ch As Char In sCommandLine.ToCharArray()
                ' An opening ' or " starts a quoted run that only the same character closes, so
                ' inside 'it"s' the double quote is kept as text.
                If (ch.Equals("'"c) Or ch.Equals(""""c)) And Not bQuoted Then
                    'ignore all spaces until the closing quote is found
                    chQuote = ch
                    bQuoted = True
                ElseIf bQuoted Then
                    If ch.Equals(chQuote) Then
                        ' A closing quote ends the word at once, so a space right after it adds an
                        ' empty entry: "a b" c gives "a b", "", "c".
                        args.Add(word)
                        word = String.Empty
                        bQuoted = False
                    Else
                        word += ch
                    End If
                ElseIf ch.Equals(" "c) Or ch.Equals(ControlChars.Tab) Then
                    args.Add(word)
                    word = String.Empty
                Else
                    word += ch
                End If
            Next
            ' An unclosed quote keeps its quote character and is split on spaces: x "a b gives x,
            ' "a and b.
            If bQuoted Then
                args.AddRange((chQuote.ToString() + word).Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries))
            ElseIf word.Length > 0 Then
                args.Add(word)
            End If

            InitializeComponents(args)
        End Sub

        Public ReadOnly Property Values() As List(Of String)
            Get
                Return m_args
            End Get
        End Property

        Private Sub InitializeComponents(ByVal commandLineArgs As List(Of String))
            m_args = commandLineArgs
        End Sub

        Public Overridable Function HasArgument(ByVal sArgument As String) As Boolean
            ' The prefix is added when missing, so "v" and "--v" both match the token --v exactly
            ' and case-sensitively.
            If Not (sArgument.StartsWith("--")) Then
                sArgument = "--" + sArgument
            End If
            For Each s As String In m_args
                If s.Equals(sArgument) Then Return True
            Next
            Return False
        End Function

        Public Overridable Function GetParameter(ByVal sArgument As String) As String
            If Not (sArgument.StartsWith("--")) Then
                sArgument = "--" + sArgument
            End If
            ' Returns the token after the option, so --out f.txt gives f.txt; an option that is
            ' last or absent gives String.Empty.
            For j As Integer = 0 To m_args.Count - 1
                If m_args(j).Equals(sArgument) Then
                    If j < m_args.Count - 1 Then
                        Return m_args(j + 1)
                    End If
                    Return String.Empty
                End If
            Next
            Return String.Empty
        End Function

        Public Overrides Function ToString() As String
            ' Tokens are joined with single spaces and without their original quotes, so "a b"
            ' will not split back the same way.
            Try
                Return String.Join(" ", m_args.ToArray)
            Catch ex As Exception
            End Try
            Return String.Empty
        End Function
    End Class
End Class
