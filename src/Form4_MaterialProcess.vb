' Fills a read-only grid with every material (ID above 3000) that can be crafted, listing up to
' three ingredients and their counts. Names and header text come from the owner form's language
' data for its current mode. The two-level header is built from spanning header cells before any
' row is added. The form grows by one row height for each row added.
Imports Arknights_GlowObjective.MainData

Public Class Form4_MaterialProcess

    Private ReadOnly mainform As OperatorManagement

    ''' <summary>
    ''' The owner is passed as Object and cast here, so any argument that is not an
    ''' OperatorManagement fails at construction.
    ''' </summary>
    Public Sub New(ByVal mainform As Object)
        InitializeComponent()
        Me.mainform = CType(mainform, OperatorManagement)
    End Sub

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim n As LanguageData = mainform.LanguageData(mainform.LangMode)

        With CreateMaterialGridView
            .AllowUserToAddRows = False
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False
            .RowHeadersVisible = False
        End With

        ' The header has three rows. Column 0 holds the product title over rows 0–1 and "name" in
        ' row 2. Columns 1–6 share one title in row 0, pair up per ingredient in row 1, and
        ' alternate name/count in row 2.
        AddHeaderCell(0, 0, 1, 2, False, n.systemLang(SystemLangList.加工生成物))
        AddHeaderCell(0, 2, 1, 1, False, n.systemLang(SystemLangList.素材名))
        AddHeaderCell(1, 0, 6, 1, False, n.systemLang(SystemLangList.加工必要素材))
        AddHeaderCell(1, 1, 2, 1, False, n.systemLang(SystemLangList.素材) & "1")
        AddHeaderCell(3, 1, 2, 1, False, n.systemLang(SystemLangList.素材) & "2")
        AddHeaderCell(5, 1, 2, 1, False, n.systemLang(SystemLangList.素材) & "3")
        For ii As Integer = 1 To 5 Step 2
            AddHeaderCell(ii, 2, 1, 1, False, n.systemLang(SystemLangList.素材名))
            AddHeaderCell(ii + 1, 2, 1, 1, False, n.systemLang(SystemLangList.数))
        Next

        ' Rarity runs 4 down to 0, so higher-rarity products come first. Within one rarity, rows
        ' keep mateData order.
        For i As Integer = 4 To 0 Step -1
            For ii As Long = 0 To mainform.mateCnt - 1
                With mainform.mateData(ii)
                    If .Rarity = i AndAlso .ID > 3000 AndAlso .CreateMate.Count > 0 Then
                        CreateMaterialGridView.Rows.Add()
                        Dim rindex As Integer = CreateMaterialGridView.Rows.Count - 1
                        ' The colour index is offset by one, so rarity 4 uses ItemRarity(5).
                        CreateMaterialGridView.Rows(rindex).Cells(素材名.Index).Style.BackColor = mainform.useColor.ItemRarity(mainform.mateData(ii).Rarity + 1)
                        CreateMaterialGridView.Rows(rindex).Cells(素材名.Index).Value = n.mateNameLang(CShort(.ID))
                        Height += CreateMaterialGridView.RowTemplate.Height
                        ' Slot iii shifts the column by iii*2, so slot 2 uses 素材1.Index+4.
                        ' Ingredient name and count columns must therefore alternate. Entries
                        ' beyond the third are not shown.
                        For iii As Integer = 0 To 2
                            If .CreateMate.Count > iii Then
                                CreateMaterialGridView.Rows(rindex).Cells(素材1.Index + iii * 2).Value = n.mateNameLang(CShort(.CreateMate.Keys.ElementAtOrDefault(iii)))
                                CreateMaterialGridView.Rows(rindex).Cells(素材1数.Index + iii * 2).Value = .CreateMate.Values.ElementAtOrDefault(iii)
                            Else
                                ' Empty slots get shaded instead of left blank.
                                CreateMaterialGridView.Rows(rindex).Cells(素材1.Index + iii * 2).Style.BackColor = mainform.useColor.NotCoveredColor
                                CreateMaterialGridView.Rows(rindex).Cells(素材1数.Index + iii * 2).Style.BackColor = mainform.useColor.NotCoveredColor
                            End If
                        Next
                    End If
                End With
            Next
        Next

    End Sub

    Public Sub AddHeaderCell(ByVal ColPos As Short, ByVal RowPos As Short, ByVal ColSpan As Short, ByVal RowSpan As Short, ByVal SortVis As Boolean, ByVal HeaderText As String)
        Dim normal As New HeaderCell With {
            .Column = ColPos,
            .Row = RowPos,
            .ColumnSpan = ColSpan,
            .RowSpan = RowSpan,
            .SortVisible = SortVis,
            .Text = HeaderText,
            .WrapMode = DataGridViewTriState.True,
            .TextAlign = DataGridViewContentAlignment.MiddleCenter
        }
        CreateMaterialGridView.HeaderCells.Add(normal)
    End Sub


End Class
