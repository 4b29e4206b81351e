<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above turns off parallel test collections: these tests change the thread
''' culture, the process-wide settings and the open-form list, which would clash if run at once.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_RunsUpdaterThenLoadsBothGridsWithMergedHeaders()
        AppFolder.Run(Sub(folder, form)
                     ' The updater ran before the load: transfer.json was written and both markers exist.
                     Assert.True(File.Exists(Path.Combine(folder.App, "transfer.json")))
                     Assert.True(File.Exists(Path.Combine(folder.App, "dlcheck")))
                     Assert.True(File.Exists(Path.Combine(folder.Root, "inputdata", "dlcheck")))

                     Assert.Equal(7, form.OperatorGridView.Rows.Count)
                     Assert.Equal("Mira", form.OperatorGridView.Rows(0).Cells("オペレータ").Value)
                     Assert.Equal("A001", form.OperatorGridView.Rows(1).Cells("コード").Value)
                     Assert.Equal(18, form.MaterialGridView.Rows.Count)
                     Assert.Equal("Crystal Core", form.MaterialGridView.Rows(16).Cells("MaterialName").Value)
                     ' EXP row: 100 each of the 2000/1000/400/200 items.
                     Assert.Equal("360,000", form.MaterialGridView.Rows(4).Cells("所持数").Value)

                     ' Seven two-row cells, ten merged captions, twenty current/target cells.
                     Dim cells = form.OperatorGridView.HeaderCells
                     Assert.Equal(37, cells.Count)
                     ' The Elite caption sits in header row 0 over the 現在昇進 column and spans it
                     ' and the next one.
                     Dim elite = cells.Single(Function(c) c.Row = 0 AndAlso c.Column = form.現在昇進.Index)
                     Assert.Equal(2, elite.ColumnSpan)
                     Assert.Equal("Elite", elite.Text)
                     Assert.Equal(20, cells.Where(Function(c) c.Row = 1).Count())
                     ' Checked exactly, so any change of column widths shows up here.
                     Assert.Equal(1415, form.Width)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Start_ReadsTheReleaseDatesWhateverTheSystemCulture()
        ' Culture is per thread; it is saved and restored in Finally so later tests on this thread
        ' do not run under ar-SA.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Its calendar is not Gregorian.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ar-SA")
        Try
            ' Loading all seven rows shows the release dates were read the same way under a
            ' non-Gregorian calendar.
            AppFolder.Run(Sub(folder, form) Assert.Equal(7, form.OperatorGridView.Rows.Count))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
