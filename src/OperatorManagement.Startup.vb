' Builds the main operator-planning window at start-up. Form1_Load drives everything in a fixed
' order: it sets up colors, hands the file list to the updater process and waits for it to exit,
' then reads the CSV data and the user settings. Only after that does it fill the material grid
' and the operator grid, and then it creates the child forms. The grids take their cell colors
' from useColor and useOddColor, so ConfigrationColor must run before any row is built.
' LoadUserSettings reads column names through OperatorGridViewsColumnDic, so that dictionary has
' to be filled before the settings are applied.
Imports System.Drawing.Text
Imports System.IO
Imports System.Net.Http.Headers
Imports System.Threading
Imports Microsoft.Web.WebView2.Core
Imports Newtonsoft.Json

Partial Public Class OperatorManagement
    Inherits Form

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AutoScaleMode = AutoScaleMode.Dpi
        ' The form starts at its maximum width. LoadUserSettings may later replace this with a
        ' saved window size.
        Me.Width = MaximumSize.Width
        ConfigrationColor()
        ' Sel 0 asks for both the application check and the input-data check. The updater started
        ' by WaitUpdate runs before any CSV file is read, so the loads below see whatever files it
        ' leaves behind.
        UpdateCheckSetUp(0, True)
        WaitUpdate()
        OperatorGridView.AllowUserToAddRows = False
        OperatorGridView.AllowUserToResizeRows = False
        OperatorGridView.AllowUserToResizeColumns = False
        OperatorGridView.RowHeadersVisible = False
        OperatorGridView.Columns(オペレータ.Index).DefaultCellStyle.Font = New Font("MS UI Gothic", 8, FontStyle.Bold)
        OperatorGridView.Columns(コード.Index).DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 8)
        MaterialGridView.AllowUserToAddRows = False
        MaterialGridView.AllowUserToResizeRows = False
        MaterialGridView.AllowUserToResizeColumns = False
        MaterialGridView.RowHeadersVisible = False
        Me.KeyPreview = True
        Dim col As DataGridViewColumn
        For Each col In OperatorGridView.Columns
            ' This maps column names to grid indexes. LoadUserSettings uses it to apply saved
            ' column visibility by name, so it must be filled first.
            OperatorGridViewsColumnDic.Add(col.Name, col.Index)
        Next
        'Itemcsvファイルから素材データを読み込み
        mateCnt = LoadMaterialData(Itemcsv, mateData, mateNameIndex, mateIndexName)
        ' Indexes 1 to 3 each hold one language table. Index 0 stays Nothing, which is why
        ' LoadUserSettings turns a LangMode of 0 into 1.
        ReDim LanguageData(3)
        For i As Integer = 1 To 3
            LanguageData(i) = New LanguageData(i, Langcsv)
        Next
        'Opeinfocsvファイルからオペレータの初期情報を読み込み
        opeCnt = LoadOperatorData.LOADOPERATORINFODATA(Opeinfocsv, operatorData, userOperatorLevel, opeLack, opeNoCode, opeCodeNo)
        'Opecsvファイルからオペレータの素材pt情報を読み込み
        LoadOperatorMaterialData(Opecsv, opeCodeNo, mateNameIndex, operatorData)
        expCnt = LoadExpAndCoinData(Expcsv, expData)
        stageCnt = LoadStageDropData(Stagecsv, stageDrop)
        ' Settings are loaded here because LangMode is needed by SetMaterialData, and by the
        ' operator names shown in the rows.
        Call LoadUserSettings()


        SetMaterialData(mateCnt, LanguageData(LangMode), mateIndexName, mateNameIndex, expData)

        TrustSyncSw.ToolTipText = "異格オペレータと非異格オペレータの信頼度を相互に上書きします。" & vbCrLf & "Mutual override of [Alternater Operator] and [Not Alternater Operator] trust."
        MaterialGridView.SuspendLayout()
        ' The grid is assumed empty here, so the row just added by Rows.Add has index matSort.
        For matSort As Long = 0 To mateCnt - 1
            MaterialGridView.Rows.Add()
            With MaterialGridView.Rows(matSort)
                .Cells(matedefSort.Index).Value = matSort
                .Cells(MaterialID.Index).Value = mateData(matSort).ID
                .Cells(MaterialName.Index).ReadOnly = True
                ' Material rarity is shifted by one to index ItemRarity, whose slots are 1 to 5.
                ' For example, rarity 2 uses ItemRarity(3), which is SkyBlue.
                .Cells(MaterialName.Index).Style.BackColor = useColor.ItemRarity(mateData(matSort).Rarity + 1)
                ' The experience item has a read-only stock cell. Every other material gets an
                ' editable cell in the current-value color.
                If mateData(matSort).ID = 経験値 Then
                    .Cells(所持数.Index).ReadOnly = True
                Else
                    .Cells(所持数.Index).Style.BackColor = useColor.CurrentColor
                End If
                .Cells(所持数.Index).Value = 100
                ' Materials with an empty CreateMate list cannot be processed, so their ratio cell
                ' is locked and greyed. Processable materials of rarity 3 or higher default to
                ' "100%", and the rest to "0%".
                If mateData(matSort).CreateMate.Count = 0 Then
                    .Cells(加工割合.Index).ReadOnly = True
                    .Cells(加工割合.Index).Style.BackColor = useColor.NotCoveredColor
                Else
                    .Cells(加工割合.Index).Style.BackColor = useColor.CurrentColor
                    If mateData(matSort).Rarity >= 3 Then
                        .Cells(加工割合.Index).Value = "100%"
                    Else
                        .Cells(加工割合.Index).Value = "0%"
                    End If
                End If
                ' Assign is given the value first, then the target cells. These four columns hold
                ' calculated output.
                Assign(True, .Cells(必要数.Index).ReadOnly, .Cells(加工反映.Index).ReadOnly, .Cells(不足数.Index).ReadOnly, .Cells(余り.Index).ReadOnly, , , , , )
                ' The four operation-record items only get grey backgrounds. Their output cells
                ' are not set to 0, unlike the other materials.
                If {上級作戦記録, 中級作戦記録, 初級作戦記録, 入門作戦記録}.Contains(CLng(mateData(matSort).ID)) Then
                    Assign(useColor.NotCoveredColor, .Cells(必要数.Index).Style.BackColor, .Cells(加工反映.Index).Style.BackColor, .Cells(不足数.Index).Style.BackColor, .Cells(余り.Index).Style.BackColor)
                Else
                    Assign(0, .Cells(必要数.Index).Value, .Cells(加工反映.Index).Value, .Cells(不足数.Index).Value, .Cells(余り.Index).Value)
                End If
            End With
        Next
        MaterialGridView.ResumeLayout()

        Call UserDataInput()
        Call LangChange()

        OperatorGridView.SuspendLayout()
        ' One row per loaded operator, built in the order of operatorData, so the defaultSort cell
        ' equals the operator's index.
        For opeCodeIndex As Long = 0 To opeCnt - 1 'オペレータの数だけ行を作成
            AddOperatorGridView(opeCodeIndex)
        Next
        OperatorGridView.ResumeLayout()
        Call CalcGroupChanged(Nothing, Nothing)
        Call OperatorPossessionRateCalc()
        ' The child forms are created only after the language and the operator data exist, because
        ' their constructors receive them.
        InitForm()
        If EventPlanEnableSw.Checked Then
            ' This runs after InitForm so that EventPlanForm already exists when the saved
            ' event-plan switch is on.
            EventItemPlanStripMenu_Click()
        End If
        ' The save timer starts last, once every grid has been filled.
        SaveTimer.Start()
    End Sub

    '色設定
    Private Sub ConfigrationColor()
        useColor.NormalColor = Color.White
        useColor.CurrentColor = Color.AliceBlue
        useColor.TargetColor = Color.AntiqueWhite
        useColor.OutOfCalc = Color.DarkGray
        useColor.NotCoveredColor = Color.LightGray

        ' The odd-row palette is each base color passed through CalcColorHEX_dark. NotCoveredColor
        ' is shared unchanged by both palettes.
        useOddColor.NormalColor = Color.FromArgb(CalcColorHEX_dark(useColor.NormalColor.ToArgb))
        useOddColor.CurrentColor = Color.FromArgb(CalcColorHEX_dark(useColor.CurrentColor.ToArgb))
        useOddColor.TargetColor = Color.FromArgb(CalcColorHEX_dark(useColor.TargetColor.ToArgb))
        useOddColor.OutOfCalc = Color.FromArgb(CalcColorHEX_dark(useColor.OutOfCalc.ToArgb))
        useOddColor.NotCoveredColor = useColor.NotCoveredColor

        ' Operator rarity colors use slots 1 to 6. Rarities 1 and 2 share the same color.
        useColor.RedimOperaterRarity(6)
        useColor.RarityColor(1) = Color.WhiteSmoke
        useColor.RarityColor(2) = useColor.RarityColor(1)
        useColor.RarityColor(3) = Color.Chartreuse
        useColor.RarityColor(4) = Color.SkyBlue
        useColor.RarityColor(5) = Color.Orchid
        useColor.RarityColor(6) = Color.LightGoldenrodYellow

        useOddColor.RedimOperaterRarity(6)
        useOddColor.RarityColor(1) = Color.FromArgb(CalcColorHEX_dark(useColor.RarityColor(1).ToArgb))
        useOddColor.RarityColor(2) = Color.FromArgb(CalcColorHEX_dark(useColor.RarityColor(2).ToArgb))
        useOddColor.RarityColor(3) = Color.FromArgb(CalcColorHEX_dark(useColor.RarityColor(3).ToArgb))
        useOddColor.RarityColor(4) = Color.FromArgb(CalcColorHEX_dark(useColor.RarityColor(4).ToArgb))
        useOddColor.RarityColor(5) = Color.FromArgb(CalcColorHEX_dark(useColor.RarityColor(5).ToArgb))
        useOddColor.RarityColor(6) = Color.FromArgb(CalcColorHEX_dark(useColor.RarityColor(6).ToArgb))

        ' Item rarity slots 1 to 5 reuse the operator colors for rarities 1, 3, 4, 5 and 6, which
        ' skips the duplicate slot 2.
        useColor.RedimItemRarity(5)
        useColor.ItemRarity(1) = useColor.RarityColor(1)
        useColor.ItemRarity(2) = useColor.RarityColor(3)
        useColor.ItemRarity(3) = useColor.RarityColor(4)
        useColor.ItemRarity(4) = useColor.RarityColor(5)
        useColor.ItemRarity(5) = useColor.RarityColor(6)

    End Sub

    'オンラインファイルの確認
    Private Sub UpdateCheckSetUp(sel As Integer, check As Boolean)
        ' The list carries this process's Id, written into the transfer JSON for the updater to
        ' read.
        Dim transFiles As New TransferFileList With {.ProcessId = Process.GetCurrentProcess.Id}
        Dim tmpg As GitCheck
        ' Sel 1 adds only the executable check and sel 2 only the data files. Any other value
        ' writes a list with no checks.
        If sel = 0 OrElse sel = 1 Then
            ' CheckFlg is stored as the text "True" or "False".
            tmpg = New GitCheck With {.CheckFilePath = Path.Combine(Directory.GetCurrentDirectory, LastCheckDate_apps), .CheckFlg = CStr(check)}
            tmpg.FileList.Add("operatorsmanager.exe")
            transFiles.GitCheckList.Add(tmpg)
        End If
        If sel = 0 OrElse sel = 2 Then
            tmpg = New GitCheck With {.CheckFilePath = Path.Combine(Directory.GetCurrentDirectory, LastCheckDate_input), .CheckFlg = CStr(check)}
            tmpg.FileList.Add("itemdata.csv")
            tmpg.FileList.Add("lang.csv")
            tmpg.FileList.Add("opedata.csv")
            tmpg.FileList.Add("opeinfodata.csv")
            tmpg.FileList.Add("expdata.csv")
            tmpg.FileList.Add("stagedropdata.csv")
            transFiles.GitCheckList.Add(tmpg)
        End If
        ' The JSON file must exist before WaitUpdate launches the updater. The loop then polls up
        ' to 101 times at 50 ms, which is about five seconds, and stops as soon as the file is
        ' seen.
        WriteToJson(TransferFile, transFiles)
        For i As Integer = 0 To 100
            Thread.Sleep(50)
            If File.Exists(TransferFile) Then
                Exit For
            End If
        Next
    End Sub
    Private Sub WaitUpdate()
        Dim winUpdate = StartProcess(Anomupdater)
        ' This blocks the form's load until the updater process has exited.
        winUpdate.WaitForExit()
    End Sub
    Private Function StartProcess(applicationPath As String) As Process
        Dim newProcess As New Process
        newProcess.StartInfo.FileName = applicationPath
        ' The process is started and returned right away. Waiting is left to the caller.
        newProcess.Start()
        Return newProcess
    End Function

    Private Sub InitForm()
        ' These forms capture LanguageData(LangMode) and operatorData at this moment.
        ColumnFilterForm = New Form9_ColumnFilter(LanguageData(LangMode))
        FilterForm = New Form5_Filter(operatorData, LanguageData(LangMode), opeCnt)
        EventPlanForm = New Form10_EventPlan(Me)
        EventPlanForm.EventPlan_Load()
        ' The event-plan form copies the main switch's state so that both start out in agreement.
        EventPlanForm.EventPlanEnableSw.CheckState = EventPlanEnableSw.CheckState
    End Sub

    Private Sub LoadUserSettings()
        Dim StrAry() As String
        Dim toolSysRec As ToolSystemData
        ' The JSON settings file wins. The older key=value file is read only when no JSON file
        ' exists.
        If File.Exists(Usersysjson) Then
            toolSysRec = LoadDataFromJsonFile(Of ToolSystemData)(Usersysjson, False)
        Else
            toolSysRec = New ToolSystemData
            If File.Exists(Usersysini) Then
                StrAry = LoadCSVFile(Usersysini)
                ' The loop reads StrAry(1) up to StrAry(UBound), so the first line of the old file
                ' is skipped.
                For i As Integer = 0 To UBound(StrAry) - 1
                    Dim Rec() = Split(StrAry(i + 1), "=")
                    Select Case Rec(0)
                        Case "Lang"
                            toolSysRec.LangMode = Rec(1)
                        Case "SaveToSzPs"
                            toolSysRec.SaveToSizPosChecked = Rec(1)
                        Case "TrustSync"
                            toolSysRec.TrustSyncChecked = Rec(1)
                        Case "Window"
                            ' The window entry holds four comma-separated values: left, top,
                            ' width, height. A part that is not numeric leaves that field at its
                            ' default.
                            Dim Wins() As String = Split(Rec(1), ",")
                            toolSysRec.WindowPosition = New WindowPosition
                            If IsNumeric(Wins(0)) Then
                                toolSysRec.WindowPosition.Left = Wins(0)
                            End If
                            If IsNumeric(Wins(1)) Then
                                toolSysRec.WindowPosition.Top = Wins(1)
                            End If
                            If IsNumeric(Wins(2)) Then
                                toolSysRec.WindowPosition.Width = Wins(2)
                            End If
                            If IsNumeric(Wins(3)) Then
                                toolSysRec.WindowPosition.Height = Wins(3)
                            End If
                        Case "CulumnFilter"
                            ' The old format holds 22 flags, one per column starting at 潜在, and 1
                            ' makes the column visible. These flags are applied to the grid
                            ' straight away rather than stored in toolSysRec.
                            For j As Integer = 0 To 21 Step 1
                                If CDbl(Split(Rec(1), ",")(j)) = 1 Then
                                    OperatorGridView.Columns(潜在.Index + j).Visible = True
                                Else
                                    OperatorGridView.Columns(潜在.Index + j).Visible = False
                                End If
                            Next
                        Case "EventPlan"
                            toolSysRec.EventPlan = Rec(1)
                        Case Else
                    End Select
                Next
            End If
        End If
        ' A LangMode of 0 means the language was never set, so it falls back to 1. LanguageData
        ' has no usable slot 0.
        toolSysRec.LangMode = IIf(toolSysRec.LangMode = 0, 1, toolSysRec.LangMode)
        LangMode = toolSysRec.LangMode
        SaveToAppSizePos.Checked = toolSysRec.SaveToSizPosChecked
        TrustSyncSw.Checked = toolSysRec.TrustSyncChecked
        ' The saved position and size are applied only when window data was present.
        If toolSysRec.WindowPosition IsNot Nothing Then
            Me.Left = toolSysRec.WindowPosition.Left
            Me.Top = toolSysRec.WindowPosition.Top
            Me.Width = toolSysRec.WindowPosition.Width
            Me.Height = toolSysRec.WindowPosition.Height
        End If
        ' Saved visibility is matched by column name. Each name must exist in
        ' OperatorGridViewsColumnDic, whose indexer throws on an unknown key.
        For Each columnData In toolSysRec.ColumnsFilter
            Dim colIndex As Integer = OperatorGridViewsColumnDic(columnData.Key)
            OperatorGridView.Columns(colIndex).Visible = columnData.Value
        Next
        EventPlanEnableSw.Checked = toolSysRec.EventPlan
    End Sub

    Private Sub ColumnFilter(sender As Object, e As EventArgs) Handles ColumnDisplayFilter.Click
        ' Cancelling the dialog leaves the visibility of every column unchanged.
        If ColumnFilterForm.ShowDialog = DialogResult.OK Then
            Dim flg As Long = 0
            For Each checkItem In ColumnFilterForm.ColumnCheckedList.CheckedItems
                ' Each checked item sets the bit at its code. For example, codes 0 and 2 give flg
                ' = 5, which shows 潜在+0 and 潜在+2 and hides 潜在+1.
                flg = flg Or (1 << checkItem.code)
            Next
            ' Bits 0 to 23 are tested. The 24 columns must sit next to each other, starting at
            ' 潜在.
            For i As Integer = 0 To 23 Step 1
                If ((flg) And (1 << i)) > 0 Then
                    OperatorGridView.Columns(潜在.Index + i).Visible = True
                Else
                    OperatorGridView.Columns(潜在.Index + i).Visible = False
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' The rowIndex is an index into both operatorData and userOperatorLevel, so the two arrays
    ''' must be in the same order. Each call appends one row at the end of the grid.
    ''' </summary>
    Public Sub AddOperatorGridView(rowIndex As Integer)

        Dim operatorInfo As OperatorsInfo = operatorData(rowIndex)
        Dim userOperator As OperatorStatus = userOperatorLevel(rowIndex)
        Dim curUserLevel As OperatorLevel = userOperator.CurrentLevel
        Dim tarUserLevel As OperatorLevel = userOperator.TargetLevel


        OperatorGridView.Rows.Add()
        Dim ucolor As MainData.Use_Color
        ' The count already includes the new row, so the first row (count 1) uses useOddColor.
        ' Rows then alternate from there.
        If OperatorGridView.Rows.Count Mod 2 = 0 Then
            ucolor = useColor
        Else
            ucolor = useOddColor
        End If
        With OperatorGridView.Rows(OperatorGridView.Rows.Count - 1)
            .Cells(defaultSort.Index).Value = rowIndex
            .Cells(レアリティ.Index).Value = operatorInfo.Rarity
            ' Only the first four characters of the code are shown. The full code is the key for
            ' the name lookup below.
            .Cells(コード.Index).Value = Strings.Left(operatorInfo.Code, 4)
            .Cells(オペレータ.Index).Value = LanguageData(LangMode).opeNameLang.Item(operatorInfo.Code)
            ' The rarity is used directly as the slot in RarityColor, which holds slots 1 to 6.
            Dim CellBackColor As Color = ucolor.RarityColor(operatorInfo.Rarity)
            .Cells(レアリティ.Index).Style.BackColor = CellBackColor
            .Cells(コード.Index).Style.BackColor = CellBackColor
            .Cells(潜在.Index).Style.BackColor = ucolor.NormalColor
            .Cells(信頼度.Index).Style.BackColor = ucolor.NormalColor
            If operatorInfo.Paradox Then
                .Cells(逆理演算.Index).Style.BackColor = ucolor.NormalColor
            Else
                .Cells(逆理演算.Index).Style.BackColor = ucolor.NotCoveredColor
            End If
            ' For an operator with Upgrade set, these seven cells are left without values, locked
            ' and greyed. Otherwise they show the user's saved values.
            If operatorInfo.Upgrade Then
                Dim allcell() As DataGridViewCell = {.Cells(潜在.Index), .Cells(信頼度.Index), .Cells(逆理演算.Index),
                        .Cells(現在昇進.Index), .Cells(目標昇進.Index),
                        .Cells(現在レベル.Index), .Cells(目標レベル.Index)}
                For Each cell In allcell
                    With cell
                        .ReadOnly = True
                        .Style.BackColor = ucolor.NotCoveredColor
                    End With
                Next
            Else
                .Cells(潜在.Index).Value = userOperator.Potential
                .Cells(信頼度.Index).Value = userOperator.Trust
                ' The paradox value is shown only when the operator supports it. Otherwise it is
                ' False.
                .Cells(逆理演算.Index).Value = If(operatorInfo.Paradox, userOperator.Paradox, False)
                .Cells(現在昇進.Index).Value = curUserLevel.Elite
                .Cells(目標昇進.Index).Value = tarUserLevel.Elite
                .Cells(現在レベル.Index).Value = curUserLevel.Level
                .Cells(目標レベル.Index).Value = tarUserLevel.Level
                For Each cell In {.Cells(現在昇進.Index), .Cells(現在レベル.Index)}
                    cell.Style.BackColor = ucolor.CurrentColor
                Next
                For Each cell In {.Cells(目標昇進.Index), .Cells(目標レベル.Index)}
                    cell.Style.BackColor = ucolor.TargetColor
                Next
            End If
            ' Each skill, specialisation and module pair is shown only if the operator's matching
            ' Valid check passes.
            HandleSkillLevel(operatorInfo.ValidSkillLevel(), curUserLevel.Skill, tarUserLevel.Skill, ucolor, {.Cells(現在スキル.Index), .Cells(目標スキル.Index)})
            HandleSkillLevel(operatorInfo.ValidSkill1Level(), curUserLevel.Skill1, tarUserLevel.Skill1, ucolor, {.Cells(現在特化1.Index), .Cells(目標特化1.Index)})
            HandleSkillLevel(operatorInfo.ValidSkill2Level(), curUserLevel.Skill2, tarUserLevel.Skill2, ucolor, {.Cells(現在特化2.Index), .Cells(目標特化2.Index)})
            HandleSkillLevel(operatorInfo.ValidSkill3Level(), curUserLevel.Skill3, tarUserLevel.Skill3, ucolor, {.Cells(現在特化3.Index), .Cells(目標特化3.Index)})
            HandleSkillLevel(operatorInfo.ValidModuleDataX(), curUserLevel.ModuleX, tarUserLevel.ModuleX, ucolor, {.Cells(現在モジュールX.Index), .Cells(目標モジュールX.Index)})
            HandleSkillLevel(operatorInfo.ValidModuleDataY(), curUserLevel.ModuleY, tarUserLevel.ModuleY, ucolor, {.Cells(現在モジュールY.Index), .Cells(目標モジュールY.Index)})
            HandleSkillLevel(operatorInfo.ValidModuleDataD(), curUserLevel.ModuleD, tarUserLevel.ModuleD, ucolor, {.Cells(現在モジュールD.Index), .Cells(目標モジュールD.Index)})
            HandleSkillLevel(operatorInfo.ValidModuleDataA(), curUserLevel.ModuleA, tarUserLevel.ModuleA, ucolor, {.Cells(現在モジュールA.Index), .Cells(目標モジュールA.Index)})

            .Cells(グループ.Index).Value = userOperator.Group
            .Cells(グループ.Index).Style.BackColor = ucolor.CurrentColor
        End With
    End Sub

    ''' <summary>
    ''' Cells(0) is the current-value cell, and every other cell gets the target value and color.
    ''' Invalid entries are locked and greyed, and their values are not set.
    ''' </summary>
    Private Sub HandleSkillLevel(isValid As Boolean, curValue As Integer, targetValue As Integer, ucolor As MainData.Use_Color, ByRef cells() As DataGridViewCell)
        If Not isValid Then
            For Each cell In cells
                With cell
                    .ReadOnly = True
                    .Style.BackColor = ucolor.NotCoveredColor
                End With
            Next
        Else
            For Each cell In cells
                With cell
                    ' Is compares references, so only the very first cell object counts as
                    ' current.
                    .Value = If(cell Is cells(0), curValue, targetValue)
                    .Style.BackColor = If(cell Is cells(0), ucolor.CurrentColor, ucolor.TargetColor)
                End With
            Next
        End If
    End Sub

End Class
