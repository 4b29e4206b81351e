''' <summary>
''' A dialog for choosing groups from a checked list, with an ALL toggle kept in step with the list.
''' Checking or unchecking ALL sets every item to match, while a selection change in the list sets
''' ALL only when items are all checked or all unchecked. OK closes with DialogResult.OK.
''' </summary>
Public Class Form11_GroupSelect

    Private Sub GroupCheckedList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GroupCheckedList.SelectedIndexChanged
        ' Net tally of +1 per checked item and -1 per unchecked one: with three items, all checked
        ' gives 3 and all unchecked gives -3, while a mix such as 1 leaves ALL as it was.
        Dim flag As Integer = 0

        For i As Integer = 0 To GroupCheckedList.Items.Count - 1
            If GroupCheckedList.GetItemChecked(i) Then
                flag += 1
            Else
                flag -= 1
            End If
        Next

        If flag = GroupCheckedList.Items.Count Then
            ' Changing ALL here raises ALLButton_CheckedChanged, which re-applies the same state
            ' that every item already has.
            ALLButton.Checked = True
        ElseIf flag = -GroupCheckedList.Items.Count Then
            ALLButton.Checked = False
        End If
    End Sub

    Private Sub ALLButton_CheckedChanged(sender As Object, e As EventArgs) Handles ALLButton.CheckedChanged
        Dim flag As Boolean = ALLButton.Checked

        For i As Integer = 0 To GroupCheckedList.Items.Count - 1
            GroupCheckedList.SetItemChecked(i, flag)
        Next
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
