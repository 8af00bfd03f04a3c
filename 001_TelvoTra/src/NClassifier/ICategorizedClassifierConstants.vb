Namespace NClassifier
    ''' <summary>
    ''' The constants of ICategorizedClassifier, kept apart because a VB interface can't hold a Const.
    ''' </summary>
    Public NotInheritable Class ICategorizedClassifierConstants
        ''' <summary>
        ''' The category of words taught or read without one.
        ''' </summary>
        Public Const DEFAULT_CATEGORY As String = "DEFAULT"
    End Class
End Namespace
