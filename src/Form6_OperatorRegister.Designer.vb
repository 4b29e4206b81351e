<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6_OperatorRegister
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Description = New System.Windows.Forms.Label()
        Me.RegisterButton = New System.Windows.Forms.Button()
        Me.OperatorGrowGridView = New Arknights_GlowObjective.CustomHeaderDataGridView()
        Me.defaultSort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.オペレータ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ステップ = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.レベル = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.メッセージ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.行削除 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.登録済みフラグ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.OperatorGrowGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Description)
        Me.Panel1.Controls.Add(Me.RegisterButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(430, 94)
        Me.Panel1.TabIndex = 1
        '
        'Description
        '
        Me.Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Description.Location = New System.Drawing.Point(3, 38)
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(405, 43)
        Me.Description.TabIndex = 1
        Me.Description.Text = "Add to the list below by Double-Click the Operator Name from the list of operator" &
    "s in the Main Form"
        '
        'RegisterButton
        '
        Me.RegisterButton.Location = New System.Drawing.Point(3, 12)
        Me.RegisterButton.Name = "RegisterButton"
        Me.RegisterButton.Size = New System.Drawing.Size(75, 23)
        Me.RegisterButton.TabIndex = 0
        Me.RegisterButton.Text = "Register"
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'OperatorGrowGridView
        '
        Me.OperatorGrowGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OperatorGrowGridView.ColumnHeaderBorderStyle = Arknights_GlowObjective.CustomHeaderDataGridView.HeaderCellBorderStyle.SingleLine
        Me.OperatorGrowGridView.ColumnHeaderRowCount = 1
        Me.OperatorGrowGridView.ColumnHeaderRowHeight = 17
        Me.OperatorGrowGridView.ColumnHeadersHeight = 19
        Me.OperatorGrowGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.OperatorGrowGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.defaultSort, Me.オペレータ, Me.ステップ, Me.レベル, Me.メッセージ, Me.行削除, Me.登録済みフラグ})
        Me.OperatorGrowGridView.Location = New System.Drawing.Point(0, 100)
        Me.OperatorGrowGridView.Name = "OperatorGrowGridView"
        Me.OperatorGrowGridView.RowTemplate.Height = 21
        Me.OperatorGrowGridView.Size = New System.Drawing.Size(430, 21)
        Me.OperatorGrowGridView.TabIndex = 0
        '
        'defaultSort
        '
        Me.defaultSort.HeaderText = "defaultSort"
        Me.defaultSort.Name = "defaultSort"
        Me.defaultSort.ReadOnly = True
        Me.defaultSort.Visible = False
        '
        'オペレータ
        '
        Me.オペレータ.HeaderText = "Oparator"
        Me.オペレータ.Name = "オペレータ"
        Me.オペレータ.ReadOnly = True
        Me.オペレータ.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.オペレータ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.オペレータ.Width = 84
        '
        'ステップ
        '
        Me.ステップ.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.ステップ.HeaderText = "Step"
        Me.ステップ.Items.AddRange(New Object() {"Level", "Elite", "SLv", "S1Mastery", "S2Mastery", "S3Mastery", "ModuleX", "ModuleY", "ModuleD", "ModuleA"})
        Me.ステップ.Name = "ステップ"
        Me.ステップ.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'レベル
        '
        Me.レベル.HeaderText = "Value"
        Me.レベル.Name = "レベル"
        Me.レベル.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.レベル.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.レベル.Width = 50
        '
        'メッセージ
        '
        Me.メッセージ.HeaderText = "Message"
        Me.メッセージ.Name = "メッセージ"
        Me.メッセージ.ReadOnly = True
        Me.メッセージ.Width = 130
        '
        '行削除
        '
        Me.行削除.HeaderText = ""
        Me.行削除.Name = "行削除"
        Me.行削除.ReadOnly = True
        Me.行削除.Width = 63
        '
        '登録済みフラグ
        '
        Me.登録済みフラグ.HeaderText = "登録済みフラグ"
        Me.登録済みフラグ.Name = "登録済みフラグ"
        Me.登録済みフラグ.ReadOnly = True
        Me.登録済みフラグ.Visible = False
        '
        'Form6_OperatorRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 121)
        Me.Controls.Add(Me.OperatorGrowGridView)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(450, 1200)
        Me.MinimizeBox = False
        Me.Name = "Form6_OperatorRegister"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Operator Grow Register"
        Me.Panel1.ResumeLayout(False)
        CType(Me.OperatorGrowGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Description As Label
    Friend WithEvents RegisterButton As Button
    Friend WithEvents OperatorGrowGridView As CustomHeaderDataGridView
    Friend WithEvents defaultSort As DataGridViewTextBoxColumn
    Friend WithEvents オペレータ As DataGridViewTextBoxColumn
    Friend WithEvents ステップ As DataGridViewComboBoxColumn
    Friend WithEvents レベル As DataGridViewTextBoxColumn
    Friend WithEvents メッセージ As DataGridViewTextBoxColumn
    Friend WithEvents 行削除 As DataGridViewButtonColumn
    Friend WithEvents 登録済みフラグ As DataGridViewTextBoxColumn
End Class
