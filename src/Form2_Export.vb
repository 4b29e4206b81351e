''' <summary>
''' Shows a given text in a read-only box as a modal dialog, closed by its button.
''' </summary>
Public Class Form2_Export

    Public Overloads Sub Show(ByVal text As String)
        OutTextBox.ReadOnly = True
        OutTextBox.Text = text
        ShowDialog()
    End Sub

    Private Sub CloseBotton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBotton.Click
        Close()
    End Sub

End Class
