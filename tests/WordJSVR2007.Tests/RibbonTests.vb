''' <summary>The ribbon's Load and Close, and the direction and settings dialogs opened from its buttons.</summary>
Public Class RibbonTests

    <Fact>
    Public Sub FirstLoadCreatesTheDefaultRecordAndShowsTitleAndFirstDirection()
        ' Set 15 starts with no saved record, so this first load must write one; RegLoad returning
        ' True shows that it did.
        Dim ribbon As WordJSV82007Ribbon = Start(15, "あ" & vbCr)
        Assert.True(RegLoad())
        Dim saved As RegData = regDataOld
        ' RegInit refills regDataOld with the defaults, so comparing it against the loaded copy
        ' shows the stored record is exactly the default one.
        RegInit()
        Assert.Equal(regDataOld, saved)
        Assert.Equal(Title, ribbon.COMJSVRAddin.Label)
        Assert.Equal("英語→日本語", ribbon.TransMethodBtn.Label.Trim())

        ' Without a language set the first, 英語, is taken.
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey(REGENTRY, True).DeleteValue("UseLanguage")
        ' L_Select_Num is how many directions the direction dialog lists, rows 1 to L_Select_Num.
        ribbon.RaiseLoad()
        Assert.Equal(2, L_Select_Num)
    End Sub

    <Fact>
    Public Sub LoadShowsTheSavedDirection()
        ' Start saves direction 4 through RegSave before the load, so the label comes from the
        ' saved record, not the default.
        Dim ribbon As WordJSV82007Ribbon = Start(15, "あ" & vbCr, savedDirection:=4)
        Assert.Equal("日本語→中国語(簡)", ribbon.TransMethodBtn.Label)
    End Sub

    <Fact>
    Public Sub SavedDirectionBeyondTheLanguageSetFallsBackToTheFirstForTheTranslationToo()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr, savedDirection:=8)
        Assert.Equal("韓国語→日本語", ribbon.TransMethodBtn.Label)
        ' Characters 0 to 2 are "あ" and its paragraph mark; TranslateInPlace turns off the
        ' clipboard and the alert, so the text is replaced without a dialog.
        TranslateInPlace(ribbon.SelTransBTN, 0, 2)
        Assert.Equal("[45]あ" & vbCr, AllText())
    End Sub

    <Fact>
    Public Sub DirectionDialogOkTakesThePickCancelKeepsItAndCloseSavesIt()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr)
        Dim pick = Sub(dialog As COMJB7_TMSel, button As Button)
                       dialog.TMListBox.SelectedIndex = 1
                       button.PerformClick()
                   End Sub
        ' OnShown is armed before the click because it answers only a form shown after it starts
        ' watching.
        OnShown(Of COMJB7_TMSel)(Sub(f) pick(f, f.Cancel_Button))
        ribbon.TransMethodBtn.PerformClick()
        ' Cancel keeps direction 1 even though the pick moved the list to row 2.
        Assert.Equal("韓国語→日本語", ribbon.TransMethodBtn.Label)
        Assert.Equal(1, regDataNew.nCJJC_Sel)

        OnShown(Of COMJB7_TMSel)(Sub(f) pick(f, f.OK_Button))
        ribbon.TransMethodBtn.PerformClick()
        ' OK takes SelectedIndex + 1, so row index 1 becomes direction 2.
        Assert.Equal("日本語→韓国語", ribbon.TransMethodBtn.Label)
        Assert.Equal(2, regDataNew.nCJJC_Sel)

        ' Close writes regDataNew to the registry, and RegLoad reads it back into regDataOld.
        ribbon.RaiseClose()
        Assert.True(RegLoad())
        Assert.Equal(regDataNew, regDataOld)
    End Sub

    <Fact>
    Public Sub SettingsDialogOkStoresEveryEditCancelStoresNone()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr)
        Dim before As RegData = regDataNew
        Dim edit = Sub(dialog As COMJB7_EnvDialog, button As Button)
                       dialog.ClipboardCheck.Checked = Not dialog.ClipboardCheck.Checked
                       dialog.AlertCheck.Checked = Not dialog.AlertCheck.Checked
                       dialog.CompleteCheck.Checked = Not dialog.CompleteCheck.Checked
                       dialog.SJISFontCombo.Text = "IPAGothic"
                       dialog.GBFontCombo.Text = "GB"
                       dialog.BIG5FontCombo.Text = "BIG5"
                       dialog.EnglishFontCombo.Text = "Arial"
                       dialog.KoreanFontCombo.Text = "Batang"
                       button.PerformClick()
                   End Sub
        ' Only the dialog's OK handler copies the controls into regDataNew, so every edit is lost
        ' on Cancel.
        OnShown(Of COMJB7_EnvDialog)(Sub(f) edit(f, f.Cancel_Button))
        ribbon.EnvSettingBTN.PerformClick()
        Assert.Equal(before, regDataNew)

        OnShown(Of COMJB7_EnvDialog)(Sub(f) edit(f, f.OK_Button))
        ribbon.EnvSettingBTN.PerformClick()
        ' Expected record: the three flags flipped and the five typed font names, one for each
        ' assignment in the OK handler.
        before.bSelToClipboard = Not before.bSelToClipboard
        before.bDisplayAlert = Not before.bDisplayAlert
        before.bDisplayCompleteMessage = Not before.bDisplayCompleteMessage
        before.szSJISFont = "IPAGothic"
        before.szGBFont = "GB"
        before.szBIG5Font = "BIG5"
        before.szEnglishFont = "Arial"
        before.szKoreanFont = "Batang"
        Assert.Equal(before, regDataNew)
    End Sub
End Class
