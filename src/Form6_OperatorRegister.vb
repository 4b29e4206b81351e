' Lists operators queued for registration in a grid and lets the user pick a growth step and a
' target value for each one. The main form supplies each row through AddOperator, which needs the
' language data set in Load, and stores the operator's index so LevelGuard can look the operator
' up again. LevelGuard clamps the value whenever a value cell is validated, using the operator's
' rarity or its valid-step flags. Adding and deleting rows grows or shrinks the form by one row
' height. Registering and closing both hand control back to the main form.
Partial Public Class Form6_OperatorRegister
    Private ReadOnly mainform As OperatorManagement
    Private langData As LanguageData
    'リスト追加
    'Add to the list below by Double-Click the Operator Name from the list of operators in the Main Form
    Sub New(ByVal mainform As Object)
        InitializeComponent()
        Me.mainform = mainform

    End Sub
    Sub Form6_OperatorRegister_Load() Handles MyBase.Load

        ' The language set is chosen by the main form's current language mode. It must be loaded
        ' here before any AddOperator call, because AddOperator reads operator names from it.
        langData = mainform.LanguageData(mainform.LangMode)
        RegisterButton.Text = langData.systemLang(SystemLangList.登録)
        Description.Text = langData.systemLang(SystemLangList.オペレータ登録説明)

        ' The grid fixes the row set and layout, so rows come only from AddOperator and leave only
        ' through the delete column.
        OperatorGrowGridView.AllowUserToAddRows = False
        OperatorGrowGridView.AllowUserToResizeRows = False
        OperatorGrowGridView.AllowUserToResizeColumns = False
        OperatorGrowGridView.RowHeadersVisible = False


    End Sub

    ''' <summary>
    ''' dSort goes into the defaultSort column and is later used as the key into
    ''' mainform.operatorData. The row is appended and then filled through its last index.
    ''' </summary>
    Public Sub AddOperator(ByVal dSort As Long, ByRef opeData As OperatorsInfo)
        OperatorGrowGridView.Rows.Add()
        Dim R As Long = OperatorGrowGridView.RowCount - 1
        With OperatorGrowGridView.Rows(CInt(R))
            .Cells(defaultSort.Index).Value = dSort
            .Cells(オペレータ.Index).Value = langData.opeNameLang(opeData.Code)

            Dim layers As New List(Of String)
            AddStep(opeData, layers)
            ' When no step is valid for the operator, the cell keeps the column's full list of ten
            ' steps and no step is chosen.
            If layers.Count > 0 Then
                CType(.Cells(ステップ.Index), DataGridViewComboBoxCell).Items.Clear()
                CType(.Cells(ステップ.Index), DataGridViewComboBoxCell).Items.AddRange(layers.ToArray)
                .Cells(ステップ.Index).Value = layers(0)
            End If

            ' Every new row starts at value 1, and LevelGuard corrects it once the user edits the
            ' cell.
            .Cells(レベル.Index).Value = 1
            .Cells(行削除.Index).Value = "Delete"
            .Cells(登録済みフラグ.Index).Value = False
        End With

        ' Each added row makes the form one row-template height taller. DeleteOperator subtracts
        ' the same amount, so the form stays sized to its rows.
        Me.Height += OperatorGrowGridView.RowTemplate.Height
    End Sub

    ''' <summary>
    ''' Step names are appended in a fixed order, and AddOperator selects the first one by default.
    ''' For example, an operator with Upgrade, ValidElite and ValidSkillLevel all true gets
    ''' ["Elite", "SLv"], with "Elite" chosen. These strings must match the Case labels in
    ''' LevelGuard.
    ''' </summary>
    Private Sub AddStep(ByRef opeData As OperatorsInfo, ByVal items As List(Of String))
        If Not opeData.Upgrade Then items.Add("Level")
        If opeData.ValidElite Then items.Add("Elite")
        If opeData.ValidSkillLevel Then items.Add("SLv")
        If opeData.ValidSkill1Level Then items.Add("S1Mastery")
        If opeData.ValidSkill2Level Then items.Add("S2Mastery")
        If opeData.ValidSkill3Level Then items.Add("S3Mastery")
        If opeData.ValidModuleDataX Then items.Add("ModuleX")
        If opeData.ValidModuleDataY Then items.Add("ModuleY")
        If opeData.ValidModuleDataD Then items.Add("ModuleD")
        If opeData.ValidModuleDataA Then items.Add("ModuleA")


    End Sub
    Private Sub OperatorGrowGridView_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles OperatorGrowGridView.CellEnter
        If {ステップ.Index}.Contains(e.ColumnIndex) Then
            ' SendWait waits until the key is processed, so the combo's drop-down opens as soon as
            ' the cell gains focus.
            SendKeys.SendWait("{F4}") '選択欄を開く
        End If
    End Sub
    Private Sub DeleteOperator(sender As Object, e As DataGridViewCellEventArgs) Handles OperatorGrowGridView.CellContentClick
        ' Only clicks in the delete column remove a row. The row index comes from the clicked
        ' cell.
        If {行削除.Index}.Contains(e.ColumnIndex) Then
            OperatorGrowGridView.Rows.RemoveAt(e.RowIndex)
            Me.Height -= OperatorGrowGridView.RowTemplate.Height
        End If
    End Sub

    Private Sub LevelGuard(sender As Object, e As DataGridViewCellEventArgs) Handles OperatorGrowGridView.CellValidated
        If {レベル.Index}.Contains(e.ColumnIndex) Then
            With OperatorGrowGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
                ' Input that is not numeric is treated as 0 before clamping. For example, "abc"
                ' under "Level" becomes 0 and then 1.
                Dim check = IIf(IsNumeric(.Value), .Value, 0)

                ' This is the dSort value stored by AddOperator, used to fetch the same operator
                ' again.
                Dim opeIndex As Object = OperatorGrowGridView.Rows(e.RowIndex).Cells(defaultSort.Index).Value
                Dim rarity As String = mainform.operatorData(opeIndex).Rarity
                Dim opeData As OperatorsInfo = mainform.operatorData(opeIndex)
                ' The limits depend on the row's chosen step. If the step matches no Case, for
                ' example when no step is chosen, the number is written back unclamped.
                Select Case OperatorGrowGridView.Rows(e.RowIndex).Cells(ステップ.Index).Value
                    Case "Level"
                        If check < 1 Then
                            check = 1
                        Else
                            ' Rarity is a string compared against numbers, so it is converted
                            ' implicitly. For example, rarity 4 with input 85 gives 70. A rarity
                            ' outside 1 to 6 gets no upper limit.
                            Select Case rarity
                                Case 1, 2   'max30
                                    If check > 30 Then check = 30
                                Case 3   'max55
                                    If check > 55 Then check = 55
                                Case 4   'max70
                                    If check > 70 Then check = 70
                                Case 5   'max80
                                    If check > 80 Then check = 80
                                Case 6   'max90
                                    If check > 90 Then check = 90
                            End Select
                        End If
                    Case "Elite"

                        ' Elite is capped at 0 for rarity 1, at 1 for rarity 2 or 3, and at 2
                        ' otherwise. For example, rarity 3 with input 2 gives 1.
                        If check < 0 Then
                            check = 0
                        Else
                            If rarity = 1 Then
                                If check > 0 Then check = 0
                            ElseIf rarity <= 3 Then
                                If check > 1 Then check = 1
                            ElseIf check > 2 Then
                                check = 2
                            End If
                        End If
                    Case "SLv"
                        ' Skill level ranges from 1 to 7, except rarity 1, which is held at 1.
                        If check < 1 Then
                            check = 1
                        Else
                            If rarity = 1 Then
                                If check > 1 Then check = 1
                            ElseIf check > 7 Then
                                check = 7
                            End If
                        End If
                    Case "S1Mastery"
                        ' Mastery ranges from 0 to 3 and is forced to 0 when the operator lacks
                        ' that skill. The S2 and S3 cases repeat this rule with their own flags.
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidSkill1Level Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                    Case "S2Mastery"
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidSkill2Level Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                    Case "S3Mastery"
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidSkill3Level Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                    Case "ModuleX"
                        ' Module stages follow the same rule as mastery: 0 to 3, or 0 when the
                        ' module flag is false. The Y, D and A cases repeat it.
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidModuleDataX Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                    Case "ModuleY"
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidModuleDataY Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                    Case "ModuleD"
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidModuleDataD Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                    Case "ModuleA"
                        If check < 0 Then
                            check = 0
                        Else
                            If Not opeData.ValidModuleDataA Then
                                If check > 0 Then check = 0
                            ElseIf check > 3 Then
                                check = 3
                            End If
                        End If
                End Select
                ' The clamped or defaulted number replaces whatever the user typed.
                .Value = check
            End With
        End If
    End Sub
    Private Sub RegisiterButton_Click(sender As Object, e As EventArgs) Handles RegisterButton.Click
        ' The actual registration is done by the main form.
        mainform.OperatorLevelRegister()
    End Sub
    Private Sub Form6_Close() Handles Me.Closed
        MyBase.Dispose()
        ' Clearing the main form's reference lets it tell that this form has closed.
        mainform.OperatorRegisterForm = Nothing
    End Sub
End Class
