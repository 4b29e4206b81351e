' Handles the operator grid's filter, group-select and reset buttons, the language menu, the
' grid's custom sort comparison and opening the growth register form. Filtering and group
' selection rebuild OperatorGridView row by row through AddOperatorGridView. Each rebuild is
' wrapped in SuspendLayout/ResumeLayout and followed by CalcGroupChanged. The index in each row's
' defaultSort cell links the row back to operatorData and userOperatorLevel; renaming, sort
' tie-breaks and double-click registration all rely on it. LangChange reads
' LanguageData(LangMode), so LangMode must be set before it runs.
Imports System.ComponentModel
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json
Imports Microsoft.Web.WebView2.Core
Imports System.Net.Http
Imports System.Text.RegularExpressions

Partial Public Class OperatorManagement
    Inherits Form

    ''' <summary>
    ''' Combines criteria with AND across categories and OR within a category. selectFlag records
    ''' which categories have at least one checked item, chkFlag records which categories the
    ''' operator matched, and a row is added only when the two are equal. Example: with rarity and
    ''' race checked, selectFlag is 1 Or 4 = 5. An operator whose rarity matches but whose race does
    ''' not gets chkFlag 1 and is skipped.
    ''' </summary>
    Private Sub OperatorFilterButton_Click(sender As Object, e As EventArgs) Handles OperatorFilterButton.Click
        With FilterForm

            '検索結果の表示
            If .ShowDialog() = DialogResult.OK Then
                'コードによるフィルタ
                Dim selectFlag As Long = 0
                '加工判定フラグ
                Const CHK_RARITY As Short = 1
                ' Each criterion owns a distinct power-of-two bit so bits combine with Or without
                ' overlap; the highest, CHK_ADD at 4096, still fits in Short.
                Const CHK_BYUSE As Short = 2
                Const CHK_RACE As Short = 4
                Const CHK_PLACE As Short = 8
                Const CHK_POTENTIAL As Short = 16
                Const CHK_NOT_POTENTIAL As Short = 32
                Const CHK_ALREADY As Short = 64
                Const CHK_UNPOSSESS As Short = 128
                Const CHK_IMPLE As Short = 256
                Const CHK_NOT_IMPLE As Short = 512
                Const CHK_SEX As Short = 1024
                Const CHK_FACTION As Short = 2048
                Const CHK_ADD As Short = 4096
                ' Slots 0 to 12 are created, but only 0 to 11 receive codes. Each keyed slot
                ' stores the code as its own key so Contains can test membership by key.
                Dim SelectData(12) As Collection

                For i As Integer = 0 To 12
                    SelectData(i) = New Collection
                Next

                '検索項目をそれぞれ選択ボックスの選択状態から取得する
                For Each Item As Form5_Filter.CustomListItem In .RarityCheckList.CheckedItems
                    SelectData(0).Add(Item.Code, Item.Code)
                    selectFlag = selectFlag Or CHK_RARITY
                Next
                For Each Byuse As Form5_Filter.CustomListItem In .ByUseCheckList.CheckedItems
                    ' By-use is a pair of job code and option, stored without a key. It is matched
                    ' by scanning the list against each operator's Job and ByUse, not by Contains.
                    SelectData(1).Add(New List(Of Short) From {Byuse.Code, Byuse.Opt})
                    selectFlag = selectFlag Or CHK_BYUSE
                Next
                For Each Race As Form5_Filter.CustomListItem In .RaceCheckList.CheckedItems
                    SelectData(2).Add(Race.Code, Race.Code)
                    selectFlag = selectFlag Or CHK_RACE
                Next
                For Each Place As Form5_Filter.CustomListItem In .PlaceCheckList.CheckedItems
                    SelectData(3).Add(Place.Code, Place.Code)
                    selectFlag = selectFlag Or CHK_PLACE
                Next
                For Each Possession As Form5_Filter.CustomListItem In .PossessionCheckedList.CheckedItems
                    ' Code "0" and the other code feed separate bits. Each operator matches at
                    ' most one of the two, and then earns every bit of the pair that was checked.
                    If Possession.Code = "0" Then
                        SelectData(4).Add(Possession.Code, Possession.Code)
                        selectFlag = selectFlag Or CHK_POTENTIAL
                    Else
                        SelectData(5).Add(Possession.Code, Possession.Code)
                        selectFlag = selectFlag Or CHK_NOT_POTENTIAL
                    End If
                Next
                ' Same split as the possession list: code "0" feeds slot 6 and the already bit,
                ' any other code feeds slot 7 and the unpossess bit.
                For Each Already As Form5_Filter.CustomListItem In .ImpleCheckedList.CheckedItems
                    If Already.Code = "0" Then
                        SelectData(6).Add(Already.Code, Already.Code)
                        selectFlag = selectFlag Or CHK_ALREADY
                    Else
                        SelectData(7).Add(Already.Code, Already.Code)
                        selectFlag = selectFlag Or CHK_UNPOSSESS
                    End If
                Next
                For Each Impl As Form5_Filter.CustomListItem In .AcompCheckedList.CheckedItems
                    If Impl.Code = "0" Then
                        SelectData(8).Add(Impl.Code, Impl.Code)
                        selectFlag = selectFlag Or CHK_IMPLE
                    Else
                        SelectData(9).Add(Impl.Code, Impl.Code)
                        selectFlag = selectFlag Or CHK_NOT_IMPLE
                    End If
                Next

                For Each Sex As Form5_Filter.CustomListItem In .SexCheckList.CheckedItems
                    SelectData(10).Add(Sex.Code, Sex.Code)
                    selectFlag = selectFlag Or CHK_SEX
                Next

                For Each Faction As Form5_Filter.CustomListItem In .FactionCheckList.CheckedItems
                    SelectData(11).Add(Faction.Code, Faction.Code)
                    selectFlag = selectFlag Or CHK_FACTION
                Next

                ' The date criterion has no collection; its bit comes from the checkbox alone and
                ' is earned per operator by the date comparison below.
                If .ImpleDateCheckBox.Checked Then selectFlag = selectFlag Or CHK_ADD

                ' When nothing is checked, the grid is left as it was rather than cleared, and
                ' none of the refresh calls run.
                If selectFlag > 0 Then
                    OperatorGridView.SuspendLayout()
                    OperatorGridView.Rows.Clear()
                    Dim chkFlag As Short

                    ' i indexes operatorData and userOperatorLevel in parallel for every operator
                    ' from 0 to opeCnt - 1.
                    For i As Long = 0 To opeCnt - 1
                        chkFlag = 0
                        '各オペレータが検索項目に該当するか判定する
                        If SelectData(0).Contains(operatorData(i).Rarity) Then chkFlag = chkFlag Or CHK_RARITY
                        For Each items As List(Of Short) In SelectData(1)
                            If items(0) = operatorData(i).Job AndAlso items(1) = operatorData(i).ByUse Then chkFlag = chkFlag Or CHK_BYUSE
                        Next
                        If SelectData(2).Contains(operatorData(i).Race) Then chkFlag = chkFlag Or CHK_RACE
                        If SelectData(3).Contains(operatorData(i).Place) Then chkFlag = chkFlag Or CHK_PLACE
                        ' Potential above 0 is tested against slot 4 (code "0"), otherwise against
                        ' slot 5. Example: if only code "0" is checked, selectFlag has bit 16. An
                        ' operator with potential 0 looks at slot 5, which is empty, so bit 16 is
                        ' never added and the row is dropped.
                        If userOperatorLevel(i).Potential > 0 Then
                            If SelectData(4).Count <> 0 Then chkFlag = chkFlag Or (selectFlag And (CHK_POTENTIAL Or CHK_NOT_POTENTIAL))
                        Else
                            If SelectData(5).Count <> 0 Then chkFlag = chkFlag Or (selectFlag And (CHK_POTENTIAL Or CHK_NOT_POTENTIAL))
                        End If

                        ' Already() True maps to slot 6 (code "0") and False to slot 7; a match
                        ' copies whichever of the two bits were selected.
                        If operatorData(i).Already() Then
                            If SelectData(6).Count <> 0 Then chkFlag = chkFlag Or (selectFlag And (CHK_ALREADY Or CHK_UNPOSSESS))
                        Else
                            If SelectData(7).Count <> 0 Then chkFlag = chkFlag Or (selectFlag And (CHK_ALREADY Or CHK_UNPOSSESS))
                        End If

                        ' Complete True maps to slot 8 (code "0") and False to slot 9, following
                        ' the same pair rule.
                        If operatorData(i).Complete Then
                            If SelectData(8).Count <> 0 Then chkFlag = chkFlag Or (selectFlag And (CHK_IMPLE Or CHK_NOT_IMPLE))
                        Else
                            If SelectData(9).Count <> 0 Then chkFlag = chkFlag Or (selectFlag And (CHK_IMPLE Or CHK_NOT_IMPLE))
                        End If
                        If SelectData(10).Contains(operatorData(i).Sex) Then chkFlag = chkFlag Or CHK_SEX
                        If SelectData(11).Contains(operatorData(i).Faction) Then chkFlag = chkFlag Or CHK_FACTION

                        ' The China or Global radio button picks which add date is compared. If
                        ' neither is checked, or the operator has no date for that server,
                        ' targetDate stays Nothing and CHK_ADD is not earned, so that operator is
                        ' excluded while the date filter is on. Both directions include a date
                        ' equal to compareDate.
                        If .ImpleDateCheckBox.Checked Then
                            Dim compareDate = .ImpleDateTime.Value
                            Dim targetDate As DateTime?

                            If .ChinaRadioButton.Checked Then
                                targetDate = operatorData(i).AddDate
                            ElseIf .GlobalRadioButton.Checked Then
                                targetDate = operatorData(i).AddDateForGlobal
                            End If

                            If targetDate.HasValue Then
                                If .AfterRadioButton.Checked Then
                                    If targetDate >= compareDate Then chkFlag = chkFlag Or CHK_ADD
                                ElseIf .BeforeRadioButton.Checked Then
                                    If compareDate >= targetDate Then chkFlag = chkFlag Or CHK_ADD
                                End If
                            End If

                        End If

                        ' Equality, not a superset test: every selected bit must be earned. Bits
                        ' are only ever added from the selected set, so chkFlag never exceeds
                        ' selectFlag.
                        If chkFlag = selectFlag Then
                            AddOperatorGridView(i)
                        End If
                    Next
                    OperatorGridView.ResumeLayout()
                    OpeView_Update()
                    CalcGroupChanged(Nothing, Nothing)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Replaces the shared selectGroup with the groups checked in GroupSelectForm and rebuilds the
    ''' grid from all operators, so any earlier attribute filter is discarded. selectGroupFlag only
    ''' marks that at least one group was chosen. With none chosen, every operator is shown.
    ''' </summary>
    Private Sub GroupSelect_Click(sender As Object, e As EventArgs) Handles GroupSelect.Click
        If GroupSelectForm.ShowDialog() = DialogResult.OK Then
            Dim selectGroupFlag As Long = 0
            selectGroup = New Collection
            For Each groupName As Object In GroupSelectForm.GroupCheckedList.CheckedItems
                selectGroup.Add(groupName, groupName)
                selectGroupFlag = selectGroupFlag Or 1
            Next

            OperatorGridView.SuspendLayout()
            OperatorGridView.Rows.Clear()
            If selectGroupFlag > 0 Then
                For i As Long = 0 To opeCnt - 1
                    Dim chk As Short = 0
                    ' The group name itself is the collection key, so membership is a key lookup
                    ' on the operator's Group value.
                    If selectGroup.Contains(userOperatorLevel(i).Group) Then chk = chk Or 1
                    If chk = selectGroupFlag Then AddOperatorGridView(i)
                Next
            Else
                For i As Long = 0 To opeCnt - 1
                    AddOperatorGridView(i)
                Next
            End If
            OperatorGridView.ResumeLayout()
            CalcGroupChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Shows every operator again and empties selectGroup. It then disposes FilterForm and builds a
    ''' new Form5_Filter from the current data and language, so the next filter dialog starts with
    ''' nothing checked.
    ''' </summary>
    Private Sub FilterReset_Click(sender As Object, e As EventArgs) Handles FilterResetButton.Click
        OperatorGridView.SuspendLayout()
        selectGroup = New Collection
        OperatorGridView.Rows.Clear()
        For i As Long = 0 To opeCnt - 1
            AddOperatorGridView(i)
        Next
        OperatorGridView.ResumeLayout()
        CalcGroupChanged(Nothing, Nothing)
        FilterForm.Dispose()
        FilterForm = New Form5_Filter(operatorData, LanguageData(LangMode), opeCnt)
    End Sub
    ''' <summary>
    ''' LangMode 1, 2 and 3 index LanguageData; each handler sets it before calling LangChange,
    ''' which reads it.
    ''' </summary>
    Private Sub LangChange_Japanese_Click(sender As Object, e As EventArgs) Handles LangChange_Japanese.Click
        LangMode = 1
        LangChange()
    End Sub

    Private Sub LangChange_English_Click(sender As Object, e As EventArgs) Handles LangChange_English.Click
        LangMode = 2
        LangChange()
    End Sub

    Private Sub LangChange_Chinese_Click(sender As Object, e As EventArgs) Handles LangChange_Chinese.Click
        LangMode = 3
        LangChange()
    End Sub

    ''' <summary>
    ''' Every caption is fetched from the current language's systemLang by a fixed numeric key, and
    ''' a Dictionary indexer throws when a key is absent. Material data is handed to
    ''' OperatorsStatusChanged first, so it uses the new language too.
    ''' </summary>
    Private Sub LangChange()
        Dim LangData As Dictionary(Of Short, String) = LanguageData(LangMode).systemLang
        OperatorsStatusChanged.SetMaterialData(mateCnt, LanguageData(LangMode), mateIndexName, mateNameIndex, expData)

        FileStripMenu.Text = LangData(0)
        ExportStripMenu.Text = LangData(14)
        TargetInitialize.Text = LangData(1)
        DataClearStripMenu.Text = LangData(2)
        ExitStripMenu.Text = LangData(3)
        ToolStripMenu.Text = LangData(7)
        ColumnDisplayFilter.Text = LangData(11)
        SaveToAppSizePos.Text = LangData(12)
        TrustSyncSw.Text = LangData(13)
        CreateMaterialeTableForm.Text = LangData(8)
        GrowRegisterStripMenu.Text = LangData(9)
        MaterialRegiterStripMenu.Text = LangData(10)
        MenuInfomation.Text = LangData(16)
        UsedMaterialsStripMenuItem.Text = LangData(70)
        PossRate.Text = LangData(4)
        GlobalServer.Text = LangData(5)
        ChinaServer.Text = LangData(6)

        SortResetButton.Text = LangData(31)
        TargetBulk.Text = LangData(32)
        OperatorFilterButton.Text = LangData(33)
        FilterResetButton.Text = LangData(34)
        NotPossessionSW.Text = LangData(36)
        NotGlobalAlready.Text = LangData(37)

        ' Header cells are cleared and re-added rather than edited in place.
        OperatorGridView.HeaderCells.Clear()

        'ヘッダー更新
        AddHeaderCell(コード.Index, 0, 1, 2, True, LangData(17)) 'Value:コード
        AddHeaderCell(レアリティ.Index, 0, 1, 2, True, LangData(18)) 'Value:レアリティ
        AddHeaderCell(オペレータ.Index, 0, 1, 2, True, LangData(19)) 'Value:オペレータ
        AddHeaderCell(潜在.Index, 0, 1, 2, True, LangData(20)) 'Value:潜在
        AddHeaderCell(信頼度.Index, 0, 1, 2, True, LangData(21)) 'Value:信頼度
        AddHeaderCell(逆理演算.Index, 0, 1, 2, True, LangData(22)) 'Value:逆理演算

        AddHeaderCell(現在昇進.Index, 0, 2, 1, False, LangData(25))
        AddHeaderCell(現在レベル.Index, 0, 2, 1, False, LangData(26)) 'Value:現在レベル
        AddHeaderCell(現在スキル.Index, 0, 2, 1, False, LangData(27)) 'Value:現在スキル
        AddHeaderCell(現在特化1.Index, 0, 2, 1, False, "S1 " & LangData(28)) 'Value:現在特化1
        AddHeaderCell(現在特化2.Index, 0, 2, 1, False, "S2 " & LangData(28)) 'Value:現在特化2
        AddHeaderCell(現在特化3.Index, 0, 2, 1, False, "S3 " & LangData(28)) 'Value:現在特化3
        AddHeaderCell(現在モジュールX.Index, 0, 2, 1, False, LangData(29) & "X") 'Value:現在モジュールX
        AddHeaderCell(現在モジュールY.Index, 0, 2, 1, False, LangData(29) & "Y") 'Value:現在モジュールY
        AddHeaderCell(現在モジュールD.Index, 0, 2, 1, False, LangData(29) & "D") 'Value:現在モジュールD
        AddHeaderCell(現在モジュールA.Index, 0, 2, 1, False, LangData(29) & "A") 'Value:現在モジュールA

        AddHeaderCell(グループ.Index, 0, 1, 2, True, LangData(30)) 'Value:グループ

        ' Steps by 2 from 現在昇進 up to the column before グループ, so columns in that range must sit in
        ' adjacent pairs. The first column of each pair gets LangData(23) and the second
        ' LangData(24); inserting a single unpaired column there would shift every later label.
        For i As Integer = 現在昇進.Index To グループ.Index - 1 Step 2
            AddHeaderCell(i, 1, 1, 1, True, LangData(23))
            AddHeaderCell(i + 1, 1, 1, 1, True, LangData(24))
        Next

        MaterialGridView.Columns(MaterialName.Index).HeaderText = LangData(38) '素材名
        MaterialGridView.Columns(所持数.Index).HeaderText = LangData(39)
        MaterialGridView.Columns(加工割合.Index).HeaderText = LangData(40)
        MaterialGridView.Columns(必要数.Index).HeaderText = LangData(41)
        MaterialGridView.Columns(加工反映.Index).HeaderText = LangData(42)
        MaterialGridView.Columns(不足数.Index).HeaderText = LangData(43)
        MaterialGridView.Columns(余り.Index).HeaderText = LangData(44)
        ' Mono does not repaint a header whose text changed.
        MaterialGridView.Invalidate()

        If OperatorGridView.Rows.Count <> 0 Then
            For i As Integer = 0 To OperatorGridView.Rows.Count - 1
                ' Names are looked up by each row's operator (defaultSort), so rows already filtered
                ' or sorted are renamed where they stand.
                OperatorGridView.Rows(i).Cells(オペレータ.Index).Value = LanguageData(LangMode).opeNameLang(operatorData(OperatorGridView.Rows(i).Cells(defaultSort.Index).Value).Code)
            Next
        End If

        ' The MaterialID cell is converted to Short to use as the mateNameLang key, so renaming
        ' follows each row's material rather than its position.
        If MaterialGridView.Rows.Count <> 0 Then
            For i As Integer = 0 To MaterialGridView.Rows.Count - 1
                MaterialGridView.Rows(i).Cells(MaterialName.Index).Value = LanguageData(LangMode).mateNameLang(CShort(MaterialGridView.Rows(i).Cells(MaterialID.Index).Value))
            Next
        End If
    End Sub
    Private Sub ExitStripMenu_Click(sender As Object, e As EventArgs) Handles ExitStripMenu.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the group column and the current and target stage/level columns are handled here. For
    ''' any other column e.Handled stays False and the grid's default comparison is used.
    ''' </summary>
    Private Sub SortCompareEvent(sender As Object, e As DataGridViewSortCompareEventArgs) Handles OperatorGridView.SortCompare
        '特殊値比較用
        '文字コード順ソートされる値をなぜか上手く評価できないため
        Dim currentStage1 As Integer
        Dim currentLevel1 As Integer
        Dim currentStage2 As Integer
        Dim currentLevel2 As Integer

        Select Case e.Column.Index
            Case グループ.Index
                ' "-" compares greater than any other value, and two "-" values compare equal. The
                ' sign is inverted when the grid is sorted descending. If neither value is "-",
                ' Handled stays False and the default comparison applies.
                If e.CellValue1 = "-" Then
                    If e.CellValue2 = "-" Then
                        e.SortResult = 0
                    Else
                        e.SortResult = 1
                    End If
                    e.SortResult = CInt(IIf(OperatorGridView.SortOrder = SortOrder.Ascending, e.SortResult, e.SortResult * -1))
                    e.Handled = True
                ElseIf e.CellValue2 = "-" Then
                    e.SortResult = -1
                    e.SortResult = CInt(IIf(OperatorGridView.SortOrder = SortOrder.Ascending, e.SortResult, e.SortResult * -1))
                    e.Handled = True
                End If
            ' Stage is compared first and level only breaks ties, and the higher pair gets -1.
            ' Example: stage 2 level 1 ranks ahead of stage 1 level 90. Unlike the group case,
            ' this result is not inverted for descending order.
            Case 現在昇進.Index, 現在レベル.Index '現在昇進レベルをソート
                currentStage1 = OperatorGridView.Rows(e.RowIndex1).Cells(現在昇進.Index).Value
                currentLevel1 = OperatorGridView.Rows(e.RowIndex1).Cells(現在レベル.Index).Value
                currentStage2 = OperatorGridView.Rows(e.RowIndex2).Cells(現在昇進.Index).Value
                currentLevel2 = OperatorGridView.Rows(e.RowIndex2).Cells(現在レベル.Index).Value

                If currentStage1 = currentStage2 Then
                    If currentLevel1 > currentLevel2 Then
                        e.SortResult = -1
                    ElseIf currentLevel1 < currentLevel2 Then
                        e.SortResult = 1
                    Else
                        e.SortResult = 0
                    End If
                ElseIf currentStage1 > currentStage2 Then
                    e.SortResult = -1
                Else
                    e.SortResult = 1
                End If
                e.Handled = True
            ' Same stage-then-level ordering, read from the target columns instead of the current
            ' ones.
            Case 目標昇進.Index, 目標レベル.Index '目標昇進レベルをソート
                currentStage1 = OperatorGridView.Rows(e.RowIndex1).Cells(目標昇進.Index).Value
                currentLevel1 = OperatorGridView.Rows(e.RowIndex1).Cells(目標レベル.Index).Value
                currentStage2 = OperatorGridView.Rows(e.RowIndex2).Cells(目標昇進.Index).Value
                currentLevel2 = OperatorGridView.Rows(e.RowIndex2).Cells(目標レベル.Index).Value

                If currentStage1 = currentStage2 Then
                    If currentLevel1 > currentLevel2 Then
                        e.SortResult = -1
                    ElseIf currentLevel1 < currentLevel2 Then
                        e.SortResult = 1
                    Else
                        e.SortResult = 0
                    End If
                ElseIf currentStage1 > currentStage2 Then
                    e.SortResult = -1
                Else
                    e.SortResult = 1
                End If
                e.Handled = True
                ' The header glyph is set to the opposite of the grid's SortOrder.
                If OperatorGridView.SortOrder = SortOrder.Ascending Then
                    OperatorGridView.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    OperatorGridView.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
                e.Handled = True
        End Select

        ' Ties in any handled comparison fall back to each row's defaultSort index: 1 if the first
        ' is larger, otherwise -1, then inverted for descending order. As a result, a handled
        ' comparison returns 0 only for rows whose defaultSort values are equal.
        If e.Handled Then
            If e.SortResult = 0 Then
                Dim base As Long = OperatorGridView.Rows(e.RowIndex1).Cells(defaultSort.Index).Value
                Dim target As Long = OperatorGridView.Rows(e.RowIndex2).Cells(defaultSort.Index).Value
                If base > target Then
                    e.SortResult = 1
                Else
                    e.SortResult = -1
                End If
                e.SortResult = CInt(IIf(OperatorGridView.SortOrder = SortOrder.Ascending, e.SortResult, e.SortResult * -1))
            End If
        End If
    End Sub

    ''' <summary>
    ''' A single OperatorRegisterForm instance is created on first use with this form as owner and
    ''' reused afterwards.
    ''' </summary>
    Private Sub GrowRegisterStripMenu_Click(sender As Object, e As EventArgs) Handles GrowRegisterStripMenu.Click
        If OperatorRegisterForm Is Nothing Then
            OperatorRegisterForm = New Form6_OperatorRegister(Me)
        End If
        OperatorRegisterForm.Show()
        OperatorRegisterForm.Activate()
    End Sub

    ''' <summary>
    ''' Only a double-click on a data cell of the operator name column counts; header clicks have
    ''' RowIndex -1 and are ignored. The row's defaultSort index selects the operatorData entry
    ''' passed to AddOperator, so the correct operator is registered even after sorting or
    ''' filtering.
    ''' </summary>
    Private Sub AddOperatorGrowRegister(sender As Object, e As DataGridViewCellEventArgs) Handles OperatorGridView.CellDoubleClick
        Dim targetCol() As Integer = {オペレータ.Index}
        Dim defaultSortNum As Long
        If targetCol.Contains(e.ColumnIndex) AndAlso e.RowIndex >= 0 Then
            defaultSortNum = OperatorGridView.Rows(e.RowIndex).Cells(defaultSort.Index).Value
            'formが作成されていない場合は作成する
            If OperatorRegisterForm Is Nothing Then
                OperatorRegisterForm = New Form6_OperatorRegister(Me)
            End If

            OperatorRegisterForm.Show()
            OperatorRegisterForm.AddOperator(defaultSortNum, operatorData(defaultSortNum))
            OperatorRegisterForm.Activate()
        End If
    End Sub

End Class
