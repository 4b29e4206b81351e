''' <summary>
''' A dialog for entering target values: a rarity range from two lists, and elite, level, skill and
''' module levels in text boxes. Load fills the labels from the language table passed to the
''' constructor and sets defaults. Each box is clamped to its range when it loses focus. Each
''' checkbox enables or disables its matching box by name. OK and Cancel only set DialogResult and
''' close, so the entered values stay in the controls.
''' </summary>
Public Class Form3_TargetInput
    ''' <summary>
    ''' Label texts keyed by numeric id; the constructor takes Object, so a value of another type
    ''' fails at run time when it is assigned.
    ''' </summary>
    ReadOnly systemLang As Dictionary(Of Short, String)
    Public Sub New(systemLang As Object)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.systemLang = systemLang
    End Sub

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A missing id throws KeyNotFoundException here and stops the load.
        TargetRarityText.Text = systemLang(49)
        CurrentCheck.Text = systemLang(23)
        EliteText.Text = systemLang(25)
        LevelText.Text = systemLang(26)
        SkillText.Text = systemLang(27)
        Skill1Text.Text = systemLang(27) + "1"
        Skill2Text.Text = systemLang(27) + "2"
        Skill3Text.Text = systemLang(27) + "3"
        ModuleXText.Text = "X"
        ModuleYText.Text = "Y"
        ModuleDText.Text = "D"
        ModuleAText.Text = "A"

        ' Setting StartRare fires RarityChanged while EndRare may still be -1, which moves EndRare
        ' to 0 before the next line sets it to 5.
        StartRare.SelectedIndex =0
        EndRare.SelectedIndex =5
        ' Each numeric default is the top of that box's clamp range: 2, 90, 7 and 3.
        TgtElite.Text =2
        TgtLevel.Text=90
        TgtSkill.Text=7
        TgtSkill1.Text=3
        TgtSkill2.Text=3
        TgtSkill3.Text=3
        TgtModuleX.Text=3
        TgtModuleY.Text=3
        TgtModuleD.Text=3
        TgtModuleA.Text=3

    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Clamps only when focus leaves the box. Empty or non-numeric text becomes the minimum, and the
    ''' range is 0 to 2.
    ''' </summary>
    Private Sub TgtElite_TextChanged(sender As Object, e As EventArgs) Handles TgtElite.LostFocus
        With TgtElite
            If Not IsNumeric(.Text) Then
                .Text = 0
            End If
            ' The text is converted to a number for the comparison, so non-numeric text must be
            ' replaced first. For example, "95" in the level box becomes "90". A fraction such as
            ' "1.5" passes and is kept.
            If .Text < 0 Then
                .Text=0
            ElseIf .Text > 2 Then
                .Text = 2
            End If
        End With
    End Sub

    Private Sub TgtLevel_TextChanged(sender As Object, e As EventArgs) Handles TgtLevel.LostFocus
        With TgtLevel
            If Not IsNumeric(.Text) Then
                .Text = 1
            End If
            If .Text < 1 Then
                .Text = 1
            ElseIf .Text > 90 Then
                .Text = 90
            End If
        End With
    End Sub

    Private Sub TgtSkill_TextChanged(sender As Object, e As EventArgs) Handles TgtSkill.LostFocus
        With TgtSkill
            If Not IsNumeric(.Text) Then
                .Text = 1
            End If
            If .Text < 1 Then
                .Text = 1
            ElseIf .Text > 7 Then
                .Text = 7
            End If
        End With
    End Sub

    Private Sub TgtSkillSpecial_TextChanged(sender As Object, e As EventArgs) Handles TgtSkill1.LostFocus, TgtSkill2.LostFocus, TgtSkill3.LostFocus
        ' This shared handler serves the three skill boxes, so the box comes from sender.
        With DirectCast(sender, TextBox)
            If Not IsNumeric(.Text) Then
                .Text = 0
            End If
            If .Text < 0 Then
                .Text = 0
            ElseIf .Text > 3 Then
                .Text = 3
            End If
        End With
    End Sub

    Private Sub Module_TextChanged(sender As Object, e As EventArgs) Handles TgtModuleX.LostFocus, TgtModuleY.LostFocus, TgtModuleD.LostFocus, TgtModuleA.LostFocus
        ' Here sender is used late-bound as Object, so .Text is resolved at run time.
        With sender
            If Not IsNumeric(.Text) Then
                .Text = 0
            End If
            If .Text < 0 Then
                .Text = 0
            ElseIf .Text > 3 Then
                .Text = 3
            End If
        End With
    End Sub

    Private Sub RarityChanged(sender As Object, e As EventArgs) Handles StartRare.SelectedIndexChanged, EndRare.SelectedIndexChanged
        ' Keeps the start no higher than the end by raising the end: start 3 and end 1 gives end
        ' 3. Lowering the end below the start is pushed back up the same way.
        If StartRare.SelectedIndex > EndRare.SelectedIndex Then
            EndRare.SelectedIndex = StartRare.SelectedIndex
        End If
    End Sub

    Private Sub CommonCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles EliteValidCkeck.CheckedChanged, LevelValidCkeck.CheckedChanged, SkillValidCkeck.CheckedChanged, Skill1ValidCkeck.CheckedChanged, Skill2ValidCkeck.CheckedChanged, Skill3ValidCkeck.CheckedChanged, ModuleXValidCkeck.CheckedChanged, ModuleYValidCkeck.CheckedChanged,ModuleDValidCkeck.CheckedChanged, ModuleAValidCkeck.CheckedChanged
        Dim checkBox As CheckBox = DirectCast(sender, CheckBox)

        ' The box is found by the checkbox's name, so a nameless sender is skipped.
        If checkBox.Name = "" Then
            Return
        End If

        If checkBox.Checked Then
            EnableRelatedTextBox(checkBox)
        Else
            DisableRelatedTextBox(checkBox)
        End If
    End Sub

    Private Sub EnableRelatedTextBox(checkBox As CheckBox)
        ' "EliteValidCkeck" maps to "TgtElite". The box must be a direct child of the form, or the
        ' lookup gives Nothing and setting Enabled throws.
        Dim relatedTextBoxName As String = "Tgt" + checkBox.Name.Replace("ValidCkeck", "")
        DirectCast(Me.Controls(relatedTextBoxName), TextBox).Enabled = True
    End Sub

    Private Sub DisableRelatedTextBox(checkBox As CheckBox)
        ' Uses the same name mapping as EnableRelatedTextBox, so renaming a control affects both.
        Dim relatedTextBoxName As String = "Tgt" + checkBox.Name.Replace("ValidCkeck", "")
        DirectCast(Me.Controls(relatedTextBoxName), TextBox).Enabled = False
    End Sub
End Class
