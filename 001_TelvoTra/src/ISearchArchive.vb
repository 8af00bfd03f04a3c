' Declares a search contract over archived items: setters for page size and case sensitivity,
' queries on running and busy state, a simple paged text search and an advanced search over many
' fields, both returning lists of SearchResult. Callers can also register callbacks that receive
' single SearchResult values.
Imports System.Collections.Generic
Imports TelvoTra.Archive
Imports TelvoTra.Data

Interface ISearchArchive
    Sub SetPageSize(ByVal nPageSize As Integer)
    Sub SetCaseSensitive(ByVal bFlag As Boolean)
    Function IsRunning() As Boolean
    Sub SetRunning(ByVal bFlag As Boolean)
    Function HasMore() As Boolean
    Function IsBusy() As Boolean
    Sub SubscribeResults(ByVal callback As ResultCallback)
    Sub UnsubscribeResults(ByVal callback As ResultCallback)
    ''' <summary>
    ''' The text is passed with idx and total; how these map onto pages is left to the implementing
    ''' class.
    ''' </summary>
    Function SearchByPage(ByVal simpleSearchText As String, ByVal idx As Integer, ByVal total As Integer) As List(Of SearchResult)
    Function SearchAdvanced(ByVal from As String, ByVal [to] As String, ByVal cc As String, ByVal subject As String, ByVal body As String, ByVal textAttachment As String, _
                            ByVal imageText As String, ByVal fromDate As String, ByVal toDate As String, ByVal categories As String, ByVal includeDocuments As Boolean, _
                            ByVal includeFaxes As Boolean, ByVal operators As String, ByVal ocrLanguage As String, ByVal expiration As ExpirationTagsEnum, _
                            ByVal comment As String, ByVal userId As Integer) As List(Of SearchResult)
    ''' <summary>
    ''' Each call of a subscribed callback carries exactly one SearchResult.
    ''' </summary>
    Delegate Sub ResultCallback(ByVal result As SearchResult)
End Interface
