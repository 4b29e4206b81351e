<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form11_GroupSelect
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
        Me.GroupCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.ALLButton = New System.Windows.Forms.CheckBox()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'GroupCheckedList
        '
        Me.GroupCheckedList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupCheckedList.CheckOnClick = True
        Me.GroupCheckedList.FormattingEnabled = True
        Me.GroupCheckedList.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"})
        Me.GroupCheckedList.Location = New System.Drawing.Point(12, 12)
        Me.GroupCheckedList.Name = "GroupCheckedList"
        Me.GroupCheckedList.Size = New System.Drawing.Size(52, 158)
        Me.GroupCheckedList.TabIndex = 0
        '
        'ALLButton
        '
        Me.ALLButton.AutoSize = True
        Me.ALLButton.Location = New System.Drawing.Point(77, 12)
        Me.ALLButton.Name = "ALLButton"
        Me.ALLButton.Size = New System.Drawing.Size(44, 16)
        Me.ALLButton.TabIndex = 1
        Me.ALLButton.Text = "ALL"
        Me.ALLButton.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(78, 147)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(43, 23)
        Me.OKBtn.TabIndex = 13
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Form11_GroupSelect
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(132, 186)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.ALLButton)
        Me.Controls.Add(Me.GroupCheckedList)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form11_GroupSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GroupSelect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupCheckedList As CheckedListBox
    Friend WithEvents ALLButton As CheckBox
    Friend WithEvents OKBtn As Button
End Class
