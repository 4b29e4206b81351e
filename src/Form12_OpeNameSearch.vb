''' <summary>
''' A search box that forwards its text to the owning OperatorManagement form. Search or Enter runs
''' OperatorNameSearch, Escape closes the box, and any text edit or closing calls
''' OperatorNameSearchInit.
''' </summary>
Public Class Form12_OpeNameSearch

    ReadOnly mainform As OperatorManagement

    Sub New(mainform As Object)
        InitializeComponent()
        ' DirectCast throws unless the object passed in is an OperatorManagement.
        Me.mainform = DirectCast(mainform, OperatorManagement)
    End Sub

    Private Sub Search_Click(sender As Object, e As EventArgs) Handles Search.Click
        mainform.OperatorNameSearch(Me.UserText.Text)
    End Sub

    Private Sub SearchText(sender As Object, e As KeyEventArgs) Handles UserText.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                mainform.OperatorNameSearch(Me.UserText.Text())
            Case Keys.Escape
                Me.Close()
        End Select
        Return
    End Sub

    Private Sub ClearIndex() Handles UserText.TextChanged, Me.FormClosing
        mainform.OperatorNameSearchInit()
    End Sub


End Class
