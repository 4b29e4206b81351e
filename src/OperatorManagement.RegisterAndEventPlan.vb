' Applies pending operator-growth and item-registration rows from the child forms' grids to the
' item stock grid (MaterialGridView). Both register methods build one amount per item in an array
' whose positions come from mateNameIndex, and they read stock from the 所持数 column of the
' MaterialGridView row with the same position. A shortfall of the three upper record items is
' moved down to lower records before the row is accepted. An accepted row is written back to
' stock, and each processed row gets a status label. The menu and double-click handlers open the
' child forms, and a flag keeps the event-plan switch and EventPlanForm from re-entering each
' other.
Partial Public Class OperatorManagement
    Inherits System.Windows.Forms.Form

    '干員データ
    '素材情報
    '経験値作成

    '干員レベル情報

    'イベントプラン情報

    ''' <summary>
    ''' Applies each pending growth row. It works out the items needed, covers shortfalls of items 1
    ''' to 3 with lower items, and then deducts from stock and updates the operator only if the
    ''' step is above the current value and every item is covered.
    ''' </summary>
    Public Sub OperatorLevelRegister()
        Dim mate As String
        Dim inputLevel As Integer
        Dim inputRarity As Integer
        ' SearchData.Rows(n) is read with the same index n as mateAry, so the stock grid's row
        ' order must match the mateNameIndex positions.
        Dim InputData As DataGridView = OperatorRegisterForm.OperatorGrowGridView
        Dim SearchData As DataGridView = MaterialGridView

        For i As Integer = 0 To InputData.RowCount - 1
            ' A fresh zeroed array is made for each row, so amounts from one row never carry into
            ' the next.
            Dim mateAry(mateCnt - 1) As Long
            Dim allClear As Boolean

            ' Rows whose cell 6 is checked are skipped. Cell 0 holds the operator index, cell 2
            ' the growth kind and cell 3 the target value.
            If (Not CBool(InputData.Rows(i).Cells(6).Value)) Then
                allClear = True
                Dim OperatorIndex As Integer = InputData.Rows(i).Cells(0).Value
                mate = InputData.Rows(i).Cells(2).Value
                inputLevel = InputData.Rows(i).Cells(3).Value

                inputRarity = operatorData(OperatorIndex).Rarity
                Dim expTemp As Long
                Dim coinTemp As Long
                ' Both the requirement calculation and the final update in the second Select work
                ' on this object.
                Dim cgUseData As OperatorLevel = userOperatorLevel(OperatorIndex).CurrentLevel
                Dim resultLabel As String = "既に達成済みです"

                Select Case mate
                    Case "Level", "Elite"
                        Dim targetLevel
                        Dim inputElite As Short = cgUseData.Elite

                        If mate = "Level" Then
                            targetLevel = inputLevel
                            ' A target above the cap for the current elite stage is lowered to
                            ' that cap, and the row records the lowered value.
                            If (MAXLEVEL(inputRarity, cgUseData.Elite) < targetLevel) Then '入力値が上限を超えてたらMAX
                                targetLevel = MAXLEVEL(inputRarity, cgUseData.Elite)
                                inputLevel = targetLevel
                            End If
                            allClear = cgUseData.Level < targetLevel
                        Else
                            ' For a promotion, inputLevel holds the target elite stage, and the
                            ' cost also covers levelling from the current level up to the current
                            ' stage's cap.
                            targetLevel = MAXLEVEL(inputRarity, cgUseData.Elite)
                            inputElite = inputLevel
                            allClear = cgUseData.Elite < inputElite
                        End If
                        ' Exp and Coin are tables indexed by level, so their difference is the
                        ' cost from the current level to the target. If the target is not above
                        ' the current value, allClear is already False, so any zero or negative
                        ' amount is never deducted.
                        expTemp = expData(cgUseData.Elite).Exp(targetLevel) - expData(cgUseData.Elite).Exp(cgUseData.Level)
                        coinTemp = expData(cgUseData.Elite).Coin(targetLevel) - expData(cgUseData.Elite).Coin(cgUseData.Level)
                        ExpCalc(mateAry, expTemp)
                        ' The coin amount is set directly at its own index. ExpCalc writes only
                        ' the record indices, so nothing it placed is overwritten.
                        mateAry(mateNameIndex.Item(龍門幣)) = coinTemp
                        If cgUseData.Elite < inputElite Then
                            ' Each stage after the current one, up to the target, adds that
                            ' stage's own item set.
                            For elite As Integer = cgUseData.Elite + 1 To inputElite
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex)(elite)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex)(elite) = dic
                            Next
                        End If

                    Case "SLv"
                        allClear = cgUseData.Skill < inputLevel
                        If allClear Then
                            ' Each step after the current skill level up to the target adds its
                            ' own material set. A target at or below the current level adds
                            ' nothing and changes nothing.
                            For level As Integer = cgUseData.Skill + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).SkillLevel(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).SkillLevel(level) = dic
                            Next
                        End If
                    Case "S1Mastery"
                        allClear = cgUseData.Skill1 < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.Skill1 + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).Skill1Level(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).Skill1Level(level) = dic
                            Next
                        End If
                    Case "S2Mastery"
                        allClear = cgUseData.Skill2 < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.Skill2 + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).Skill2Level(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).Skill2Level(level) = dic
                            Next
                        End If
                    Case "S3Mastery"
                        allClear = cgUseData.Skill3 < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.Skill3 + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).Skill3Level(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).Skill3Level(level) = dic
                            Next
                        End If
                    Case "ModuleX"
                        allClear = cgUseData.ModuleX < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.ModuleX + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).ModuleDataX(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).ModuleDataX(level) = dic
                            Next
                        End If
                    Case "ModuleY"
                        allClear = cgUseData.ModuleY < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.ModuleY + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).ModuleDataY(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).ModuleDataY(level) = dic
                            Next
                        End If
                    Case "ModuleD"
                        allClear = cgUseData.ModuleD < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.ModuleD + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).ModuleDataD(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).ModuleDataD(level) = dic
                            Next
                        End If
                    Case "ModuleA"
                        allClear = cgUseData.ModuleA < inputLevel
                        If allClear Then
                            For level As Integer = cgUseData.ModuleA + 1 To inputLevel
                                Dim dic As Dictionary(Of Long, Long) = operatorData(OperatorIndex).ModuleDataA(level)
                                IncreaseMaterialCount(dic, mateAry)
                                operatorData(OperatorIndex).ModuleDataA(level) = dic
                            Next
                        End If
                    ' An unknown kind leaves allClear True and every amount zero. The row
                    ' therefore passes the stock check, and this label is later replaced by the
                    ' unsupported message.
                    Case Else
                        resultLabel = "ERROR"
                End Select
                ' Positions are checked in ascending order. Demand moved to a lower record is
                ' checked only if that record's index is reached later in this loop.
                For cntb = 0 To mateCnt - 1
                    If (0 < mateAry(cntb)) Then
                        If (SearchData.Rows(cntb).Cells(所持数.Index).Value >= mateAry(cntb)) Then
                            ' Enough in stock: nothing is converted.
                        ElseIf (cntb = mateNameIndex.Item(上級作戦記録)) Then
                            ' Each missing upper record becomes 2 mid records, and the upper
                            ' demand drops to the stock on hand. Example: 5 needed with 3 in stock
                            ' adds 4 to the mid demand and leaves 3.
                            mateAry(mateNameIndex.Item(中級作戦記録)) += (mateAry(mateNameIndex.Item(上級作戦記録)) - SearchData.Rows(cntb).Cells(所持数.Index).Value) * 2
                            mateAry(mateNameIndex.Item(上級作戦記録)) = SearchData.Rows(cntb).Cells(所持数.Index).Value
                        ElseIf (cntb = mateNameIndex.Item(中級作戦記録)) Then
                            ' Each missing mid record is counted as 1000 exp, which is split into
                            ' 400-exp and then 200-exp records. Example: 3 missing gives 3000,
                            ' which is 7 of 初級 with 200 left over, which is 1 of 入門.
                            Dim temp As Long = (mateAry(mateNameIndex.Item(中級作戦記録)) - SearchData.Rows(cntb).Cells(所持数.Index).Value) * 1000
                            mateAry(mateNameIndex.Item(初級作戦記録)) += temp \ 400
                            temp = temp Mod 400
                            mateAry(mateNameIndex.Item(入門作戦記録)) += (temp) / 200
                            mateAry(mateNameIndex.Item(中級作戦記録)) = SearchData.Rows(cntb).Cells(所持数.Index).Value
                        ElseIf (cntb = mateNameIndex.Item(初級作戦記録)) Then
                            ' Each missing 初級 record becomes 2 入門 records.
                            mateAry(mateNameIndex.Item(入門作戦記録)) += (mateAry(mateNameIndex.Item(初級作戦記録)) - SearchData.Rows(cntb).Cells(所持数.Index).Value) * 2
                            mateAry(mateNameIndex.Item(初級作戦記録)) = SearchData.Rows(cntb).Cells(所持数.Index).Value
                        End If
                        ' A converted record now matches stock and passes. Any other shortfall
                        ' rejects the whole row at the first item found, and nothing is deducted.
                        If (SearchData.Rows(cntb).Cells(所持数.Index).Value < mateAry(cntb)) Then
                            resultLabel = "必要な素材が不足しています"
                            allClear = False
                            Exit For
                        End If
                    End If
                Next
                '決定
                If (allClear) Then
                    Dim updateData As Boolean
                    Dim cnt As Long
                    Select Case mate
                        Case "Level"
                            cgUseData.Level = inputLevel
                            updateData = True
                        Case "Elite"
                            Dim EVO = userOperatorLevel(OperatorIndex).TargetLevel
                            cgUseData.Elite = inputLevel
                            ' A promotion starts the new elite stage at level 1.
                            cgUseData.Level = 1
                            updateData = True
                        Case "SLv"
                            cgUseData.Skill = inputLevel
                            updateData = True
                        Case "S1Mastery"
                            cgUseData.Skill1 = inputLevel
                            updateData = True
                        Case "S2Mastery"
                            cgUseData.Skill2 = inputLevel
                            updateData = True
                        Case "S3Mastery"
                            cgUseData.Skill3 = inputLevel
                            updateData = True
                        Case "ModuleX"
                            cgUseData.ModuleX = inputLevel
                            updateData = True
                        Case "ModuleY"
                            cgUseData.ModuleY = inputLevel
                            updateData = True
                        Case "ModuleD"
                            cgUseData.ModuleD = inputLevel
                            updateData = True
                        Case "ModuleA"
                            cgUseData.ModuleA = inputLevel
                            updateData = True
                        Case Else
                            updateData = False
                    End Select
                    ' Every position is deducted, including zeros, and the stock cell is written
                    ' back as a thousands-separated string.
                    For n = 0 To mateCnt - 1
                        cnt = SearchData.Rows(n).Cells(所持数.Index).Value
                        SearchData.Rows(n).Cells(所持数.Index).Value = String.Format("{0:#,0}", cnt - mateAry(n))
                    Next
                    If updateData = True Then
                        resultLabel = "更新しました"
                    Else
                        resultLabel = "未対応。製作者にお問い合わせください。"
                    End If
                    Libraries.Assign(True, InputData.Rows.Item(i).Cells(6).Value,
                           InputData.Rows.Item(i).Cells(2).ReadOnly,
                           InputData.Rows.Item(i).Cells(3).ReadOnly,
                           Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    Libraries.Assign(useColor.NotCoveredColor,
                           InputData.Rows.Item(i).Cells(1).Style.BackColor,
                           InputData.Rows.Item(i).Cells(2).Style.BackColor,
                           InputData.Rows.Item(i).Cells(3).Style.BackColor,
                           Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
                ' Cell 4 receives the outcome label for every pending row, whether it was applied
                ' or not.
                InputData.Rows.Item(i).Cells(4).Value = resultLabel
            End If
        Next
        ' The operator view and the calculation groups are refreshed once, after all rows are
        ' processed.
        OpeView_Update()           'Viewを更新する。
        CalcGroupChanged(Nothing, Nothing)
    End Sub

    Private Sub ExpCalc(ByRef mateAry() As Long, exp As Long)
        ' Positive exp is rounded up to the next multiple of 200, for example 1150 becomes 1200.
        ' The tiers are then filled greedily from largest to smallest, and each tier's count is
        ' subtracted before the next tier is checked.
        If 0 < exp Then exp = CInt(Math.Ceiling(exp / 200) * 200)
        If exp >= 龍門幣 Then
            ' This assigns rather than adds, so it relies on the caller passing a freshly zeroed
            ' array.
            mateAry(mateNameIndex.Item(上級作戦記録)) = Int(exp / 2000)
            exp -= mateAry(mateNameIndex.Item(上級作戦記録)) * 龍門幣
        End If
        If exp >= 経験値 Then
            mateAry(mateNameIndex.Item(中級作戦記録)) = Int(exp / 1000)
            exp -= mateAry(mateNameIndex.Item(中級作戦記録)) * 経験値
        End If
        If exp >= 400 Then
            mateAry(mateNameIndex.Item(初級作戦記録)) = Int(exp / 400)
            exp -= mateAry(mateNameIndex.Item(初級作戦記録)) * 400
        End If
        ' After the 400 tier the remainder is below 400 and a multiple of 200, so at most one
        ' record is set here.
        If exp >= 200 Then
            mateAry(mateNameIndex.Item(入門作戦記録)) = Int(exp / 200)
        End If
    End Sub

    Private Sub EventItemPlanStripMenu_Click() Handles EventItemPlanStripMenu.Click
        EventPlanForm.StartPosition = FormStartPosition.CenterParent
        EventPlanForm.Show()
    End Sub
    ''' <summary>
    ''' The flag is held while EventPlanForm is told of the change, so any CheckedChanged raised
    ''' during that call is ignored instead of calling back again.
    ''' </summary>
    Private Sub EventPlanEnableSw_CheckedChanged() Handles EventPlanEnableSw.CheckedChanged
        EventPlanEnableSw.Visible = True
        If Not eventPlanEventUpdating Then
            eventPlanEventUpdating = True
            If EventPlanForm IsNot Nothing Then
                EventPlanForm.EventPlanEnable_Changing(EventPlanEnableSw.Checked)
            End If
            eventPlanEventUpdating = False
        End If
    End Sub


    ''' <summary>
    ''' A single instance of the register form is created on first use and reused after that.
    ''' </summary>
    Private Sub MaterialRegiterStripMenu_Click(sender As Object, e As EventArgs) Handles MaterialRegiterStripMenu.Click
        If MaterialRegisterForm Is Nothing Then
            MaterialRegisterForm = New Form7_MaterialRegister(Me)
        End If
        MaterialRegisterForm.Show()
        MaterialRegisterForm.Activate()
    End Sub


    'materialカスタム
    Private Sub AddMateriaRegister(sender As Object, e As DataGridViewCellEventArgs) Handles MaterialGridView.CellDoubleClick
        ' Only double-clicks on the name column of a data row act here. Header clicks have a
        ' negative RowIndex and are skipped.
        If {MaterialName.Index}.Contains(e.ColumnIndex) AndAlso (0 <= e.RowIndex) Then
            If MaterialGridView.Rows(e.RowIndex).Cells(MaterialID.Index).Value <> 経験値 Then
                ' The matedefSort cell holds the index into mateData for the clicked item.
                Dim dataGet As Long = MaterialGridView.Rows(e.RowIndex).Cells(matedefSort.Index).Value

                If MaterialRegisterForm Is Nothing Then
                    MaterialRegisterForm = New Form7_MaterialRegister(Me)
                End If
                MaterialRegisterForm.Show()

                MaterialRegisterForm.AddMaterial(mateData(dataGet))
                MaterialRegisterForm.Activate()
            End If
        End If
    End Sub

    Public Sub MaterialRegister()
        Dim inputMaterial As Long
        Dim InputData As DataGridView = MaterialRegisterForm.MaterialRegisterGridView
        Dim SearchData As DataGridView = MaterialGridView

        For i As Integer = 0 To InputData.RowCount - 1
            Dim allClear As Boolean
            Dim resultLabel As String = "ERROR"
            Dim mateAry(mateCnt - 1) As Long

            ' Rows whose cell 7 is checked are skipped. Cell 0 is the item key, cell 2 the mode
            ' and cell 3 the quantity, and the quantity is added to that item's position.
            If (Not CBool(InputData.Rows(i).Cells(7).Value)) Then
                allClear = True
                Dim OperatorIndex As Integer = InputData.Rows(i).Cells(0).Value
                inputMaterial = InputData.Rows(i).Cells(3).Value
                mateAry(mateNameIndex.Item(OperatorIndex)) = inputMaterial

                ' In 加工 mode each recipe ingredient is set to a negative amount, the per-unit
                ' amount times the quantity, so consumption and production are handled by the one
                ' addition at the end.
                If InputData.Rows(i).Cells(2).Value = "加工" Then
                    For Each material In mateData(mateNameIndex.Item(OperatorIndex)).CreateMate
                        mateAry(mateNameIndex.Item(material.Key)) = material.Value * inputMaterial * -1
                    Next

                    For cnt As Long = 0 To mateCnt - 1
                        ' The check fails only for consumed (negative) amounts larger than the
                        ' stock. A produced positive amount never fails it while stock is not
                        ' negative.
                        If (SearchData.Rows(cnt).Cells(所持数.Index).Value < mateAry(cnt) * -1) Then
                            If cnt = mateNameIndex.Item(上級作戦記録) Then
                                '下位素材に変換
                                ' The amounts are negative, so the shortfall is amount + stock and the
                                ' whole stock is spent.
                                mateAry(mateNameIndex.Item(中級作戦記録)) += (mateAry(mateNameIndex.Item(上級作戦記録)) + SearchData.Rows(cnt).Cells(所持数.Index).Value) * 2
                                mateAry(mateNameIndex.Item(上級作戦記録)) = SearchData.Rows(cnt).Cells(所持数.Index).Value * -1
                            ElseIf cnt = mateNameIndex.Item(中級作戦記録) Then
                                ' Here the shortfall is negative. VB's \ truncates toward zero and
                                ' Mod takes the dividend's sign, so the split mirrors the growth
                                ' case. Example: -3 gives -3000, which is -7 of 初級 with -200 left
                                ' over, which is -1 of 入門.
                                Dim temp As Long = (mateAry(mateNameIndex.Item(中級作戦記録)) + SearchData.Rows(cnt).Cells(所持数.Index).Value) * 1000
                                mateAry(mateNameIndex.Item(初級作戦記録)) += temp \ 400
                                temp = temp Mod 400
                                mateAry(mateNameIndex.Item(入門作戦記録)) += temp / 200
                                mateAry(mateNameIndex.Item(中級作戦記録)) = SearchData.Rows(cnt).Cells(所持数.Index).Value * -1
                            ElseIf cnt = mateNameIndex.Item(初級作戦記録) Then
                                mateAry(mateNameIndex.Item(入門作戦記録)) += (mateAry(mateNameIndex.Item(初級作戦記録)) + SearchData.Rows(cnt).Cells(所持数.Index).Value) * 2
                                mateAry(mateNameIndex.Item(初級作戦記録)) = SearchData.Rows(cnt).Cells(所持数.Index).Value * -1
                            Else
                                ' A shortfall in any non-record item rejects the row. Converted
                                ' record demand is not checked again unless its index comes later
                                ' in this loop.
                                resultLabel = "必要な素材が不足しています"
                                allClear = False
                                Exit For
                            End If
                        End If
                    Next
                End If

                If (allClear) Then
                    Dim cnt As Long

                    For cntb = 0 To mateCnt - 1
                        cnt = SearchData.Rows(cntb).Cells(所持数.Index).Value
                        ' Adding the signed amounts gives production for positive entries and
                        ' consumption for negative ones.
                        SearchData.Rows(cntb).Cells(所持数.Index).Value = String.Format("{0:#,0}", cnt + mateAry(cntb))
                    Next
                    resultLabel = "更新しました"

                    Libraries.Assign(True, InputData.Rows.Item(i).Cells(7).Value,
                           InputData.Rows.Item(i).Cells(2).ReadOnly,
                           InputData.Rows.Item(i).Cells(3).ReadOnly,
                           Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    Libraries.Assign(useColor.NotCoveredColor,
                           InputData.Rows.Item(i).Cells(1).Style.BackColor,
                           InputData.Rows.Item(i).Cells(2).Style.BackColor,
                           InputData.Rows.Item(i).Cells(3).Style.BackColor,
                           Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If

                ' Cell 5 receives the outcome label. Only the calculation groups are refreshed
                ' afterwards, not the operator view.
                InputData.Rows.Item(i).Cells(5).Value = resultLabel
            End If
        Next
        CalcGroupChanged(Nothing, Nothing)
    End Sub

End Class
