Imports System.Windows.Forms
Imports TelvoTra

Public Class frmClassifierMessageTests
    <Fact>
    Public Sub OkAsksForTheUpdateInTheProgramsTexts()
        Using form As New frmClassifierMessage()
            AddHandler form.Shown, Sub() form.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, form.ShowDialog())
            ' The texts come from the program's message table (no language set: its default one).
            Assert.Equal("MSG_A_100", form.Text)
            Assert.Equal("MSG_0_108", form.btnHelp.Text)
            Assert.Equal("MSG_A_111", form.lblClassifierInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HelpWithoutAHelpFileKeepsTheDialogOpenAndPostponeCancels()
        Dim stayedOpen As Boolean
        Using form As New frmClassifierMessage()
            AddHandler form.Shown, Sub()
                                       form.btnHelp.PerformClick()
                                       stayedOpen = form.Visible AndAlso form.DialogResult = DialogResult.None
                                       form.btnPostpone.PerformClick()
                                   End Sub
            Assert.Equal(DialogResult.Cancel, form.ShowDialog())
        End Using
        Assert.True(stayedOpen)
    End Sub
End Class
