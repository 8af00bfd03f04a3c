Imports Microsoft.VisualBasic
Imports System

Namespace NClassifier.Summarizer
    ''' <summary>
    ''' Summarizes input into n sentences
    ''' </summary>
    Public Interface ISummarizer
        ''' <summary>
        ''' Summarizes the provided input into the specified number of sentences.
        ''' If greater than 1, sentences are delimited by line feeds.
        ''' </summary>
        ''' <param name="input">the input to summarize</param>
        ''' <param name="numberOfSentences">the number of sentences to summarize to</param>
        ''' <returns>a summarized version of the input</returns>
        Function Summarize(ByVal input As String, ByVal numberOfSentences As Integer) As String
    End Interface
End Namespace
