' Dialog that reports an outdated classifier and offers help, postponing or confirming. Its
' captions come from Translation with built-in fallback texts, and help opens only when the help
' file exists in the startup folder.
Namespace TelvoTra
Public Class frmClassifierMessage

    Private Sub frmClassifierMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Translation.GetString(107, "Финерити")
        btnHelp.Text = Translation.GetString(108, "Справка")
        btnOK.Text = Translation.GetString(109, "OK")
        btnPostpone.Text = Translation.GetString(110, "Отложить")
        ' The classifier name fills the {0} placeholder of the translated message.
        lblClassifierInfo.Text = String.Format(Translation.GetString(111, "Классификатор '{0}' устарел." & vbCrLf & _
                                                                          vbCrLf & "Хотите ли Вы обновить его?"), _
                                               DBFilterInteropConsts.OurName)

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Dim helpFilePath As String
        Dim helpNamespace As String

        ' Clears any dialog result so this click does not end a modal showing of the form.
        Me.DialogResult = Windows.Forms.DialogResult.None

        helpFilePath = IO.Path.Combine(Application.StartupPath, DBFilterInteropConsts.HelpFile)
        helpNamespace = DBFilterInteropConsts.HelpLink

        ' When the help file is missing, the click does nothing.
        If IO.File.Exists(helpFilePath) Then
            Help.ShowHelp(btnHelp, helpFilePath, helpNamespace)
        End If

    End Sub

    Private Sub btnPostpone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostpone.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' This handler sets no result of its own; like postponing, it only closes the form.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub

End Class
End Namespace
