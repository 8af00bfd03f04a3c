''' <summary>
''' Receives the linker's messages from WindowMessageReceiver. Each call runs on its own
''' thread and gets the message text as its one argument.
''' </summary>
Public Interface Target
    Sub NotifyFinished(ByVal message As Object)
    Sub NotifyProgress(ByVal message As Object)
End Interface
