''' <summary>
''' 環境設定: shows and edits the settings in regDataNew that the add-in reads. OK stores them in
''' regDataNew, which the ribbon's close saves to the registry; Cancel leaves regDataNew as it was.
''' The fonts reach the direction tables at the next load.
''' </summary>
Public Class COMJB7_EnvDialog

    Private Sub COMJB7_EnvDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim installed() As String = Array.ConvertAll(System.Drawing.FontFamily.Families, Function(f) f.Name)
        For Each box As System.Windows.Forms.ComboBox In New System.Windows.Forms.ComboBox() {SJISFontCombo, GBFontCombo, BIG5FontCombo, EnglishFontCombo, KoreanFontCombo}
            box.Items.AddRange(installed)
        Next
        ClipboardCheck.Checked = regDataNew.bSelToClipboard
        AlertCheck.Checked = regDataNew.bDisplayAlert
        CompleteCheck.Checked = regDataNew.bDisplayCompleteMessage
        SJISFontCombo.Text = regDataNew.szSJISFont
        GBFontCombo.Text = regDataNew.szGBFont
        BIG5FontCombo.Text = regDataNew.szBIG5Font
        EnglishFontCombo.Text = regDataNew.szEnglishFont
        KoreanFontCombo.Text = regDataNew.szKoreanFont
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        regDataNew.bSelToClipboard = ClipboardCheck.Checked
        regDataNew.bDisplayAlert = AlertCheck.Checked
        regDataNew.bDisplayCompleteMessage = CompleteCheck.Checked
        regDataNew.szSJISFont = SJISFontCombo.Text
        regDataNew.szGBFont = GBFontCombo.Text
        regDataNew.szBIG5Font = BIG5FontCombo.Text
        regDataNew.szEnglishFont = EnglishFontCombo.Text
        regDataNew.szKoreanFont = KoreanFontCombo.Text
    End Sub
End Class
