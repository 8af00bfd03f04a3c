Namespace NClassifier
    ''' <summary>
    ''' Replaces words with their stems.  Stems are the root or main part of
    ''' words, including stripping of suffixes such as "er", "ing", "ly", and "s"
    ''' </summary>
    Public Interface IPorterStemmer
        ''' <summary>
        ''' Strings are immutable, so the stem comes back as the result and sWord is left unchanged.
        ''' </summary>
        Function StemWord(ByVal sWord As String) As String
    End Interface
End Namespace
