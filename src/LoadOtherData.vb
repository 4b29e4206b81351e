''' <summary>
''' Fills per-level experience and coin tables and a per-stage drop list from tab-separated files
''' whose first row is a header. Each method sizes its ByRef array, fills one element per data row
''' and returns a count from the file.
''' </summary>
Public Class LoadOtherData
    Public Shared Function LoadExpAndCoinData(filePath As String, ByRef expData() As MainData.ExperienceData)
        Dim csvData() As String
        Dim levelMax As Long
        Dim arraySplited() As String
        Dim lastNumber As Short

        csvData = LoadLibrary.LoadCSVFile(filePath)
        levelMax = csvData.Count - 1
        ' The array is sized from the last row's number, so the highest number must come last; a
        ' larger one earlier indexes past the end.
        lastNumber = Split(csvData(levelMax), vbTab)(0)
        ReDim expData(lastNumber)
        Dim name() As String
        For k = 0 To lastNumber Step 1
            expData(k) = New MainData.ExperienceData()
        Next

        Dim cache As Dictionary(Of Long, Long)

        name = Split(csvData(0), vbTab)
        Dim number As Short
        For r = 0 To levelMax - 1 Step 1
            arraySplited = Split(csvData(r + 1), vbTab)
            number = arraySplited(0)
            cache = New Dictionary(Of Long, Long)

            For v = 2 To UBound(arraySplited) Step 1
                Select Case (arraySplited(v))
                    Case ""

                    Case Else
                        ' The column's header cell becomes the key, so headers from column 2 on
                        ' must be numeric.
                        cache.Add(name(v), arraySplited(v))
                End Select
            Next

            ' Column 1 picks the table: 1000 stores the row as Exp, anything else as Coin.
            If arraySplited(1) = 1000 Then
                expData(number).Exp = cache
            Else
                expData(number).Coin = cache
            End If
        Next
        Return lastNumber
    End Function

    Public Shared Function LoadStageDropData(filePath As String, ByRef stageDrop() As MainData.StageDropData)
        Dim csvData() As String
        Dim itemCount As Long

        csvData = LoadLibrary.LoadCSVFile(filePath)
        itemCount = csvData.Count - 1

        ReDim stageDrop(itemCount - 1)

        For m = 0 To itemCount - 1 Step 1
            stageDrop(m) = New MainData.StageDropData()
        Next

        Dim data() As String
        Dim cache As Dictionary(Of Long, Long)
        For n = 0 To itemCount - 1 Step 1
            data = Split(csvData(n + 1), vbTab)
            cache = New Dictionary(Of Long, Long)
            stageDrop(n).Stage = data(0)
            For q = 1 To UBound(data) Step 1
                Select Case (data(q))
                    Case ""

                    Case Else
                        ' Each drop is both key and value, so a stage listing an item twice
                        ' throws.
                        cache.Add(data(q), data(q))
                End Select
            Next
            stageDrop(n).Drop = cache
        Next

        Return itemCount
    End Function
End Class
