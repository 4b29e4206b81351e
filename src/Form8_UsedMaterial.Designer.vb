<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form8_UsedMaterial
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
        UsedMaterialsGridView = New DataGridView()
        素材名 = New DataGridViewTextBoxColumn()
        素材数 = New DataGridViewTextBoxColumn()
        CType(UsedMaterialsGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' UsedMaterialsGridView
        ' 
        UsedMaterialsGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        UsedMaterialsGridView.Columns.AddRange(New DataGridViewColumn() {素材名, 素材数})
        UsedMaterialsGridView.Dock = DockStyle.Fill
        UsedMaterialsGridView.Location = New Point(0, 0)
        UsedMaterialsGridView.Name = "UsedMaterialsGridView"
        UsedMaterialsGridView.RowTemplate.Height = 21
        UsedMaterialsGridView.Size = New Size(200, 568)
        UsedMaterialsGridView.TabIndex = 0
        ' 
        ' 素材名
        ' 
        素材名.HeaderText = "素材名"
        素材名.Name = "素材名"
        素材名.ReadOnly = True
        素材名.Resizable = DataGridViewTriState.[False]
        素材名.SortMode = DataGridViewColumnSortMode.NotSortable
        素材名.Width = 110
        ' 
        ' 素材数
        ' 
        素材数.HeaderText = "素材数"
        素材数.Name = "素材数"
        素材数.ReadOnly = True
        素材数.Resizable = DataGridViewTriState.[False]
        素材数.SortMode = DataGridViewColumnSortMode.NotSortable
        素材数.Width = 70
        ' 
        ' Form8_UsedMaterial
        ' 
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(200, 568)
        Controls.Add(UsedMaterialsGridView)
        MaximizeBox = False
        MinimizeBox = False
        Name = "Form8_UsedMaterial"
        ShowIcon = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Used Materials"
        CType(UsedMaterialsGridView, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents UsedMaterialsGridView As DataGridView
    Friend WithEvents 素材名 As DataGridViewTextBoxColumn
    Friend WithEvents 素材数 As DataGridViewTextBoxColumn
End Class
