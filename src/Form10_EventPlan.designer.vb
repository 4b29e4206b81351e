<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form10_EventPlan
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
        Me.EventPlanEnableSw = New System.Windows.Forms.CheckBox()
        Me.AddEventButton = New System.Windows.Forms.Button()
        Me.EventPlanGridView = New Arknights_GlowObjective.CustomHeaderDataGridView()
        Me.素材ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.加工割合 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.所持数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.EventPlanGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EventPlanEnableSw
        '
        Me.EventPlanEnableSw.AutoSize = True
        Me.EventPlanEnableSw.Location = New System.Drawing.Point(12, 12)
        Me.EventPlanEnableSw.Name = "EventPlanEnableSw"
        Me.EventPlanEnableSw.Size = New System.Drawing.Size(138, 16)
        Me.EventPlanEnableSw.TabIndex = 0
        Me.EventPlanEnableSw.Text = "Enable Event Planning"
        Me.EventPlanEnableSw.UseVisualStyleBackColor = True
        '
        'AddEventButton
        '
        Me.AddEventButton.Enabled = False
        Me.AddEventButton.Location = New System.Drawing.Point(12, 34)
        Me.AddEventButton.Name = "AddEventButton"
        Me.AddEventButton.Size = New System.Drawing.Size(97, 23)
        Me.AddEventButton.TabIndex = 1
        Me.AddEventButton.Text = "Add Event"
        Me.AddEventButton.UseVisualStyleBackColor = True
        '
        'EventPlanGridView
        '
        Me.EventPlanGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.EventPlanGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EventPlanGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.素材ID, Me.加工割合, Me.素材名, Me.所持数})
        Me.EventPlanGridView.Enabled = False
        Me.EventPlanGridView.Location = New System.Drawing.Point(0, 63)
        Me.EventPlanGridView.Name = "EventPlanGridView"
        Me.EventPlanGridView.RowTemplate.Height = 21
        Me.EventPlanGridView.Size = New System.Drawing.Size(189, 409)
        Me.EventPlanGridView.TabIndex = 2
        '
        '素材ID
        '
        Me.素材ID.HeaderText = "素材ID"
        Me.素材ID.Name = "素材ID"
        Me.素材ID.ReadOnly = True
        Me.素材ID.Visible = False
        '
        '加工割合
        '
        Me.加工割合.HeaderText = "加工割合"
        Me.加工割合.Name = "加工割合"
        Me.加工割合.ReadOnly = True
        Me.加工割合.Visible = False
        '
        '素材名
        '
        Me.素材名.HeaderText = "Material Name"
        Me.素材名.Name = "素材名"
        Me.素材名.ReadOnly = True
        Me.素材名.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.素材名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材名.Width = 103
        '
        '所持数
        '
        Me.所持数.HeaderText = "Have"
        Me.所持数.Name = "所持数"
        Me.所持数.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.所持数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.所持数.Width = 65
        '
        'Form10_EventPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(189, 472)
        Me.Controls.Add(Me.EventPlanGridView)
        Me.Controls.Add(Me.AddEventButton)
        Me.Controls.Add(Me.EventPlanEnableSw)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(205, 1800)
        Me.MinimizeBox = False
        Me.Name = "Form10_EventPlan"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Event Plan"
        CType(Me.EventPlanGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EventPlanEnableSw As CheckBox
    Friend WithEvents AddEventButton As Button
    Friend WithEvents EventPlanGridView As CustomHeaderDataGridView
    Friend WithEvents 素材ID As DataGridViewTextBoxColumn
    Friend WithEvents 加工割合 As DataGridViewTextBoxColumn
    Friend WithEvents 素材名 As DataGridViewTextBoxColumn
    Friend WithEvents 所持数 As DataGridViewTextBoxColumn
End Class
