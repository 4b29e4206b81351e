Partial Class Form14_ShareForm
    Inherits System.Windows.Forms.Form

    ' 既存のControls
    Private titleLabel As Label
    Private urlLabel As Label
    Private urlLinkLabel As LinkLabel
    Private copyButton As Button
    Private shareButton As Button
    Private statusLabel As Label

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Form14_ShareForm
        '
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Name = "Form14_ShareForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

End Class
