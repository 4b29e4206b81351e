Public Class Form8_UsedMaterial
    Private ReadOnly mainform As OperatorManagement
    Public Sub New(mainform As Object)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.mainform = mainform
    End Sub

    ''' <summary>
    ''' Fills one row per index from 4 to UBound, the last material; for example, UBound 20 shows
    ''' indices 4 to 20, seventeen rows.
    ''' </summary>
    Public Sub ShowForm(ByRef usedMaterials() As Long)
        Dim row As Long
        Dim TotalCell As Long = UBound(usedMaterials)
        UsedMaterialsGridView.Rows.Clear()
        For i = 4 To TotalCell
            ' Add returns the new row's index, with or without the new-row placeholder that stays
            ' until Load turns AllowUserToAddRows off.
            row = UsedMaterialsGridView.Rows.Add()
            UsedMaterialsGridView.Rows(row).Cells(素材名.Index).Value = mainform.LanguageData(mainform.LangMode).mateNameLang(mainform.mateIndexName(i))
            UsedMaterialsGridView.Rows(row).Cells(素材数.Index).Value = $"{String.Format("{0:#,0}", usedMaterials(i))}"
            ' Rarity is offset by one into ItemRarity.
            UsedMaterialsGridView.Rows(row).Cells(素材名.Index).Style.BackColor = mainform.useColor.ItemRarity(mainform.mateData(i).Rarity + 1)
        Next
        Me.Show()
    End Sub

    Private Sub Form8_TotalMaterial_Load(sender As Object, e As EventArgs) Handles Me.Load
        UsedMaterialsGridView.AllowUserToAddRows = False
        UsedMaterialsGridView.AllowUserToResizeRows = False
        UsedMaterialsGridView.AllowUserToResizeColumns = False
        UsedMaterialsGridView.RowHeadersVisible = False
    End Sub

End Class
