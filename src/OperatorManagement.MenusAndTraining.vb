' Handles the main form's menu and grid actions for operators and materials. The used-materials
' report walks every operator's current levels through the cost tables and shows the totals in
' another form. Right-clicking the grid opens a page or a skill training dialog. The training path
' checks owned materials, writes the new level, subtracts the counts and runs a countdown through
' two DispatcherTimers that share NeedTime and CurrentTime. Fields set in one handler and read in
' a later one, such as SelectedCell_PageNum, SkillTrainingForm and the search cursor srchRow, link
' these steps, while other items export material counts as JSON to a browser form, start updates
' and open sharing.
Imports System.Collections.Generic
Imports System.DateTime
Imports System.Threading.Tasks
Imports System.Drawing

Partial Public Class OperatorManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Totals the materials, exp and coin every operator's current level in userOperatorLevel has
    ''' already cost, in one array indexed by material number, and hands it to Form8_UsedMaterial.
    ''' Each cost table entry is added once per level reached, so costs build up level by level; for
    ''' example Skill1 = 2 adds both Skill1Level(1) and Skill1Level(2).
    ''' </summary>
    Private Sub UsedMaterialsStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UsedMaterialsStripMenuItem.Click

        '必要素材を集計
        Dim mateForms((mateCnt - 1)) As Long

        For i = 0 To opeCnt - 1
            Dim rare As Integer = operatorData(i).Rarity
            Dim userOpeLevel As OperatorLevel = userOperatorLevel(i).CurrentLevel
            Dim exp As Long
            Dim coin As Long

            'exp,coin
            If operatorData(i).Upgrade Then
                ' An operator flagged Upgrade gets no exp or coin, but its skill and module
                ' materials below are still counted.
                exp = 0
                coin = 0
            Else
                ' Each expData(e) lookup is added as the total up to that level within elite e, so
                ' finished elites use MAXLEVEL for the rarity and only the current elite uses the
                ' actual level. Example: elite 1 at level 30 gives expData(0).Exp(MAXLEVEL(rare,
                ' 0)) + expData(1).Exp(30).
                Select Case userOpeLevel.Elite
                    Case 2
                        ' At elite 2, the exp and coin for elite 0 and elite 1 are counted in
                        ' full, up to the maximum level for this rarity. Elite 2 is counted only
                        ' up to the current level. The promotion coin is in the elite materials.
                        exp = expData(0).Exp(MAXLEVEL(rare, 0)) + expData(1).Exp(MAXLEVEL(rare, 1)) + expData(2).Exp(userOpeLevel.Level)
                        coin = expData(0).Coin(MAXLEVEL(rare, 0)) + expData(1).Coin(MAXLEVEL(rare, 1)) + expData(2).Coin(userOpeLevel.Level)
                        ' Elite 2 owes the promotion materials of both Elite(1) and Elite(2);
                        ' dictionary keys are material indexes into mateForms.
                        For Each k As KeyValuePair(Of Long, Long) In operatorData(i).Elite(1)
                            mateForms(k.Key) += k.Value
                        Next
                        For Each k As KeyValuePair(Of Long, Long) In operatorData(i).Elite(2)
                            mateForms(k.Key) += k.Value
                        Next
                    Case 1
                        exp = expData(0).Exp(MAXLEVEL(rare, 0)) + expData(1).Exp(userOpeLevel.Level)
                        coin = expData(0).Coin(MAXLEVEL(rare, 0)) + expData(1).Coin(userOpeLevel.Level)
                        ' Elite 1 owes only the first promotion's materials, and elite 0 owes
                        ' none.
                        For Each k As KeyValuePair(Of Long, Long) In operatorData(i).Elite(1)
                            mateForms(k.Key) += k.Value
                        Next
                    Case 0
                        exp = expData(0).Exp(userOpeLevel.Level)
                        coin = expData(0).Coin(userOpeLevel.Level)
                End Select
            End If

            ' Exp and coin are kept in the same array as items, at the slots mateNameIndex gives
            ' for those two names.
            mateForms(mateNameIndex(経験値)) += exp
            mateForms(mateNameIndex(龍門幣)) += coin

            'Skill
            For j = 2 To userOpeLevel.Skill
                ' The general skill level starts at 1 at no cost, so the loop begins at cost table
                ' 2 and a Skill of 1 adds nothing.
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).SkillLevel(j)
                    mateForms(k.Key) += k.Value
                Next
            Next

            ' Skill1, Skill2 and Skill3 costs start at level 1, so a value of 0 skips its loop.
            For j = 1 To userOpeLevel.Skill1
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).Skill1Level(j)
                    mateForms(k.Key) += k.Value
                Next
            Next

            For j = 1 To userOpeLevel.Skill2
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).Skill2Level(j)
                    mateForms(k.Key) += k.Value
                Next
            Next

            For j = 1 To userOpeLevel.Skill3
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).Skill3Level(j)
                    mateForms(k.Key) += k.Value
                Next
            Next

            'Module
            For j = 1 To userOpeLevel.ModuleX
                ' The four module tracks work the same way, each from level 1 up to its current
                ' value.
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).ModuleDataX(j)
                    mateForms(k.Key) += k.Value
                Next
            Next
            For j = 1 To userOpeLevel.ModuleY
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).ModuleDataY(j)
                    mateForms(k.Key) += k.Value
                Next
            Next
            For j = 1 To userOpeLevel.ModuleD
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).ModuleDataD(j)
                    mateForms(k.Key) += k.Value
                Next
            Next
            For j = 1 To userOpeLevel.ModuleA
                For Each k As KeyValuePair(Of Long, Long) In operatorData(i).ModuleDataA(j)
                    mateForms(k.Key) += k.Value
                Next
            Next

        Next

        '画面表示
        Dim SelectedForm As New Form8_UsedMaterial(Me)
        SelectedForm.ShowForm(mateForms)
        SelectedForm.Activate()


    End Sub

    ''' <summary>
    ''' Adds every count in dic to tgt at the index given by its key; a cost table of Nothing adds
    ''' nothing, so a level without one is allowed.
    ''' </summary>
    Private Sub IncreaseMaterialCount(ByRef dic As Dictionary(Of Long, Long), ByRef tgt() As Long)

        If dic Is Nothing Then Exit Sub

        For Each k As KeyValuePair(Of Long, Long) In dic
            tgt(k.Key) += k.Value
        Next

    End Sub

    '---------- ソートマスタ ---------------
    Private Enum FilterIndex
        ''' <summary>
        ''' Values are positions 0 to 12 in order and MAX equals their count.
        ''' </summary>
        RARITY = 0       '星数
        BYUSE = 1        '使用
        RACE = 2           '種族
        PLACE = 3        '配置
        POSSE = 4        '所属国有
        NOT_POSSE = 5    '所属国無し
        IMPLE = 6        '実装済み
        NOT_IMPLE = 7    '実装予定
        ACOMP = 8        '設定済み
        NOT_ACOMP = 9    '未設定
        SEX = 10         '性別
        FACTION = 11    '所属組織
        IMPLEDATE = 12    '実装日
        MAX = 13
    End Enum

    ''' <summary>
    ''' Holds one value for each level field OperatorLevel also has, each paired with a Boolean flag
    ''' of the same name.
    ''' </summary>
    Public Structure StInputBulk
        Dim Elite As Long
        Dim Level As Long
        Dim Skill As Long
        Dim Skill1 As Long
        Dim Skill2 As Long
        Dim Skill3 As Long
        Dim ModuleX As Long
        Dim ModuleY As Long
        Dim ModuleD As Long
        Dim ModuleA As Long
        Dim EliteValidFlg As Boolean
        Dim LevelValidFlg As Boolean
        Dim SkillValidFlg As Boolean
        Dim Skill1ValidFlg As Boolean
        Dim Skill2ValidFlg As Boolean
        Dim Skill3ValidFlg As Boolean
        Dim ModuleXValidFlg As Boolean
        Dim ModuleYValidFlg As Boolean
        Dim ModuleDValidFlg As Boolean
        Dim ModuleAValidFlg As Boolean
    End Structure


    Private Sub SaveToAppSizePos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToAppSizePos.Click

        Me.SaveToAppSizePos.Checked = Not (Me.SaveToAppSizePos.Checked)

    End Sub

    Private Sub TrustSyncSw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrustSyncSw.Click

        Me.TrustSyncSw.Checked = Not (Me.TrustSyncSw.Checked)

    End Sub

    ''' <summary>
    ''' GridView内でマウスクリックされた場合
    ''' </summary>
    Private Sub OperatorGridView_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles OperatorGridView.CellMouseClick
        ' Header clicks have row index -1 and no operator, so they are ignored. The operator
        ' number is read from the defaultSort column of the clicked row, so it stays right after
        ' the grid is re-sorted.
        If e.RowIndex = -1 Then Exit Sub
        Dim op_no As Long = OperatorGridView.Rows(e.RowIndex).Cells(defaultSort.Index).Value

        'パラドックスセルをクリックした場合、値チェンジ
        If {逆理演算.Index}.Contains(e.ColumnIndex) AndAlso Not operatorData(op_no).Upgrade _
            AndAlso operatorData(op_no).Paradox Then
            ' The Paradox cell toggles only for an operator that has one and is not flagged
            ' Upgrade; the new value is copied into userOperatorLevel so grid and user data agree.
            ' This runs for left and right clicks alike.
            OperatorGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not OperatorGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            userOperatorLevel(op_no).Paradox = CBool(OperatorGridView.Rows(e.RowIndex).Cells(逆理演算.Index).Value)
        End If

        '右クリックメニュー表示
        If e.Button = MouseButtons.Right Then
            ' The cursor is converted to form coordinates because the menu is shown relative to
            ' Me.
            Dim mousePosn As Point = Me.PointToClient(MousePosition)

            Dim outmenu As New ContextMenuStrip()
            If {オペレータ.Index}.Contains(e.ColumnIndex) Then
                Dim openWiki As New System.Windows.Forms.ToolStripMenuItem("Arknights wiki JP Page")
                AddHandler openWiki.Click, AddressOf OperatorGridView_ContextMenuClick_Page
                outmenu.Items.Add(openWiki)
                ' The page number is kept in SelectedCell_PageNum for the menu's click handler,
                ' which runs later; with no page the menu is not shown.
                SelectedCell_PageNum = operatorData(op_no).Page
                If SelectedCell_PageNum IsNot Nothing Then
                    outmenu.Show(Me, mousePosn)
                End If
            End If

            If {現在特化1.Index, 目標特化1.Index, 現在特化2.Index, 目標特化2.Index, 現在特化3.Index, 目標特化3.Index}.Contains(e.ColumnIndex) Then
                ' Current and target columns of the same skill lead to the same choice: its name,
                ' whether it has training levels, its number 1 to 3 and the user's current level
                ' for it.
                Dim openName As String = ""
                Dim validflg As Boolean = False
                Dim skno As Short = 0
                Dim userLv As Short = 0
                Select Case e.ColumnIndex
                    Case 現在特化1.Index, 目標特化1.Index
                        openName = "Skill 1"
                        validflg = operatorData(op_no).ValidSkill1Level
                        skno = 1
                        userLv = userOperatorLevel(op_no).CurrentLevel.Skill1
                    Case 現在特化2.Index, 目標特化2.Index
                        openName = "Skill 2"
                        validflg = operatorData(op_no).ValidSkill2Level
                        skno = 2
                        userLv = userOperatorLevel(op_no).CurrentLevel.Skill2
                    Case 現在特化3.Index, 目標特化3.Index
                        openName = "Skill 3"
                        validflg = operatorData(op_no).ValidSkill3Level
                        skno = 3
                        userLv = userOperatorLevel(op_no).CurrentLevel.Skill3
                End Select

                If validflg Then
                    Dim openTR As New System.Windows.Forms.ToolStripMenuItem($"{openName} Training")
                    AddHandler openTR.Click, AddressOf OperatorGridView_ContextMenuClick_Training

                    'Form13 Create
                    outmenu.Items.Add(openTR)
                    ' The previous SkillTrainingForm is disposed and a new one built for this
                    ' operator and skill before the menu appears, so the Training click handler,
                    ' which only calls ShowDialog, works on the cell last right-clicked.
                    SkillTrainingForm.Dispose()
                    SkillTrainingForm = New Form13_SkillTraining(operatorData(op_no).Code _
                                                                 , LanguageData(LangMode).opeNameLang(operatorData(op_no).Code) _
                                                                 , skno, userLv)
                    outmenu.Show(Me, mousePosn)
                End If
            End If

        End If

    End Sub


    Private Sub OperatorGridView_ContextMenuClick_Page(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If SelectedCell_PageNum IsNot Nothing Then
            Dim targetURL = $"https://wiki3.jp/arknightsjp/page/{SelectedCell_PageNum}"
            Dim WebBrowserForm As New Form_Browser(targetURL, "")
            WebBrowserForm.Show()
        End If
    End Sub

    Private Sub OperatorGridView_ContextMenuClick_Training(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only an OK result changes anything. The operator is found again from the form's Code
        ' through opeCodeNo, and the chosen level is the list index plus one, so index 0 is level
        ' 1.
        If SkillTrainingForm.ShowDialog() = DialogResult.OK Then

            '選択されたスキルLvに必要な素材数を集計
            Dim UsedMateData((mateCnt - 1)) As Long
            With SkillTrainingForm
                Dim selectedOpeNo As Short = opeCodeNo(.Code)
                Dim userOpeLevel As OperatorLevel = userOperatorLevel(selectedOpeNo).CurrentLevel
                Dim userSkillLevel As Integer = .SkillLevelSelect.SelectedIndex + 1

                ' Only the chosen level's own cost table is counted, not the levels below it.
                Select Case .SkillSelect.SelectedIndex
                    Case 0 'Skill 1
                        IncreaseMaterialCount(operatorData(selectedOpeNo).Skill1Level(userSkillLevel), UsedMateData)
                    Case 1 'Skill 2
                        IncreaseMaterialCount(operatorData(selectedOpeNo).Skill2Level(userSkillLevel), UsedMateData)
                    Case 2 'Skill 3
                        IncreaseMaterialCount(operatorData(selectedOpeNo).Skill3Level(userSkillLevel), UsedMateData)
                End Select

                '必要素材数が使用可能数より少ない場合に反映、それ以外は何もしない
                Dim SkillTrainingFlg As Boolean = True
                For i = 0 To mateCnt - 1
                    ' Row i of MaterialGridView must be material i, since the owned count is read
                    ' by the same index. Training goes ahead only if each needed material is at
                    ' most the owned count; materials with a need of 0 are not checked.
                    If UsedMateData(i) > 0 AndAlso Not UsedMateData(i) <= MaterialGridView.Rows(i).Cells(所持数.Index).Value Then
                        SkillTrainingFlg = False
                        Exit For
                    End If
                Next

                If SkillTrainingFlg Then
                    '## 通常 ## 
                    'ユーザ情報のスキルレベルに反映
                    Select Case .SkillSelect.SelectedIndex
                        Case 0 'Skill 1
                            userOperatorLevel(selectedOpeNo).CurrentLevel.Skill1 = userSkillLevel
                        Case 1 'Skill 2
                            userOperatorLevel(selectedOpeNo).CurrentLevel.Skill2 = userSkillLevel
                        Case 2 'Skill 3
                            userOperatorLevel(selectedOpeNo).CurrentLevel.Skill3 = userSkillLevel
                    End Select
                    '所持数を減らす
                    Dim tmpCnt As Long
                    For i = 0 To mateCnt - 1
                        tmpCnt = MaterialGridView.Rows(i).Cells(所持数.Index).Value
                        ' The owned count is written back as text with thousands separators, the
                        ' same form the JSON export below strips commas from.
                        MaterialGridView.Rows(i).Cells(所持数.Index).Value = $"{tmpCnt - UsedMateData(i):#,0}"
                    Next
                    ' The grids and group totals are refreshed after the counts change and before
                    ' the timer starts.
                    Call OpeView_Update()
                    Call CalcGroupChanged()
                    '特訓時間・特訓完了予定時刻を入力時刻より算出
                    Dim bump As Double = 0
                    ' Base hours are 8, 16 and 24 for levels 1, 2 and 3, divided by 1 plus the
                    ' user's input percent plus 5 percent. Example: level 2 with input 30 gives 16
                    ' / 1.35, about 11.85 hours.
                    Select Case userSkillLevel
                        Case 1 : bump = 8 : Case 2 : bump = 16 : Case 3 : bump = 24
                    End Select
                    Dim TimeWork As Double
                    TimeWork = bump / (1 + (Int(.UserInput.Text) / 100 + 5 / 100))
                    ' NeedTime keeps the full length for the progress bar while CurrentTime counts
                    ' down from it.
                    NeedTime = TimeSpan.FromHours(TimeWork)
                    CurrentTime = NeedTime
                    Dim WorkTim As DateTime = DateTime.Now + NeedTime
                    Dim SchTim As String = $"→{WorkTim:MM/dd HH:mm:ss}"
                    ScheduleTime.Text = SchTim

                    ' Any running countdown and any pending one-minute hide timer are stopped
                    ' first, so an earlier training cannot keep ticking or hide this new display.
                    TrainingTimer?.Stop()
                    EndTrainingTimer?.Stop()
                    ' A DispatcherTimer ticks on the thread that created it, here the UI thread,
                    ' so the tick handlers can set controls directly.
                    Dim DispatcherTimer = New System.Windows.Threading.DispatcherTimer()
                    TrainingTimer = DispatcherTimer
                    DispatcherTimer.Interval = TimeSpan.FromSeconds(1)
                    AddHandler DispatcherTimer.Tick, AddressOf OnTickForTraining
                    DispatcherTimer.Start()

                End If

            End With
        End If
    End Sub

    Private Sub OnTickForTraining(ByVal sender As Object, ByVal e As EventArgs)

        '計算時間を確定
        CurrentTime = CurrentTime.Subtract(TimeSpan.FromSeconds(1))

        ' At zero the timer stops itself, shows Done with full progress, and hands off to a
        ' one-minute timer that hides the display.
        If CurrentTime.TotalSeconds <= 0 Then
            'カウント終了

            'タイマーを停止させる
            DirectCast(sender, System.Windows.Threading.DispatcherTimer).Stop()

            DoneTime.Text = "Done!"
            TrainingProgress.Value = 100

            '1分後に再確認
            Dim DispatcherTimer = New System.Windows.Threading.DispatcherTimer()
            EndTrainingTimer = DispatcherTimer
            DispatcherTimer.Interval = TimeSpan.FromMinutes(1)
            AddHandler DispatcherTimer.Tick, AddressOf OnTickForEndTraining
            DispatcherTimer.Start()

            Exit Sub
        End If

        '完了推定時刻を表示
        Dim DoneTimeStr As String = String.Format("{0}:{1:D2}:{2:D2}", CurrentTime.Hours, CurrentTime.Minutes, CurrentTime.Seconds)
        DoneTime.Text = DoneTimeStr
        DoneTime.Visible = True
        ScheduleTime.Visible = True

        'プログレスバー表示
        TrainingProgress.Value = (1 - (CurrentTime.TotalHours / NeedTime.TotalHours)) * 100
        TrainingProgress.Visible = True

    End Sub

    Private Sub OnTickForEndTraining(ByVal sender As Object, ByVal e As EventArgs)

        'タイマーを停止させる
        DirectCast(sender, System.Windows.Threading.DispatcherTimer).Stop()

        ' One minute after Done the display is hidden and both times reset to zero, ready for the
        ' next training.
        DoneTime.Visible = False
        ScheduleTime.Visible = False
        TrainingProgress.Visible = False
        NeedTime = New TimeSpan(0, 0, 0)
        CurrentTime = NeedTime

    End Sub


    Private Sub Event_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub OperatorNameSearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OperatorNameSearchToolStripMenuItem.Click

        'オペレータ検索フォームを起動
        Dim SearchNameForm As New Form12_OpeNameSearch(Me)
        SearchNameForm.Show()

    End Sub


    Public Sub OperatorNameSearch(ByVal text As String)

        ' Search runs from srchRow, the row after the previous hit, so repeated calls with the
        ' same text step through every match. A hit is selected and scrolled into view with the
        ' row above it shown as well.
        Dim foundFlg As Boolean = False
        For i = srchRow To OperatorGridView.Rows.Count - 1
            If CStr(OperatorGridView.Rows.Item(i).Cells(オペレータ.Index).Value).Contains(text) Then
                foundFlg = True
                OperatorGridView.ClearSelection()
                OperatorGridView.Rows.Item(i).Cells(オペレータ.Index).Selected = True
                If i > 0 Then
                    OperatorGridView.FirstDisplayedScrollingRowIndex = i - 1
                Else
                    OperatorGridView.FirstDisplayedScrollingRowIndex = i
                End If
                srchRow = i + 1
                Exit For
            End If
        Next i

        ' A pass to the end without a hit resets the cursor, so the next call starts from the top;
        ' this call itself does not wrap around.
        If Not foundFlg Then
            '見つからなかった場合は、最初の行からを検索対象とする
            srchRow = 0
        End If


    End Sub

    Public Sub OperatorNameSearchInit()

        ' Lets the next search start at the first row.
        srchRow = 0

    End Sub

    Private Sub ColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColorToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' Darkens a colour by clearing the low hex digit of each red, green and blue byte and forcing
    ''' alpha to FF. origin must print as eight hex digits, as an ARGB value with alpha set does.
    ''' Example: &amp;HFF12AB7C gives &amp;HFF10A070.
    ''' </summary>
    Private Function CalcColorHEX_dark(ByVal origin As Integer) As Integer

        '一桁を強制的に0にする
        Dim hex As String = origin.ToString("X2")
        Dim ansHex As String = "FF"
        Dim outHex As Integer
        For cnt As Integer = 2 To 7 Step 2
            outHex = Convert.ToInt32(hex.Substring(cnt, 2), 16)
            outHex = outHex And Convert.ToInt32("F0", 16)
            ansHex = ansHex & outHex.ToString("X2")
        Next

        Return Convert.ToInt32(ansHex, 16)

    End Function

    ''' <summary>
    ''' メニューより更新確認実施
    ''' </summary>
    Private Sub AllUpdateStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateCheckToolStripMenuItem.Click
        ' Each update menu item passes its own mode number with False to UpdateCheckSetUp, then
        ' starts the updater without waiting.
        UpdateCheckSetUp(0, False)
        NonWaitUpdate()
    End Sub
    Private Sub MainToolUpdateStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainToolToolStripMenuItem.Click
        UpdateCheckSetUp(1, False)
        NonWaitUpdate()
    End Sub
    Private Sub InputDataUpdateStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputDataToolStripMenuItem.Click
        UpdateCheckSetUp(2, False)
        NonWaitUpdate()
    End Sub
    Private Sub APManageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles APManageToolStripMenuItem.Click
        APManageToolStripMenuItem.Checked = Not (APManageToolStripMenuItem.Checked)
    End Sub

    Private Sub PenguinStatisticsPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PenguinStatisticsPageToolStripMenuItem.Click

        '所持している素材のJSONファイルデータを生成して、値を引き渡してからWebBrowser起動
        Dim JsonData As String = "{""@type"":""@penguin-statistics/planner/config"",""items"":["
        ' One JSON item is built for each material whose ID is above 10000, with owned and needed
        ' counts from the grid, their thousands separators removed so they read as numbers.
        For i As Long = 0 To mateCnt - 1
            If mateData(i).ID > 10000 Then
                Dim haveData As String = ",""have"":" & Replace(MaterialGridView.Rows(i).Cells(所持数.Index).Value, ",", "")
                Dim needData As String = ",""need"":" & Replace(MaterialGridView.Rows(i).Cells(必要数.Index).Value, ",", "")
                Dim tempData As String = "{""id"":""" & CStr(mateData(i).ID) & """" & haveData & needData & "},"
                JsonData += tempData
            End If
        Next
        ' Every item ends in a comma, so the last character is cut before the closing bracket and
        ' the fixed options are appended.
        JsonData = Strings.Left(JsonData, Len(JsonData) - 1) _
            & "],""options"":{""byProduct"":false,""requireExp"":false,""requireLmb"":false},""excludes"":[]}"

        Dim targetURL = "https://penguin-stats.io/planner"

        ' The JSON is passed to Form_Browser with the address; the other browser openings pass an
        ' empty string.
        Dim WebBrowserForm As New Form_Browser(targetURL, JsonData)
        WebBrowserForm.Show()

    End Sub

    Private Sub ArknightsToolBoxdepotToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArknightsToolBoxdepotToolStripMenuItem.Click

        Dim targetURL = "https://arkn.lolicon.app/#/depot"

        Dim WebBrowserForm As New Form_Browser(targetURL, "")
        WebBrowserForm.Show()
        ' AnalysisDepot is called right after Show, on the form already on screen.
        WebBrowserForm.AnalysisDepot()

    End Sub

    Private Sub SharingOfTrainingLebelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SharingOfTrainingLebelToolStripMenuItem.Click

        ' User data is written out before the share form opens.
        UserDataOutput()

        Dim ExportToShareForm As New Form14_ShareForm()
        ExportToShareForm.Show()

    End Sub

    Private Async Sub NonWaitUpdate()

        ' StartProcess runs on a thread pool thread, so the menu click returns at once; as an
        ' Async Sub it gives the caller nothing to wait on.
        Await Task.Run(Sub() StartProcess(Config.Anomupdater))

    End Sub

End Class
