Namespace NClassifier
    ''' <summary>
    ''' Indicates the match probability of any classified string, differentiating
    ''' inputs among different categories
    ''' </summary>
    Public Interface ICategorizedClassifier
        Inherits IClassifier
        ''' <summary>
        ''' Classifies an input string of the provided category based on the 
        ''' probability that it is a match.
        ''' </summary>
        ''' <param name="category">the category of the input</param>
        ''' <param name="input">the string to classify</param>
        ''' <returns>the likelihood that the string is a match</returns>
        Function Classify(ByVal category As String, ByVal input As String) As Double

        ''' <summary>
        ''' Indicates whether a provided string of the provided category is 
        ''' classified as a match
        ''' </summary>
        ''' <param name="category">the category of the input</param>
        ''' <param name="input">the string to classify</param>
        ''' <returns>true if the string was classified as a match, otherwise false</returns>
        Function IsMatch(ByVal category As String, ByVal input As String) As Boolean
    End Interface
End Namespace
