Namespace NClassifier
    ''' <summary>
    ''' Indicates the match probability of any classified object
    ''' </summary>
    Public Interface IClassifier
        ''' <summary>
        ''' The match probability below which items considered to be non-matches,
        ''' and above which items are considered to be matches
        ''' </summary>
        Property MatchCutoff() As Double

        ''' <summary>
        ''' Classifies an input string based on the probability that it is
        ''' a match.
        ''' </summary>
        ''' <param name="input">the string to classify</param>
        ''' <returns>the likelihood that the string is a match</returns>
        Function Classify(ByVal input As String) As Double

        ''' <summary>
        ''' Indicates whether a provided string is classified as a match
        ''' </summary>
        ''' <param name="input">the string to classify</param>
        ''' <returns>true if the string was classified as a match, otherwise false</returns>
        Function IsMatch(ByVal input As String) As Boolean

        ''' <summary>
        ''' Indicates whether a provided match probability is within the match
        ''' range
        ''' </summary>
        ''' <param name="matchProbability">the match probability to test</param>
        ''' <returns>true if the match probability satisfies the match condition,
        ''' otherwise false</returns>
        Function IsMatch(ByVal matchProbability As Double) As Boolean
    End Interface
End Namespace
