Imports System.Drawing
Imports Arknights_GlowObjective

''' <summary>
''' Jobs of the main window (2-11, 23-26, 28), each through the form's own handlers on the sample
''' data. Rows: 0 Mira (A001, ☆6), 1 Mira Alter (A001_1, upgrade), 2 Kest (A002, ☆5, alternate of
''' A005), 3 Rune (A003, ☆4), 4 Tobi (A004, ☆3), 5 Kest Shade (A005), 6 Pom (A006, ☆2).
''' Material rows: 0-3 EXP items, 4 EXP total, 5 coin, 8 Ore Block, 16 Crystal Core.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Returns the raw cell value, so asserts must match its type: numeric columns hold Short
    ''' (hence literals such as 45S), while text columns hold String, and a Short compared to an
    ''' Integer is not equal.
    ''' </summary>
    Private Shared Function Cell(form As OperatorManagement, row As Integer, column As String) As Object
        Return form.OperatorGridView.Rows(row).Cells(column).Value
    End Function

    ''' <summary>
    ''' Reads the material grid the same way; these cells hold formatted strings such as "12,000" or
    ''' "100%".
    ''' </summary>
    Private Shared Function Mate(form As OperatorManagement, row As Integer, column As String) As Object
        Return form.MaterialGridView.Rows(row).Cells(column).Value
    End Function

    ''' <summary>
    ''' Joins the displayed operator names in grid order, which makes filter and sort results one
    ''' comparable string.
    ''' </summary>
    Private Shared Function Names(form As OperatorManagement) As String
        Return String.Join(",", form.OperatorGridView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("オペレータ").Value)))
    End Function

    ''' <summary>
    ''' Each edit goes through TypeIntoCell on a fresh form, so the clamps and recalculations seen
    ''' here come from the grid's own edit handlers.
    ''' </summary>
    <Fact>
    Public Sub EditOperator_ClampsStoresAndRecomputesNeedsAndRates()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     ' ☆4 at elite 0 caps at level 45.
                     TypeIntoCell(g, 3, "現在レベル", "99")
                     Assert.Equal(45S, Cell(form, 3, "現在レベル"))
                     ' Target elite 1 needs 2 Ore Block: the tooltip and the material grid follow.
                     TypeIntoCell(g, 3, "目標昇進", "1")
                     Assert.Contains("Ore Block : 2", g.Rows(3).Cells("オペレータ").ToolTipText)
                     Assert.Equal("2", Mate(form, 8, "必要数"))
                     ' The remainder is stock less need; with the 1,500 typed later it reads
                     ' 1,498, and here 98 is what stays after the 2 needed.
                     Assert.Equal("98", Mate(form, 8, "余り"))
                     ' A target below the current value is raised to it.
                     TypeIntoCell(g, 3, "現在スキル", "4")
                     TypeIntoCell(g, 3, "目標スキル", "2")
                     Assert.Equal(4S, Cell(form, 3, "目標スキル"))
                     ' Modules cap at 3.
                     TypeIntoCell(g, 3, "目標モジュールY", "5")
                     Assert.Equal(3S, Cell(form, 3, "目標モジュールY"))
                     ' Elite back to 0 brings skill 7 down to that elite's cap of 4.
                     TypeIntoCell(g, 0, "現在昇進", "1")
                     TypeIntoCell(g, 0, "現在スキル", "7")
                     TypeIntoCell(g, 0, "現在昇進", "0")
                     Assert.Equal(4S, Cell(form, 0, "現在スキル"))
                     ' Potential makes the operator owned; group is kept.
                     TypeIntoCell(g, 0, "潜在", "3")
                     TypeIntoCell(g, 0, "グループ", "B")
                     Assert.Equal("1", form.PossessionCount.Text)
                     Assert.Equal("B", Cell(form, 0, "グループ"))
                     ' The rate is shown as a bare number without a percent sign, and it changes
                     ' once row 0 counts as owned.
                     Assert.Equal("20", form.GrobalRate.Text)
                 End Sub)
    End Sub

    ''' <summary>
    ''' Trust is stored as text without thousands separators, and only the sync switch copies it to
    ''' the alternate row.
    ''' </summary>
    <Fact>
    Public Sub TrustAndParadox_CommasStrippedSyncToAlternateAndClickFlips()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     TypeIntoCell(g, 2, "信頼度", "1,500")
                     Assert.Equal("1500", Cell(form, 2, "信頼度"))
                     ' Before the switch is on, the alternate row's trust cell stays empty even
                     ' though row 2 changed.
                     Assert.True(String.IsNullOrEmpty(Cell(form, 5, "信頼度")))
                     form.TrustSyncSw.PerformClick()
                     TypeIntoCell(g, 2, "信頼度", "2,000")
                     Assert.Equal("2000", Cell(form, 5, "信頼度"))
                     ' Paradox flips only for an operator that has one.
                     RaiseCellClick(g, 0, "逆理演算")
                     ' A click alone toggles the value; row 0 goes from unset to True while row 2
                     ' stays False.
                     Assert.Equal(True, Cell(form, 0, "逆理演算"))
                     RaiseCellClick(g, 2, "逆理演算")
                     Assert.Equal(False, Cell(form, 2, "逆理演算"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Stock cells are shown with separators, ratios are clamped to 100%, and the EXP total row is
    ''' recomputed from the four EXP rows.
    ''' </summary>
    <Fact>
    Public Sub EditMaterial_NormalisesStockAndRatioAndSumsExp()
        AppFolder.Run(Sub(folder, form)
                     Dim m = form.MaterialGridView
                     TypeIntoCell(m, 0, "所持数", "12000")
                     Assert.Equal("12,000", Mate(form, 0, "所持数"))
                     ' 12000*2000 + 100*1000 + 100*400 + 100*200
                     Assert.Equal("24,160,000", Mate(form, 4, "所持数"))
                     TypeIntoCell(m, 8, "加工割合", "150%")
                     Assert.Equal("100%", Mate(form, 8, "加工割合"))
                     ' A material that can't be crafted keeps its ratio as typed.
                     TypeIntoCell(form.OperatorGridView, 3, "目標昇進", "1")
                     ' Text that is not a plain number reaches the handler as typed, also in a fresh cell.
                     TypeIntoCell(m, 8, "所持数", "1,500")
                     ' The separators in "1,500" do not stop it being read as 1500; the remainder
                     ' then follows as 1,500 less the 2 needed.
                     Assert.Equal("1,500", Mate(form, 8, "所持数"))
                     Assert.Equal("1,498", Mate(form, 8, "余り"))
                     TypeIntoCell(m, 8, "所持数", "abc")
                     ' Text that is not a number is stored as 0.
                     Assert.Equal("0", Mate(form, 8, "所持数"))
                     ' 2 Ore Block short, crafted at 100% from 8 Ore Chunk.
                     Assert.Equal("0", Mate(form, 8, "不足数"))
                     ' Each Ore Block short takes 4 Ore Chunk here, so 2 short becomes 8 reflected
                     ' on row 7 and leaves 92 in that row's remainder.
                     Assert.Equal("8", Mate(form, 7, "加工反映"))
                     Assert.Equal("92", Mate(form, 7, "余り"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Both switches are toggled through Checked, and the need on row 8 shows whether Rune's elite
    ''' 1 target is counted.
    ''' </summary>
    <Fact>
    Public Sub CalculationSwitches_GreyOutAndLeaveOutOperators()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     TypeIntoCell(g, 3, "目標昇進", "1")
                     Assert.Equal("2", Mate(form, 8, "必要数"))
                     ' Rune has no global date: out with NotGlobalAlready.
                     form.NotGlobalAlready.Checked = True
                     Assert.Equal("0", Mate(form, 8, "必要数"))
                     ' The bitwise AND clears the low four bits of each colour channel, so a back
                     ' colour that only slightly differs from DarkGray still compares equal.
                     Assert.Equal(Color.DarkGray.ToArgb() And &HFFF0F0F0, g.Rows(3).Cells("オペレータ").Style.BackColor.ToArgb() And &HFFF0F0F0)
                     form.NotGlobalAlready.Checked = False
                     ' Not owned (potential 0): out with NotPossessionSW, back in once owned.
                     form.NotPossessionSW.Checked = True
                     Assert.Equal("0", Mate(form, 8, "必要数"))
                     ' Typing potential 1 makes Rune owned, which brings her need back in while
                     ' NotPossessionSW is still on.
                     TypeIntoCell(g, 3, "潜在", "1")
                     Assert.Equal("2", Mate(form, 8, "必要数"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' The filter dialog is answered through AnswerDialogs, which fills its lists and closes it
    ''' with OK before PerformClick returns.
    ''' </summary>
    <Fact>
    Public Sub Filter_SeveralCategoriesAtOnce_ThenReset()
        AppFolder.Run(Sub(folder, form)
                     Using AnswerDialogs(Sub(f)
                                             Dim filter = DirectCast(f, Form5_Filter)
                                             ' ☆5 and ☆6 ...
                                             For i = 0 To filter.RarityCheckList.Items.Count - 1
                                                 ' Items are matched by their Code rather than their
                                                 ' position, so the order of the rarity list does not
                                                 ' matter here.
                                                 If {"5", "6"}.Contains(CType(filter.RarityCheckList.Items(i), Form5_Filter.CustomListItem).Code) Then filter.RarityCheckList.SetItemChecked(i, True)
                                             Next
                                             ' ... and male (sex 1)
                                             filter.SexCheckList.SetItemChecked(1, True)
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
                         form.OperatorFilterButton.PerformClick()
                     End Using
                     ' Categories combine so that a row must match all of them: Kest is ☆5 but is
                     ' left out, while Mira Alter is kept.
                     Assert.Equal("Mira,Mira Alter,Kest Shade", Names(form))
                     form.FilterResetButton.PerformClick()
                     Assert.Equal(7, form.OperatorGridView.Rows.Count)
                     ' Both options of one pair keep every operator, whichever state it is in.
                     For Each pair As Func(Of Form5_Filter, CheckedListBox) In {Function(x As Form5_Filter) x.PossessionCheckedList, Function(x As Form5_Filter) x.ImpleCheckedList, Function(x As Form5_Filter) x.AcompCheckedList}
                         Using AnswerDialogs(Sub(f)
                                                 pair(DirectCast(f, Form5_Filter)).SetItemChecked(0, True)
                                                 pair(DirectCast(f, Form5_Filter)).SetItemChecked(1, True)
                                                 f.DialogResult = DialogResult.OK
                                             End Sub)
                             form.OperatorFilterButton.PerformClick()
                         End Using
                         Assert.Equal(7, form.OperatorGridView.Rows.Count)
                         ' The reset after each pair keeps one pair's filter from carrying into
                         ' the next pass.
                         form.FilterResetButton.PerformClick()
                     Next
                 End Sub)
    End Sub

    ''' <summary>
    ''' The group is set on Mira and only C is chosen, so Rune's target stays in her row but stops
    ''' counting.
    ''' </summary>
    <Fact>
    Public Sub GroupSelect_KeepsOnlyChosenGroupsAndTheirNeeds()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     TypeIntoCell(g, 3, "目標昇進", "1")
                     TypeIntoCell(g, 0, "グループ", "C")
                     Using AnswerDialogs(Sub(f)
                                             Dim gs = DirectCast(f, Form11_GroupSelect)
                                             ' The item is found by its text because the position
                                             ' of "C" in the list depends on which groups exist.
                                             gs.GroupCheckedList.SetItemChecked(gs.GroupCheckedList.Items.IndexOf("C"), True)
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
                         form.GroupSelect.PerformClick()
                     End Using
                     Assert.Equal("Mira", Names(form))
                     ' Rune is not in group C, so her need is left out.
                     Assert.Equal("0", Mate(form, 8, "必要数"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Sort_GroupKeepsDashLastAndEliteLevelHighestFirst_ResetRestoresOrder()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     TypeIntoCell(g, 4, "グループ", "B")
                     TypeIntoCell(g, 6, "グループ", "A")
                     g.Sort(g.Columns("グループ"), ComponentModel.ListSortDirection.Descending)
                     ' Tobi (B) and Pom (A) lead in both directions, so rows without a group stay
                     ' after the grouped ones.
                     Assert.StartsWith("Tobi,Pom,", Names(form))
                     g.Sort(g.Columns("グループ"), ComponentModel.ListSortDirection.Ascending)
                     Assert.StartsWith("Pom,Tobi,", Names(form))
                     form.SortResetButton.PerformClick()
                     TypeIntoCell(g, 3, "現在昇進", "1")
                     TypeIntoCell(g, 2, "現在レベル", "40")
                     g.Sort(g.Columns("現在レベル"), ComponentModel.ListSortDirection.Ascending)
                     ' Even with Ascending, Rune at elite 1 leads and Kest at level 40 comes next,
                     ' so elite and level sort highest first.
                     Assert.Equal("Rune,Kest,Mira,Tobi,Kest Shade,Pom,Mira Alter", Names(form))
                     form.SortResetButton.PerformClick()
                     ' The reset brings back the load order, which is the row order listed for the
                     ' sample data.
                     Assert.Equal("Mira,Mira Alter,Kest,Rune,Tobi,Kest Shade,Pom", Names(form))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Opens the bulk target dialog, lets the caller fill it, then confirms with OK so the values
    ''' are applied.
    ''' </summary>
    Private Shared Sub Bulk(form As OperatorManagement, fill As Action(Of Form3_TargetInput))
        Using AnswerDialogs(Sub(f)
                                Dim t = DirectCast(f, Form3_TargetInput)
                                fill(t)
                                f.DialogResult = DialogResult.OK
                            End Sub)
            form.TargetBulk.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub BulkTargets_SetChosenFieldsOfChosenRarities_OnTargetOrCurrent()
        AppFolder.Run(Sub(folder, form)
                     ' Targets of ☆4-☆6: elite 2 level 90 (clamped per rarity), skill 7.
                     Bulk(form, Sub(t)
                                    ' Index 3 is ☆4 and index 2 is ☆3, so each index is one less
                                    ' than its rarity; EndRare is left at its default.
                                    t.StartRare.SelectedIndex = 3
                                    t.Skill1ValidCkeck.Checked = False
                                End Sub)
                     Assert.Equal(2S, Cell(form, 0, "目標昇進"))
                     Assert.Equal(90S, Cell(form, 0, "目標レベル"))
                     ' The same elite 2 level 90 request ends at 70 for Rune's ☆4, because each
                     ' rarity caps it.
                     Assert.Equal(70S, Cell(form, 3, "目標レベル"))
                     Assert.Equal(0S, Cell(form, 0, "目標特化1"))
                     ' Tobi is ☆3, below the chosen range, so his target level stays at 1.
                     Assert.Equal(1S, Cell(form, 4, "目標レベル"))
                     Assert.Contains("Crystal Core", form.OperatorGridView.Rows(0).Cells("オペレータ").ToolTipText)
                     ' Current levels of ☆3 only: elite capped at 1.
                     Bulk(form, Sub(t)
                                    t.StartRare.SelectedIndex = 2
                                    t.EndRare.SelectedIndex = 2
                                    ' CurrentCheck sends the values to the current columns instead
                                    ' of the targets.
                                    t.CurrentCheck.Checked = True
                                End Sub)
                     Assert.Equal(1S, Cell(form, 4, "現在昇進"))
                     ' Rune is ☆4, outside the ☆3-only range, so her current elite stays 0.
                     Assert.Equal(0S, Cell(form, 3, "現在昇進"))
                     ' With a filter on, the rows shown are set.
                     Using AnswerDialogs(Sub(f)
                                             Dim filter = DirectCast(f, Form5_Filter)
                                             filter.RarityCheckList.SetItemChecked(filter.RarityCheckList.Items.Count - 1, True)
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
                         form.OperatorFilterButton.PerformClick()
                     End Using
                     Bulk(form, Sub(t) t.StartRare.SelectedIndex = 0)
                     Assert.Equal("Pom", Names(form))
                     ' Row 0 here is the filtered view's first row, which is Pom, not Mira.
                     Assert.Equal(30S, Cell(form, 0, "目標レベル"))
                     ' Text that is not a number becomes the box's minimum when focus leaves it.
                     Dim minimums As New List(Of String)
                     Using AnswerDialogs(Sub(f)
                                             Dim t = DirectCast(f, Form3_TargetInput)
                                             For Each box In {t.TgtElite, t.TgtLevel, t.TgtSkill, t.TgtSkill1, t.TgtModuleX}
                                                 box.Text = "abc"
                                                 ' OnLostFocus is protected, so it is invoked by
                                                 ' reflection; this runs the leave-focus check
                                                 ' without giving the box real focus.
                                                 GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
                                                 minimums.Add(box.Text)
                                             Next
                                             ' Cancel closes the dialog, so nothing typed here
                                             ' reaches the grid.
                                             f.DialogResult = DialogResult.Cancel
                                         End Sub)
                         form.TargetBulk.PerformClick()
                     End Using
                     ' The order follows the boxes above: elite 0, level 1, skill 1,
                     ' specialization 0 and module 0.
                     Assert.Equal({"0", "1", "1", "0", "0"}, minimums)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndReload_WritesJsonWithBackupAndReadsItBack()
        ' Files read in the first run are passed as userFiles to the second, which starts from
        ' them in a new folder.
        Dim saved As New Dictionary(Of String, String)
        AppFolder.Run(Sub(folder, form)
                     TypeIntoCell(form.OperatorGridView, 3, "目標昇進", "1")
                     TypeIntoCell(form.MaterialGridView, 8, "所持数", "1234")
                     form.SaveStripMenu.PerformClick()
                     ' The wait keeps the two saves more than a second apart; backups.Max() then
                     ' takes the greatest folder name.
                     Threading.Thread.Sleep(1100)
                     form.SaveStripMenu.PerformClick()
                     ' The second save backed up the first.
                     Dim backups = Directory.GetDirectories(Path.Combine(folder.Root, "userdata", "backup"))
                     Assert.True(File.Exists(Path.Combine(backups.Max(), "ope.json")))
                     For Each name In {"ope.json", "item.csv", "system.json"}
                         saved(name) = File.ReadAllText(folder.UserFile(name))
                     Next
                 End Sub)
        AppFolder.Run(Sub(folder, form)
                     Assert.Equal(1S, Cell(form, 3, "目標昇進"))
                     Assert.Equal("1,234", Mate(form, 8, "所持数"))
                 End Sub, saved)
    End Sub

    <Fact>
    Public Sub Reload_FromOlderOpeCsvAndSystemIni_WhenNoJson()
        ' The CSV starts with a version line, and the asserts below check potential 2, trust 30,
        ' elite 1, level 40 and target level 45 from Rune's row.
        Dim files As New Dictionary(Of String, String) From {
            {"ope.csv", "1.03" & vbLf & "A003,2,30,0,1,40,4,0,0,0,0,0,0,1,45,7,0,0,0,0,0" & vbLf},
            {"system.ini", "[system]" & vbLf & "Lang=1" & vbLf & "TrustSync=True" & vbLf & "Window=10,20,1200,600" & vbLf}}
        AppFolder.Run(Sub(folder, form)
                     ' Lang=1 in system.ini gives names in Japanese, so Rune appears under her
                     ' Japanese name.
                     Assert.Equal("ルネ", Cell(form, 3, "オペレータ"))
                     Assert.Equal("2", Cell(form, 3, "潜在"))
                     Assert.Equal("30", Cell(form, 3, "信頼度"))
                     Assert.Equal(1S, Cell(form, 3, "現在昇進"))
                     Assert.Equal(40S, Cell(form, 3, "現在レベル"))
                     Assert.Equal(45S, Cell(form, 3, "目標レベル"))
                     Assert.True(form.TrustSyncSw.Checked)
                     Assert.Equal(New Rectangle(10, 20, 1200, 600), form.Bounds)
                 End Sub, files)
    End Sub

    <Fact>
    Public Sub Export_ShowsHaveAndNeedJsonOfPlannerMaterials()
        ' Rune's elite 1 target is set before export so that the exported JSON carries a nonzero
        ' need.
        AppFolder.Run(Sub(folder, form)
                     TypeIntoCell(form.OperatorGridView, 3, "目標昇進", "1")
                     Dim text As String = Nothing
                     Using AnswerDialogs(Sub(f)
                                             text = DirectCast(f, Form2_Export).OutTextBox.Text
                                             ' The export form is closed directly because its text
                                             ' is already read; no DialogResult is needed.
                                             f.Close()
                                         End Sub)
                         form.PenStaOutput.PerformClick()
                     End Using
                     Dim json = Newtonsoft.Json.Linq.JObject.Parse(text)
                     Dim items = json("items")
                     Assert.Equal(9, items.Count())
                     ' The values are numbers in the JSON, so CInt reads them straight from the
                     ' tokens.
                     Assert.Equal(2, CInt(items.Single(Function(i) CStr(i("id")) = "30013")("need")))
                     Assert.Equal(100, CInt(items.First()("have")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next dialog with the given result and clicks the menu item, covering both the
    ''' confirm and the decline path.
    ''' </summary>
    Private Shared Sub ConfirmAndClick(item As ToolStripMenuItem, answer As DialogResult)
        Using AnswerDialogs(Sub(f) f.DialogResult = answer)
            item.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ClearTargetsAndClearAll_AfterConfirmation()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     TypeIntoCell(g, 3, "現在スキル", "2")
                     TypeIntoCell(g, 3, "目標スキル", "4")
                     ' Cancel must leave everything as it was, with target skill still 4.
                     ConfirmAndClick(form.TargetInitialize, DialogResult.Cancel)
                     Assert.Equal(4S, Cell(form, 3, "目標スキル"))
                     ConfirmAndClick(form.TargetInitialize, DialogResult.OK)
                     ' Clearing targets sets them back to the current value, 2, not to the
                     ' minimum.
                     Assert.Equal(2S, Cell(form, 3, "目標スキル"))
                     ConfirmAndClick(form.DataClearStripMenu, DialogResult.OK)
                     Assert.Equal(1S, Cell(form, 3, "現在スキル"))
                     ' Clearing all resets current skill to 1 and the target follows it.
                     Assert.Equal(1S, Cell(form, 3, "目標スキル"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Language_SwitchesCaptionsHeadersAndNames_AlsoForUpgradeCodes()
        AppFolder.Run(Sub(folder, form)
                     form.LangChange_Japanese.PerformClick()
                     Assert.Equal("ミラ・改", Cell(form, 1, "オペレータ"))
                     Assert.Equal("ミラ", Cell(form, 0, "オペレータ"))
                     Assert.Equal("フィルタ", form.OperatorFilterButton.Text)
                     Assert.Equal("素材名", form.MaterialGridView.Columns("MaterialName").HeaderText)
                     Assert.Equal("結晶核", Mate(form, 16, "MaterialName"))
                     ' HeaderCells are the grid's extra header cells, so this checks that the
                     ' elite header text was translated too.
                     Assert.Contains(form.OperatorGridView.HeaderCells, Function(c) c.Text = "昇進")
                     ' Captions fit their text as drawn; the "%)" labels leave the rates uncovered.
                     For Each caption In {form.PossRate, form.GlobalServer, form.ChinaServer}
                         Assert.True(caption.Height >= TextRenderer.MeasureText(caption.Text, caption.Font).Height, caption.Name)
                     Next
                     Assert.True(form.GrobalRate.Right <= form.Label4.Left AndAlso form.ChinaRate.Right <= form.Label6.Left)
                     ' The material grid is repainted from its top edge, headers included, at once.
                     Dim settled As DateTime = DateTime.Now.AddSeconds(1)
                     ' Pumping messages for one second lets earlier paints finish, so only paints
                     ' caused by the switch below are seen.
                     PumpUntil(Function() DateTime.Now > settled)
                     Dim headerPainted As Boolean
                     ' The flag stays True once any paint's clip starts at the top edge, where the
                     ' column headers are drawn.
                     AddHandler form.MaterialGridView.Paint, Sub(s, e) headerPainted = headerPainted OrElse e.ClipRectangle.Top = 0
                     form.LangChange_Chinese.PerformClick()
                     Application.DoEvents()
                     Assert.True(headerPainted)
                     Assert.Equal("米拉·改", Cell(form, 1, "オペレータ"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Only columns from 潜在 onward are checked, so fixed leading columns never count as hidden.
    ''' </summary>
    Private Shared Function Hidden(form As OperatorManagement) As String()
        Return form.OperatorGridView.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Index >= form.潜在.Index AndAlso Not c.Visible).Select(Function(c) c.Name).ToArray()
    End Function

    <Fact>
    Public Sub ColumnFilter_HidesUncheckedColumns_AndKeepsThemHiddenAfterRestart()
        Dim saved As New Dictionary(Of String, String)
        AppFolder.Run(Sub(folder, form)
                     ' Current Module A (code 21) and Group (code 23).
                     Using AnswerDialogs(Sub(f)
                                             DirectCast(f, Form9_ColumnFilter).ColumnCheckedList.SetItemChecked(21, False)
                                             DirectCast(f, Form9_ColumnFilter).ColumnCheckedList.SetItemChecked(23, False)
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
                         form.ColumnDisplayFilter.PerformClick()
                     End Using
                     Assert.Equal({"現在モジュールA", "グループ"}, Hidden(form))
                     ' Closing writes system.json, so the file is read only after Close; Run then
                     ' finds the form disposed and skips its own Close.
                     form.Close()
                     saved("system.json") = File.ReadAllText(folder.UserFile("system.json"))
                 End Sub)
        AppFolder.Run(Sub(folder, form)
                     Assert.Equal({"現在モジュールA", "グループ"}, Hidden(form))
                 End Sub, saved)
    End Sub

    <Fact>
    Public Sub WindowBounds_SavedWhenChosen_AndRestored()
        Dim saved As New Dictionary(Of String, String)
        AppFolder.Run(Sub(folder, form)
                     ' The click turns the option on, and the bounds set afterwards are what exit
                     ' writes to system.json.
                     form.SaveToAppSizePos.PerformClick()
                     form.SetBounds(40, 30, 1200, 500)
                     form.ExitStripMenu.PerformClick()
                     saved("system.json") = File.ReadAllText(folder.UserFile("system.json"))
                 End Sub)
        AppFolder.Run(Sub(folder, form)
                     Assert.True(form.SaveToAppSizePos.Checked)
                     Assert.Equal(New Rectangle(40, 30, 1200, 500), form.Bounds)
                 End Sub, saved)
    End Sub

    <Fact>
    Public Sub Information_ShowsTheBox()
        AppFolder.Run(Sub(folder, form)
                     Dim caption As String = Nothing
                     Using AnswerDialogs(Sub(f)
                                             caption = f.Text
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
                         form.MenuInfomation.PerformClick()
                     End Using
                     Assert.Equal("Application Infomation", caption)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ExitAndAutosave_WriteUserData()
        AppFolder.Run(Sub(folder, form)
                     ' The autosave timer is already running after the load, with no extra setup
                     ' needed.
                     Assert.True(form.SaveTimer.Enabled)
                     TypeIntoCell(form.OperatorGridView, 3, "目標昇進", "1")
                     ' A 50 ms interval lets the timer fire within the PumpUntil loop instead of
                     ' after its normal delay.
                     form.SaveTimer.Interval = 50
                     PumpUntil(Function() File.Exists(folder.UserFile("ope.json")))
                     Assert.Contains("""Elite"": 1", File.ReadAllText(folder.UserFile("ope.json")))
                     File.Delete(folder.UserFile("ope.json"))
                     ' The file is deleted and the timer stopped, so a file found after exit can
                     ' only come from the exit path.
                     form.SaveTimer.Stop()
                     form.ExitStripMenu.PerformClick()
                     Assert.True(form.IsDisposed)
                     Assert.True(File.Exists(folder.UserFile("ope.json")))
                 End Sub)
    End Sub

End Class
