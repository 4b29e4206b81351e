<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form13_SkillTraining
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SkillLevelSelect = New System.Windows.Forms.ComboBox()
        Me.SkillSelect = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpeName = New System.Windows.Forms.Label()
        Me.UserInput = New System.Windows.Forms.NumericUpDown()
        CType(Me.UserInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(86, 62)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(45, 23)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "Start"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'SkillLevelSelect
        '
        Me.SkillLevelSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SkillLevelSelect.FormattingEnabled = True
        Me.SkillLevelSelect.Items.AddRange(New Object() {"M0→1", "M1→2", "M2→3"})
        Me.SkillLevelSelect.Location = New System.Drawing.Point(76, 32)
        Me.SkillLevelSelect.Name = "SkillLevelSelect"
        Me.SkillLevelSelect.Size = New System.Drawing.Size(55, 20)
        Me.SkillLevelSelect.TabIndex = 2
        '
        'SkillSelect
        '
        Me.SkillSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SkillSelect.FormattingEnabled = True
        Me.SkillSelect.Items.AddRange(New Object() {"S1", "S2", "S3"})
        Me.SkillSelect.Location = New System.Drawing.Point(12, 32)
        Me.SkillSelect.Name = "SkillSelect"
        Me.SkillSelect.Size = New System.Drawing.Size(58, 20)
        Me.SkillSelect.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "%"
        '
        'OpeName
        '
        Me.OpeName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OpeName.AutoSize = True
        Me.OpeName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpeName.Location = New System.Drawing.Point(12, 9)
        Me.OpeName.Name = "OpeName"
        Me.OpeName.Size = New System.Drawing.Size(43, 15)
        Me.OpeName.TabIndex = 3
        Me.OpeName.Text = "Name"
        '
        'UserInput
        '
        Me.UserInput.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.UserInput.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UserInput.Location = New System.Drawing.Point(12, 60)
        Me.UserInput.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.UserInput.Name = "UserInput"
        Me.UserInput.Size = New System.Drawing.Size(46, 23)
        Me.UserInput.TabIndex = 5
        Me.UserInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UserInput.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Form13_SkillTraining
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(144, 91)
        Me.Controls.Add(Me.OpeName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SkillSelect)
        Me.Controls.Add(Me.SkillLevelSelect)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.UserInput)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(160, 130)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(160, 130)
        Me.Name = "Form13_SkillTraining"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Skill Training"
        CType(Me.UserInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkButton As Button
    Friend WithEvents SkillLevelSelect As ComboBox
    Friend WithEvents SkillSelect As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OpeName As Label
    Friend WithEvents UserInput As NumericUpDown
End Class
