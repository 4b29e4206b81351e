''' <summary>
''' An empty class, visible only within its own assembly.
''' </summary>
Friend Class UserControl1


End Class
