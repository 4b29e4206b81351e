<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form2_Export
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
        Me.OutTextBox = New System.Windows.Forms.TextBox()
        Me.CloseBotton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OutTextBox
        '
        Me.OutTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutTextBox.Location = New System.Drawing.Point(12, 12)
        Me.OutTextBox.Multiline = True
        Me.OutTextBox.Name = "OutTextBox"
        Me.OutTextBox.Size = New System.Drawing.Size(397, 272)
        Me.OutTextBox.TabIndex = 0
        '
        'CloseBotton
        '
        Me.CloseBotton.Location = New System.Drawing.Point(334, 290)
        Me.CloseBotton.Name = "CloseBotton"
        Me.CloseBotton.Size = New System.Drawing.Size(75, 23)
        Me.CloseBotton.TabIndex = 1
        Me.CloseBotton.Text = "閉じる"
        Me.CloseBotton.UseVisualStyleBackColor = True
        '
        'Form2_Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 325)
        Me.Controls.Add(Me.CloseBotton)
        Me.Controls.Add(Me.OutTextBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2_Export"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OutTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CloseBotton As System.Windows.Forms.Button
End Class
