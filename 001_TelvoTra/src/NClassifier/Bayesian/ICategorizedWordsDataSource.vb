Imports Microsoft.VisualBasic
Imports System

Namespace NClassifier.Bayesian
    ''' <summary>
    ''' Provides categorized word probabilities for the Bayesian algorithm
    ''' </summary>
    Public Interface ICategorizedWordsDataSource
        Inherits IWordsDataSource
        ''' <summary>
        ''' Gets the probability that a word found in the specified category is a match
        ''' </summary>
        ''' <param name="category">the category of the word</param>
        ''' <param name="word">the word</param>
        ''' <returns>the probability</returns>
        Function GetWordProbability(ByVal category As String, ByVal word As String) As WordProbability

        ''' <summary>
        ''' Registers that a word in the specified category caused a match
        ''' </summary>
        ''' <param name="category">the category of the word</param>
        ''' <param name="word">the word to register</param>
        Sub AddMatch(ByVal category As String, ByVal word As String)

        ''' <summary>
        ''' Registers that a word in the specified category caused a non-match
        ''' </summary>
        ''' <param name="category">the category of the word</param>
        ''' <param name="word">the word to register</param>
        Sub AddNonMatch(ByVal category As String, ByVal word As String)
    End Interface
End Namespace
