Imports System.Reflection
Imports Arknights_GlowObjective

''' <summary>
''' Jobs of the tool dialogs (12-21, 27), each started from the main form's own menu, button,
''' double-click or right-click on the sample data (rows and material rows as in MainWindowTests).
''' </summary>
Public Class ToolTests

    ''' <summary>
    ''' Reads a material row's 所持数 cell as the text the grid shows, with thousands separators, e.g.
    ''' "981,699".
    ''' </summary>
    Private Shared Function Mate(form As OperatorManagement, row As Integer) As String
        Return CStr(form.MaterialGridView.Rows(row).Cells("所持数").Value)
    End Function

    ''' <summary>
    ''' Takes the last open form of type T, the one opened most recently when older ones are still
    ''' open; it throws if none is open.
    ''' </summary>
    Private Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Runs a menu handler of the main form that a context menu item is wired to.</summary>
    Private Shared Sub ContextMenuItem(form As OperatorManagement, handler As String)
        ' The handler is private to the form, so it is found by name through reflection and called
        ' with the form as sender; a renamed handler makes GetMethod return Nothing and the call
        ' fail.
        GetType(OperatorManagement).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {form, EventArgs.Empty})
    End Sub

    Private Shared Sub DoubleClickCell(grid As DataGridView, row As Integer, column As String)
        ' Builds the event arguments from the column's index and the row, as a real double-click
        ' on that cell would.
        RaiseGridEvent(grid, "OnCellDoubleClick", New DataGridViewCellEventArgs(grid.Columns(column).Index, row))
    End Sub

    ''' <summary>
    ''' Runs the updater from the main form's two update menus against a local source folder, checks
    ''' the file lists written to transfer.json, and checks that a changed input file is used after
    ''' a restart.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheck_ListsAskedFilesAndCopiesChangedDataForTheNextStart()
        Using folder As New AppFolder()
            Dim source As String = Path.Combine(folder.Root, "source")
            Directory.CreateDirectory(source)
            ' The tabs on both sides change only a whole "Mira" field, so a name such as "Mira
            ' Alter", with a space after "Mira", stays as it is.
            File.WriteAllText(Path.Combine(source, "lang.csv"), File.ReadAllText(Path.Combine(folder.Root, "inputdata", "lang.csv")).Replace(vbTab & "Mira" & vbTab, vbTab & "Mirabel" & vbTab))
            Dim form = folder.Start()
            Try
                ' The variable is process-wide, so it is cleared again in Finally before later
                ' tests run.
                Environment.SetEnvironmentVariable("ANOMUPDATER_SOURCE", source)
                form.MainToolToolStripMenuItem.PerformClick()
                Dim transfer = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(Path.Combine(folder.App, "transfer.json")))
                ' The main tool check lists the program file alone; the input data check below
                ' lists six files with CheckFlg False.
                Assert.Equal("operatorsmanager.exe", CStr(transfer("GitCheckList").Single()("FileList").Single()))
                form.InputDataToolStripMenuItem.PerformClick()
                transfer = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(Path.Combine(folder.App, "transfer.json")))
                Assert.Equal(6, transfer("GitCheckList").Single()("FileList").Count())
                Assert.Equal("False", CStr(transfer("GitCheckList").Single()("CheckFlg")))
                ' The copy into inputdata is waited for; the open form still holds the old names,
                ' so it is restarted before row 0 is read again.
                PumpUntil(Function() File.ReadAllText(Path.Combine(folder.Root, "inputdata", "lang.csv")).Contains("Mirabel"))
                form.Close()
                form = folder.Start()
                Assert.Equal("Mirabel", form.OperatorGridView.Rows(0).Cells("オペレータ").Value)
            Finally
                Environment.SetEnvironmentVariable("ANOMUPDATER_SOURCE", Nothing)
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NameSearch_StepsThroughMatchesAndWraps_EscapeCloses()
        AppFolder.Run(Sub(folder, form)
                     form.OperatorNameSearchToolStripMenuItem.PerformClick()
                     Dim search = Opened(Of Form12_OpeNameSearch)()
                     search.UserText.Text = "Kest"
                     ' Reads the row of the first selected cell, which is where each search step
                     ' leaves the selection.
                     Dim selected = Function() form.OperatorGridView.SelectedCells(0).RowIndex
                     search.Search.PerformClick()
                     Assert.Equal(2, selected())
                     Dim enter = New KeyEventArgs(Keys.Enter)
                     ' OnKeyDown is protected on Control, so it is invoked by reflection to send
                     ' Enter to the text box without a real key message.
                     GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(search.UserText, {enter})
                     Assert.Equal(5, selected())
                     search.Search.PerformClick()
                     ' From row 5 these two clicks end on row 2, which lies before row 5 and so is
                     ' reached only by wrapping past the last match.
                     search.Search.PerformClick()
                     Assert.Equal(2, selected())
                     GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(search.UserText, {New KeyEventArgs(Keys.Escape)})
                     ' Escape disposes the form, not just hides it.
                     Assert.True(search.IsDisposed)
                 End Sub)
    End Sub

    ''' <summary>
    ''' Checks that a plan's amounts count in the main stock only while the plan is on, are saved
    ''' apart from the stock, and come back after a restart.
    ''' </summary>
    <Fact>
    Public Sub EventPlan_AddsToStockWhileEnabled_SavesAndComesBack()
        Using folder As New AppFolder()
            Dim form = folder.Start()
            Try
                form.EventItemPlanStripMenu.PerformClick()
                Dim plan = Opened(Of Form10_EventPlan)()
                ' Events are added while the plan is enabled.
                plan.EventPlanEnableSw.Checked = True
                ' The name dialog is modal; the callback types "Summer" into its first text box
                ' and clicks OK, which adds a Summer column.
                Using AnswerDialogs(Sub(f)
                                        f.Controls.OfType(Of TextBox)().First().Text = "Summer"
                                        f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                    End Sub)
                    plan.AddEventButton.PerformClick()
                End Using
                ' Five columns with the event, against four once it is deleted below.
                Assert.Equal(5, plan.EventPlanGridView.Columns.Count)
                ' Raising row 3's target elite makes the main grid need 2 of material row 8.
                TypeIntoCell(form.OperatorGridView, 3, "目標昇進", "1")
                ' Ore Block is plan row 7 (the EXP total has no row).
                TypeIntoCell(plan.EventPlanGridView, 7, "Summer", "1500")
                ' While the plan is on the main stock holds the sum as it is, not normalised.
                Assert.Equal("1600", Mate(form, 8))
                ' 1,598 is 1,600 less the 2 needed; 余り carries a separator while the 所持数 cell
                ' keeps "1600".
                Assert.Equal("1,598", form.MaterialGridView.Rows(8).Cells("余り").Value)
                form.SaveStripMenu.PerformClick()
                Assert.Contains("30013,1500", File.ReadAllText(folder.UserFile("evitem.csv")))
                ' The saved stock line keeps 100, the user's own count; the 1,500 goes to
                ' evitem.csv alone.
                Assert.Contains("30013,100,", File.ReadAllText(folder.UserFile("item.csv")))
                plan.EventPlanEnableSw.Checked = False
                ' Switching off takes the 1,500 back out: 100 held, 98 left.
                Assert.Equal("100", Mate(form, 8))
                Assert.Equal("98", form.MaterialGridView.Rows(8).Cells("余り").Value)
                form.Close()
                ' The plan is a form of its own, so it is disposed by hand before the restart
                ' reads evitem.csv again.
                plan.Dispose()
                form = folder.Start()
                form.EventItemPlanStripMenu.PerformClick()
                plan = Opened(Of Form10_EventPlan)()
                Assert.Equal("1,500", plan.EventPlanGridView.Rows(7).Cells("Summer").Value)
                ' Delete the event after its confirmation: the stock drops back and the save keeps
                ' no plan.
                plan.EventPlanEnableSw.Checked = True
                ' The delete asks for confirmation, answered with OK.
                Using AnswerDialogs(Sub(f) f.DialogResult = DialogResult.OK)
                    plan.Controls.OfType(Of Button)().Single(Function(b) b.Name = "EvDelSummer").PerformClick()
                End Using
                Assert.Equal(4, plan.EventPlanGridView.Columns.Count)
                Assert.Equal("100", Mate(form, 8))
                form.SaveStripMenu.PerformClick()
                Assert.False(File.Exists(folder.UserFile("evitem.csv")))
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CraftTable_ListsCraftablesByRarityWithIngredientsUnderThreeHeaderRows()
        AppFolder.Run(Sub(folder, form)
                     form.CreateMaterialeTableForm.PerformClick()
                     Dim table = Opened(Of Form4_MaterialProcess)().CreateMaterialGridView
                     ' Eight craftable rows; each row holds the product and then three name and
                     ' count pairs, which is why the Ingredients caption spans six columns among
                     ' twelve header cells.
                     Assert.Equal(8, table.Rows.Count)
                     Dim first = table.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))
                     Assert.Equal({"Crystal Core", "Refined Alloy", "2", "Ore Block", "2", "Resin Cluster", "1"}, first)
                     Assert.Equal("Resin Lump", table.Rows(7).Cells(0).Value)
                     Assert.Equal(12, table.HeaderCells.Count)
                     Assert.Equal(6, table.HeaderCells.Single(Function(c) c.Text = "Ingredients").ColumnSpan)
                 End Sub)
    End Sub

    <Fact>
    Public Sub GrowthRegister_SpendsMaterialsAndRaisesLevel_OrReportsShortage()
        AppFolder.Run(Sub(folder, form)
                     ' Row 5 is set too high to run short and row 16 is emptied, so only the
                     ' mastery row lacks a material.
                     TypeIntoCell(form.MaterialGridView, 5, "所持数", "999999")
                     TypeIntoCell(form.MaterialGridView, 16, "所持数", "0")
                     ' Each double-click on an operator adds one row to the register grid, here
                     ' for rows 3 and 0 in that order.
                     DoubleClickCell(form.OperatorGridView, 3, "オペレータ")
                     Dim reg = Opened(Of Form6_OperatorRegister)()
                     form.GrowRegisterStripMenu.PerformClick()
                     DoubleClickCell(form.OperatorGridView, 0, "オペレータ")
                     Dim grid = reg.OperatorGrowGridView
                     Assert.Equal(2, grid.Rows.Count)
                     TypeIntoCell(grid, 0, "ステップ", "Elite")
                     TypeIntoCell(grid, 0, "レベル", "5")
                     ' Level 5 for the Elite step is stored as 2, so the entered level is capped
                     ' at that step's top; 1 is typed next.
                     Assert.Equal(2, grid.Rows(0).Cells("レベル").Value)
                     TypeIntoCell(grid, 0, "レベル", "1")
                     TypeIntoCell(grid, 1, "ステップ", "S1Mastery")
                     TypeIntoCell(grid, 1, "レベル", "3")
                     reg.RegisterButton.PerformClick()
                     Assert.Equal("更新しました", grid.Rows(0).Cells("メッセージ").Value)
                     ' The grid holds Short values, so expected values are Short literals; a boxed
                     ' Integer 1 would not equal a boxed Short 1.
                     Assert.Equal(1S, form.OperatorGridView.Rows(3).Cells("現在昇進").Value)
                     Assert.Equal("98", Mate(form, 8))
                     ' Row 5 fell from 999,999 to 981,699, a cost of 18,300; row 8 lost 2 and row
                     ' 0 lost 5.
                     Assert.Equal("981,699", Mate(form, 5))
                     Assert.Equal("95", Mate(form, 0))
                     ' Mira's masteries need Crystal Core, which is out: nothing changes.
                     Assert.Equal("必要な素材が不足しています", grid.Rows(1).Cells("メッセージ").Value)
                     Assert.Equal(0S, form.OperatorGridView.Rows(0).Cells("現在特化1").Value)
                     Assert.Equal("100", Mate(form, 15))
                     ' A row can be deleted.
                     RaiseGridEvent(grid, "OnCellContentClick", New DataGridViewCellEventArgs(grid.Columns("行削除").Index, 1))
                     Assert.Equal(1, grid.Rows.Count)
                     ' A level below the current one is already reached: the level stays and no coin
                     ' comes back.
                     TypeIntoCell(form.OperatorGridView, 3, "現在レベル", "20")
                     ' With row 1 deleted, this double-click adds the operator again as row 1.
                     DoubleClickCell(form.OperatorGridView, 3, "オペレータ")
                     TypeIntoCell(grid, 1, "レベル", "5")
                     reg.RegisterButton.PerformClick()
                     Assert.Equal("既に達成済みです", grid.Rows(1).Cells("メッセージ").Value)
                     Assert.Equal(20S, form.OperatorGridView.Rows(3).Cells("現在レベル").Value)
                     ' Row 5 still shows 981,699, so the refused row spent nothing.
                     Assert.Equal("981,699", Mate(form, 5))
                 End Sub)
    End Sub

    <Fact>
    Public Sub GrowthRegister_UpgradeWithNoStepGetsEveryStepToChooseFrom()
        ' Mira Alter without growth data has no valid step.
        Dim noAlterSteps As Action(Of AppFolder) = Sub(folder) folder.EditInput("opedata.csv", Function(text) String.Join(vbLf, text.Split(CChar(vbLf)).Where(Function(l) Not l.StartsWith("A001_1"))))
        AppFolder.Run(Sub(folder, form)
                     form.GrowRegisterStripMenu.PerformClick()
                     DoubleClickCell(form.OperatorGridView, 1, "オペレータ")
                     Dim grid = Opened(Of Form6_OperatorRegister)().OperatorGrowGridView
                     Assert.Equal(1, grid.Rows.Count)
                     ' With no valid step for this operator, the step list offers all ten steps
                     ' and the level starts at 1.
                     Assert.Equal(10, DirectCast(grid.Rows(0).Cells("ステップ"), DataGridViewComboBoxCell).Items.Count)
                     Assert.Equal(1, grid.Rows(0).Cells("レベル").Value)
                 End Sub, prepare:=noAlterSteps)
    End Sub

    <Fact>
    Public Sub MaterialRegister_CraftingShortOfExpItemsSpendsLowerOnes()
        ' Module Data crafted from 2 Advanced Record (2000 EXP) and 1 Mid Record (1000 EXP).
        Dim expRecipe As Action(Of AppFolder) = Sub(folder) folder.EditInput("itemdata.csv", Function(text) text.Replace("32001" & vbTab & "4" & vbTab & vbTab & vbTab & vbTab, "32001" & vbTab & "4" & vbTab & "1" & vbTab & "2" & vbTab & "2" & vbTab & "1"))
        AppFolder.Run(Sub(folder, form)
                     ' 1 Advanced and no Mid Record: 1 Advanced short makes 2 Mid, and 3 Mid short
                     ' make 7 Basic (400) and 1 Intro Record (200).
                     TypeIntoCell(form.MaterialGridView, 0, "所持数", "1")
                     TypeIntoCell(form.MaterialGridView, 1, "所持数", "0")
                     ' Double-clicking material row 17 opens the material register with that item
                     ' in row 0.
                     DoubleClickCell(form.MaterialGridView, 17, "MaterialName")
                     Dim reg = Opened(Of Form7_MaterialRegister)()
                     TypeIntoCell(reg.MaterialRegisterGridView, 0, "手段", "加工")
                     TypeIntoCell(reg.MaterialRegisterGridView, 0, "個数", "1")
                     reg.RegisterButton.PerformClick()
                     Assert.Equal("更新しました", reg.MaterialRegisterGridView.Rows(0).Cells("メッセージ").Value)
                     ' The recipe needs 2×2000 + 1000 EXP; with 1 Advanced held the gap is 2 Mid,
                     ' so 3 Mid are short, and 3,000 EXP is 7×400 + 200: rows 0 to 3 go from 1, 0,
                     ' 100, 100 to 0, 0, 93, 99.
                     Assert.Equal({"0", "0", "93", "99"}, Enumerable.Range(0, 4).Select(Function(r) Mate(form, r)))
                     ' One crafted item raises row 17 from 100 to 101.
                     Assert.Equal("101", Mate(form, 17))
                 End Sub, prepare:=expRecipe)
    End Sub

    <Fact>
    Public Sub MaterialRegister_ObtainsAndCrafts_OrReportsShortage()
        AppFolder.Run(Sub(folder, form)
                     form.MaterialRegiterStripMenu.PerformClick()
                     Dim reg = Opened(Of Form7_MaterialRegister)()
                     Dim grid = reg.MaterialRegisterGridView
                     ' The double-click fills grid row 0; adding stage 0 appends its two items as
                     ' rows 1 and 2.
                     DoubleClickCell(form.MaterialGridView, 16, "MaterialName")
                     reg.StageSel.SelectedIndex = 0
                     reg.StageAddButton.PerformClick()
                     Assert.Equal({"30011", "30012"}, grid.Rows.Cast(Of DataGridViewRow)().Skip(1).Select(Function(r) CStr(r.Cells("mateID").Value)))
                     ' Craft 5 Crystal Core; obtain 2 Ore Shard with the +1 button.
                     TypeIntoCell(grid, 0, "手段", "加工")
                     TypeIntoCell(grid, 0, "個数", "5")
                     ' Two clicks on the 加算 cell of row 1 count 2 obtained for that item.
                     RaiseGridEvent(grid, "OnCellContentClick", New DataGridViewCellEventArgs(grid.Columns("加算").Index, 1))
                     RaiseGridEvent(grid, "OnCellContentClick", New DataGridViewCellEventArgs(grid.Columns("加算").Index, 1))
                     reg.RegisterButton.PerformClick()
                     Assert.Equal("105", Mate(form, 16))
                     ' Five crafted cost 10 of row 12 (2 each) and 5 of row 11, and row 6 gains
                     ' the 2 obtained.
                     Assert.Equal("90", Mate(form, 12))
                     Assert.Equal("95", Mate(form, 11))
                     Assert.Equal("102", Mate(form, 6))
                     Assert.Equal("90", form.MaterialGridView.Rows(12).Cells("余り").Value)
                     ' Crafting 50 more needs 100 Refined Alloy; only 90 are left.
                     DoubleClickCell(form.MaterialGridView, 16, "MaterialName")
                     TypeIntoCell(grid, 3, "手段", "加工")
                     TypeIntoCell(grid, 3, "個数", "50")
                     reg.RegisterButton.PerformClick()
                     ' 50 more need 100 of row 12 against 90 held, so the row is refused and row
                     ' 16 stays at 105.
                     Assert.Equal("必要な素材が不足しています", grid.Rows(3).Cells("メッセージ").Value)
                     Assert.Equal("105", Mate(form, 16))
                 End Sub)
    End Sub

    <Fact>
    Public Sub UsedMaterials_TotalsWhatCurrentLevelsConsumed()
        AppFolder.Run(Sub(folder, form)
                     TypeIntoCell(form.OperatorGridView, 3, "現在昇進", "1")
                     TypeIntoCell(form.OperatorGridView, 3, "現在スキル", "3")
                     form.UsedMaterialsStripMenuItem.PerformClick()
                     Dim used = Opened(Of Form8_UsedMaterial)().UsedMaterialsGridView
                     ' Finds the one row whose first cell is the name and returns its second cell;
                     ' the lambda reads the variable used, so it sees the grid reopened below.
                     Dim total = Function(name As String) used.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = name).Cells(1).Value
                     Assert.Equal("2", total("Ore Block"))
                     Assert.Equal("5", total("Skill Note I"))
                     ' Elite 0 to level 45, promotion coin 15,000 (all at level 1 otherwise).
                     Assert.Equal("18,300", total("Coin"))
                     Assert.Equal("10,340", total("EXP"))
                     ' The last material is listed too.
                     TypeIntoCell(form.OperatorGridView, 0, "現在昇進", "2")
                     TypeIntoCell(form.OperatorGridView, 0, "現在モジュールX", "1")
                     form.UsedMaterialsStripMenuItem.PerformClick()
                     ' The totals are read from a fresh form opened after the edits.
                     used = Opened(Of Form8_UsedMaterial)().UsedMaterialsGridView
                     ' Module Data as the last row shows the listing reaches the final material.
                     Assert.Equal("Module Data", used.Rows(used.Rows.Count - 1).Cells(0).Value)
                     Assert.Equal("1", total("Module Data"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub PlannerPage_OpensWithCopyBar_CopyPutsJsonOnClipboard()
        AppFolder.Run(Sub(folder, form)
                     form.PenguinStatisticsPageToolStripMenuItem.PerformClick()
                     Dim page = Opened(Of Form_Browser)()
                     Dim view = page.Controls.OfType(Of Microsoft.Web.WebView2.WinForms.WebView2)().Single()
                     Assert.Equal("https://penguin-stats.io/planner", view.Source.ToString())
                     Assert.True(page.CopyBottunGroup.Visible)
                     ' Copy turns its caption to "Done!" and puts the planner JSON on the
                     ' clipboard, starting with item 30011 held 100 and needed 0.
                     page.Copy_Button.PerformClick()
                     Assert.Equal("Done!", page.Copy_Button.Text)
                     Assert.StartsWith("{""@type"":""@penguin-statistics/planner/config"",""items"":[{""id"":""30011"",""have"":100,""need"":0}", Clipboard.GetText())
                 End Sub)
    End Sub

    <Fact>
    Public Sub DepotAndWikiPages_OpenAndHandTheScreenshotScriptToTheBrowser()
        AppFolder.Run(Sub(folder, form)
                     Dim shot As String = Path.Combine(folder.App, "C:", "Users", "owner", "Pictures")
                     Directory.CreateDirectory(shot)
                     ' These three bytes are "AQID" in base64, so finding that text in the view
                     ' shows the screenshot's contents reach the browser.
                     File.WriteAllBytes(Path.Combine(shot, "Screen.jpg"), {1, 2, 3})
                     form.ArknightsToolBoxdepotToolStripMenuItem.PerformClick()
                     Dim view = Opened(Of Form_Browser)().Controls.OfType(Of Microsoft.Web.WebView2.WinForms.WebView2)().Single()
                     Assert.Contains("base64,AQID", view.Text)
                     Assert.Equal("https://arkn.lolicon.app/#/depot", view.Source.ToString())
                     ' Wiki: right-click the name of an operator with a page number.
                     RaiseCellClick(form.OperatorGridView, 0, "オペレータ", MouseButtons.Right)
                     ContextMenuItem(form, "OperatorGridView_ContextMenuClick_Page")
                     view = Opened(Of Form_Browser)().Controls.OfType(Of Microsoft.Web.WebView2.WinForms.WebView2)().Single()
                     ' The address ends in 101, the page number of the operator right-clicked in
                     ' row 0.
                     Assert.Equal("https://wiki3.jp/arknightsjp/page/101", view.Source.ToString())
                 End Sub)
    End Sub

    <Fact>
    Public Sub SkillTraining_RaisesMasterySpendsAndShowsFinishTime_OrChangesNothing()
        AppFolder.Run(Sub(folder, form)
                     Dim g = form.OperatorGridView
                     ' Right-clicks the 現在特化1 cell of the given row before the training menu
                     ' handler runs.
                     Dim rightClick = Sub(row As Integer)
                                          RaiseCellClick(g, row, "現在特化1", MouseButtons.Right)
                                      End Sub
                     rightClick(0)
                     Using AnswerDialogs(Sub(f)
                                             ' The training dialog is modal; the callback types 25
                                             ' into it and presses OK.
                                             DirectCast(f, Form13_SkillTraining).UserInput.Text = "25"
                                             DirectCast(f, Form13_SkillTraining).OkButton.PerformClick()
                                         End Sub)
                         ContextMenuItem(form, "OperatorGridView_ContextMenuClick_Training")
                     End Using
                     Assert.Equal(1S, g.Rows(0).Cells("現在特化1").Value)
                     ' Mastery rose from 0 to 1 and took 3 of row 15 (100 to 97), and the finish
                     ' time is shown after "→".
                     Assert.Equal("97", Mate(form, 15))
                     Assert.StartsWith("→", form.ScheduleTime.Text)
                     ' Mastery 2 needs 4 Skill Note III; with 3 left nothing changes.
                     TypeIntoCell(form.MaterialGridView, 15, "所持数", "3")
                     rightClick(0)
                     Using AnswerDialogs(Sub(f) DirectCast(f, Form13_SkillTraining).OkButton.PerformClick())
                         ContextMenuItem(form, "OperatorGridView_ContextMenuClick_Training")
                     End Using
                     Assert.Equal(1S, g.Rows(0).Cells("現在特化1").Value)
                     ' The refused step leaves both the mastery and the 3 held untouched.
                     Assert.Equal("3", Mate(form, 15))
                 End Sub)
    End Sub

End Class
