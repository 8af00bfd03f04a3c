<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowMessageReceiver
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.debugListBox = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'debugListBox
        '
        Me.debugListBox.FormattingEnabled = True
        Me.debugListBox.Location = New System.Drawing.Point(12, 12)
        Me.debugListBox.Name = "debugListBox"
        Me.debugListBox.Size = New System.Drawing.Size(339, 264)
        Me.debugListBox.TabIndex = 1
        '
        'WindowMessageReceiver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(371, 288)
        Me.Controls.Add(Me.debugListBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WindowMessageReceiver"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "RsLinkerWindowEventReceiver"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents debugListBox As System.Windows.Forms.ListBox
End Class
