Namespace NClassifier
    ''' <summary>
    ''' Provides the ability to keep track of operations that take a long time
    ''' </summary>
    Public Interface IProgressListener
        ''' <summary>
        ''' Specifies the maximum number of items for the progress to report on
        ''' </summary>
        ''' <param name="maximum">the maximum number of items</param>
        Sub SetMaximum(ByVal maximum As Integer)

        ''' <summary>
        ''' Indicates the completion of a single chunk of work.
        ''' </summary>
        Sub ProgressWord()
    End Interface
End Namespace
