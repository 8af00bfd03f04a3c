Namespace NClassifier
    ''' <summary>
    ''' Provides stop words.  Stop words are common words that are thrown out
    ''' when tokenizing an input string.
    ''' </summary>
    Public Interface IStopWordProvider
        ''' <summary>
        ''' This takes one word at a time, so input must already be split into tokens.
        ''' </summary>
        Function IsStopWord(ByVal word As String) As Boolean
    End Interface
End Namespace
