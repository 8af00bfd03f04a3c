Imports Microsoft.VisualBasic
Imports System

Namespace NClassifier.Bayesian
    ''' <summary>
    ''' This interface combines word match counts with connection and transaction control and
    ''' per-folder classifiable state, so one implementation owns all of them. IsClassifiable
    ''' returns an Integer while SetClassifiable takes a Boolean, so the status comes back as a
    ''' number rather than True or False.
    ''' </summary>
    Public Interface IWordsDataSource
        ''' <summary>
        ''' Gets the probability that a word appears in a match
        ''' </summary>
        ''' <param name="word">the word</param>
        ''' <returns>the probability</returns>
        Function GetWordProbability(ByVal word As String) As WordProbability

        ''' <summary>
        ''' Registers that a word caused a match
        ''' </summary>
        ''' <param name="word">the word to register</param>
        Sub AddMatch(ByVal word As String)

        ''' <summary>
        ''' Registers that a word caused a non-match
        ''' </summary>
        ''' <param name="word">the word to register</param>
        Sub AddNonMatch(ByVal word As String)


        ''' <summary>
        ''' Begins a transaction
        ''' </summary>
        Sub BeginTransaction()

        ''' <summary>
        ''' Commits the current transaction
        ''' </summary>
        Sub CommitTransaction()

        ''' <summary>
        ''' Rollbacks the current transaction
        ''' </summary>
        Sub RollbackTransaction()

        ''' <summary>
        ''' Closes existing database connection
        ''' </summary>
        Sub CloseConnection()

        ''' <summary>
        ''' Returns current connection string used
        ''' </summary>
        Function GetConnectionString() As String

        ''' <summary>
        ''' Return classifiable status for a particular folder (Independent Index)
        ''' </summary>
        ''' <param name="folderId">Folder to check classifiability</param>
        Function IsClassifiable(ByVal folderId As Integer) As Integer

        ''' <summary>
        ''' Set classifiable status for a particular folder (Independent Index)
        ''' </summary>
        ''' <param name="folderId">Folder to set classifiable (true/false)</param>
        Function SetClassifiable(ByVal folderId As Integer, ByVal classifiable As Boolean) As Boolean
    End Interface
End Namespace
