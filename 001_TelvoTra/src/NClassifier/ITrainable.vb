Namespace NClassifier
    ''' <summary>
    ''' Provides the ability to train an object on what categories of inputs are
    ''' matches
    ''' </summary>
    Public Interface ITrainable
        ' <summary>
        ' Trains the object that an input is a match
        ' </summary>
        ' <param name="input">the input to train with</param>
        Sub TeachMatch(ByVal input As String)

        ''' <summary>
        ''' Trains the object that an input of the specified category is a match
        ''' </summary>
        ''' <param name="category">the category of the input, or null to indicate
        ''' no category</param>
        ''' <param name="input">the input to train with</param>
        Sub TeachMatch(ByVal category As String, ByVal input As String)

        ''' <summary>
        ''' Trains the object that an input is not a match
        ''' </summary>
        ''' <param name="input">the input to train with</param>
        Sub TeachNonMatch(ByVal input As String)

        ''' <summary>
        ''' Trains the object that an input of the specified category is not a 
        ''' match
        ''' </summary>
        ''' <param name="category">the category of the input, or null to indicate
        ''' no category</param>
        ''' <param name="input">the input to train with</param>
        Sub TeachNonMatch(ByVal category As String, ByVal input As String)
    End Interface
End Namespace
