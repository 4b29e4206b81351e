<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form12_OpeNameSearch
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
        Me.UserText = New System.Windows.Forms.TextBox()
        Me.Search = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'UserText
        '
        Me.UserText.Dock = System.Windows.Forms.DockStyle.Top
        Me.UserText.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserText.Location = New System.Drawing.Point(0, 0)
        Me.UserText.Name = "UserText"
        Me.UserText.Size = New System.Drawing.Size(187, 23)
        Me.UserText.TabIndex = 0
        '
        'Search
        '
        Me.Search.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Search.Location = New System.Drawing.Point(111, 24)
        Me.Search.Name = "Search"
        Me.Search.Size = New System.Drawing.Size(75, 23)
        Me.Search.TabIndex = 1
        Me.Search.Text = "Search"
        Me.Search.UseVisualStyleBackColor = True
        '
        'Form12_OpeNameSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(187, 47)
        Me.Controls.Add(Me.Search)
        Me.Controls.Add(Me.UserText)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 86)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(203, 86)
        Me.Name = "Form12_OpeNameSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Operator Name Search"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UserText As TextBox
    Friend WithEvents Search As Button
End Class
