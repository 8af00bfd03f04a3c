Partial Friend NotInheritable Class PdfContentAnalyzer

    ''' <summary>
    ''' Sets whether the analyzer counts as initialized; New starts it uninitialized.
    ''' </summary>
    Private Sub Initialize(ByVal initialized As Boolean)
        _initialized = initialized
    End Sub

End Class
