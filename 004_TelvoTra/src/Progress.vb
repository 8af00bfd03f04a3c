''' <summary>
''' The main form of RsLink: shows the linker's progress texts and closes when the linker
''' reports that it has finished.
''' </summary>
Public Class Progress
    Inherits System.Windows.Forms.Form
    Implements Target

    Private WithEvents lblMessage As New Label()
    Private receiver As WindowMessageReceiver

    Public Sub New()
        Me.Text = "RsLink"
        Me.ClientSize = New Size(360, 80)
        lblMessage.Dock = DockStyle.Fill
        lblMessage.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.Add(lblMessage)
        ' The receiver window belongs to this form, and its handle must exist so that the linker
        ' finds it by its title.
        receiver = New WindowMessageReceiver(Me)
        receiver.Owner = Me
        Dim receiverHandle As IntPtr = receiver.Handle
    End Sub

    Public Sub NotifyProgress(ByVal message As Object) Implements Target.NotifyProgress
        Me.Invoke(New Action(Sub() lblMessage.Text = CStr(message)))
    End Sub

    Public Sub NotifyFinished(ByVal message As Object) Implements Target.NotifyFinished
        Me.Invoke(New Action(AddressOf Me.Close))
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        receiver.Dispose()
        MyBase.OnFormClosed(e)
    End Sub
End Class
