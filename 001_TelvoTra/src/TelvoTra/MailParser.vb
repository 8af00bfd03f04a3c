Namespace TelvoTra
''' <summary>
''' The parser a MailBatch carries; no member of it is used yet.
''' </summary>
Friend NotInheritable Class MailParser
End Class
End Namespace
