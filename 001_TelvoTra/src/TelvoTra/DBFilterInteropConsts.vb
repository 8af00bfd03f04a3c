Namespace TelvoTra
    ''' <summary>
    ''' The product name and help file that the DB filter's dialogs show.
    ''' </summary>
    Public NotInheritable Class DBFilterInteropConsts
        Public Const OurName As String = "TelvoTra"
        Public Const HelpFile As String = "TelvoTra.chm"
        Public Const HelpLink As String = "classifier.htm"
    End Class
End Namespace
