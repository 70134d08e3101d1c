<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog4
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.FindButton = New System.Windows.Forms.Button
        Me.SearchTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ReplaceButton = New System.Windows.Forms.Button
        Me.ReplaceTextBox = New System.Windows.Forms.TextBox
        Me.MatchCaseCheckBox = New System.Windows.Forms.CheckBox
        Me.RegularExpressionSearchCheckBox = New System.Windows.Forms.CheckBox
        Me.InSelectionCheckBox = New System.Windows.Forms.CheckBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "検索文字列"
        '
        'FindButton
        '
        Me.FindButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindButton.Location = New System.Drawing.Point(255, 13)
        Me.FindButton.Name = "FindButton"
        Me.FindButton.Size = New System.Drawing.Size(75, 23)
        Me.FindButton.TabIndex = 2
        Me.FindButton.Text = "検索(&F)"
        Me.FindButton.UseVisualStyleBackColor = True
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Location = New System.Drawing.Point(83, 15)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(166, 19)
        Me.SearchTextBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "置換文字列"
        '
        'ReplaceButton
        '
        Me.ReplaceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReplaceButton.Location = New System.Drawing.Point(255, 43)
        Me.ReplaceButton.Name = "ReplaceButton"
        Me.ReplaceButton.Size = New System.Drawing.Size(75, 23)
        Me.ReplaceButton.TabIndex = 5
        Me.ReplaceButton.Text = "置換(&R)"
        Me.ReplaceButton.UseVisualStyleBackColor = True
        '
        'ReplaceTextBox
        '
        Me.ReplaceTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReplaceTextBox.Location = New System.Drawing.Point(83, 45)
        Me.ReplaceTextBox.Name = "ReplaceTextBox"
        Me.ReplaceTextBox.Size = New System.Drawing.Size(166, 19)
        Me.ReplaceTextBox.TabIndex = 6
        '
        'MatchCaseCheckBox
        '
        Me.MatchCaseCheckBox.AutoSize = True
        Me.MatchCaseCheckBox.Location = New System.Drawing.Point(12, 77)
        Me.MatchCaseCheckBox.Name = "MatchCaseCheckBox"
        Me.MatchCaseCheckBox.Size = New System.Drawing.Size(156, 16)
        Me.MatchCaseCheckBox.TabIndex = 7
        Me.MatchCaseCheckBox.Text = "大文字と小文字を区別する"
        Me.MatchCaseCheckBox.UseVisualStyleBackColor = True
        '
        'RegularExpressionSearchCheckBox
        '
        Me.RegularExpressionSearchCheckBox.AutoSize = True
        Me.RegularExpressionSearchCheckBox.Location = New System.Drawing.Point(12, 100)
        Me.RegularExpressionSearchCheckBox.Name = "RegularExpressionSearchCheckBox"
        Me.RegularExpressionSearchCheckBox.Size = New System.Drawing.Size(124, 16)
        Me.RegularExpressionSearchCheckBox.TabIndex = 8
        Me.RegularExpressionSearchCheckBox.Text = "正規表現を使用する"
        Me.RegularExpressionSearchCheckBox.UseVisualStyleBackColor = True
        '
        'InSelectionCheckBox
        '
        Me.InSelectionCheckBox.AutoSize = True
        Me.InSelectionCheckBox.Location = New System.Drawing.Point(12, 123)
        Me.InSelectionCheckBox.Name = "InSelectionCheckBox"
        Me.InSelectionCheckBox.Size = New System.Drawing.Size(157, 16)
        Me.InSelectionCheckBox.TabIndex = 9
        Me.InSelectionCheckBox.Text = "選択範囲内のみ対象にする"
        Me.InSelectionCheckBox.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 169)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(342, 22)
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(255, 132)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "閉じる(&C)"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'Dialog4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 191)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.InSelectionCheckBox)
        Me.Controls.Add(Me.RegularExpressionSearchCheckBox)
        Me.Controls.Add(Me.MatchCaseCheckBox)
        Me.Controls.Add(Me.ReplaceTextBox)
        Me.Controls.Add(Me.ReplaceButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.FindButton)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "検索と置換"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FindButton As System.Windows.Forms.Button
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ReplaceButton As System.Windows.Forms.Button
    Friend WithEvents ReplaceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MatchCaseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RegularExpressionSearchCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents InSelectionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
