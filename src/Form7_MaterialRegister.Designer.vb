<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7_MaterialRegister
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
        Panel1 = New Panel()
        StageSel = New ComboBox()
        Description2 = New Label()
        StageAddButton = New Button()
        RegisterButton = New Button()
        Description1 = New Label()
        MaterialRegisterGridView = New DataGridView()
        mateID = New DataGridViewTextBoxColumn()
        素材名 = New DataGridViewTextBoxColumn()
        手段 = New DataGridViewComboBoxColumn()
        個数 = New DataGridViewTextBoxColumn()
        加算 = New DataGridViewButtonColumn()
        メッセージ = New DataGridViewTextBoxColumn()
        行削除 = New DataGridViewButtonColumn()
        登録済みフラグ = New DataGridViewTextBoxColumn()
        Panel1.SuspendLayout()
        CType(MaterialRegisterGridView, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(StageSel)
        Panel1.Controls.Add(Description2)
        Panel1.Controls.Add(StageAddButton)
        Panel1.Controls.Add(RegisterButton)
        Panel1.Controls.Add(Description1)
        Panel1.Dock = DockStyle.Top
        Panel1.Location = New Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(446, 145)
        Panel1.TabIndex = 2
        ' 
        ' StageSel
        ' 
        StageSel.DropDownStyle = ComboBoxStyle.DropDownList
        StageSel.FormattingEnabled = True
        StageSel.Location = New Point(331, 87)
        StageSel.Name = "StageSel"
        StageSel.Size = New Size(73, 20)
        StageSel.TabIndex = 2
        ' 
        ' Description2
        ' 
        Description2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Description2.Location = New Point(3, 80)
        Description2.Name = "Description2"
        Description2.Size = New Size(327, 58)
        Description2.TabIndex = 1
        Description2.Text = "Or,when you select a stage from the drop-down list on the right, the materials to be dropped in that stage will be added to the list."
        ' 
        ' StageAddButton
        ' 
        StageAddButton.Location = New Point(353, 113)
        StageAddButton.Name = "StageAddButton"
        StageAddButton.Size = New Size(51, 23)
        StageAddButton.TabIndex = 0
        StageAddButton.Text = "Add"
        StageAddButton.UseVisualStyleBackColor = True
        ' 
        ' RegisterButton
        ' 
        RegisterButton.Location = New Point(3, 12)
        RegisterButton.Name = "RegisterButton"
        RegisterButton.Size = New Size(75, 23)
        RegisterButton.TabIndex = 0
        RegisterButton.Text = "Register"
        RegisterButton.UseVisualStyleBackColor = True
        ' 
        ' Description1
        ' 
        Description1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Description1.Location = New Point(3, 38)
        Description1.Name = "Description1"
        Description1.Size = New Size(421, 42)
        Description1.TabIndex = 1
        Description1.Text = "Add to the list below by Double-Click the Material Name from the list of materials in the Main Form"
        ' 
        ' MaterialRegisterGridView
        ' 
        MaterialRegisterGridView.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        MaterialRegisterGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        MaterialRegisterGridView.Columns.AddRange(New DataGridViewColumn() {mateID, 素材名, 手段, 個数, 加算, メッセージ, 行削除, 登録済みフラグ})
        MaterialRegisterGridView.Location = New Point(0, 151)
        MaterialRegisterGridView.Name = "MaterialRegisterGridView"
        MaterialRegisterGridView.RowTemplate.Height = 21
        MaterialRegisterGridView.Size = New Size(446, 22)
        MaterialRegisterGridView.TabIndex = 3
        ' 
        ' mateID
        ' 
        mateID.HeaderText = "mateID"
        mateID.Name = "mateID"
        mateID.ReadOnly = True
        mateID.Visible = False
        ' 
        ' 素材名
        ' 
        素材名.HeaderText = "素材名"
        素材名.Name = "素材名"
        素材名.ReadOnly = True
        ' 
        ' 手段
        ' 
        手段.HeaderText = "手段"
        手段.Items.AddRange(New Object() {"入手", "加工"})
        手段.Name = "手段"
        手段.Resizable = DataGridViewTriState.[True]
        手段.SortMode = DataGridViewColumnSortMode.Automatic
        手段.Width = 60
        ' 
        ' 個数
        ' 
        個数.HeaderText = "個数"
        個数.Name = "個数"
        個数.Width = 60
        ' 
        ' 加算
        ' 
        加算.HeaderText = ""
        加算.Name = "加算"
        加算.ReadOnly = True
        加算.Resizable = DataGridViewTriState.[True]
        加算.SortMode = DataGridViewColumnSortMode.Automatic
        加算.Width = 30
        ' 
        ' メッセージ
        ' 
        メッセージ.HeaderText = "メッセージ"
        メッセージ.Name = "メッセージ"
        メッセージ.ReadOnly = True
        メッセージ.Width = 130
        ' 
        ' 行削除
        ' 
        行削除.HeaderText = ""
        行削除.Name = "行削除"
        行削除.ReadOnly = True
        行削除.Resizable = DataGridViewTriState.[True]
        行削除.SortMode = DataGridViewColumnSortMode.Automatic
        行削除.Width = 63
        ' 
        ' 登録済みフラグ
        ' 
        登録済みフラグ.HeaderText = "RegisterFlag"
        登録済みフラグ.Name = "登録済みフラグ"
        登録済みフラグ.ReadOnly = True
        登録済みフラグ.Visible = False
        ' 
        ' Form7_MaterialRegister
        ' 
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(446, 173)
        Controls.Add(MaterialRegisterGridView)
        Controls.Add(Panel1)
        MaximizeBox = False
        MaximumSize = New Size(462, 1200)
        MinimizeBox = False
        Name = "Form7_MaterialRegister"
        ShowIcon = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Material Register"
        Panel1.ResumeLayout(False)
        CType(MaterialRegisterGridView, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Description1 As Label
    Friend WithEvents RegisterButton As Button
    Friend WithEvents MaterialRegisterGridView As DataGridView
    Friend WithEvents Description2 As Label
    Friend WithEvents StageAddButton As Button
    Friend WithEvents StageSel As ComboBox
    Friend WithEvents mateID As DataGridViewTextBoxColumn
    Friend WithEvents 素材名 As DataGridViewTextBoxColumn
    Friend WithEvents 手段 As DataGridViewComboBoxColumn
    Friend WithEvents 個数 As DataGridViewTextBoxColumn
    Friend WithEvents 加算 As DataGridViewButtonColumn
    Friend WithEvents メッセージ As DataGridViewTextBoxColumn
    Friend WithEvents 行削除 As DataGridViewButtonColumn
    Friend WithEvents 登録済みフラグ As DataGridViewTextBoxColumn
End Class
