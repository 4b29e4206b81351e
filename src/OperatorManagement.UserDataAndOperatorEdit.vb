' Loads and saves the user's operator progress, material stock and tool settings, and keeps the
' operator grid's derived figures up to date. On load, operator data is taken from the JSON file
' if it exists and otherwise from a versioned CSV whose columns are remapped through a per-version
' index table. Material counts are written straight into MaterialGridView. On save, every file
' directly in the user data folder is backed up first, then the operator JSON, material CSV and
' system JSON are written and the superseded ini and operator CSV are deleted. Cell edits in
' OperatorGridView update userOperatorLevel and trigger a list refresh, and a separate pass
' rebuilds each operator's missing-material totals and row tooltip.
Imports System.Drawing.Text
Imports System.Net.WebRequestMethods
Imports System.Reflection
Imports System.Security.Policy
Imports System.Text.RegularExpressions
Imports System.Windows.Automation
Imports Microsoft.Web.WebView2.Core
Imports Newtonsoft.Json
Partial Public Class OperatorManagement
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills userOperatorLevel and the material grid from the saved files. Both userOperatorLevel
    ''' and MaterialGridView must already have one entry per operator and per material, because rows
    ''' are addressed by index and never added here.
    ''' </summary>
    Sub UserDataInput() '★

        'オペレータレベル・目的意識を読む。
        If System.IO.File.Exists(Config.Useropejson) Then
            Dim UserLevelData As List(Of OperatorStatus) = JsonDataInOut.LoadDataFromJsonFile(Of OperatorStatus)(Config.Useropejson, True)
            ' CurrentLevel and TargetLevel are excluded from the flat copy so the existing level
            ' objects are filled field by field below rather than replaced, and Rarity is excluded
            ' so the value already held in memory is kept.
            Dim ExpectProperty As String() = {"Rarity", "CurrentLevel", "TargetLevel"}
            Dim OpeExpectProperty As String() = {"Rarity"}
            '旧データの引き継ぎ

            For Each row In UserLevelData
                Dim propertiesrow As Type = GetType(OperatorStatus)
                Dim v1 As String = row.Code
                Dim cRow As Short = opeCodeNo(v1)
                ' Copies every readable and writable property by reflection, so a property added
                ' to OperatorStatus is carried over with no change here.
                For Each prop As PropertyInfo In propertiesrow.GetProperties()
                    ' 指定されたプロパティ以外を処理する
                    If Not ExpectProperty.Contains(prop.Name) AndAlso prop.CanRead AndAlso prop.CanWrite Then
                        Dim value = prop.GetValue(row)
                        prop.SetValue(userOperatorLevel(cRow), value)
                    End If
                Next
                ' Same reflective copy one level down, applied to both the current and the target
                ' level of the operator found above.
                For Each prop As PropertyInfo In GetType(OperatorLevel).GetProperties()
                    If Not OpeExpectProperty.Contains(prop.Name) AndAlso prop.CanRead AndAlso prop.CanWrite Then
                        Dim value = prop.GetValue(row.CurrentLevel)
                        prop.SetValue(userOperatorLevel(cRow).CurrentLevel, value)
                        value = prop.GetValue(row.TargetLevel)
                        prop.SetValue(userOperatorLevel(cRow).TargetLevel, value)
                    End If
                Next
            Next
        ElseIf System.IO.File.Exists(Config.Useropecsv) Then

            '英名とコードの対応が取れない???
            Dim OperatorCodeDic As New Dictionary(Of String, Long)
            ' Maps each operator code to its index in operatorData; a duplicate code would make
            ' Add throw.
            For i As Long = 0 To opeCnt - 1
                OperatorCodeDic.Add(operatorData(i).Code, i)
            Next i

            Dim s As String
            Dim Operatorfs As New System.IO.StreamReader(Config.Useropecsv)
            ' The first line holds the file's format version, which chooses the column table used
            ' for every later line.
            Dim allLines As String() = System.IO.File.ReadAllLines(Config.Useropecsv)

            'csvのバージョンに合わせて列の位置の対応を決定
            Dim VerOperatorColumns() As Short = GetColumnIndicesByVersion(allLines(0))

            ' The version line is also walked here; a line such as "1.04" has no comma, so UBound
            ' is 0 and it is skipped like any blank line.
            For Each line As String In allLines
                s = line
                Dim fields As String() = Split(s, ",")
                If UBound(fields) <= 0 Then
                    Continue For
                End If

                ' Mapped field 0 is the operator code; lines whose code is not in the current
                ' operator list are ignored.
                Dim tmp As String = fields(VerOperatorColumns(0))
                If OperatorCodeDic.ContainsKey(tmp) Then
                    Dim cRow As Long = OperatorCodeDic(tmp)
                    With userOperatorLevel(cRow)
                        ' The levels are written through these locals, so the stored objects only
                        ' change if OperatorLevel is a reference type.
                        Dim CurLevel As OperatorLevel = .CurrentLevel
                        Dim TarLevel As OperatorLevel = .TargetLevel

                        ' 読み込んだデータを変数に格納
                        .Potential = GetFieldValue(fields, VerOperatorColumns, 1)
                        .Trust = GetFieldValue(fields, VerOperatorColumns, 2)
                        ' The field comes back as a string and is compared to the number 1, so "1"
                        ' sets Paradox and anything else, including the "0" returned for a missing
                        ' column, clears it.
                        If GetFieldValue(fields, VerOperatorColumns, 3) = 1 Then
                            .Paradox = True
                        Else
                            .Paradox = False
                        End If

                        ' Each level group is read only when the operator has that element,
                        ' leaving the others at whatever they already held.
                        If operatorData(cRow).ValidElite Then
                            CurLevel.Elite = GetFieldValue(fields, VerOperatorColumns, 4)
                            TarLevel.Elite = GetFieldValue(fields, VerOperatorColumns, 14)
                        End If
                        CurLevel.Level = GetFieldValue(fields, VerOperatorColumns, 5)
                        TarLevel.Level = GetFieldValue(fields, VerOperatorColumns, 15)
                        If operatorData(cRow).ValidSkillLevel Then
                            CurLevel.Skill = GetFieldValue(fields, VerOperatorColumns, 6)
                            TarLevel.Skill = GetFieldValue(fields, VerOperatorColumns, 16)
                        End If
                        If operatorData(cRow).ValidSkill1Level Then
                            CurLevel.Skill1 = GetFieldValue(fields, VerOperatorColumns, 7)
                            TarLevel.Skill1 = GetFieldValue(fields, VerOperatorColumns, 17)
                        End If
                        If operatorData(cRow).ValidSkill2Level Then
                            CurLevel.Skill2 = GetFieldValue(fields, VerOperatorColumns, 8)
                            TarLevel.Skill2 = GetFieldValue(fields, VerOperatorColumns, 18)
                        End If
                        If operatorData(cRow).ValidSkill3Level Then
                            CurLevel.Skill3 = GetFieldValue(fields, VerOperatorColumns, 9)
                            TarLevel.Skill3 = GetFieldValue(fields, VerOperatorColumns, 19)
                        End If
                        If operatorData(cRow).ValidModuleDataX Then
                            CurLevel.ModuleX = GetFieldValue(fields, VerOperatorColumns, 10)
                            TarLevel.ModuleX = GetFieldValue(fields, VerOperatorColumns, 20)
                        End If
                        If operatorData(cRow).ValidModuleDataY Then
                            CurLevel.ModuleY = GetFieldValue(fields, VerOperatorColumns, 11)
                            TarLevel.ModuleY = GetFieldValue(fields, VerOperatorColumns, 21)
                        End If
                        If operatorData(cRow).ValidModuleDataD Then
                            CurLevel.ModuleD = GetFieldValue(fields, VerOperatorColumns, 12)
                            TarLevel.ModuleD = GetFieldValue(fields, VerOperatorColumns, 22)
                        End If
                        If operatorData(cRow).ValidModuleDataA Then
                            CurLevel.ModuleA = GetFieldValue(fields, VerOperatorColumns, 13)
                            TarLevel.ModuleA = GetFieldValue(fields, VerOperatorColumns, 23)
                        End If
                        ' Group uses mapped field 24; any index past the end of the version table
                        ' reads as "0", as GetFieldValue shows.
                        .Group = GetFieldValue(fields, VerOperatorColumns, 24)
                    End With
                End If
            Next
            Operatorfs.Close()
        End If

        'Matのレベルを読む。
        '終了時は直接MaterialGridViewに書き出す。

        If System.IO.File.Exists(Config.Useritemcsv) Then
            ' Maps each material ID to its row index in MaterialGridView, which must list
            ' materials in mateData order.
            Dim MateIDName As New Dictionary(Of String, Long) 'コードと名前の連結
            Dim cRow As Long
            For i As Long = 0 To mateCnt - 1
                MateIDName.Add(mateData(i).ID, i)
            Next i

            Dim s As String
            Dim Materialfs As New System.IO.StreamReader(Config.Useritemcsv)
            s = Materialfs.ReadLine()
            ' ReadLine returns Nothing at end of file, which VB compares equal to "", so the loop
            ' also stops at the first empty line.
            Do Until s = ""
                Dim fields As String() = Split(s, ",")
                If MateIDName.ContainsKey(fields(0)) Then
                    cRow = MateIDName(fields(0))
                    ' The count is parsed and redisplayed with thousands separators, e.g. "12345"
                    ' is shown as 12,345; SaveMaterialData strips them again.
                    MaterialGridView.Rows(cRow).Cells(所持数.Index).Value = String.Format("{0:#,0}", CLng(fields(1)))
                    MaterialGridView.Rows(cRow).Cells(加工割合.Index).Value = fields(2)
                End If
                s = Materialfs.ReadLine()
            Loop
            Materialfs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns a table of 23 entries from logical field number to physical CSV column, with -1
    ''' where that file version has no such column.
    ''' </summary>
    Private Function GetColumnIndicesByVersion(version As String) As Short()
        Dim Columns() As Short
        Select Case version
            Case "1.04"
                ' Each older version drops columns, e.g. in "1.03" logical field 12 is -1 and
                ' field 13 reads column 12, so later fields shift left by one.
                Columns = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22}
            Case "1.03"
                Columns = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, -1, 12, 13, 14, 15, 16, 17, 18, 19, -1, 20}
            Case "1.02"
                Columns = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, -1, 11, 12, 13, 14, 15, 16, 17, -1, 18, -1, -1}
            Case "1.01"
                Columns = {0, 1, -1, -1, 2, 3, 4, 5, 6, 7, -1, -1, 8, 9, 10, 11, 12, 13, -1, -1, 14, -1, -1}
            ' Any unrecognised first line, including a version line that is absent, falls here and
            ' uses the narrowest layout.
            Case Else
                ' 不明なバージョンの場合、デフォルトの列インデックスを返す
                Columns = {0, -1, -1, -1, 1, 2, 3, 4, 5, 6, -1, -1, 7, 8, 9, 10, 11, 12, -1, -1, 13, -1, -1}
        End Select
        Return Columns
    End Function

    ''' <summary>
    ''' Looks up one logical field through the version table; the caller must make sure the mapped
    ''' column exists in the split line.
    ''' </summary>
    Private Function GetFieldValue(data As String(), indices As Short(), fieldIndex As Short) As String
        If fieldIndex >= 0 AndAlso fieldIndex < indices.Length AndAlso indices(fieldIndex) >= 0 Then
            Return data(indices(fieldIndex))
        Else
            ' The Integer 0 is returned as the string "0", so an absent field reads as zero both
            ' for numeric assignments and for the Paradox test.
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Saves all user data. The backup is taken before anything is written, so it holds the
    ''' previous save.
    ''' </summary>
    Public Sub UserDataOutput() '★

        Dim dataDirectory As String = "..\userdata\"
        ' The path is relative to the working directory, and the timestamp to the second names the
        ' folder.
        Dim backupDirectory As String = IO.Path.Combine("..\userdata\", "backup", "old_" & DateTime.Now.ToString("yyyyMMddHHmmss"))
        ' バックアップディレクトリの作成
        IO.Directory.CreateDirectory(backupDirectory)
        ' Only files directly in userdata are copied, so the backup folders are not. Two saves
        ' within one second share a folder, and the later copy overwrites the earlier one.
        Dim files As String() = IO.Directory.GetFiles(dataDirectory)
        For Each filePath As String In files
            Dim backupFilePath As String = IO.Path.Combine(backupDirectory, IO.Path.GetFileName(filePath))
            IO.File.Copy(filePath, backupFilePath, True)
        Next

        '現在の状況を書き込む。
        JsonDataInOut.WriteToJson(Config.Useropejson, userOperatorLevel)

        'Matのレベルを書き込む。
        Dim filehandle As New DataSave(Config.Useritemcsv)
        ' SaveMaterialData returns the whole CSV text as a StringBuilder, which DataSave writes to
        ' the material file.
        filehandle.WriteToFile(SaveMaterialData)

        'システム情報を保存
        JsonDataInOut.WriteToJson(Config.Usersysjson, SaveSystemData)

        ' iniファイルの存在確認
        If System.IO.File.Exists(Config.Usersysini) Then
            ' Settings now live in the system JSON written above, so the ini file is removed.
            Kill(Config.Usersysini)
        End If

        'イベントプランを保存
        If EventPlanForm.EventPlanGridView.Columns.Count > 4 Then
            ' The plan is saved only when the event grid has more than four columns.
            EventPlanForm.SaveEventPlan()
        Else
            ' With no event left, a plan saved before would bring deleted events back.
            System.IO.File.Delete(Config.Userevitemcsv)
        End If

        ' Deleted after the JSON is written so that the next load cannot fall back to the older
        ' operator CSV.
        System.IO.File.Delete(Config.Useropecsv)
    End Sub

    ''' <summary>
    ''' Builds the material CSV: a version line, then one "ID,count,ratio" line per material row.
    ''' </summary>
    Private Function SaveMaterialData()
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine(Config.UserMateDataVer)

        Dim TargetGrid As DataGridView
        Dim MateIDColumn As Integer
        Dim MateCurColumn As Integer
        Dim MateRedColumn As Integer

        ' Any state other than Unchecked, including Indeterminate, takes the counts from the event
        ' plan grid instead of the main material grid.
        If EventPlanForm.EventPlanEnableSw.CheckState <> 0 Then
            TargetGrid = EventPlanForm.EventPlanGridView
            MateIDColumn = EventPlanForm.素材ID.Index
            MateCurColumn = EventPlanForm.所持数.Index
            MateRedColumn = EventPlanForm.加工割合.Index

        Else
            TargetGrid = MaterialGridView
            MateIDColumn = MaterialID.Index
            MateCurColumn = 所持数.Index
            MateRedColumn = 加工割合.Index
        End If
        For cRow As Integer = 0 To CInt(TargetGrid.Rows.Count - 1)
            ' Rows whose ID equals 経験値 are left out of the file.
            If TargetGrid.Rows(cRow).Cells(MateIDColumn).Value <> 経験値 Then
                ' Commas are removed from the count so the value stays one CSV field, e.g. "1,234"
                ' is written as 1234.
                sb.AppendFormat("{0},{1},{2}", TargetGrid.Rows(cRow).Cells(MateIDColumn).Value, Replace(CStr(TargetGrid.Rows(cRow).Cells(MateCurColumn).Value), ",", ""), TargetGrid.Rows(cRow).Cells(MateRedColumn).Value)
                sb.AppendLine()
            End If
        Next

        Return sb
    End Function


    ''' <summary>
    ''' Collects language, checkbox states, optional window bounds, operator column visibility and
    ''' the event plan switch into one object for the system JSON.
    ''' </summary>
    Private Function SaveSystemData()
        Dim SystemData As New ToolSystemData
        SystemData.LangMode = LangMode
        SystemData.SaveToSizPosChecked = SaveToAppSizePos.Checked
        SystemData.TrustSyncChecked = TrustSyncSw.Checked
        ' With the option off, WindowPosition is Nothing, so no bounds are saved.
        If SaveToAppSizePos.Checked Then
            'フォームの位置・幅と高さを保存
            SystemData.WindowPosition = New WindowPosition
            SystemData.WindowPosition.Left = Me.Left
            SystemData.WindowPosition.Top = Me.Top
            SystemData.WindowPosition.Width = Me.Width
            SystemData.WindowPosition.Height = Me.Height
        Else
            SystemData.WindowPosition = Nothing
        End If

        'モジュールフィールドの表示状況を保存
        For Each column As DataGridViewColumn In OperatorGridView.Columns
            ' Visibility is keyed by column name, so every column in OperatorGridView needs a
            ' distinct name or Add throws.
            SystemData.ColumnsFilter.Add(column.Name, column.Visible)
        Next

        SystemData.EventPlan = EventPlanEnableSw.Checked

        Return SystemData
    End Function

    ''' <summary>
    ''' Counts operators and owned operators and shows the ownership percentages.
    ''' </summary>
    Sub OperatorPossessionRateCalc() '★
        'オペレータ　所持率、潜在所持率を更新
        Dim GPossessionOpes As Short = 0
        Dim PossessionOpes As Short = 0
        Dim UpOpes As Short = 0
        For cRow As Long = 0 To CLng(opeCnt - 1)
            ' Operators flagged Upgrade are counted only in UpOpes and are left out of both the
            ' availability and the ownership counts.
            If operatorData(cRow).Upgrade Then
                UpOpes += 1
            Else
                If operatorData(cRow).Already Then
                    GPossessionOpes = GPossessionOpes + 1
                End If
                ' An operator counts as owned when its Potential is above zero.
                If CLng(userOperatorLevel(cRow).Potential) > 0 Then
                    PossessionOpes = PossessionOpes + 1
                End If
            End If
        Next
        ' E.g. with 300 operators, 20 of them Upgrade, 250 Already and 200 owned, this shows 280,
        ' 250 and 200.
        ChinaOperators.Text = opeCnt - UpOpes
        GlobalOperators.Text = GPossessionOpes
        PossessionCount.Text = PossessionOpes
        ' With those numbers the global rate is 200*100/250 = 80 and the China rate is
        ' 200*100/300, about 66.67, since the China rate divides by opeCnt including Upgrade
        ' entries. Integer operands under / give a Double, so a zero count shows Infinity or NaN
        ' rather than throwing.
        GrobalRate.Text = CStr(PossessionOpes * 100 / GPossessionOpes)
        ChinaRate.Text = CStr(PossessionOpes * 100 / opeCnt)
    End Sub

    ''' <summary>
    ''' Runs after any cell of the operator grid is validated and copies the edited value into
    ''' userOperatorLevel for that row's operator.
    ''' </summary>
    Private Sub OpeChange(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OperatorGridView.CellValidated

        'オペレータデータが書き換えられた時の状況を更新
        Dim opeNo As Long = OperatorGridView.Rows(e.RowIndex).Cells(defaultSort.Index).Value
        Dim value As String = OperatorGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Dim rarity As Short = operatorData(opeNo).Rarity
        ' The trust cell may hold a number with thousands separators; they are removed and the
        ' cleaned text is written back before storing.
        If {信頼度.Index}.Contains(e.ColumnIndex) Then
            Dim vtmp As String = OperatorGridView.Rows(e.RowIndex).Cells(信頼度.Index).Value
            If InStr(vtmp, ",") > 0 Then
                'カンマが含まれていれば外す
                vtmp = vtmp.Replace(",", "")
            End If
            OperatorGridView.Rows(e.RowIndex).Cells(信頼度.Index).Value = vtmp

            userOperatorLevel(opeNo).Trust = vtmp
            If TrustSyncSw.Checked Then
                Dim tmpAlternate As String = operatorData(opeNo).Alternate
                ' With sync on, the same trust value is also stored for the operator whose code is
                ' in Alternate.
                If tmpAlternate <> "" Then '同期がオンかつOCRからの転記
                    '相互参照してる片割れのコードを取得
                    userOperatorLevel(opeCodeNo(tmpAlternate)).Trust = vtmp
                End If
            End If
        ElseIf Not IsNothing(value) Then

            ' Non-numeric input, including an empty string, becomes 0 before it is stored.
            If Not IsNumeric(value) Then value = 0

            If value = "" Then value = 0

            ' The bounds check keeps a row index that is not a real operator from reaching
            ' userOperatorLevel.
            If opeNo < opeCnt Then

                Dim ocL As OperatorLevel = userOperatorLevel(opeNo).CurrentLevel
                Dim otL As OperatorLevel = userOperatorLevel(opeNo).TargetLevel

                Select Case e.ColumnIndex
                    Case 潜在.Index
                        userOperatorLevel(opeNo).Potential = value
                    Case 現在昇進.Index 'コンボボックス　文字列
                        ocL.Elite = value
                        ' Lowering the elite level lowers the level to the cap for that rarity and
                        ' elite; e.g. if MAXLEVEL returns 50 and the level is 70, it becomes 50.
                        Dim maxval As Short = MAXLEVEL(rarity, ocL.Elite)
                        If maxval < ocL.Level Then ocL.Level = maxval
                    Case 現在レベル.Index
                        ocL.Level = value
                    Case 現在スキル.Index
                        ocL.Skill = value
                    Case 現在特化1.Index
                        ocL.Skill1 = value
                    Case 現在特化2.Index
                        ocL.Skill2 = value
                    Case 現在特化3.Index
                        ocL.Skill3 = value
                    Case 現在モジュールX.Index
                        ' Module edits are ignored for operators that do not have that module.
                        If operatorData(opeNo).ValidModuleDataX Then
                            ocL.ModuleX = value
                        End If
                    Case 現在モジュールY.Index
                        If operatorData(opeNo).ValidModuleDataY Then
                            ocL.ModuleY = value
                        End If
                    Case 現在モジュールD.Index
                        If operatorData(opeNo).ValidModuleDataD Then
                            ocL.ModuleD = value
                        End If
                    Case 現在モジュールA.Index
                        If operatorData(opeNo).ValidModuleDataA Then
                            ocL.ModuleA = value
                        End If
                    Case 目標昇進.Index 'コンボボックス
                        otL.Elite = value
                        Dim maxval As Short = MAXLEVEL(rarity, otL.Elite)
                        If maxval < otL.Level Then otL.Level = maxval
                    Case 目標レベル.Index
                        otL.Level = value
                    Case 目標スキル.Index
                        otL.Skill = value
                    Case 目標特化1.Index
                        otL.Skill1 = value
                    Case 目標特化2.Index
                        otL.Skill2 = value
                    Case 目標特化3.Index
                        otL.Skill3 = value
                    Case 目標モジュールX.Index
                        If operatorData(opeNo).ValidModuleDataX Then
                            otL.ModuleX = value
                        End If
                    Case 目標モジュールY.Index
                        If operatorData(opeNo).ValidModuleDataY Then
                            otL.ModuleY = value
                        End If
                    Case 目標モジュールD.Index
                        If operatorData(opeNo).ValidModuleDataD Then
                            otL.ModuleD = value
                        End If
                    Case 目標モジュールA.Index
                        If operatorData(opeNo).ValidModuleDataA Then
                            otL.ModuleA = value
                        End If
                End Select

                ' The group is read from the row on every edit, whatever column changed.
                userOperatorLevel(opeNo).Group = OperatorGridView.Rows(e.RowIndex).Cells(グループ.Index).Value
            End If
        End If

        ' Every validated edit redraws the list and reruns the group calculation, so a refresh
        ' follows each single cell change.
        OpeView_Update()  'リストを表示
        CalcGroupChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Recomputes each operator's missing materials and writes a text summary into the tooltip of
    ''' that operator's name cell.
    ''' </summary>
    Sub CalcOperatorNeedMaterial() '★

        'オペレータ別で足りない素材を計算

        Dim LakStr As String
        Dim Done As Boolean

        ' Maps operator index to grid row, since the grid may be sorted or filtered.
        Dim opeRowDic As Dictionary(Of Long, Long) = New Dictionary(Of Long, Long)
        For i As Integer = 0 To OperatorGridView.Rows.Count - 1
            'オペレータIDと表の行数の対応表を作る
            opeRowDic.Add(OperatorGridView.Rows(i).Cells(defaultSort.Index).Value, CLng(i))
        Next i

        For iCnt As Long = 0 To opeCnt - 1
            ' Resets the operator's LackMaterial to mateCnt zero entries before the sections below
            ' add to it.
            operatorData(iCnt).RedimLackMaterial(mateCnt - 1, False)
            LakStr = ""
            Done = False

            Dim OperatorLack As OperatorsStatusChanged = opeLack(iCnt)


            ' Each incomplete section adds its text and adds its material needs to the totals;
            ' elite and level needs come from the default indexer of OperatorLack.
            If Not OperatorLack.IsCompleteEliteAndLevel Then
                LakStr &= OperatorLack.LackEliteAndLevelText & vbNewLine & vbNewLine
                For cMate As Long = 0 To mateCnt - 1
                    operatorData(iCnt).LackMaterial(cMate) += OperatorLack(cMate)
                Next
                Done = True
            End If

            If Not OperatorLack.IsCompleteSkill Then
                LakStr &= OperatorLack.LackSkillText & vbNewLine & vbNewLine
                For cMate As Long = 0 To mateCnt - 1
                    operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackSkill(cMate)
                Next
                Done = True
            End If
            If Not OperatorLack.IsCompleteSkill1 Then
                LakStr &= OperatorLack.LackSkill1Text & vbNewLine & vbNewLine
                For cMate As Long = 0 To mateCnt - 1
                    operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackSkill1(cMate)
                Next
                Done = True
            End If
            If Not OperatorLack.IsCompleteSkill2 Then
                LakStr &= OperatorLack.LackSkill2Text & vbNewLine & vbNewLine
                For cMate As Long = 0 To mateCnt - 1
                    operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackSkill2(cMate)
                Next
                Done = True
            End If
            If Not OperatorLack.IsCompleteSkill3 Then
                LakStr &= OperatorLack.LackSkill3Text & vbNewLine & vbNewLine
                For cMate As Long = 0 To mateCnt - 1
                    operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackSkill3(cMate)
                Next
                Done = True
            End If

            '未所持のモジュールは含めない
            Dim NotOweModuleNotCalc As Boolean = NotGlobalAlready.Checked

            If Not OperatorLack.IsCompleteModuleX Then
                LakStr &= OperatorLack.LackModuleXText & vbNewLine & vbNewLine
                ' When NotGlobalAlready is checked, a module not flagged as already present still
                ' shows its text but adds no materials, and the operator is still marked as not
                ' complete.
                If (Not NotOweModuleNotCalc) OrElse operatorData(iCnt).Alr_ModuleX Then
                    For cMate As Long = 0 To mateCnt - 1
                        operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackModuleX(cMate)
                    Next
                End If
                Done = True
            End If
            If Not OperatorLack.IsCompleteModuleY Then
                LakStr &= OperatorLack.LackModuleYText & vbNewLine & vbNewLine
                If (Not NotOweModuleNotCalc) OrElse operatorData(iCnt).Alr_ModuleY Then
                    For cMate As Long = 0 To mateCnt - 1
                        operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackModuleY(cMate)
                    Next
                End If
                Done = True
            End If
            If Not OperatorLack.IsCompleteModuleD Then
                LakStr &= OperatorLack.LackModuleDText & vbNewLine & vbNewLine
                If (Not NotOweModuleNotCalc) OrElse operatorData(iCnt).Alr_ModuleD Then
                    For cMate As Long = 0 To mateCnt - 1
                        operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackModuleD(cMate)
                    Next
                End If
                Done = True
            End If

            If Not OperatorLack.IsCompleteModuleA Then
                LakStr &= OperatorLack.LackModuleAText & vbNewLine & vbNewLine
                If (Not NotOweModuleNotCalc) OrElse operatorData(iCnt).Alr_ModuleA Then
                    For cMate As Long = 0 To mateCnt - 1
                        operatorData(iCnt).LackMaterial(cMate) += OperatorLack.LackModuleA(cMate)
                    Next
                End If
                Done = True
            End If

            ' Complete is true only when every section is complete.
            If Done = False Then
                LakStr = "目標を達成しています"
                operatorData(iCnt).Complete = True
            Else
                LakStr &= "ALL"
                For cMate As Long = 0 To mateCnt - 1
                    ' Only materials with a positive shortfall appear in the ALL list, one line
                    ' per material in the current language.
                    If Not operatorData(iCnt).LackMaterial(cMate) <= 0 Then
                        LakStr &= vbNewLine & LanguageData(LangMode).mateNameLang(mateIndexName(cMate)) & " : " & operatorData(iCnt).LackMaterial(cMate).ToString
                    End If
                Next
                operatorData(iCnt).Complete = False
            End If

            ' Operators with no grid row still get their totals updated but no tooltip.
            If opeRowDic.ContainsKey(iCnt) = True Then

                OperatorGridView.Rows(opeRowDic.Item(iCnt)).Cells(オペレータ.Index).ToolTipText = LakStr
            End If
        Next iCnt
    End Sub

End Class
