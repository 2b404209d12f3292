' Connects the add-in's ribbon to its translation routines and keeps track of the chosen
' translation direction. On load it starts the translation side and fills the settings, first with
' defaults and then with saved values. From the language set it then builds parallel one-based
' tables of direction codes, labels, fonts, language IDs and file suffixes, all indexed by one
' direction number. That number, nCJ_JCSel, is checked against the table size, shown on the
' direction button and kept in regDataNew, which the direction dialog also updates and which
' RegSave handles at close before JSWordEnd. The other buttons pass control to full-text
' translation, range translation and an environment dialog.
Option Strict On
Imports Microsoft.Office.Interop.Word
Partial Public Class WordJSV82007Ribbon

    ''' <summary>
    ''' Runs when the ribbon closes. Saving comes before JSWordEnd, so the settings are written
    ''' before the shutdown step that pairs with JSWordStart in the load handler.
    ''' </summary>
    Private Sub WordJSV82007Ribbon_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Close
        ' An error in RegSave jumps straight to SUBERR, so JSWordEnd does not run in that case; a
        ' step added between the two calls has the same effect if it fails.
        On Error GoTo SUBERR
        'アドイン終了
        RegSave() ''2016/08/05
        ' Ends what JSWordStart began at load, and it is the last step here, so nothing in this
        ' handler uses the translation side after it.
        JSWordEnd()
