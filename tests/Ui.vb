''' <summary>
''' Drives the forms from a test: pumps messages until a condition holds, and answers modal
''' dialogs (message boxes, input boxes, the program's own dialogs) from a timer, as a user would.
''' </summary>
Public Module Ui

    Public Sub PumpUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Until disposed, hands every newly shown modal form to answer once; the answer fills it and
    ''' sets its DialogResult or clicks its button.
    ''' </summary>
    Public Function AnswerDialogs(answer As Action(Of Form)) As IDisposable
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal AndAlso seen.Add(f) Then answer(f)
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Public Function FindButton(parent As Control, text As String) As Button
        Return parent.Controls.OfType(Of Button)().First(Function(b) b.Text = text)
    End Function

End Module

Public Module GridInput
    ''' <summary>
    ''' Types text into a cell as a user does: select it, edit it, then leave it, which commits
    ''' the value and raises CellValidated.
    ''' </summary>
    Public Sub TypeIntoCell(grid As DataGridView, row As Integer, column As String, text As String)
        grid.Focus()
        ' Scrolled into view first, as a user does before clicking.
        If Not grid.Rows(row).Cells(column).Displayed Then grid.FirstDisplayedScrollingColumnIndex = grid.Columns(column).Index
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        If TypeOf grid.EditingControl Is ComboBox Then
            DirectCast(grid.EditingControl, ComboBox).SelectedItem = text
        Else
            grid.EditingControl.Text = text
        End If
        grid.NotifyCurrentCellDirty(True)
        ' Enter and Tab end the edit before the selection moves.
        grid.EndEdit()
        grid.CurrentCell = grid.Rows(row).Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible AndAlso c.Name <> column).Index)
        Application.DoEvents()
    End Sub
End Module

Public Module GridClick
    ''' <summary>Raises a grid event as the grid does for a user's click.</summary>
    Public Sub RaiseGridEvent(grid As DataGridView, method As String, args As EventArgs)
        GetType(DataGridView).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(grid, {args})
    End Sub

    Public Sub RaiseCellClick(grid As DataGridView, row As Integer, column As String, Optional button As MouseButtons = MouseButtons.Left)
        RaiseGridEvent(grid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(grid.Columns(column).Index, row, 5, 5, New MouseEventArgs(button, 1, 0, 0, 0)))
    End Sub
End Module
