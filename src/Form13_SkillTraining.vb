''' <summary>
''' A dialog that shows an operator's name, preselects a skill and level, and keeps the code for the
''' caller after OK.
''' </summary>
Public Class Form13_SkillTraining


    Public Property Code As String

    Public Sub New(c As String, n As String, selSkill As Int16, skillLevel As Int16)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.Code = c
        OpeName.Text = n
        ' Skill 1–3 becomes list index 0–2, so 2 becomes 1; an out-of-range skill or level falls
        ' back to index 0.
        selSkill = IIf((1 <= selSkill) AndAlso (selSkill <= 3), (selSkill - 1), 0)
        skillLevel = IIf((0 <= skillLevel) AndAlso (skillLevel <= 2), skillLevel, 0)
        SkillSelect.SelectedIndex = selSkill
        SkillLevelSelect.SelectedIndex = skillLevel

    End Sub

    Private Sub Search_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
