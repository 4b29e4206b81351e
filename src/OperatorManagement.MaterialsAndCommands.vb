' Recalculates material demand for the operator management form and keeps its two grids in step.
' Edits in the material grid and the two filter switches feed CalcGroupChanged. It sums the
' missing materials of every operator that passes the release, ownership and group filters. It
' then works through materials from rarity 4 down to 0, splits each demand between crafting and
' holdings, and pushes crafting demand into the source materials. The other handlers copy stored
' levels into the operator grid, apply bulk targets, clear data after confirmation, save, and
' export counts as planner JSON. Handlers that change operator levels end by calling
' OpeView_Update and CalcGroupChanged.
Option Explicit On
Option Infer Off

Imports Arknights_GlowObjective.MainData
Imports System.Text

Partial Public Class OperatorManagement
    Inherits System.Windows.Forms.Form

    'セル変更-マテリアルビュー
    Public Sub MateChange(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.Windows.Forms.DataGridViewCellEventArgs = Nothing, Optional rowInd As Integer = 0, Optional colInd As Integer = 0) Handles MaterialGridView.CellValidated

        ' When raised by the grid event, the row and column come from e. When called directly with
        ' e as Nothing, the caller's rowInd and colInd are used and no recalculation follows.
        If Not IsNothing(e) Then
            rowInd = e.RowIndex
            colInd = e.ColumnIndex
        End If

        ' The cell text is normalised for the two columns below; other columns pass through
        ' untouched.
        Dim ProcPosStr As String = CStr(MaterialGridView.Rows(rowInd).Cells(colInd).Value)

        '加工割合
        If colInd = 加工割合.Index Then

            'マテリアル場合はMATの%付与
            If mateData(rowInd).CreateMate.Count Then
                ' Only rows whose material has at least one CreateMate entry get a ratio. The
                ' percent sign is stripped, non-numeric text becomes 0, values above 100 are
                ' capped and the sign is put back, so "150" becomes "100%" and "abc" becomes "0%".
                ProcPosStr = Replace(ProcPosStr, "%", "")
                If Not IsNumeric(ProcPosStr) Then
                    ProcPosStr = CStr(0)
                End If
                If CDbl(ProcPosStr) > 100 Then ProcPosStr = CStr(100)
                MaterialGridView.Rows(rowInd).Cells(colInd).Value = ProcPosStr & "%"
            End If
        End If

        '所持数
        If colInd = 所持数.Index Then
            ' While the event plan switch is on, the held count is left exactly as typed.
            If Not EventPlanForm.EventPlanEnableSw.Checked Then
                If Not IsNumeric(ProcPosStr) Then
                    ProcPosStr = CStr(0)
                End If
                ' Text that already contains a comma is kept as it is; otherwise it is rewritten
                ' with thousands separators, so "12345" becomes "12,345".
                If InStr(ProcPosStr, ",") = 0 Then
                    ProcPosStr = String.Format("{0:#,0}", CLng(ProcPosStr))
                    MaterialGridView.Rows(rowInd).Cells(colInd).Value = ProcPosStr
                End If
            End If
        End If

        ' Only event-driven edits trigger the full recalculation; direct calls just normalise the
        ' one cell.
        If Not IsNothing(e) Then CalcGroupChanged()

    End Sub

    'グループ設定更新時
    Public Sub CalcGroupChanged(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.EventArgs = Nothing) Handles NotGlobalAlready.CheckedChanged, NotPossessionSW.CheckedChanged
        ' Per-material work arrays share the index of mateData and the material grid rows; they
        ' start at zero on each call, so nothing carries over between recalculations.
        Dim MateHave(mateCnt - 1) As Long         '所持指定数
        Dim MateNeed(mateCnt - 1) As Long         '必要数
        Dim MateCreate(mateCnt - 1) As Long       '生成必要数
        Dim MateProcess(mateCnt - 1) As Long      '生成数量
        Dim MateShort(mateCnt - 1) As Long        '不足数
        Dim MateExcess(mateCnt - 1) As Long       '余り数

        Dim ProcPosLngWk As Long
        Dim ProcPosStrWk As String

        Dim MateWk As Long

        Dim makeCnt As Long


        'マテリアル必要数の算出
        CalcOperatorNeedMaterial()


        '龍門幣必要数の生成
        If MaterialGridView.Rows.Count > 3 Then
            ' The held count of the 経験値 row is derived from the four record rows, weighted 2000,
            ' 1000, 400 and 200. For example, 2 of 上級作戦記録 and 5 of 入門作戦記録 give 2*2000+5*200 =
            ' 5000, shown as "5,000".
            MaterialGridView.Rows(mateNameIndex(経験値)).Cells(所持数.Index).Value = _
                String.Format("{0:#,0}", _
                MaterialGridView.Rows(mateNameIndex(上級作戦記録)).Cells(所持数.Index).Value * 2000 + _
                MaterialGridView.Rows(mateNameIndex(中級作戦記録)).Cells(所持数.Index).Value * 1000 + _
                MaterialGridView.Rows(mateNameIndex(初級作戦記録)).Cells(所持数.Index).Value * 400 + _
                MaterialGridView.Rows(mateNameIndex(入門作戦記録)).Cells(所持数.Index).Value * 200 _
                     )

        End If

        ' The filter switches are read once, so every row in the loop sees the same settings.
        Dim releasedOnly As Boolean = NotGlobalAlready.Checked
        Dim ownedOnly As Boolean = NotPossessionSW.Checked


        ' Each grid row carries its operator code in the defaultSort column, and that code is the
        ' index into operatorData and userOperatorLevel.
        For rowOpe As Integer = 0 To OperatorGridView.Rows.Count - 1
            Dim tmpcode As Object = OperatorGridView.Rows(rowOpe).Cells(defaultSort.Index).Value          'オペレータコード
            Dim totalOK As Integer = 0
            Dim useStyle As Use_Color

            ' Odd rows take useColor and even rows useOddColor, which gives alternating bands.
            If rowOpe Mod 2 = 1 Then
                useStyle = useColor
            Else
                useStyle = useOddColor
            End If

            ' totalOK counts passed filters: released (or filter off), owned (or filter off), and
            ' in a selected group (or no group selected). Only rows passing all three add their
            ' LackMaterial to MateNeed.
            If Not releasedOnly OrElse operatorData(CInt(tmpcode)).Already Then totalOK += 1
            ' Ownership also counts for a code containing an underscore when the operator at the
            ' preceding index has Potential 6.
            If Not ownedOnly OrElse (userOperatorLevel(CInt(tmpcode)).Potential > 0) OrElse _
                (operatorData(CInt(tmpcode)).Code.Contains("_") AndAlso userOperatorLevel(CInt(tmpcode - 1)).Potential = 6) Then totalOK += 1

            If selectGroup.Count = 0 OrElse selectGroup.Contains(userOperatorLevel(CInt(tmpcode)).Group) Then totalOK += 1

            If totalOK = 3 Then
                OperatorGridView.Rows(rowOpe).Cells(オペレータ.Index).Style.BackColor = useStyle.NormalColor
                For mateidx As Long = 0 To mateCnt - 1 Step 1
                    MateNeed(mateidx) += operatorData(CInt(tmpcode)).LackMaterial(mateidx)
                Next
            Else
                ' Excluded operators stay listed, but their name cell is shaded OutOfCalc.
                OperatorGridView.Rows(rowOpe).Cells(オペレータ.Index).Style.BackColor = useStyle.OutOfCalc
            End If

            '現在/目標のモジュール入力色
            If operatorData(CInt(tmpcode)).ValidModuleDataX Then
                ' With the released filter on, a module not flagged as released is shaded
                ' OutOfCalc in both its current and target cells; modules Y, D and A repeat the
                ' same pattern.
                If releasedOnly AndAlso Not operatorData(CInt(tmpcode)).Alr_ModuleX Then
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールX.Index).Style.BackColor = useStyle.OutOfCalc
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールX.Index).Style.BackColor = useStyle.OutOfCalc
                Else
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールX.Index).Style.BackColor = useStyle.CurrentColor
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールX.Index).Style.BackColor = useStyle.TargetColor
                End If
            End If

            If operatorData(CInt(tmpcode)).ValidModuleDataY Then
                If releasedOnly AndAlso Not operatorData(CInt(tmpcode)).Alr_ModuleY Then
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールY.Index).Style.BackColor = useStyle.OutOfCalc
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールY.Index).Style.BackColor = useStyle.OutOfCalc
                Else
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールY.Index).Style.BackColor = useStyle.CurrentColor
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールY.Index).Style.BackColor = useStyle.TargetColor
                End If
            End If

            If operatorData(CInt(tmpcode)).ValidModuleDataD Then
                If releasedOnly AndAlso Not operatorData(CInt(tmpcode)).Alr_ModuleD Then
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールD.Index).Style.BackColor = useStyle.OutOfCalc
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールD.Index).Style.BackColor = useStyle.OutOfCalc
                Else
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールD.Index).Style.BackColor = useStyle.CurrentColor
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールD.Index).Style.BackColor = useStyle.TargetColor
                End If
            End If

            If operatorData(CInt(tmpcode)).ValidModuleDataA Then
                If releasedOnly AndAlso Not operatorData(CInt(tmpcode)).Alr_ModuleA Then
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールA.Index).Style.BackColor = useStyle.OutOfCalc
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールA.Index).Style.BackColor = useStyle.OutOfCalc
                Else
                    OperatorGridView.Rows(rowOpe).Cells(現在モジュールA.Index).Style.BackColor = useStyle.CurrentColor
                    OperatorGridView.Rows(rowOpe).Cells(目標モジュールA.Index).Style.BackColor = useStyle.TargetColor
                End If
            End If

        Next

        'グレード4-0
        For makeCnt = 4 To 0 Step -1
            ' Crafting demand reaches source materials only through MateCreate. Demand added to a
            ' material after its own rarity pass is not counted, so this descending order relies
            ' on source materials having lower rarity.
            For mateNoWk As Long = 0 To mateCnt - 1
                If mateData(mateNoWk).Rarity = makeCnt Then

                    MateHave(mateNoWk) = CLng(MaterialGridView.Rows(mateNoWk).Cells(所持数.Index).Value)

                    '加工位置取得
                    ProcPosStrWk = CStr(MaterialGridView.Rows(mateNoWk).Cells(加工割合.Index).Value)
                    ' The last character, the percent sign, is dropped; an empty cell counts as
                    ' 0%.
                    ProcPosLngWk = CLng(If(ProcPosStrWk <> "", Microsoft.VisualBasic.Left(ProcPosStrWk, Len(ProcPosStrWk) - 1), 0))

                    'レジスタ生成数量及び生成元数量の算出
                    ProcPosLngWk = CLng((MateNeed(mateNoWk) + MateCreate(mateNoWk)) * ProcPosLngWk / 100)

                    'その時の使用必要数を減じる（加工反映）
                    MateWk = Math.Max(0, ProcPosLngWk + MateHave(mateNoWk) - (MateNeed(mateNoWk) + MateCreate(mateNoWk)))       'マテリアル所持数が必要数に満たない場合の生成使用数量
                    ' Example: need 10, no created demand, held 3, ratio 50%. The craft share is
                    ' CLng(10*50/100) = 5 and MateWk = max(0, 5+3-10) = 0, so 5 are crafted,
                    ' MateProcess = 5, short 2, excess 0. With 8 held, MateWk = 3 trims crafting
                    ' to 2, so MateProcess = 8 and short and excess are both 0. CLng rounds halves
                    ' to even, so 2.5 becomes 2.
                    ProcPosLngWk -= MateWk

                    'その時の生成数量（生成数）
                    ProcPosLngWk = Math.Max(0L, ProcPosLngWk)


                    'その時点でのマテリアル不足
                    MateProcess(mateNoWk) = Math.Max(0, (MateNeed(mateNoWk) + MateCreate(mateNoWk)) - ProcPosLngWk)

                    '不足数
                    MateShort(mateNoWk) = Math.Max(0, MateProcess(mateNoWk) - MateHave(mateNoWk))

                    '余り数
                    MateExcess(mateNoWk) = Math.Max(0, MateHave(mateNoWk) - MateProcess(mateNoWk))

                    '生成数を元のマテリアルに必要数に加算
                    For Each kvp As KeyValuePair(Of Long, Long) In mateData(mateNoWk).CreateMate
                        ' Every unit crafted adds kvp.Value units to source material kvp.Key, so
                        ' crafting 5 of a recipe needing 3 of a source adds 15 to that source's
                        ' MateCreate.
                        MateCreate(mateNameIndex(kvp.Key)) += ProcPosLngWk * kvp.Value
                    Next

                End If
            Next
        Next

        ' Layout is suspended while four cells per row are rewritten and recoloured.
        MaterialGridView.SuspendLayout()
        '出力
        For mateNoWk As Long = 0 To mateCnt - 1 Step 1
            ' Rows whose MaterialID is 1, 2, 3 or 4 are not written here.
            If Not {1, 2, 3, 4}.Contains(MaterialGridView.Rows(mateNoWk).Cells(MaterialID.Index).Value) Then
                MaterialGridView.Rows(mateNoWk).Cells(必要数.Index).Value = String.Format("{0:#,0}", MateNeed(mateNoWk))
                MaterialGridView.Rows(mateNoWk).Cells(加工反映.Index).Value = String.Format("{0:#,0}", MateProcess(mateNoWk))
                MaterialGridView.Rows(mateNoWk).Cells(不足数.Index).Value = String.Format("{0:#,0}", MateShort(mateNoWk))
                MaterialGridView.Rows(mateNoWk).Cells(余り.Index).Value = String.Format("{0:#,0}", MateExcess(mateNoWk))

                ' A result cell gets TargetColor whenever its value is above zero, otherwise
                ' NormalColor.
                MaterialGridView.Rows(mateNoWk).Cells(必要数.Index).Style.BackColor = CType(IIf(MateNeed(mateNoWk) > 0, useColor.TargetColor, useColor.NormalColor), Color)
                MaterialGridView.Rows(mateNoWk).Cells(加工反映.Index).Style.BackColor = CType(IIf(MateProcess(mateNoWk) > 0, useColor.TargetColor, useColor.NormalColor), Color)
                MaterialGridView.Rows(mateNoWk).Cells(不足数.Index).Style.BackColor = CType(IIf(MateShort(mateNoWk) > 0, useColor.TargetColor, useColor.NormalColor), Color)
                MaterialGridView.Rows(mateNoWk).Cells(余り.Index).Style.BackColor = CType(IIf(MateExcess(mateNoWk) > 0, useColor.TargetColor, useColor.NormalColor), Color)
            End If

        Next
        MaterialGridView.ResumeLayout()

    End Sub

    'オペレータビュー更新
    Private Sub OpeView_Update()

        ' Copies each listed operator's stored current and target levels from userOperatorLevel
        ' into its grid row, inside a suspended layout.
        OperatorGridView.SuspendLayout()

        For nowRowPos As Integer = 0 To OperatorGridView.Rows.Count - 1 Step 1

            Dim row As DataGridViewRow = OperatorGridView.Rows(nowRowPos)
            Dim OpeWk As Long = CLng(row.Cells(defaultSort.Index).Value)
            Dim sts As OperatorStatus = userOperatorLevel(OpeWk)
            Dim eclvl As OperatorLevel = userOperatorLevel(OpeWk).CurrentLevel
            Dim tglvl As OperatorLevel = userOperatorLevel(OpeWk).TargetLevel

            '昇進前提の場合 (潜在,信頼度は一括設定から除外)
            If Not (operatorData(OpeWk).Upgrade) Then

                ' Operators with Upgrade set skip potential, trust, promotion and level, so those
                ' cells keep whatever they already showed.
                row.Cells(潜在.Index).Value = sts.Potential
                row.Cells(信頼度.Index).Value = sts.Trust


                row.Cells(現在昇進.Index).Value = eclvl.Elite
                row.Cells(目標昇進.Index).Value = tglvl.Elite

                row.Cells(現在レベル.Index).Value = eclvl.Level
                row.Cells(目標レベル.Index).Value = tglvl.Level

            End If

            ' Each skill and module pair is written only when the operator has valid data for it.
            If operatorData(OpeWk).ValidSkillLevel Then
                row.Cells(現在スキル.Index).Value = eclvl.Skill
                row.Cells(目標スキル.Index).Value = tglvl.Skill
            End If

            If operatorData(OpeWk).ValidSkill1Level Then
                row.Cells(現在特化1.Index).Value = eclvl.Skill1
                row.Cells(目標特化1.Index).Value = tglvl.Skill1
            End If

            If operatorData(OpeWk).ValidSkill2Level Then
                row.Cells(現在特化2.Index).Value = eclvl.Skill2
                row.Cells(目標特化2.Index).Value = tglvl.Skill2
            End If

            If operatorData(OpeWk).ValidSkill3Level Then
                row.Cells(現在特化3.Index).Value = eclvl.Skill3
                row.Cells(目標特化3.Index).Value = tglvl.Skill3
            End If

            If operatorData(OpeWk).ValidModuleDataX Then
                row.Cells(現在モジュールX.Index).Value = eclvl.ModuleX
                row.Cells(目標モジュールX.Index).Value = tglvl.ModuleX
            End If

            If operatorData(OpeWk).ValidModuleDataY Then
                row.Cells(現在モジュールY.Index).Value = eclvl.ModuleY
                row.Cells(目標モジュールY.Index).Value = tglvl.ModuleY
            End If

            If operatorData(OpeWk).ValidModuleDataD Then
                row.Cells(現在モジュールD.Index).Value = eclvl.ModuleD
                row.Cells(目標モジュールD.Index).Value = tglvl.ModuleD
            End If

            If operatorData(OpeWk).ValidModuleDataA Then
                row.Cells(現在モジュールA.Index).Value = eclvl.ModuleA
                row.Cells(目標モジュールA.Index).Value = tglvl.ModuleA
            End If

            ' Group is written for every listed operator, whatever its flags.
            row.Cells(グループ.Index).Value = sts.Group

        Next

        ' The possession rate is recomputed only after the whole grid has been refreshed.
        OperatorGridView.ResumeLayout()

        'オペレータの所持率を再計算
        Call OperatorPossessionRateCalc()


    End Sub

    '終了処理
    Private Sub ClosedSave() Handles Me.FormClosing, SaveStripMenu.Click

        '＊＊＊ユーザデータの保存処理
        UserDataOutput()

    End Sub

    'タイマ自動保存処理
    Private Sub SaveTimer_Tick() Handles SaveTimer.Tick

        ' Saves on every tick, then calls Start again so auto-save keeps running.
        Call UserDataOutput()
        SaveTimer.Start()

    End Sub

    'インフォメーション
    Private Sub MenuInfomation_Click(sender As Object, e As EventArgs) Handles MenuInfomation.Click

        Const showString As String = "Arknights" & vbCrLf &
                                     "Operators Management Tool" & vbCrLf & vbCrLf &
                                     "Developer：@example_dev" & vbCrLf & vbCrLf &
                                     "Reference Site：Arknights wiki JP" & vbCrLf &
                                     "                Penguin Statistics"

        ' The message box has only an OK button, and its result is not used.
        MessageBox.Show(showString, "Application Infomation", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    'ペンギンレポートへの展開
    Private Sub PenStaOutput_Click(sender As Object, e As EventArgs) Handles PenStaOutput.Click

        'ペンギンデータ解釈
        Dim outputJson As New StringBuilder("{""@type"":""@penguin-statistics/planner/config"",""items"":[")
        ' The planner config JSON is built by hand. It holds one item per material with ID above
        ' 10000, with the id as a string and the held and needed counts as numbers.
        Dim haveData As String
        Dim needData As String
        Dim res As String

        For mateNoWk As Long = 0 To mateCnt - 1
            If mateData(mateNoWk).ID > 10000 Then
                ' Thousands separators are removed, so the grid's "1,234" becomes the JSON number
                ' 1234.
                haveData = ",""have"":" & Replace(CStr(MaterialGridView.Rows(mateNoWk).Cells(所持数.Index).Value), ",", "")
                needData = ",""need"":" & Replace(CStr(MaterialGridView.Rows(mateNoWk).Cells(必要数.Index).Value), ",", "")
                ' Each item ends with a comma; the trailing one is cut off before the array is
                ' closed.
                res = "{""id"":""" & CStr(mateData(mateNoWk).ID) & """" & haveData & needData & "},"
                outputJson.Append(res)
            End If
        Next

        ' The last character, the final item's comma, is dropped. The items array is then closed
        ' and fixed options with every flag false, plus an empty excludes list, are appended.
        outputJson = New StringBuilder(Microsoft.VisualBasic.Left(outputJson.ToString, Len(outputJson.ToString) - 1) & "],""options"":{""byProduct"":false,""requireExp"":false,""requireLmb"":false},""excludes"":[]}")

        ' The export form receives the text through its Show overload and is disposed as soon as
        ' that call returns.
        Dim exportForm As New Form2_Export
        With exportForm
            .Show(outputJson.ToString)
            .Dispose()
        End With

    End Sub

    'ターゲット一括設定
    Private Sub TargetBulk_Click(sender As Object, e As EventArgs) Handles TargetBulk.Click

        ' The dialog is created with the system language of the current LangMode; nothing changes
        ' unless it returns OK.
        Dim targetForm As New Form3_TargetInput(LanguageData(LangMode).systemLang)
        With targetForm

            If .ShowDialog() = DialogResult.OK Then

                Dim groupDic As New Dictionary(Of String, Short)
                Dim wInput As StInputBulk

                ' Each target text box is converted with CLng and paired with its own check box;
                ' Bulk ignores fields whose box is unchecked.
                wInput.Elite = CLng(.TgtElite.Text)            'エリート
                wInput.EliteValidFlg = .EliteValidCkeck.Checked               'エリートの有効フラグ(4)

                wInput.Level = CLng(.TgtLevel.Text)            'レベル
                wInput.LevelValidFlg = .LevelValidCkeck.Checked               'レベルの有効フラグ

                wInput.Skill = CLng(.TgtSkill.Text)           'スキル
                wInput.SkillValidFlg = .SkillValidCkeck.Checked   'スキル有効フラグ(7)

                wInput.Skill1 = CLng(.TgtSkill1.Text)         '特化1
                wInput.Skill1ValidFlg = .Skill1ValidCkeck.Checked '特化1有効フラグ(4)

                wInput.Skill2 = CLng(.TgtSkill2.Text)         '特化2
                wInput.Skill2ValidFlg = .Skill2ValidCkeck.Checked '特化2有効フラグ(4)

                wInput.Skill3 = CLng(.TgtSkill3.Text)         '特化3
                wInput.Skill3ValidFlg = .Skill3ValidCkeck.Checked '特化3有効フラグ(4)

                wInput.ModuleX = CLng(.TgtModuleX.Text)       'モジュールX
                wInput.ModuleXValidFlg = .ModuleXValidCkeck.Checked   'モジュールX有効フラグ(3)

                wInput.ModuleY = CLng(.TgtModuleY.Text)       'モジュールY
                wInput.ModuleYValidFlg = .ModuleYValidCkeck.Checked   'モジュールY有効フラグ(3)

                wInput.ModuleD = CLng(.TgtModuleD.Text)       'モジュールD
                wInput.ModuleDValidFlg = .ModuleDValidCkeck.Checked   'モジュールD有効フラグ(3)

                wInput.ModuleA = CLng(.TgtModuleA.Text)       'モジュールA
                wInput.ModuleAValidFlg = .ModuleAValidCkeck.Checked   'モジュールA有効フラグ(3)

                'Globalグループ設定（有効なもの）のディクショナリー生成
                For Idx As Integer = .StartRare.SelectedIndex To .EndRare.SelectedIndex Step 1
                    ' The range between the two rarity lists becomes string keys, so indices 2 to
                    ' 4 give "3", "4" and "5"; these keys are matched against each operator's
                    ' Rarity.
                    groupDic.Add(CStr(Idx + 1), CShort(Idx + 1))
                Next

                ' The operator code is read from each row the grid holds (fewer while filtered).
                For Idx As Long = 0 To OperatorGridView.Rows.Count - 1

                    ' Only operators currently shown in the grid are touched, in grid order.
                    Dim OpeCode As Long = CLng(OperatorGridView.Rows(Idx).Cells(defaultSort.Index).Value)

                    'レア度変換
                    If groupDic.ContainsKey(operatorData(OpeCode).Rarity) Then

                        Dim opeLvl As OperatorLevel
                        ' The current-level check box decides whether the current or the target
                        ' level receives the values.
                        If .CurrentCheck.Checked Then
                            opeLvl = userOperatorLevel(OpeCode).CurrentLevel
                            Bulk(wInput, OpeCode, opeLvl)
                        Else
                            opeLvl = userOperatorLevel(OpeCode).TargetLevel
                            Bulk(wInput, OpeCode, opeLvl)
                        End If

                    End If

                Next Idx

                'クラス更新
                Call OpeView_Update()
                ' The grid is refreshed from stored data first, then materials are recalculated.
                Call CalcGroupChanged()

            End If
            ' The dialog is disposed whether or not OK was chosen.
            .Dispose()

        End With

    End Sub

    ''' <summary>
    ''' Writes each enabled field of inputLvl into opeLvl, skipping fields the operator has no valid
    ''' data for; every value is narrowed with CShort.
    ''' </summary>
    Private Sub Bulk(ByRef inputLvl As StInputBulk, no As Long, ByRef opeLvl As OperatorLevel)

        '素質/レベルの更新
        If Not operatorData(no).Upgrade Then
            '昇進前提の場合 (潜在,信頼度は一括設定から除外)

            If inputLvl.EliteValidFlg Then opeLvl.Elite = CShort(inputLvl.Elite)
            ' Promotion and level are written only for operators without Upgrade, matching
            ' OpeView_Update, which also leaves those cells alone.
            If inputLvl.LevelValidFlg Then opeLvl.Level = CShort(inputLvl.Level)
        End If

        ' Skill, specialisation and module fields need both the input flag and the operator's
        ' matching Valid flag.
        If inputLvl.SkillValidFlg AndAlso operatorData(no).ValidSkillLevel Then opeLvl.Skill = CShort(inputLvl.Skill)

        If inputLvl.Skill1ValidFlg AndAlso operatorData(no).ValidSkill1Level Then opeLvl.Skill1 = CShort(inputLvl.Skill1)

        If inputLvl.Skill2ValidFlg AndAlso operatorData(no).ValidSkill2Level Then opeLvl.Skill2 = CShort(inputLvl.Skill2)

        If inputLvl.Skill3ValidFlg AndAlso operatorData(no).ValidSkill3Level Then opeLvl.Skill3 = CShort(inputLvl.Skill3)

        'モジュール更新
        If inputLvl.ModuleXValidFlg AndAlso operatorData(no).ValidModuleDataX Then opeLvl.ModuleX = CShort(inputLvl.ModuleX)

        If inputLvl.ModuleYValidFlg AndAlso operatorData(no).ValidModuleDataY Then opeLvl.ModuleY = CShort(inputLvl.ModuleY)

        If inputLvl.ModuleDValidFlg AndAlso operatorData(no).ValidModuleDataD Then opeLvl.ModuleD = CShort(inputLvl.ModuleD)

        If inputLvl.ModuleAValidFlg AndAlso operatorData(no).ValidModuleDataA Then opeLvl.ModuleA = CShort(inputLvl.ModuleA)

    End Sub

    'ソート初期化
    Private Sub SortReset_Click(sender As Object, e As EventArgs) Handles SortResetButton.Click

        ' Sorting ascending on the defaultSort column restores code order. Every method reads the
        ' operator code from that column, so sorting does not change which data a row maps to.
        OperatorGridView.Sort(OperatorGridView.Columns(defaultSort.Index), System.ComponentModel.ListSortDirection.Ascending)

    End Sub

    'データクリア
    Private Sub DataClear_Click(sender As Object, e As EventArgs) Handles DataClearStripMenu.Click

        ' False selects clearing of both current and target data.
        ConfirmAndClearData(False)

    End Sub

    'ターゲット初期化
    Private Sub TargetInitialize_Click(sender As Object, e As EventArgs) Handles TargetInitialize.Click

        ' True selects clearing of target data only.
        ConfirmAndClearData(True)

    End Sub

    'データクリア・ターゲット初期化
    Private Sub ConfirmAndClearData(targetClear As Boolean)

        ' Both message texts are built; LangMode 1 shows the Japanese one and any other value
        ' shows the English one.
        Dim confirmMsgJp As String = If(targetClear, "目標の", "現在/目標の") & "すべての入力データをクリアします。" & vbCrLf &
                                     "この操作は戻せません。間違いないですか？"

        Dim confirmMsgEn As String = "Clears all input data for " & If(targetClear, "Target.", "Current and Target.") & vbCrLf &
                                     "This operation cannot be reversed. Are you sure?"

        If MessageBox.Show(CStr(If(LangMode = 1, confirmMsgJp, confirmMsgEn)), "Data Clear", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            ' Range 2 is passed for a target-only clear and 3 for current and target, cast to
            ' DataClearRange. Materials are then recalculated and the grid refreshed.
            Call DataClear(If(targetClear, 2, 3))
            Call CalcGroupChanged()
            Call OpeView_Update()
        End If

    End Sub

    Private Sub DataClear(sel As Integer)

        ' Clears every operator up to opeCnt, not only those visible in the grid.
        For idx As Long = 0 To opeCnt - 1
            userOperatorLevel(idx).DataClear(CType(sel, DataClearRange))
        Next

    End Sub

    'マテリアルリストビュー　加工反映の結合
    Sub MaterialGridView_CellCombine(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles MaterialGridView.CellPainting

        ' For rows after the first whose MaterialID is 1000 or 2000, the 必要数 cell is painted
        ' across its own width and that of the 加工反映 cell, and default painting of both is
        ' suppressed.
        Dim g As DataGridView = CType(sender, DataGridView)

        With e

            If .RowIndex > 0 Then

                If {1000, 2000}.Contains(MaterialGridView.Rows(.RowIndex).Cells(MaterialID.Index).Value) Then

                    If .ColumnIndex = 必要数.Index Then

                        ' The width grows by the 加工反映 cell and the origin moves one pixel up and
                        ' left so the border covers the grid lines; this relies on 加工反映 sitting
                        ' directly right of 必要数.
                        Dim rect As Rectangle = .CellBounds
                        Dim rc As DataGridViewCell = MaterialGridView.Rows(.RowIndex).Cells(加工反映.Index)
                        rect.Width += rc.Size.Width
                        rect.X -= 1
                        rect.Y -= 1


                        Using brush As New SolidBrush(.CellStyle.BackColor), pen As New Pen(g.GridColor)
                            .Graphics.FillRectangle(brush, rect)
                            .Graphics.DrawRectangle(pen, rect)
                        End Using

                        ' Text is drawn vertically centred and padded across the merged rectangle.
                        TextRenderer.DrawText(.Graphics, .FormattedValue.ToString(), .CellStyle.Font,
                        rect, .CellStyle.ForeColor,
                        TextFormatFlags.VerticalCenter Or TextFormatFlags.LeftAndRightPadding)

                        ' Marking the event handled stops the grid from painting over the custom
                        ' drawing.
                        .Handled = True
                    ElseIf .ColumnIndex = 加工反映.Index Then

                        ' The 加工反映 cell draws nothing, because the merged cell covers its area.
                        .Handled = True

                    End If
                End If
            End If
        End With
    End Sub

    'ヘッダーセル追加メソッド(以下４ブロック)
    Public Sub AddHeaderCell(ColPos As Short,
                               RowPos As Short,
                               ColSpan As Short,
                               RowSpan As Short,
                               SortVis As Boolean,
                               HeaderText As String)

        ' Builds one header cell at the given column and row with the given spans, wrapped and
        ' centred text, and a sort-visibility flag, then adds it to the operator grid's
        ' HeaderCells.
        Dim hc As New HeaderCell
        With hc
            .Column = ColPos            'カラム位置
            .Row = RowPos               'ロー位置
            .ColumnSpan = ColSpan       'カラムスパン
            .RowSpan = RowSpan          'ロースパン
            .SortVisible = SortVis      'ソート可不可
            .Text = HeaderText          'ヘッダーテキスト
            .WrapMode = DataGridViewTriState.True
            .TextAlign = DataGridViewContentAlignment.MiddleCenter
        End With

        OperatorGridView.HeaderCells.Add(hc)

    End Sub

    Private Sub CreateMaterialeTableForm_Click(sender As Object, e As EventArgs) Handles CreateMaterialeTableForm.Click

        ' The material process form receives this form and is shown modeless, so both forms stay
        ' usable.
        Dim materialeProcess As New Form4_MaterialProcess(Me)

        materialeProcess.Show()

    End Sub

    'オペレータグリッドビュー　選択即編集
    Private Sub OperatorGridView_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles OperatorGridView.CellEnter
        ' Entering the 潜在 or グループ column sends F4, which in a DataGridView starts editing and
        ' opens a combo-box cell's list straight away.
        If {潜在.Index, グループ.Index}.Contains(e.ColumnIndex) Then
            SendKeys.Send("{F4}")
        End If
    End Sub


End Class
