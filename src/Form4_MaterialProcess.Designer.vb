<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form4_MaterialProcess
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
        Me.CreateMaterialGridView = New Arknights_GlowObjective.CustomHeaderDataGridView()
        Me.素材名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材1数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材2数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.素材3数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.CreateMaterialGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CreateMaterialGridView
        '
        Me.CreateMaterialGridView.ColumnHeaderBorderStyle = Arknights_GlowObjective.CustomHeaderDataGridView.HeaderCellBorderStyle.DoubleLine
        Me.CreateMaterialGridView.ColumnHeaderRowCount = 3
        Me.CreateMaterialGridView.ColumnHeaderRowHeight = 17
        Me.CreateMaterialGridView.ColumnHeadersHeight = 51
        Me.CreateMaterialGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CreateMaterialGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.素材名, Me.素材1, Me.素材1数, Me.素材2, Me.素材2数, Me.素材3, Me.素材3数})
        Me.CreateMaterialGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CreateMaterialGridView.Location = New System.Drawing.Point(0, 0)
        Me.CreateMaterialGridView.Name = "CreateMaterialGridView"
        Me.CreateMaterialGridView.RowTemplate.Height = 21
        Me.CreateMaterialGridView.Size = New System.Drawing.Size(521, 53)
        Me.CreateMaterialGridView.TabIndex = 0
        '
        '素材名
        '
        Me.素材名.HeaderText = "素材名"
        Me.素材名.Name = "素材名"
        Me.素材名.ReadOnly = True
        Me.素材名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材名.Width = 103
        '
        '素材1
        '
        Me.素材1.HeaderText = "素材1"
        Me.素材1.Name = "素材1"
        Me.素材1.ReadOnly = True
        Me.素材1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材1.Width = 103
        '
        '素材1数
        '
        Me.素材1数.HeaderText = "素材1数"
        Me.素材1数.Name = "素材1数"
        Me.素材1数.ReadOnly = True
        Me.素材1数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材1数.Width = 35
        '
        '素材2
        '
        Me.素材2.HeaderText = "素材2"
        Me.素材2.Name = "素材2"
        Me.素材2.ReadOnly = True
        Me.素材2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材2.Width = 103
        '
        '素材2数
        '
        Me.素材2数.HeaderText = "素材2数"
        Me.素材2数.Name = "素材2数"
        Me.素材2数.ReadOnly = True
        Me.素材2数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材2数.Width = 35
        '
        '素材3
        '
        Me.素材3.HeaderText = "素材3"
        Me.素材3.Name = "素材3"
        Me.素材3.ReadOnly = True
        Me.素材3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材3.Width = 103
        '
        '素材3数
        '
        Me.素材3数.HeaderText = "素材3数"
        Me.素材3数.Name = "素材3数"
        Me.素材3数.ReadOnly = True
        Me.素材3数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.素材3数.Width = 35
        '
        'Form4_MaterialProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 53)
        Me.Controls.Add(Me.CreateMaterialGridView)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4_MaterialProcess"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Material Processes"
        CType(Me.CreateMaterialGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CreateMaterialGridView As CustomHeaderDataGridView
    Friend WithEvents 素材名 As DataGridViewTextBoxColumn
    Friend WithEvents 素材1 As DataGridViewTextBoxColumn
    Friend WithEvents 素材1数 As DataGridViewTextBoxColumn
    Friend WithEvents 素材2 As DataGridViewTextBoxColumn
    Friend WithEvents 素材2数 As DataGridViewTextBoxColumn
    Friend WithEvents 素材3 As DataGridViewTextBoxColumn
    Friend WithEvents 素材3数 As DataGridViewTextBoxColumn
End Class
