<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COMJB7_EnvDialog
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ClipboardCheck = New System.Windows.Forms.CheckBox
        Me.AlertCheck = New System.Windows.Forms.CheckBox
        Me.CompleteCheck = New System.Windows.Forms.CheckBox
        Me.SJISFontLabel = New System.Windows.Forms.Label
        Me.SJISFontCombo = New System.Windows.Forms.ComboBox
        Me.GBFontLabel = New System.Windows.Forms.Label
        Me.GBFontCombo = New System.Windows.Forms.ComboBox
        Me.BIG5FontLabel = New System.Windows.Forms.Label
        Me.BIG5FontCombo = New System.Windows.Forms.ComboBox
        Me.EnglishFontLabel = New System.Windows.Forms.Label
        Me.EnglishFontCombo = New System.Windows.Forms.ComboBox
        Me.KoreanFontLabel = New System.Windows.Forms.Label
        Me.KoreanFontCombo = New System.Windows.Forms.ComboBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ClipboardCheck
        '
        Me.ClipboardCheck.Location = New System.Drawing.Point(12, 12)
        Me.ClipboardCheck.Name = "ClipboardCheck"
        Me.ClipboardCheck.Size = New System.Drawing.Size(380, 24)
        Me.ClipboardCheck.Text = "範囲指定翻訳の結果をクリップボードに出力する"
        '
        'AlertCheck
        '
        Me.AlertCheck.Location = New System.Drawing.Point(12, 40)
        Me.AlertCheck.Name = "AlertCheck"
        Me.AlertCheck.Size = New System.Drawing.Size(380, 24)
        Me.AlertCheck.Text = "原文を置き換える前に確認する"
        '
        'CompleteCheck
        '
        Me.CompleteCheck.Location = New System.Drawing.Point(12, 68)
        Me.CompleteCheck.Name = "CompleteCheck"
        Me.CompleteCheck.Size = New System.Drawing.Size(380, 24)
        Me.CompleteCheck.Text = "クリップボードへの翻訳完了を知らせる"
        '
        'SJISFontLabel
        '
        Me.SJISFontLabel.Location = New System.Drawing.Point(12, 107)
        Me.SJISFontLabel.Name = "SJISFontLabel"
        Me.SJISFontLabel.Size = New System.Drawing.Size(130, 20)
        Me.SJISFontLabel.Text = "日本語フォント"
        '
        'SJISFontCombo
        '
        Me.SJISFontCombo.Location = New System.Drawing.Point(148, 104)
        Me.SJISFontCombo.Name = "SJISFontCombo"
        Me.SJISFontCombo.Size = New System.Drawing.Size(244, 24)
        '
        'GBFontLabel
        '
        Me.GBFontLabel.Location = New System.Drawing.Point(12, 137)
        Me.GBFontLabel.Name = "GBFontLabel"
        Me.GBFontLabel.Size = New System.Drawing.Size(130, 20)
        Me.GBFontLabel.Text = "中国語(簡)フォント"
        '
        'GBFontCombo
        '
        Me.GBFontCombo.Location = New System.Drawing.Point(148, 134)
        Me.GBFontCombo.Name = "GBFontCombo"
        Me.GBFontCombo.Size = New System.Drawing.Size(244, 24)
        '
        'BIG5FontLabel
        '
        Me.BIG5FontLabel.Location = New System.Drawing.Point(12, 167)
        Me.BIG5FontLabel.Name = "BIG5FontLabel"
        Me.BIG5FontLabel.Size = New System.Drawing.Size(130, 20)
        Me.BIG5FontLabel.Text = "中国語(繁)フォント"
        '
        'BIG5FontCombo
        '
        Me.BIG5FontCombo.Location = New System.Drawing.Point(148, 164)
        Me.BIG5FontCombo.Name = "BIG5FontCombo"
        Me.BIG5FontCombo.Size = New System.Drawing.Size(244, 24)
        '
        'EnglishFontLabel
        '
        Me.EnglishFontLabel.Location = New System.Drawing.Point(12, 197)
        Me.EnglishFontLabel.Name = "EnglishFontLabel"
        Me.EnglishFontLabel.Size = New System.Drawing.Size(130, 20)
        Me.EnglishFontLabel.Text = "英語フォント"
        '
        'EnglishFontCombo
        '
        Me.EnglishFontCombo.Location = New System.Drawing.Point(148, 194)
        Me.EnglishFontCombo.Name = "EnglishFontCombo"
        Me.EnglishFontCombo.Size = New System.Drawing.Size(244, 24)
        '
        'KoreanFontLabel
        '
        Me.KoreanFontLabel.Location = New System.Drawing.Point(12, 227)
        Me.KoreanFontLabel.Name = "KoreanFontLabel"
        Me.KoreanFontLabel.Size = New System.Drawing.Size(130, 20)
        Me.KoreanFontLabel.Text = "韓国語フォント"
        '
        'KoreanFontCombo
        '
        Me.KoreanFontCombo.Location = New System.Drawing.Point(148, 224)
        Me.KoreanFontCombo.Name = "KoreanFontCombo"
        Me.KoreanFontCombo.Size = New System.Drawing.Size(244, 24)
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(206, 262)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 26)
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(302, 262)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 26)
        Me.Cancel_Button.Text = "キャンセル"
        '
        'COMJB7_EnvDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(404, 300)
        Me.Controls.Add(Me.ClipboardCheck)
        Me.Controls.Add(Me.AlertCheck)
        Me.Controls.Add(Me.CompleteCheck)
        Me.Controls.Add(Me.SJISFontLabel)
        Me.Controls.Add(Me.SJISFontCombo)
        Me.Controls.Add(Me.GBFontLabel)
        Me.Controls.Add(Me.GBFontCombo)
        Me.Controls.Add(Me.BIG5FontLabel)
        Me.Controls.Add(Me.BIG5FontCombo)
        Me.Controls.Add(Me.EnglishFontLabel)
        Me.Controls.Add(Me.EnglishFontCombo)
        Me.Controls.Add(Me.KoreanFontLabel)
        Me.Controls.Add(Me.KoreanFontCombo)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "COMJB7_EnvDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "環境設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClipboardCheck As System.Windows.Forms.CheckBox
    Friend WithEvents AlertCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CompleteCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SJISFontLabel As System.Windows.Forms.Label
    Friend WithEvents SJISFontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GBFontLabel As System.Windows.Forms.Label
    Friend WithEvents GBFontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents BIG5FontLabel As System.Windows.Forms.Label
    Friend WithEvents BIG5FontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EnglishFontLabel As System.Windows.Forms.Label
    Friend WithEvents EnglishFontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents KoreanFontLabel As System.Windows.Forms.Label
    Friend WithEvents KoreanFontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
