<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5_Filter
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
        Me.RarityCheckList = New System.Windows.Forms.CheckedListBox()
        Me.RarityText = New System.Windows.Forms.Label()
        Me.ClassCheckList = New System.Windows.Forms.CheckedListBox()
        Me.ClassText = New System.Windows.Forms.Label()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.RaceCheckList = New System.Windows.Forms.CheckedListBox()
        Me.RaceText = New System.Windows.Forms.Label()
        Me.PlaceCheckList = New System.Windows.Forms.CheckedListBox()
        Me.PlaceText = New System.Windows.Forms.Label()
        Me.ByUseCheckList = New System.Windows.Forms.CheckedListBox()
        Me.ByUseClass = New System.Windows.Forms.Label()
        Me.FactionCheckList = New System.Windows.Forms.CheckedListBox()
        Me.FactionText = New System.Windows.Forms.Label()
        Me.PossessionCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.PossesionText = New System.Windows.Forms.Label()
        Me.ImpleCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.ImpleText = New System.Windows.Forms.Label()
        Me.SexCheckList = New System.Windows.Forms.CheckedListBox()
        Me.SexText = New System.Windows.Forms.Label()
        Me.AcompCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.AcompText = New System.Windows.Forms.Label()
        Me.ChinaRadioButton = New System.Windows.Forms.RadioButton()
        Me.GlobalRadioButton = New System.Windows.Forms.RadioButton()
        Me.ImpleDateTime = New System.Windows.Forms.DateTimePicker()
        Me.BeforeRadioButton = New System.Windows.Forms.RadioButton()
        Me.BeforeLabel = New System.Windows.Forms.Label()
        Me.AfterLabel = New System.Windows.Forms.Label()
        Me.AfterRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ImpleDateCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RarityCheckList
        '
        Me.RarityCheckList.CheckOnClick = True
        Me.RarityCheckList.FormattingEnabled = True
        Me.RarityCheckList.Location = New System.Drawing.Point(14, 24)
        Me.RarityCheckList.Name = "RarityCheckList"
        Me.RarityCheckList.ScrollAlwaysVisible = True
        Me.RarityCheckList.Size = New System.Drawing.Size(105, 102)
        Me.RarityCheckList.TabIndex = 0
        '
        'RarityText
        '
        Me.RarityText.AutoSize = True
        Me.RarityText.Location = New System.Drawing.Point(12, 9)
        Me.RarityText.Name = "RarityText"
        Me.RarityText.Size = New System.Drawing.Size(46, 12)
        Me.RarityText.TabIndex = 1
        Me.RarityText.Text = "レアリティ"
        '
        'ClassCheckList
        '
        Me.ClassCheckList.CheckOnClick = True
        Me.ClassCheckList.FormattingEnabled = True
        Me.ClassCheckList.Location = New System.Drawing.Point(14, 164)
        Me.ClassCheckList.Name = "ClassCheckList"
        Me.ClassCheckList.ScrollAlwaysVisible = True
        Me.ClassCheckList.Size = New System.Drawing.Size(105, 116)
        Me.ClassCheckList.TabIndex = 2
        '
        'ClassText
        '
        Me.ClassText.AutoSize = True
        Me.ClassText.Location = New System.Drawing.Point(12, 149)
        Me.ClassText.Name = "ClassText"
        Me.ClassText.Size = New System.Drawing.Size(30, 12)
        Me.ClassText.TabIndex = 1
        Me.ClassText.Text = "クラス"
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(761, 327)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(64, 23)
        Me.OKBtn.TabIndex = 12
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(658, 327)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(64, 23)
        Me.CancelBtn.TabIndex = 11
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'RaceCheckList
        '
        Me.RaceCheckList.CheckOnClick = True
        Me.RaceCheckList.FormattingEnabled = True
        Me.RaceCheckList.Location = New System.Drawing.Point(294, 24)
        Me.RaceCheckList.Name = "RaceCheckList"
        Me.RaceCheckList.ScrollAlwaysVisible = True
        Me.RaceCheckList.Size = New System.Drawing.Size(105, 158)
        Me.RaceCheckList.TabIndex = 4
        '
        'RaceText
        '
        Me.RaceText.AutoSize = True
        Me.RaceText.Location = New System.Drawing.Point(292, 9)
        Me.RaceText.Name = "RaceText"
        Me.RaceText.Size = New System.Drawing.Size(29, 12)
        Me.RaceText.TabIndex = 1
        Me.RaceText.Text = "種族"
        '
        'PlaceCheckList
        '
        Me.PlaceCheckList.CheckOnClick = True
        Me.PlaceCheckList.FormattingEnabled = True
        Me.PlaceCheckList.Location = New System.Drawing.Point(154, 24)
        Me.PlaceCheckList.Name = "PlaceCheckList"
        Me.PlaceCheckList.ScrollAlwaysVisible = True
        Me.PlaceCheckList.Size = New System.Drawing.Size(105, 102)
        Me.PlaceCheckList.TabIndex = 1
        '
        'PlaceText
        '
        Me.PlaceText.AutoSize = True
        Me.PlaceText.Location = New System.Drawing.Point(152, 9)
        Me.PlaceText.Name = "PlaceText"
        Me.PlaceText.Size = New System.Drawing.Size(41, 12)
        Me.PlaceText.TabIndex = 1
        Me.PlaceText.Text = "出身地"
        '
        'ByUseCheckList
        '
        Me.ByUseCheckList.CheckOnClick = True
        Me.ByUseCheckList.FormattingEnabled = True
        Me.ByUseCheckList.Location = New System.Drawing.Point(154, 164)
        Me.ByUseCheckList.Name = "ByUseCheckList"
        Me.ByUseCheckList.ScrollAlwaysVisible = True
        Me.ByUseCheckList.Size = New System.Drawing.Size(105, 116)
        Me.ByUseCheckList.TabIndex = 3
        '
        'ByUseClass
        '
        Me.ByUseClass.AutoSize = True
        Me.ByUseClass.Location = New System.Drawing.Point(152, 149)
        Me.ByUseClass.Name = "ByUseClass"
        Me.ByUseClass.Size = New System.Drawing.Size(66, 12)
        Me.ByUseClass.TabIndex = 1
        Me.ByUseClass.Text = "用途別クラス"
        '
        'FactionCheckList
        '
        Me.FactionCheckList.CheckOnClick = True
        Me.FactionCheckList.FormattingEnabled = True
        Me.FactionCheckList.Location = New System.Drawing.Point(437, 24)
        Me.FactionCheckList.Name = "FactionCheckList"
        Me.FactionCheckList.ScrollAlwaysVisible = True
        Me.FactionCheckList.Size = New System.Drawing.Size(195, 326)
        Me.FactionCheckList.TabIndex = 6
        '
        'FactionText
        '
        Me.FactionText.AutoSize = True
        Me.FactionText.Location = New System.Drawing.Point(435, 9)
        Me.FactionText.Name = "FactionText"
        Me.FactionText.Size = New System.Drawing.Size(29, 12)
        Me.FactionText.TabIndex = 1
        Me.FactionText.Text = "陣営"
        '
        'PossessionCheckedList
        '
        Me.PossessionCheckedList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PossessionCheckedList.CheckOnClick = True
        Me.PossessionCheckedList.FormattingEnabled = True
        Me.PossessionCheckedList.Location = New System.Drawing.Point(14, 318)
        Me.PossessionCheckedList.Name = "PossessionCheckedList"
        Me.PossessionCheckedList.ScrollAlwaysVisible = True
        Me.PossessionCheckedList.Size = New System.Drawing.Size(105, 32)
        Me.PossessionCheckedList.TabIndex = 7
        '
        'PossesionText
        '
        Me.PossesionText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PossesionText.AutoSize = True
        Me.PossesionText.Location = New System.Drawing.Point(12, 303)
        Me.PossesionText.Name = "PossesionText"
        Me.PossesionText.Size = New System.Drawing.Size(71, 12)
        Me.PossesionText.TabIndex = 1
        Me.PossesionText.Text = "所持/未所持"
        '
        'ImpleCheckedList
        '
        Me.ImpleCheckedList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ImpleCheckedList.CheckOnClick = True
        Me.ImpleCheckedList.FormattingEnabled = True
        Me.ImpleCheckedList.Location = New System.Drawing.Point(154, 318)
        Me.ImpleCheckedList.Name = "ImpleCheckedList"
        Me.ImpleCheckedList.ScrollAlwaysVisible = True
        Me.ImpleCheckedList.Size = New System.Drawing.Size(105, 32)
        Me.ImpleCheckedList.TabIndex = 8
        '
        'ImpleText
        '
        Me.ImpleText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ImpleText.AutoSize = True
        Me.ImpleText.Location = New System.Drawing.Point(152, 303)
        Me.ImpleText.Name = "ImpleText"
        Me.ImpleText.Size = New System.Drawing.Size(71, 12)
        Me.ImpleText.TabIndex = 1
        Me.ImpleText.Text = "実装/未実装"
        '
        'SexCheckList
        '
        Me.SexCheckList.CheckOnClick = True
        Me.SexCheckList.FormattingEnabled = True
        Me.SexCheckList.Location = New System.Drawing.Point(294, 220)
        Me.SexCheckList.Name = "SexCheckList"
        Me.SexCheckList.ScrollAlwaysVisible = True
        Me.SexCheckList.Size = New System.Drawing.Size(105, 60)
        Me.SexCheckList.TabIndex = 5
        '
        'SexText
        '
        Me.SexText.AutoSize = True
        Me.SexText.Location = New System.Drawing.Point(292, 205)
        Me.SexText.Name = "SexText"
        Me.SexText.Size = New System.Drawing.Size(29, 12)
        Me.SexText.TabIndex = 1
        Me.SexText.Text = "性別"
        '
        'AcompCheckedList
        '
        Me.AcompCheckedList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AcompCheckedList.CheckOnClick = True
        Me.AcompCheckedList.FormattingEnabled = True
        Me.AcompCheckedList.Location = New System.Drawing.Point(294, 318)
        Me.AcompCheckedList.Name = "AcompCheckedList"
        Me.AcompCheckedList.ScrollAlwaysVisible = True
        Me.AcompCheckedList.Size = New System.Drawing.Size(105, 32)
        Me.AcompCheckedList.TabIndex = 9
        '
        'AcompText
        '
        Me.AcompText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AcompText.AutoSize = True
        Me.AcompText.Location = New System.Drawing.Point(292, 303)
        Me.AcompText.Name = "AcompText"
        Me.AcompText.Size = New System.Drawing.Size(53, 12)
        Me.AcompText.TabIndex = 1
        Me.AcompText.Text = "目標達成"
        '
        'ChinaRadioButton
        '
        Me.ChinaRadioButton.AutoSize = True
        Me.ChinaRadioButton.Checked = True
        Me.ChinaRadioButton.Location = New System.Drawing.Point(9, 12)
        Me.ChinaRadioButton.Name = "ChinaRadioButton"
        Me.ChinaRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.ChinaRadioButton.TabIndex = 13
        Me.ChinaRadioButton.TabStop = True
        Me.ChinaRadioButton.Text = "本国"
        Me.ChinaRadioButton.UseVisualStyleBackColor = True
        '
        'GlobalRadioButton
        '
        Me.GlobalRadioButton.AutoSize = True
        Me.GlobalRadioButton.Location = New System.Drawing.Point(76, 12)
        Me.GlobalRadioButton.Name = "GlobalRadioButton"
        Me.GlobalRadioButton.Size = New System.Drawing.Size(71, 16)
        Me.GlobalRadioButton.TabIndex = 13
        Me.GlobalRadioButton.Text = "グローバル"
        Me.GlobalRadioButton.UseVisualStyleBackColor = True
        '
        'ImpleDateTime
        '
        Me.ImpleDateTime.CustomFormat = "yyyy/MM/dd"
        Me.ImpleDateTime.Location = New System.Drawing.Point(35, 38)
        Me.ImpleDateTime.MinDate = New Date(2019, 4, 30, 0, 0, 0, 0)
        Me.ImpleDateTime.Name = "ImpleDateTime"
        Me.ImpleDateTime.Size = New System.Drawing.Size(109, 19)
        Me.ImpleDateTime.TabIndex = 14
        '
        'BeforeRadioButton
        '
        Me.BeforeRadioButton.AutoSize = True
        Me.BeforeRadioButton.Checked = True
        Me.BeforeRadioButton.Location = New System.Drawing.Point(14, 19)
        Me.BeforeRadioButton.Name = "BeforeRadioButton"
        Me.BeforeRadioButton.Size = New System.Drawing.Size(14, 13)
        Me.BeforeRadioButton.TabIndex = 13
        Me.BeforeRadioButton.TabStop = True
        Me.BeforeRadioButton.UseVisualStyleBackColor = True
        '
        'BeforeLabel
        '
        Me.BeforeLabel.AutoSize = True
        Me.BeforeLabel.Location = New System.Drawing.Point(12, 43)
        Me.BeforeLabel.Name = "BeforeLabel"
        Me.BeforeLabel.Size = New System.Drawing.Size(17, 12)
        Me.BeforeLabel.TabIndex = 1
        Me.BeforeLabel.Text = "～"
        '
        'AfterLabel
        '
        Me.AfterLabel.AutoSize = True
        Me.AfterLabel.Location = New System.Drawing.Point(150, 43)
        Me.AfterLabel.Name = "AfterLabel"
        Me.AfterLabel.Size = New System.Drawing.Size(17, 12)
        Me.AfterLabel.TabIndex = 1
        Me.AfterLabel.Text = "～"
        Me.AfterLabel.Visible = False
        '
        'AfterRadioButton
        '
        Me.AfterRadioButton.AutoSize = True
        Me.AfterRadioButton.Location = New System.Drawing.Point(152, 19)
        Me.AfterRadioButton.Name = "AfterRadioButton"
        Me.AfterRadioButton.Size = New System.Drawing.Size(14, 13)
        Me.AfterRadioButton.TabIndex = 13
        Me.AfterRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChinaRadioButton)
        Me.GroupBox1.Controls.Add(Me.GlobalRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(649, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 34)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ImpleDateTime)
        Me.GroupBox2.Controls.Add(Me.AfterRadioButton)
        Me.GroupBox2.Controls.Add(Me.BeforeLabel)
        Me.GroupBox2.Controls.Add(Me.BeforeRadioButton)
        Me.GroupBox2.Controls.Add(Me.AfterLabel)
        Me.GroupBox2.Location = New System.Drawing.Point(649, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 75)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'ImpleDateCheckBox
        '
        Me.ImpleDateCheckBox.AutoSize = True
        Me.ImpleDateCheckBox.Location = New System.Drawing.Point(658, 8)
        Me.ImpleDateCheckBox.Name = "ImpleDateCheckBox"
        Me.ImpleDateCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ImpleDateCheckBox.TabIndex = 17
        Me.ImpleDateCheckBox.Text = "実装日"
        Me.ImpleDateCheckBox.UseVisualStyleBackColor = True
        '
        'Form5_Filter
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(837, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.ImpleDateCheckBox)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.ByUseClass)
        Me.Controls.Add(Me.ClassText)
        Me.Controls.Add(Me.SexText)
        Me.Controls.Add(Me.FactionText)
        Me.Controls.Add(Me.PlaceText)
        Me.Controls.Add(Me.AcompText)
        Me.Controls.Add(Me.ImpleText)
        Me.Controls.Add(Me.PossesionText)
        Me.Controls.Add(Me.RaceText)
        Me.Controls.Add(Me.RarityText)
        Me.Controls.Add(Me.SexCheckList)
        Me.Controls.Add(Me.FactionCheckList)
        Me.Controls.Add(Me.PlaceCheckList)
        Me.Controls.Add(Me.ByUseCheckList)
        Me.Controls.Add(Me.ClassCheckList)
        Me.Controls.Add(Me.AcompCheckedList)
        Me.Controls.Add(Me.ImpleCheckedList)
        Me.Controls.Add(Me.PossessionCheckedList)
        Me.Controls.Add(Me.RaceCheckList)
        Me.Controls.Add(Me.RarityCheckList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form5_Filter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "フィルタ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RarityCheckList As CheckedListBox
    Friend WithEvents RarityText As Label
    Friend WithEvents ClassCheckList As CheckedListBox
    Friend WithEvents ClassText As Label
    Friend WithEvents OKBtn As Button
    Friend WithEvents CancelBtn As Button
    Friend WithEvents RaceCheckList As CheckedListBox
    Friend WithEvents RaceText As Label
    Friend WithEvents PlaceCheckList As CheckedListBox
    Friend WithEvents PlaceText As Label
    Friend WithEvents ByUseCheckList As CheckedListBox
    Friend WithEvents ByUseClass As Label
    Friend WithEvents FactionCheckList As CheckedListBox
    Friend WithEvents FactionText As Label
    Friend WithEvents PossessionCheckedList As CheckedListBox
    Friend WithEvents PossesionText As Label
    Friend WithEvents ImpleCheckedList As CheckedListBox
    Friend WithEvents ImpleText As Label
    Friend WithEvents SexCheckList As CheckedListBox
    Friend WithEvents SexText As Label
    Friend WithEvents AcompCheckedList As CheckedListBox
    Friend WithEvents AcompText As Label
    Friend WithEvents ChinaRadioButton As RadioButton
    Friend WithEvents GlobalRadioButton As RadioButton
    Friend WithEvents ImpleDateTime As DateTimePicker
    Friend WithEvents BeforeRadioButton As RadioButton
    Friend WithEvents BeforeLabel As Label
    Friend WithEvents AfterLabel As Label
    Friend WithEvents AfterRadioButton As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ImpleDateCheckBox As CheckBox
End Class
