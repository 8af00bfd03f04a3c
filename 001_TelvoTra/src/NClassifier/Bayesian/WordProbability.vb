Namespace NClassifier.Bayesian
    ''' <summary>
    ''' How often a word was seen in a match and in a non-match.
    ''' </summary>
    Public Class WordProbability
        Private ReadOnly m_word As String
        Private ReadOnly m_matchCount As Long
        Private ReadOnly m_nonMatchCount As Long

        Public Sub New(ByVal word As String, ByVal matchCount As Long, ByVal nonMatchCount As Long)
            m_word = word
            m_matchCount = matchCount
            m_nonMatchCount = nonMatchCount
        End Sub

        Public ReadOnly Property Word() As String
            Get
                Return m_word
            End Get
        End Property

        Public ReadOnly Property MatchingCount() As Long
            Get
                Return m_matchCount
            End Get
        End Property

        Public ReadOnly Property NonMatchingCount() As Long
            Get
                Return m_nonMatchCount
            End Get
        End Property
    End Class
End Namespace
