<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3_TargetInput
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StartRare = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EndRare = New System.Windows.Forms.ComboBox()
        Me.TargetRarityText = New System.Windows.Forms.Label()
        Me.TgtElite = New System.Windows.Forms.TextBox()
        Me.EliteText = New System.Windows.Forms.Label()
        Me.TgtLevel = New System.Windows.Forms.TextBox()
        Me.LevelText = New System.Windows.Forms.Label()
        Me.TgtSkill = New System.Windows.Forms.TextBox()
        Me.SkillText = New System.Windows.Forms.Label()
        Me.Skill1Text = New System.Windows.Forms.Label()
        Me.TgtSkill1 = New System.Windows.Forms.TextBox()
        Me.Skill2Text = New System.Windows.Forms.Label()
        Me.TgtSkill2 = New System.Windows.Forms.TextBox()
        Me.TgtSkill3 = New System.Windows.Forms.TextBox()
        Me.Skill3Text = New System.Windows.Forms.Label()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ModuleXText = New System.Windows.Forms.Label()
        Me.ModuleYText = New System.Windows.Forms.Label()
        Me.ModuleDText = New System.Windows.Forms.Label()
        Me.ModuleAText = New System.Windows.Forms.Label()
        Me.TgtModuleX = New System.Windows.Forms.TextBox()
        Me.TgtModuleY = New System.Windows.Forms.TextBox()
        Me.TgtModuleD = New System.Windows.Forms.TextBox()
        Me.TgtModuleA = New System.Windows.Forms.TextBox()
        Me.CurrentCheck = New System.Windows.Forms.CheckBox()
        Me.LevelValidCkeck = New System.Windows.Forms.CheckBox()
        Me.EliteValidCkeck = New System.Windows.Forms.CheckBox()
        Me.SkillValidCkeck = New System.Windows.Forms.CheckBox()
        Me.Skill1ValidCkeck = New System.Windows.Forms.CheckBox()
        Me.Skill2ValidCkeck = New System.Windows.Forms.CheckBox()
        Me.Skill3ValidCkeck = New System.Windows.Forms.CheckBox()
        Me.ModuleXValidCkeck = New System.Windows.Forms.CheckBox()
        Me.ModuleYValidCkeck = New System.Windows.Forms.CheckBox()
        Me.ModuleDValidCkeck = New System.Windows.Forms.CheckBox()
        Me.ModuleAValidCkeck = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'StartRare
        '
        Me.StartRare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StartRare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StartRare.FormattingEnabled = True
        Me.StartRare.Items.AddRange(New Object() {"☆1", "☆2", "☆3", "☆4", "☆5", "☆6"})
        Me.StartRare.Location = New System.Drawing.Point(94, 33)
        Me.StartRare.Name = "StartRare"
        Me.StartRare.Size = New System.Drawing.Size(56, 20)
        Me.StartRare.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(156, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "～"
        '
        'EndRare
        '
        Me.EndRare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndRare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EndRare.FormattingEnabled = True
        Me.EndRare.Items.AddRange(New Object() {"☆1", "☆2", "☆3", "☆4", "☆5", "☆6"})
        Me.EndRare.Location = New System.Drawing.Point(179, 33)
        Me.EndRare.Name = "EndRare"
        Me.EndRare.Size = New System.Drawing.Size(56, 20)
        Me.EndRare.TabIndex = 1
        '
        'TargetRarityText
        '
        Me.TargetRarityText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TargetRarityText.AutoSize = True
        Me.TargetRarityText.Location = New System.Drawing.Point(92, 12)
        Me.TargetRarityText.Name = "TargetRarityText"
        Me.TargetRarityText.Size = New System.Drawing.Size(70, 12)
        Me.TargetRarityText.TabIndex = 1
        Me.TargetRarityText.Text = "対象レアリティ"
        '
        'TgtElite
        '
        Me.TgtElite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtElite.Location = New System.Drawing.Point(33, 82)
        Me.TgtElite.Name = "TgtElite"
        Me.TgtElite.Size = New System.Drawing.Size(36, 19)
        Me.TgtElite.TabIndex = 2
        '
        'EliteText
        '
        Me.EliteText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EliteText.AutoSize = True
        Me.EliteText.Location = New System.Drawing.Point(31, 67)
        Me.EliteText.Name = "EliteText"
        Me.EliteText.Size = New System.Drawing.Size(29, 12)
        Me.EliteText.TabIndex = 1
        Me.EliteText.Text = "昇進"
        '
        'TgtLevel
        '
        Me.TgtLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtLevel.Location = New System.Drawing.Point(111, 83)
        Me.TgtLevel.Name = "TgtLevel"
        Me.TgtLevel.Size = New System.Drawing.Size(36, 19)
        Me.TgtLevel.TabIndex = 3
        '
        'LevelText
        '
        Me.LevelText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LevelText.AutoSize = True
        Me.LevelText.Location = New System.Drawing.Point(109, 68)
        Me.LevelText.Name = "LevelText"
        Me.LevelText.Size = New System.Drawing.Size(34, 12)
        Me.LevelText.TabIndex = 1
        Me.LevelText.Text = "レベル"
        '
        'TgtSkill
        '
        Me.TgtSkill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtSkill.Location = New System.Drawing.Point(192, 83)
        Me.TgtSkill.Name = "TgtSkill"
        Me.TgtSkill.Size = New System.Drawing.Size(36, 19)
        Me.TgtSkill.TabIndex = 4
        '
        'SkillText
        '
        Me.SkillText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SkillText.AutoSize = True
        Me.SkillText.Location = New System.Drawing.Point(190, 68)
        Me.SkillText.Name = "SkillText"
        Me.SkillText.Size = New System.Drawing.Size(34, 12)
        Me.SkillText.TabIndex = 1
        Me.SkillText.Text = "スキル"
        '
        'Skill1Text
        '
        Me.Skill1Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Skill1Text.AutoSize = True
        Me.Skill1Text.Location = New System.Drawing.Point(31, 116)
        Me.Skill1Text.Name = "Skill1Text"
        Me.Skill1Text.Size = New System.Drawing.Size(40, 12)
        Me.Skill1Text.TabIndex = 1
        Me.Skill1Text.Text = "スキル1"
        '
        'TgtSkill1
        '
        Me.TgtSkill1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtSkill1.Location = New System.Drawing.Point(33, 131)
        Me.TgtSkill1.Name = "TgtSkill1"
        Me.TgtSkill1.Size = New System.Drawing.Size(36, 19)
        Me.TgtSkill1.TabIndex = 5
        '
        'Skill2Text
        '
        Me.Skill2Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Skill2Text.AutoSize = True
        Me.Skill2Text.Location = New System.Drawing.Point(110, 116)
        Me.Skill2Text.Name = "Skill2Text"
        Me.Skill2Text.Size = New System.Drawing.Size(40, 12)
        Me.Skill2Text.TabIndex = 1
        Me.Skill2Text.Text = "スキル2"
        '
        'TgtSkill2
        '
        Me.TgtSkill2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtSkill2.Location = New System.Drawing.Point(111, 131)
        Me.TgtSkill2.Name = "TgtSkill2"
        Me.TgtSkill2.Size = New System.Drawing.Size(36, 19)
        Me.TgtSkill2.TabIndex = 6
        '
        'TgtSkill3
        '
        Me.TgtSkill3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtSkill3.Location = New System.Drawing.Point(192, 131)
        Me.TgtSkill3.Name = "TgtSkill3"
        Me.TgtSkill3.Size = New System.Drawing.Size(36, 19)
        Me.TgtSkill3.TabIndex = 7
        '
        'Skill3Text
        '
        Me.Skill3Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Skill3Text.AutoSize = True
        Me.Skill3Text.Location = New System.Drawing.Point(190, 116)
        Me.Skill3Text.Name = "Skill3Text"
        Me.Skill3Text.Size = New System.Drawing.Size(40, 12)
        Me.Skill3Text.TabIndex = 1
        Me.Skill3Text.Text = "スキル3"
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(90, 208)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(64, 23)
        Me.CancelBtn.TabIndex = 10
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(171, 208)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(64, 23)
        Me.OKBtn.TabIndex = 11
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'ModuleXText
        '
        Me.ModuleXText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleXText.AutoSize = True
        Me.ModuleXText.Location = New System.Drawing.Point(32, 159)
        Me.ModuleXText.Name = "ModuleXText"
        Me.ModuleXText.Size = New System.Drawing.Size(12, 12)
        Me.ModuleXText.TabIndex = 1
        Me.ModuleXText.Text = "X"
        '
        'ModuleYText
        '
        Me.ModuleYText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleYText.AutoSize = True
        Me.ModuleYText.Location = New System.Drawing.Point(110, 159)
        Me.ModuleYText.Name = "ModuleYText"
        Me.ModuleYText.Size = New System.Drawing.Size(12, 12)
        Me.ModuleYText.TabIndex = 1
        Me.ModuleYText.Text = "Y"
        '
        'ModuleDText
        '
        Me.ModuleDText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleDText.AutoSize = True
        Me.ModuleDText.Location = New System.Drawing.Point(190, 159)
        Me.ModuleDText.Name = "ModuleDText"
        Me.ModuleDText.Size = New System.Drawing.Size(13, 12)
        Me.ModuleDText.TabIndex = 1
        Me.ModuleDText.Text = "D"
        '
        'ModuleAText
        '
        Me.ModuleAText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleAText.AutoSize = True
        Me.ModuleAText.Location = New System.Drawing.Point(32, 195)
        Me.ModuleAText.Name = "ModuleAText"
        Me.ModuleAText.Size = New System.Drawing.Size(17, 12)
        Me.ModuleAText.TabIndex = 1
        Me.ModuleAText.Text = "α"
        '
        'TgtModuleX
        '
        Me.TgtModuleX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtModuleX.Location = New System.Drawing.Point(33, 174)
        Me.TgtModuleX.Name = "TgtModuleX"
        Me.TgtModuleX.Size = New System.Drawing.Size(36, 19)
        Me.TgtModuleX.TabIndex = 8
        '
        'TgtModuleY
        '
        Me.TgtModuleY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtModuleY.Location = New System.Drawing.Point(111, 174)
        Me.TgtModuleY.Name = "TgtModuleY"
        Me.TgtModuleY.Size = New System.Drawing.Size(36, 19)
        Me.TgtModuleY.TabIndex = 9
        '
        'TgtModuleD
        '
        Me.TgtModuleD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtModuleD.Location = New System.Drawing.Point(192, 174)
        Me.TgtModuleD.Name = "TgtModuleD"
        Me.TgtModuleD.Size = New System.Drawing.Size(36, 19)
        Me.TgtModuleD.TabIndex = 9
        '
        'TgtModuleA
        '
        Me.TgtModuleA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TgtModuleA.Location = New System.Drawing.Point(33, 210)
        Me.TgtModuleA.Name = "TgtModuleA"
        Me.TgtModuleA.Size = New System.Drawing.Size(36, 19)
        Me.TgtModuleA.TabIndex = 8
        '
        'CurrentCheck
        '
        Me.CurrentCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CurrentCheck.AutoSize = True
        Me.CurrentCheck.Location = New System.Drawing.Point(12, 35)
        Me.CurrentCheck.Name = "CurrentCheck"
        Me.CurrentCheck.Size = New System.Drawing.Size(62, 16)
        Me.CurrentCheck.TabIndex = 12
        Me.CurrentCheck.Text = "Current"
        Me.CurrentCheck.UseVisualStyleBackColor = True
        '
        'LevelValidCkeck
        '
        Me.LevelValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LevelValidCkeck.AutoSize = True
        Me.LevelValidCkeck.Checked = True
        Me.LevelValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LevelValidCkeck.Location = New System.Drawing.Point(90, 85)
        Me.LevelValidCkeck.Name = "LevelValidCkeck"
        Me.LevelValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.LevelValidCkeck.TabIndex = 12
        Me.LevelValidCkeck.UseVisualStyleBackColor = True
        '
        'EliteValidCkeck
        '
        Me.EliteValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EliteValidCkeck.AutoSize = True
        Me.EliteValidCkeck.Checked = True
        Me.EliteValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EliteValidCkeck.Location = New System.Drawing.Point(12, 85)
        Me.EliteValidCkeck.Name = "EliteValidCkeck"
        Me.EliteValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.EliteValidCkeck.TabIndex = 12
        Me.EliteValidCkeck.UseVisualStyleBackColor = True
        '
        'SkillValidCkeck
        '
        Me.SkillValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SkillValidCkeck.AutoSize = True
        Me.SkillValidCkeck.Checked = True
        Me.SkillValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SkillValidCkeck.Location = New System.Drawing.Point(171, 85)
        Me.SkillValidCkeck.Name = "SkillValidCkeck"
        Me.SkillValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.SkillValidCkeck.TabIndex = 12
        Me.SkillValidCkeck.UseVisualStyleBackColor = True
        '
        'Skill1ValidCkeck
        '
        Me.Skill1ValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Skill1ValidCkeck.AutoSize = True
        Me.Skill1ValidCkeck.Checked = True
        Me.Skill1ValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Skill1ValidCkeck.Location = New System.Drawing.Point(12, 134)
        Me.Skill1ValidCkeck.Name = "Skill1ValidCkeck"
        Me.Skill1ValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.Skill1ValidCkeck.TabIndex = 12
        Me.Skill1ValidCkeck.UseVisualStyleBackColor = True
        '
        'Skill2ValidCkeck
        '
        Me.Skill2ValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Skill2ValidCkeck.AutoSize = True
        Me.Skill2ValidCkeck.Checked = True
        Me.Skill2ValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Skill2ValidCkeck.Location = New System.Drawing.Point(90, 134)
        Me.Skill2ValidCkeck.Name = "Skill2ValidCkeck"
        Me.Skill2ValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.Skill2ValidCkeck.TabIndex = 12
        Me.Skill2ValidCkeck.UseVisualStyleBackColor = True
        '
        'Skill3ValidCkeck
        '
        Me.Skill3ValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Skill3ValidCkeck.AutoSize = True
        Me.Skill3ValidCkeck.Checked = True
        Me.Skill3ValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Skill3ValidCkeck.Location = New System.Drawing.Point(171, 134)
        Me.Skill3ValidCkeck.Name = "Skill3ValidCkeck"
        Me.Skill3ValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.Skill3ValidCkeck.TabIndex = 12
        Me.Skill3ValidCkeck.UseVisualStyleBackColor = True
        '
        'ModuleXValidCkeck
        '
        Me.ModuleXValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleXValidCkeck.AutoSize = True
        Me.ModuleXValidCkeck.Checked = True
        Me.ModuleXValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ModuleXValidCkeck.Location = New System.Drawing.Point(12, 177)
        Me.ModuleXValidCkeck.Name = "ModuleXValidCkeck"
        Me.ModuleXValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.ModuleXValidCkeck.TabIndex = 12
        Me.ModuleXValidCkeck.UseVisualStyleBackColor = True
        '
        'ModuleYValidCkeck
        '
        Me.ModuleYValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleYValidCkeck.AutoSize = True
        Me.ModuleYValidCkeck.Checked = True
        Me.ModuleYValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ModuleYValidCkeck.Location = New System.Drawing.Point(90, 177)
        Me.ModuleYValidCkeck.Name = "ModuleYValidCkeck"
        Me.ModuleYValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.ModuleYValidCkeck.TabIndex = 12
        Me.ModuleYValidCkeck.UseVisualStyleBackColor = True
        '
        'ModuleDValidCkeck
        '
        Me.ModuleDValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleDValidCkeck.AutoSize = True
        Me.ModuleDValidCkeck.Checked = True
        Me.ModuleDValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ModuleDValidCkeck.Location = New System.Drawing.Point(171, 177)
        Me.ModuleDValidCkeck.Name = "ModuleDValidCkeck"
        Me.ModuleDValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.ModuleDValidCkeck.TabIndex = 12
        Me.ModuleDValidCkeck.UseVisualStyleBackColor = True
        '
        'ModuleAValidCkeck
        '
        Me.ModuleAValidCkeck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleAValidCkeck.AutoSize = True
        Me.ModuleAValidCkeck.Checked = True
        Me.ModuleAValidCkeck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ModuleAValidCkeck.Location = New System.Drawing.Point(12, 213)
        Me.ModuleAValidCkeck.Name = "ModuleAValidCkeck"
        Me.ModuleAValidCkeck.Size = New System.Drawing.Size(15, 14)
        Me.ModuleAValidCkeck.TabIndex = 12
        Me.ModuleAValidCkeck.UseVisualStyleBackColor = True
        '
        'Form3_TargetInput
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(247, 247)
        Me.ControlBox = False
        Me.Controls.Add(Me.ModuleDValidCkeck)
        Me.Controls.Add(Me.Skill3ValidCkeck)
        Me.Controls.Add(Me.ModuleYValidCkeck)
        Me.Controls.Add(Me.Skill2ValidCkeck)
        Me.Controls.Add(Me.SkillValidCkeck)
        Me.Controls.Add(Me.ModuleAValidCkeck)
        Me.Controls.Add(Me.ModuleXValidCkeck)
        Me.Controls.Add(Me.LevelValidCkeck)
        Me.Controls.Add(Me.Skill1ValidCkeck)
        Me.Controls.Add(Me.EliteValidCkeck)
        Me.Controls.Add(Me.CurrentCheck)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.TgtSkill3)
        Me.Controls.Add(Me.TgtModuleD)
        Me.Controls.Add(Me.TgtModuleY)
        Me.Controls.Add(Me.TgtSkill2)
        Me.Controls.Add(Me.TgtModuleA)
        Me.Controls.Add(Me.TgtModuleX)
        Me.Controls.Add(Me.TgtSkill1)
        Me.Controls.Add(Me.Skill3Text)
        Me.Controls.Add(Me.ModuleDText)
        Me.Controls.Add(Me.ModuleYText)
        Me.Controls.Add(Me.TgtSkill)
        Me.Controls.Add(Me.ModuleAText)
        Me.Controls.Add(Me.Skill2Text)
        Me.Controls.Add(Me.ModuleXText)
        Me.Controls.Add(Me.TgtLevel)
        Me.Controls.Add(Me.Skill1Text)
        Me.Controls.Add(Me.TgtElite)
        Me.Controls.Add(Me.SkillText)
        Me.Controls.Add(Me.LevelText)
        Me.Controls.Add(Me.EliteText)
        Me.Controls.Add(Me.TargetRarityText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.EndRare)
        Me.Controls.Add(Me.StartRare)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3_TargetInput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Target All Input"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StartRare As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents EndRare As ComboBox
    Friend WithEvents TargetRarityText As Label
    Friend WithEvents TgtElite As TextBox
    Friend WithEvents EliteText As Label
    Friend WithEvents TgtLevel As TextBox
    Friend WithEvents LevelText As Label
    Friend WithEvents TgtSkill As TextBox
    Friend WithEvents SkillText As Label
    Friend WithEvents Skill1Text As Label
    Friend WithEvents TgtSkill1 As TextBox
    Friend WithEvents Skill2Text As Label
    Friend WithEvents TgtSkill2 As TextBox
    Friend WithEvents Skill3Text As Label
    Friend WithEvents CancelBtn As Button
    Friend WithEvents OKBtn As Button
    Friend WithEvents ModuleXText As Label
    Friend WithEvents ModuleYText As Label
    Friend WithEvents TgtModuleX As TextBox
    Friend WithEvents TgtModuleY As TextBox
    Friend WithEvents TgtModuleD As TextBox
    Friend WithEvents ModuleDText As Label
    Friend WithEvents CurrentCheck As CheckBox
    Friend WithEvents EliteValidCkeck As CheckBox
    Friend WithEvents Skill1ValidCkeck As CheckBox
    Friend WithEvents ModuleXValidCkeck As CheckBox
    Friend WithEvents LevelValidCkeck As CheckBox
    Friend WithEvents Skill2ValidCkeck As CheckBox
    Friend WithEvents ModuleYValidCkeck As CheckBox
    Friend WithEvents SkillValidCkeck As CheckBox
    Friend WithEvents Skill3ValidCkeck As CheckBox
    Friend WithEvents ModuleDValidCkeck As CheckBox
    Friend WithEvents TgtSkill3 As TextBox
    Friend WithEvents ModuleAText As Label
    Friend WithEvents TgtModuleA As TextBox
    Friend WithEvents ModuleAValidCkeck As CheckBox
End Class
