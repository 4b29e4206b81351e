<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Browser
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
        Me.CopyBottunGroup = New System.Windows.Forms.GroupBox()
        Me.Copy_Button = New System.Windows.Forms.Button()
        Me.CopyBottunGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'CopyBottunGroup
        '
        Me.CopyBottunGroup.Controls.Add(Me.Copy_Button)
        Me.CopyBottunGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.CopyBottunGroup.Location = New System.Drawing.Point(0, 0)
        Me.CopyBottunGroup.Name = "CopyBottunGroup"
        Me.CopyBottunGroup.Size = New System.Drawing.Size(1186, 43)
        Me.CopyBottunGroup.TabIndex = 0
        Me.CopyBottunGroup.TabStop = False
        '
        'Copy_Button
        '
        Me.Copy_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Copy_Button.Location = New System.Drawing.Point(3, 15)
        Me.Copy_Button.Name = "Copy_Button"
        Me.Copy_Button.Size = New System.Drawing.Size(1180, 25)
        Me.Copy_Button.TabIndex = 0
        Me.Copy_Button.Text = "Copy Penguin Statistics's Output to the clipboard."
        Me.Copy_Button.UseVisualStyleBackColor = True
        '
        'Form_Browser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1186, 450)
        Me.Controls.Add(Me.CopyBottunGroup)
        Me.Name = "Form_Browser"
        Me.Text = "Form_Browser"
        Me.CopyBottunGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CopyBottunGroup As GroupBox
    Friend WithEvents Copy_Button As Button
End Class
