Imports Arknights_GlowObjective.MainData

Public Class LoadLibrary
    ''' <summary>
    ''' Returns every line of the file; callers skip line 0 as the header.
    ''' </summary>
    Public Shared Function LoadCSVFile(filePath As String) As String()
        Return IO.File.ReadAllLines(filePath)
    End Function

    ''' <summary>
    ''' Reads itemdata.csv (ID, rarity, up to three ingredient ID/count pairs). Row i becomes
    ''' mateData(i); mateNameIndex maps ID to row and mateIndexName row to ID. Returns the count.
    ''' </summary>
    Public Shared Function LoadMaterialData(filePath As String, ByRef mateData() As MaterialsData, mateNameIndex As Dictionary(Of Short, Short), mateIndexName As Dictionary(Of Short, Short)) As Long
        Dim csvData() As String = LoadCSVFile(filePath)
        Dim itemCount As Long = csvData.Count - 1
        Dim arraySplited() As String

        ReDim mateData(itemCount - 1)
        mateNameIndex.Clear()
        mateIndexName.Clear()
        For i As Integer = 0 To itemCount - 1
            arraySplited = Split(csvData(i + 1), vbTab)
            mateData(i) = New MaterialsData With {
                .ID = arraySplited(CsvMateDataNo.ID),
                .Rarity = arraySplited(CsvMateDataNo.Rarity),
                .CreateMate = New Dictionary(Of Long, Long)
            }
            ' 素材IDと個数の組、空欄は飛ばす
            For j As Integer = CsvMateDataNo.Material1 To Math.Min(CsvMateDataNo.Material3, UBound(arraySplited) - 1) Step 2
                If arraySplited(j) <> "" Then
                    mateData(i).CreateMate.Add(CLng(arraySplited(j)), CLng(arraySplited(j + 1)))
                End If
            Next
            mateNameIndex.Add(CShort(mateData(i).ID), CShort(i))
            mateIndexName.Add(CShort(i), CShort(mateData(i).ID))
        Next
        Return itemCount
    End Function
End Class
