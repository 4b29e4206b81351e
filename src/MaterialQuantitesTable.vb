''' <summary>
''' Keeps a table as a list of column names plus rows, where each row stores its cells in a
''' dictionary keyed by column name. AddColumn and RemoveColumn update both the column list and
''' every existing row, while AddRow appends a row with no cells.
''' </summary>
Public Class MaterialQuantitesTable
    Public Property Rows As New List(Of DataRow)
    Public Property Columns As New List(Of String)

    Public Class DataRow
        Public Property ID As Integer
        Public Property Data As Dictionary(Of String, Object)
        Private _perprocess As Integer
        Public Property PerProcess As Integer
            Get
                Return _perprocess
            End Get
            Set(value As Integer)
                ' Clamps the value to 0 through 100, so setting 150 stores 100 and setting -5
                ' stores 0.
                If value < 0 Then
                    value = 0
                ElseIf value > 100 Then
                    value = 100
                End If
                _perprocess = value
            End Set
        End Property


        Public Function GetPerProcessPercent() As Single
            ' The / operator does floating-point division, so 25 becomes 0.25 rather than 0.
            Return PerProcess / 100
        End Function
        Public Function GetPerProcessStr() As String
            Return PerProcess & "%"
        End Function
        Public Sub New(ByVal id As Integer)
            Me.ID = id
            Me.Data = New Dictionary(Of String, Object)
        End Sub
    End Class
    Public Sub AddColumn(ByVal columnName As String)
        Columns.Add(columnName)
        For Each row In Rows
            ' The indexer adds the key or overwrites it, so adding the same name twice leaves one
            ' cell per row but two entries in Columns.
            row.Data(columnName) = Nothing
        Next
    End Sub

    Public Sub RemoveColumn(ByVal columnName As String)
        ' List.Remove drops only the first matching name.
        Columns.Remove(columnName)
        For Each row In Rows
            row.Data.Remove(columnName)
        Next
    End Sub

    Public Sub AddRow(ByVal id As Integer)
        ' The new row's Data starts empty, with no keys for columns added earlier.
        Dim row As New DataRow(id)
        Rows.Add(row)
    End Sub
End Class