' The normal path and any error both arrive here, and the handler just returns, so an error in
' either call produces no message.
SUBERR:
    End Sub

    ''' <summary>
    ''' The order of steps matters: JSWordStart, then defaults, then saved values, then the
    ''' direction tables built from regDataNew's fonts, then the check on the saved direction
    ''' number, and only then the button label, which indexes into the tables just built.
    ''' </summary>
    Private Sub WordJSV82007Ribbon_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles Me.Load
        ' Any error from here on jumps to SUBERR, which shows it and ends the load. For example, a
        ' failure in RegLoad leaves the tables unfilled and the direction label at its designer
        ' text.
        On Error GoTo SUBERR
        ' Cleared at the start of each load, before any other step, so the load begins with the
        ' flag off whatever value it held before.
        bBatch = False
        'アドイン起動

        JSWordStart()
        ' RegInit first gives every setting its default, which RegLoad keeps where a value is absent.
        RegInit()
        ' When RegLoad returns False, RegSave writes the defaults at once, so a missing record is
        ' created on first load rather than only at close. Both branches leave regDataNew taken
        ' from regDataOld, and the rest of this handler reads regDataNew, including the fonts in
        ' every case below.
        If RegLoad() = False Then
            regDataNew = regDataOld
            RegSave()
        Else
            regDataNew = regDataOld
        End If
        'レジストリ表示用設定
        UseLanguage = GetTranslateType() ''取得する翻訳環境によって、その翻訳方向情報を格納する変数を初期化する。

        ' The saved direction number is read before the tables exist, so it is not used as an
        ' index until it has been checked against L_Select_Num below.
        nCJ_JCSel = regDataNew.nCJJC_Sel
        ' WordAppName is set here but not read in this handler.
        WordAppName = GetTitle()
        ' The group label is set before the tables are built, so it is already in place when a
        ' later step fails.
        COMJSVRAddin.Label = GetTitle() ''アドインのジャンル名を取得する。

        '言語選択の設定
        Select Case UseLanguage
            ' Cases 1 to 15 treat UseLanguage as a sum of flags: 1 adds English, 2 simplified
            ' Chinese, 4 traditional Chinese and 8 Korean, each paired with Japanese, and the rows
            ' appear in that order. For example, 11 is 1 + 2 + 8, so case 11 builds six rows for
            ' English, simplified Chinese and Korean, each first toward Japanese and then away
            ' from it. Each row index from 1 to L_Select_Num names one direction in all five
            ' tables at once.
            Case 1 'Eng
                ' L_Select_Num is the row count. Every table below needs exactly this many rows
                ' filled, because the check after the Select uses this count as the upper bound
                ' for the saved direction.
                L_Select_Num = 2
                ' Two-digit direction code. By the paired comments, the first digit is the source
                ' language and the second the target, with 3 for English and 5 for Japanese, so 35
                ' is English to Japanese and 53 is the reverse.
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                ' Label text for the row, which appears on the direction button when this row is
                ' the selected direction.
                L_Select_Str(1) = "英語→日本語"
                L_Select_Str(2) = "日本語→英語"

                ' Column 1 holds the target language's font and column 2 the source's. Row 1 is
                ' English to Japanese, so the Japanese font goes in column 1 and the English font
                ' in column 2, and row 2 swaps them.
                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont 'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont  'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis

                ' Each language ID sits in the same cell as its font, and the pairing holds in
                ' every case: 1041 goes with szSJISFont, 1033 with szEnglishFont, 2052 with
                ' szGBFont, 1028 with szBIG5Font and 1042 with szKoreanFont.
                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)

                ' The suffix letters read source then target, so row 1, English to Japanese, gets
                ' _EJ; a new row's suffix follows the same order as its direction code.
                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"

            ' Case 2 is flag 2 alone: simplified Chinese with Japanese, two rows, with szGBFont
            ' and 2052 on the Chinese side.
            Case 2 'CS
                L_Select_Num = 2
                L_Select(1) = "15" '簡日
                L_Select(2) = "51" '日簡
                L_Select_Str(1) = "中国語(簡)→日本語"
                L_Select_Str(2) = "日本語→中国語(簡)"

                ' Same column rule as case 1: row 1 goes toward Japanese, so the Japanese font
                ' takes column 1.
                L_Select_Font(1, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(1, 2) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 1) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'Sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(2052)
                L_Select_LangID(2, 1) = CLng(2052)
                L_Select_LangID(2, 2) = CLng(1041)

                L_Select_LangExt(1) = "_CSJ"
                L_Select_LangExt(2) = "_JCS"

            ' Case 3 is 1 + 2: the English rows from case 1 followed by the simplified Chinese
            ' rows from case 2, renumbered 3 and 4. The spaces that pad the English labels are
            ' part of the text and appear on the button as they stand.
            Case 3 'ALL
                ' With four rows, a saved direction of 3 or 4 is valid under this case but falls
                ' back to 1 under case 1 or case 2.
                L_Select_Num = 4
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "15" '簡日
                L_Select(4) = "51" '日簡
                L_Select_Str(1) = "英語→日本語        "
                L_Select_Str(2) = "日本語→英語        "
                L_Select_Str(3) = "中国語(簡)→日本語"
                L_Select_Str(4) = "日本語→中国語(簡)"

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont 'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont  'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szGBFont 'gb
                L_Select_Font(4, 1) = regDataNew.szGBFont    'gb
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(2052)
                L_Select_LangID(4, 1) = CLng(2052)
                L_Select_LangID(4, 2) = CLng(1041)

                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_CSJ"
                L_Select_LangExt(4) = "_JCS"

            ' Case 4 is flag 4 alone: traditional Chinese with Japanese, using szBIG5Font and 1028
            ' on the Chinese side.
            Case 4 'CT
                L_Select_Num = 2
                L_Select(1) = "25" '繁日
                L_Select(2) = "52" '日繁
                L_Select_Str(1) = "中国語(繁)→日本語"
                L_Select_Str(2) = "日本語→中国語(繁)"

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szBIG5Font  'big
                L_Select_Font(2, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(2, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1028)
                L_Select_LangID(2, 1) = CLng(1028)
                L_Select_LangID(2, 2) = CLng(1041)

                L_Select_LangExt(1) = "_CTJ"
                L_Select_LangExt(2) = "_JCT"

            ' Case 5 is 1 + 4: the English rows come first, then traditional Chinese as rows 3 and
            ' 4.
            Case 5 'ALL
                L_Select_Num = 4
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "25" '繁日
                L_Select(4) = "52" '日繁

                L_Select_Str(1) = "英語→日本語        "
                L_Select_Str(2) = "日本語→英語        "
                L_Select_Str(3) = "中国語(繁)→日本語"
                L_Select_Str(4) = "日本語→中国語(繁)"

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont  'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont 'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont  'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szBIG5Font  'big
                L_Select_Font(4, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(4, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1028)
                L_Select_LangID(4, 1) = CLng(1028)
                L_Select_LangID(4, 2) = CLng(1041)
                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_CTJ"
                L_Select_LangExt(4) = "_JCT"

            ' Case 6 is 2 + 4: simplified Chinese rows first, then traditional. With no English
            ' rows, the labels carry no padding.
            Case 6 'CSCT
                L_Select_Num = 4
                L_Select(1) = "15" '簡日
                L_Select(2) = "51" '日簡
                L_Select(3) = "25" '繁日
                L_Select(4) = "52" '日繁
                L_Select_Str(1) = "中国語(簡)→日本語"
                L_Select_Str(2) = "日本語→中国語(簡)"
                L_Select_Str(3) = "中国語(繁)→日本語"
                L_Select_Str(4) = "日本語→中国語(繁)"

                L_Select_Font(1, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(1, 2) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 1) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'Sjis

                L_Select_Font(3, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(3, 2) = regDataNew.szBIG5Font 'big
                L_Select_Font(4, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(2052)
                L_Select_LangID(2, 1) = CLng(2052)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1028)
                L_Select_LangID(4, 1) = CLng(1028)
                L_Select_LangID(4, 2) = CLng(1041)

                L_Select_LangExt(1) = "_CSJ"
                L_Select_LangExt(2) = "_JCS"
                L_Select_LangExt(3) = "_CTJ"
                L_Select_LangExt(4) = "_JCT"

            ' Case 7 is 1 + 2 + 4: English, simplified Chinese and traditional Chinese, six rows.
            ' A saved direction of 5 selects traditional Chinese to Japanese here, but it would be
            ' out of range under case 1.
            Case 7 'ALL
                L_Select_Num = 6
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "15" '簡日
                L_Select(4) = "51" '日簡
                L_Select(5) = "25" '繁日
                L_Select(6) = "52" '日繁

                L_Select_Str(1) = "英語→日本語        "
                L_Select_Str(2) = "日本語→英語        "
                L_Select_Str(3) = "中国語(簡)→日本語"
                L_Select_Str(4) = "日本語→中国語(簡)"

                L_Select_Str(5) = "中国語(繁)→日本語"
                L_Select_Str(6) = "日本語→中国語(繁)"

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont 'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont  'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(3, 2) = regDataNew.szGBFont 'gb
                L_Select_Font(4, 1) = regDataNew.szGBFont    'gb
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(5, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(5, 2) = regDataNew.szBIG5Font  'big
                L_Select_Font(6, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(6, 2) = regDataNew.szSJISFont  'sjis
                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)

                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(2052)
                L_Select_LangID(4, 1) = CLng(2052)
                L_Select_LangID(4, 2) = CLng(1041)

                L_Select_LangID(5, 1) = CLng(1041)
                L_Select_LangID(5, 2) = CLng(1028)
                L_Select_LangID(6, 1) = CLng(1028)
                L_Select_LangID(6, 2) = CLng(1041)

                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_CSJ"
                L_Select_LangExt(4) = "_JCS"
                L_Select_LangExt(5) = "_CTJ"
                L_Select_LangExt(6) = "_JCT"
            ' Case 8 is flag 8 alone: Korean with Japanese, using szKoreanFont and 1042 on the
            ' Korean side, with the suffixes _KJ and _JK.
            Case 8 'Kor
                L_Select_Num = 2
                L_Select(1) = "45" '韓日
                L_Select(2) = "54" '日韓
                L_Select_Str(1) = "韓国語→日本語"
                L_Select_Str(2) = "日本語→韓国語"

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szKoreanFont 'kor
                L_Select_Font(2, 1) = regDataNew.szKoreanFont  'kor
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1042)
                L_Select_LangID(2, 1) = CLng(1042)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangExt(1) = "_KJ"
                L_Select_LangExt(2) = "_JK"

            ' Case 9 is 1 + 8: English rows, then Korean as rows 3 and 4. The English labels here
            ' carry fewer padding spaces than in the other mixed cases.
            Case 9 'eng Kor
                L_Select_Num = 4
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "45" '韓日
                L_Select(4) = "54" '日韓
                L_Select_Str(1) = "英語→日本語   "
                L_Select_Str(2) = "日本語→英語   "
                L_Select_Str(3) = "韓国語→日本語"
                L_Select_Str(4) = "日本語→韓国語"

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont  'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont 'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont  'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(4, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1042)
                L_Select_LangID(4, 1) = CLng(1042)
                L_Select_LangID(4, 2) = CLng(1041)
                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_KJ"
                L_Select_LangExt(4) = "_JK"
            ' Case 10 is 2 + 8: simplified Chinese rows, then Korean, and here the Korean labels
            ' carry the padding.
            Case 10 'cs kor
                L_Select_Num = 4
                L_Select(1) = "15" '簡日
                L_Select(2) = "51" '日簡
                L_Select(3) = "45" '韓日
                L_Select(4) = "54" '日韓
                L_Select_Str(1) = "中国語(簡)→日本語"
                L_Select_Str(2) = "日本語→中国語(簡)"
                L_Select_Str(3) = "韓国語→日本語     "
                L_Select_Str(4) = "日本語→韓国語     "


                L_Select_Font(1, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(1, 2) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 1) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(4, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(2052)
                L_Select_LangID(2, 1) = CLng(2052)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1042)
                L_Select_LangID(4, 1) = CLng(1042)
                L_Select_LangID(4, 2) = CLng(1041)
                L_Select_LangExt(1) = "_CSJ"
                L_Select_LangExt(2) = "_JCS"
                L_Select_LangExt(3) = "_KJ"
                L_Select_LangExt(4) = "_JK"
            ' Case 11 is 1 + 2 + 8: English, simplified Chinese and Korean in that order, six
            ' rows.
            Case 11 ' ALL Kor

                L_Select_Num = 6
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "15" '簡日
                L_Select(4) = "51" '日簡
                L_Select(5) = "45" '韓日
                L_Select(6) = "54" '日韓
                L_Select_Str(1) = "英語→日本語        "
                L_Select_Str(2) = "日本語→英語        "
                L_Select_Str(3) = "中国語(簡)→日本語"
                L_Select_Str(4) = "日本語→中国語(簡)"
                L_Select_Str(5) = "韓国語→日本語     "
                L_Select_Str(6) = "日本語→韓国語     "

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont 'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont  'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szGBFont  'Gb
                L_Select_Font(4, 1) = regDataNew.szGBFont  'Gb
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(5, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(5, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(6, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(6, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(2052)
                L_Select_LangID(4, 1) = CLng(2052)
                L_Select_LangID(4, 2) = CLng(1041)

                L_Select_LangID(5, 1) = CLng(1041)
                L_Select_LangID(5, 2) = CLng(1042)
                L_Select_LangID(6, 1) = CLng(1042)
                L_Select_LangID(6, 2) = CLng(1041)

                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_CSJ"
                L_Select_LangExt(4) = "_JCS"
                L_Select_LangExt(5) = "_KJ"
                L_Select_LangExt(6) = "_JK"
            ' Case 12 is 4 + 8: traditional Chinese rows, then Korean as rows 3 and 4.
            Case 12
                L_Select_Num = 4
                L_Select(1) = "25" '繁日
                L_Select(2) = "52" '日繁
                L_Select(3) = "45" '韓日
                L_Select(4) = "54" '日韓
                L_Select_Str(1) = "中国語(繁)→日本語"
                L_Select_Str(2) = "日本語→中国語(繁)"
                L_Select_Str(3) = "韓国語→日本語     "
                L_Select_Str(4) = "日本語→韓国語     "


                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szBIG5Font  'big
                L_Select_Font(2, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(2, 2) = regDataNew.szSJISFont  'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(4, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1028)
                L_Select_LangID(2, 1) = CLng(1028)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1042)
                L_Select_LangID(4, 1) = CLng(1042)
                L_Select_LangID(4, 2) = CLng(1041)
                L_Select_LangExt(1) = "_CTJ"
                L_Select_LangExt(2) = "_JCT"
                L_Select_LangExt(3) = "_KJ"
                L_Select_LangExt(4) = "_JK"
            ' Case 13 is 1 + 4 + 8: English, traditional Chinese and Korean, six rows.
            Case 13 ' ALL Kor
                L_Select_Num = 6
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "25" '繁日
                L_Select(4) = "52" '日繁
                L_Select(5) = "45" '韓日
                L_Select(6) = "54" '日韓
                L_Select_Str(1) = "英語→日本語        "
                L_Select_Str(2) = "日本語→英語        "
                L_Select_Str(3) = "中国語(繁)→日本語"
                L_Select_Str(4) = "日本語→中国語(繁)"
                L_Select_Str(5) = "韓国語→日本語     "
                L_Select_Str(6) = "日本語→韓国語     "

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont 'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont  'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(3, 2) = regDataNew.szBIG5Font  'big
                L_Select_Font(4, 1) = regDataNew.szBIG5Font  'big
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(5, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(5, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(6, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(6, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1028)
                L_Select_LangID(4, 1) = CLng(1028)
                L_Select_LangID(4, 2) = CLng(1041)
                L_Select_LangID(5, 1) = CLng(1041)
                L_Select_LangID(5, 2) = CLng(1042)
                L_Select_LangID(6, 1) = CLng(1042)
                L_Select_LangID(6, 2) = CLng(1041)

                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_CTJ"
                L_Select_LangExt(4) = "_JCT"
                L_Select_LangExt(5) = "_KJ"
                L_Select_LangExt(6) = "_JK"
            ' Case 14 is 2 + 4 + 8: simplified Chinese, traditional Chinese, then Korean, six
            ' rows.
            Case 14 ' ALL Kor
                L_Select_Num = 6
                L_Select(1) = "15" '簡日
                L_Select(2) = "51" '日簡
                L_Select(3) = "25" '繁日
                L_Select(4) = "52" '日繁
                L_Select(5) = "45" '韓日
                L_Select(6) = "54" '日韓

                L_Select_Str(1) = "中国語(簡)→日本語"
                L_Select_Str(2) = "日本語→中国語(簡)"
                L_Select_Str(3) = "中国語(繁)→日本語"
                L_Select_Str(4) = "日本語→中国語(繁)"
                L_Select_Str(5) = "韓国語→日本語     "
                L_Select_Str(6) = "日本語→韓国語     "

                L_Select_Font(1, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(1, 2) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 1) = regDataNew.szGBFont 'Gb
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'Sjis

                L_Select_Font(3, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(3, 2) = regDataNew.szBIG5Font 'big
                L_Select_Font(4, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(5, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(5, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(6, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(6, 2) = regDataNew.szSJISFont  'sjis

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(2052)
                L_Select_LangID(2, 1) = CLng(2052)
                L_Select_LangID(2, 2) = CLng(1041)

                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(1028)
                L_Select_LangID(4, 1) = CLng(1028)
                L_Select_LangID(4, 2) = CLng(1041)

                L_Select_LangID(5, 1) = CLng(1041)
                L_Select_LangID(5, 2) = CLng(1042)
                L_Select_LangID(6, 1) = CLng(1042)
                L_Select_LangID(6, 2) = CLng(1041)

                L_Select_LangExt(1) = "_CSJ"
                L_Select_LangExt(2) = "_JCS"
                L_Select_LangExt(3) = "_CTJ"
                L_Select_LangExt(4) = "_JCT"
                L_Select_LangExt(5) = "_KJ"
                L_Select_LangExt(6) = "_JK"

            ' Case 15 sets every flag and builds the largest table, eight rows. A saved direction
            ' of 7 or 8 is in range only here, because every other case builds at most six rows.
            Case 15 ' ALL
                L_Select_Num = 8
                L_Select(1) = "35" '英日
                L_Select(2) = "53" '日英
                L_Select(3) = "15" '簡日
                L_Select(4) = "51" '日簡
                L_Select(5) = "25" '繁日
                L_Select(6) = "52" '日繁
                L_Select(7) = "45" '韓日
                L_Select(8) = "54" '日韓

                L_Select_Str(1) = "英語→日本語        "
                L_Select_Str(2) = "日本語→英語        "
                L_Select_Str(3) = "中国語(簡)→日本語"
                L_Select_Str(4) = "日本語→中国語(簡)"

                L_Select_Str(5) = "中国語(繁)→日本語"
                L_Select_Str(6) = "日本語→中国語(繁)"

                L_Select_Str(7) = "韓国語→日本語     "
                L_Select_Str(8) = "日本語→韓国語     "

                L_Select_Font(1, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(1, 2) = regDataNew.szEnglishFont 'eng
                L_Select_Font(2, 1) = regDataNew.szEnglishFont  'Eng
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'sjis
                L_Select_Font(3, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(3, 2) = regDataNew.szGBFont 'gb
                L_Select_Font(4, 1) = regDataNew.szGBFont    'gb
                L_Select_Font(4, 2) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(5, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(5, 2) = regDataNew.szBIG5Font  'big
                L_Select_Font(6, 1) = regDataNew.szBIG5Font 'big
                L_Select_Font(6, 2) = regDataNew.szSJISFont  'sjis

                L_Select_Font(7, 1) = regDataNew.szSJISFont  'Sjis
                L_Select_Font(7, 2) = regDataNew.szKoreanFont  'Kor
                L_Select_Font(8, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(8, 2) = regDataNew.szSJISFont  'sjis
                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1033)
                L_Select_LangID(2, 1) = CLng(1033)
                L_Select_LangID(2, 2) = CLng(1041)

                L_Select_LangID(3, 1) = CLng(1041)
                L_Select_LangID(3, 2) = CLng(2052)
                L_Select_LangID(4, 1) = CLng(2052)
                L_Select_LangID(4, 2) = CLng(1041)

                L_Select_LangID(5, 1) = CLng(1041)
                L_Select_LangID(5, 2) = CLng(1028)
                L_Select_LangID(6, 1) = CLng(1028)
                L_Select_LangID(6, 2) = CLng(1041)

                L_Select_LangID(7, 1) = CLng(1041)
                L_Select_LangID(7, 2) = CLng(1042)
                L_Select_LangID(8, 1) = CLng(1042)
                L_Select_LangID(8, 2) = CLng(1041)

                L_Select_LangExt(1) = "_EJ"
                L_Select_LangExt(2) = "_JE"
                L_Select_LangExt(3) = "_CSJ"
                L_Select_LangExt(4) = "_JCS"
                L_Select_LangExt(5) = "_CTJ"
                L_Select_LangExt(6) = "_JCT"
                L_Select_LangExt(7) = "_KJ"
                L_Select_LangExt(8) = "_JK"

            ' Cases 16 and 17 fall outside the flag pattern. Korean is on one side of every row,
            ' and in rows 3 and 4 neither side is Japanese. Odd rows still go from Korean and even
            ' rows go toward it.
            Case 16 '  Kor CS TAn

                L_Select_Num = 4
                L_Select(1) = "45" '韓日
                L_Select(2) = "54" '日韓
                ' Code 41 is Korean to simplified Chinese by its comment, so the same digit rule
                ' gives 4 for Korean and 1 for simplified Chinese.
                L_Select(3) = "41" '韓簡
                L_Select(4) = "14" '簡韓

                L_Select_Str(1) = "韓国語→日本語     "
                L_Select_Str(2) = "日本語→韓国語     "
                L_Select_Str(3) = "韓国語→中国語(簡)"
                L_Select_Str(4) = "中国語(簡)→韓国語"

                L_Select_Font(1, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(1, 2) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(2, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'Sjis

                ' Rows 3 and 4 have no Japanese font. The simplified Chinese font takes the target
                ' column in row 3 and the source column in row 4.
                L_Select_Font(3, 1) = regDataNew.szGBFont 'Gb
                L_Select_Font(3, 2) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 2) = regDataNew.szGBFont 'Gb

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1042)
                L_Select_LangID(2, 1) = CLng(1042)
                L_Select_LangID(2, 2) = CLng(1041)
                ' The language IDs follow the fonts cell by cell, so 2052 sits wherever szGBFont
                ' does.
                L_Select_LangID(3, 1) = CLng(2052)
                L_Select_LangID(3, 2) = CLng(1042)
                L_Select_LangID(4, 1) = CLng(1042)
                L_Select_LangID(4, 2) = CLng(2052)


                L_Select_LangExt(1) = "_KJ"
                L_Select_LangExt(2) = "_JK"
                ' The suffixes keep the source-then-target order, so Korean to simplified Chinese
                ' gets _KCS.
                L_Select_LangExt(3) = "_KCS"
                L_Select_LangExt(4) = "_CSK"

            ' Case 17 is case 16 plus a Korean and English pair as rows 5 and 6, with
            ' szEnglishFont and 1033 on the English side.
            Case 17 'KECS
                L_Select_Num = 6
                L_Select(1) = "45" '韓日
                L_Select(2) = "54" '日韓
                L_Select(3) = "41" '韓簡
                L_Select(4) = "14" '簡韓
                L_Select(5) = "43" '韓英
                L_Select(6) = "34" '英韓

                L_Select_Str(1) = "韓国語→日本語     "
                L_Select_Str(2) = "日本語→韓国語     "
                L_Select_Str(3) = "韓国語→中国語(簡)"
                L_Select_Str(4) = "中国語(簡)→韓国語"

                L_Select_Str(5) = "韓国語→英語        "
                L_Select_Str(6) = "英語→韓国語        "

                L_Select_Font(1, 1) = regDataNew.szSJISFont 'Sjis
                L_Select_Font(1, 2) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(2, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(2, 2) = regDataNew.szSJISFont 'Sjis

                L_Select_Font(3, 1) = regDataNew.szGBFont 'Gb
                L_Select_Font(3, 2) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(4, 2) = regDataNew.szGBFont 'Gb


                ' Row 5 is Korean to English, so English, the target, takes column 1.
                L_Select_Font(5, 1) = regDataNew.szEnglishFont 'Eng
                L_Select_Font(5, 2) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(6, 1) = regDataNew.szKoreanFont 'Kor
                L_Select_Font(6, 2) = regDataNew.szEnglishFont 'Eng

                L_Select_LangID(1, 1) = CLng(1041)
                L_Select_LangID(1, 2) = CLng(1042)
                L_Select_LangID(2, 1) = CLng(1042)
                L_Select_LangID(2, 2) = CLng(1041)
                L_Select_LangID(3, 1) = CLng(2052)
                L_Select_LangID(3, 2) = CLng(1042)
                L_Select_LangID(4, 1) = CLng(1042)
                L_Select_LangID(4, 2) = CLng(2052)
                L_Select_LangID(5, 1) = CLng(1033)
                L_Select_LangID(5, 2) = CLng(1042)
                L_Select_LangID(6, 1) = CLng(1042)
                L_Select_LangID(6, 2) = CLng(1033)

                L_Select_LangExt(1) = "_KJ"
                L_Select_LangExt(2) = "_JK"
                L_Select_LangExt(3) = "_KCS"
                L_Select_LangExt(4) = "_CSK"
                L_Select_LangExt(5) = "_KE"
                L_Select_LangExt(6) = "_EK"
        End Select
        ' A saved index can be larger than the current table when the language set has changed
        ' since it was saved. For example, 8 saved under case 15 is out of range once case 1
        ' builds only 2 rows, so it falls back to the first direction, both for the button and in
        ' regDataNew.nCJJC_Sel, which the translation reads. A UseLanguage value outside 1 to 17
        ' matches no case, so the tables and L_Select_Num keep whatever they held, and this check
        ' still forces 1.
        If nCJ_JCSel < 1 Or nCJ_JCSel > L_Select_Num Then
            nCJ_JCSel = 1
            regDataNew.nCJJC_Sel = nCJ_JCSel
        End If
        ' The label is read only after the check above, so the index here lies between 1 and
        ' L_Select_Num. In the fallback example above, the button shows the English to Japanese
        ' label.
        TransMethodBtn.Label = L_Select_Str(nCJ_JCSel) ''アドイン初期起動時の翻訳方向の設定を行う。



        ' Reached only when every step above succeeded.
        JL4RegWriteString("TransPreParations", "GO", HKEY_CURRENT_USER, "Software\Quatevel\jBeijing7\WORD")
        ' Exit Sub keeps a successful load from falling through into the message box below.
        Exit Sub
SUBERR:
        ' Shows the error text and ends the load, so the steps after the failing one, including
        ' the marker write, do not run.
        MsgBox(Err.Description)
    End Sub
    '-----------------------------------------------------------------------------
    '  サブルーチン名：'翻訳方向コンボボックス設定des
    '-----------------------------------------------------------------------------
    Private Sub TransMethodBtn_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles TransMethodBtn.Click
        ' An error in this handler ends the click without any message, since SUBERR only leaves
        ' the handler.
        On Error GoTo SUBERR

        ' A new dialog is created on each click and disposed at the end, so the form keeps no
        ' selection state between clicks.
        Dim TMSelDlg As COMJB7_TMSel = New COMJB7_TMSel() ''JB7翻訳方向の選択のためのフォームを表示する。

        ' ShowDialog blocks until the user closes the dialog, and the result is read afterwards
        ' from DialogResult.
        TMSelDlg.ShowDialog()
        ' Only OK changes the direction. Any other result leaves nCJ_JCSel, regDataNew and the
        ' label as they were.
        If TMSelDlg.DialogResult = DialogResult.OK Then

            ' SelectedIndex counts from 0 while the rows count from 1, so the third list item,
            ' index 2, becomes row 3. This holds only while the list shows the directions in row
            ' order.
            nCJ_JCSel = TMSelDlg.TMListBox.SelectedIndex + 1
            ' Stored in regDataNew so that RegSave at close persists the choice; until then it
            ' lives only in memory.
            regDataNew.nCJJC_Sel = nCJ_JCSel

            ' The label is updated together with regDataNew, so the button and the stored setting
            ' name the same row.
            TransMethodBtn.Label = L_Select_Str(nCJ_JCSel) ''ユーザーの選択の通りに「翻訳方向コンボボックス」を設定する。
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its list has been read.
        TMSelDlg.Dispose()
' The success path also reaches this label and simply returns.
SUBERR:
    End Sub
    '-----------------------------------------------------------------------------
    '  サブルーチン名：'全文翻訳ボタンのコード（区切り）
    '-----------------------------------------------------------------------------
    Private Sub ALLTransBTN_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles ALLTransBTN.Click
        ' Full translation is wrapped in Try, while range translation uses On Error. Both end a
        ' failed click with a message to the user.
        Try
            ' Main runs the whole-document translation, and any exception it raises comes back to
            ' this handler instead of reaching the ribbon.
            Call COMJB7_AllTrans.Main()
        Catch ex As Exception
            ' Only the message is shown; the exception goes no further than this handler.
            MsgBox(ex.Message)
        End Try

    End Sub
    '-----------------------------------------------------------------------------
    '  サブルーチン名：'選択範囲翻訳ボタンのコード（区切り）
    '-----------------------------------------------------------------------------
    Private Sub SelTransBTN_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles SelTransBTN.Click
        On Error GoTo SUBERR


        ' Any error from range translation jumps to SUBERR, which shows it.
        Call COMJSV8_SelTrans.Main()
        ' Exit Sub keeps a successful run from reaching the message box.
        Exit Sub
SUBERR:
        ' Err.Description holds the text of the error that caused the jump.
        MsgBox(Err.Description)
    End Sub
    '-----------------------------------------------------------------------------
    '  サブルーチン名：'環境設定ボタンのコード（区切り）
    '-----------------------------------------------------------------------------
    Private Sub EnvSettingBTN_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles EnvSettingBTN.Click
        ' As with the direction dialog, an error here ends the click without a message.
        On Error GoTo SUBERR


        ' A new settings dialog is created on each click. This handler reads nothing back from it,
        ' so any change it makes is applied by the dialog itself.
        Dim EnvSetDlg As COMJB7_EnvDialog = New COMJB7_EnvDialog() ''JB7環境設定を行っておく。

        ' Blocks until the user closes the dialog.
        EnvSetDlg.ShowDialog()
        ' Disposed right after it closes, since ShowDialog leaves the form undisposed.
        EnvSetDlg.Dispose()
SUBERR:
    End Sub
End Class
