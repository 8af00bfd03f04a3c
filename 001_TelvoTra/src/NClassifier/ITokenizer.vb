Namespace NClassifier
    ''' <summary>
    ''' Tokenizes an input string, which is typically used for natural language
    ''' processing.  Tokens are typically canonical forms of "words" but can
    ''' be more or less depending on the implementation.
    ''' </summary>
    Public Interface ITokenizer
        ''' <summary>
        ''' Tokenizes the provided input
        ''' </summary>
        ''' <param name="input">the input string to tokenize</param>
        ''' <returns>a list of tokens from the input string</returns>
        Function Tokenize(ByVal input As String) As String()
    End Interface
End Namespace
