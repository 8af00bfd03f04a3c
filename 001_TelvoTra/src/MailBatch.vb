''' <summary>
''' Groups a MailParser with a text and its lines as public fields.
''' </summary>
Friend NotInheritable Class MailBatch

    Public Parser As TelvoTra.MailParser
    Public Text As String
    Public Lines As List(Of String)

End Class
